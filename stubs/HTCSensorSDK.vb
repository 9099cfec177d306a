' Stand-in for HTC's G-sensor DLL (HTCSensorSDK.dll). The sensor is a text file holding TiltX,
' TiltY and AngleY as three integers on one line, read again at every call: the file named by
' the environment variable HTC_SENSOR, else sensor.txt in the working folder. No file reads as
' a phone lying level. About 1000 raw units are 90°.
Public Module HTCSensorSDK

    Public Structure SENSORDATA
        Public TiltX, TiltY, AngleY As Integer
    End Structure

    Public Function HTCSensorOpen(ByVal sensor As Integer) As IntPtr

        Return New IntPtr(sensor)

    End Function

    Public Function HTCSensorGetDataOutput(ByVal handle As IntPtr, ByRef data As SENSORDATA) As Integer

        Dim datei As String = Environment.GetEnvironmentVariable("HTC_SENSOR")
        If datei = "" Then datei = "sensor.txt"

        data = New SENSORDATA
        If IO.File.Exists(datei) = False Then Return 0

        Dim w() As String = IO.File.ReadAllText(datei).Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

        data.TiltX = w(0) : data.TiltY = w(1) : data.AngleY = w(2)
        Return 0

    End Function

End Module
