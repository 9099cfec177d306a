<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as Sub Main does and drives it from inside its message loop: the sensor
''' stand-in reads a file of the tests', handlers are called as the menus call them.
''' </summary>
Public Module Lauf

    Public ReadOnly SensorDatei As String = IO.Path.Combine(IO.Path.GetTempPath(), "wasserwaage-sensor.txt")
    Public ReadOnly Blase As Color = Color.FromArgb(48, 112, 192)
    Public ReadOnly Hintergrund As Color = Color.FromArgb(216, 216, 216)

    ''' <summary>No settings file, nothing switched on, the sensor lying level.</summary>
    Public Sub Frisch()

        IO.File.Delete(apath() & "wasserwaage.ini")
        vx = 0 : kx = 0 : ky = 0
        kh = False : r1 = False : r2 = False : r3 = False : r4 = False
        c2 = False : sx = False : Share = False : Demo = False
        Environment.SetEnvironmentVariable("HTC_SENSOR", SensorDatei)
        Sensor("0 0 0")

    End Sub

    Public Sub Sensor(ByVal werte As String)

        IO.File.WriteAllText(SensorDatei, werte)

    End Sub

    ''' <summary>Runs Sub Main; once Form1 is up, runs schritt and leaves through Beenden.</summary>
    Public Sub MitForm1(ByVal schritt As Action(Of Form1), Optional ByVal sprache As String = "de-DE")

        Dim vorher = Threading.Thread.CurrentThread.CurrentUICulture
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(sprache)
        Dim fehler As Exception = Nothing
        Dim uhr As New Timer With {.Interval = 20}
        AddHandler uhr.Tick, Sub()
                                 uhr.Stop()
                                 Dim f As Form1 = Application.OpenForms("Form1")
                                 Try
                                     schritt(f)
                                 Catch ex As Exception
                                     fehler = ex
                                 End Try
                                 Klick(f, "MenuItem1_Click")
                             End Sub
        uhr.Start()
        Form1.Main()
        uhr.Dispose()
        Threading.Thread.CurrentThread.CurrentUICulture = vorher
        If fehler IsNot Nothing Then ExceptionDispatchInfo.Capture(fehler).Throw()

    End Sub

    ''' <summary>Calls the menu handler and, while its dialog of type T is open, runs aktion on it.</summary>
    Public Sub ImDialog(Of T As Form)(ByVal f As Form1, ByVal menue As String, ByVal aktion As Action(Of T))

        Dim fehler As Exception = Nothing
        Dim uhr As New Timer With {.Interval = 20}
        AddHandler uhr.Tick, Sub()
                                 Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x IsNot f)
                                 If d Is Nothing Then Exit Sub
                                 uhr.Stop()
                                 Try
                                     aktion(d)
                                 Catch ex As Exception
                                     fehler = ex
                                     d.Close()
                                 End Try
                             End Sub
        uhr.Start()
        Klick(f, menue)
        uhr.Dispose()
        If fehler IsNot Nothing Then ExceptionDispatchInfo.Capture(fehler).Throw()

    End Sub

    Public Sub Klick(ByVal o As Object, ByVal handler As String)

        o.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, New Object() {Nothing, EventArgs.Empty})

    End Sub

    Public Sub Ticks(ByVal f As Form1, ByVal anzahl As Integer)

        For i = 1 To anzahl
            Klick(f, "Timer1_Tick")
        Next

    End Sub

    ''' <summary>A designer control (Friend) of a form.</summary>
    Public Function Teil(ByVal o As Object, ByVal name As String) As Object

        Return o.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)

    End Function

    Public Function Farbe(ByVal f As Form1, ByVal x As Integer, ByVal y As Integer) As Color

        Return CType(f.img, Bitmap).GetPixel(x, y)

    End Function

    Public Function Gleich(ByVal a As Color, ByVal b As Color) As Boolean

        Return a.ToArgb() = b.ToArgb()

    End Function

    ''' <summary>True where the form's image shows text at (x, y) as Form1 draws its degrees.</summary>
    Public Function Zeigt(ByVal f As Form1, ByVal text As String, ByVal x As Integer, ByVal y As Integer) As Boolean

        Dim soll As New Bitmap(40, 14)
        Dim g As Graphics = Graphics.FromImage(soll)
        g.Clear(Hintergrund)
        g.DrawString(text, New Font("Tahoma", 8, FontStyle.Regular), Brushes.Black, 0, 0)
        For i = 0 To soll.Width - 1
            For j = 0 To soll.Height - 1
                If Not Gleich(Farbe(f, x + i, y + j), soll.GetPixel(i, j)) Then Return False
            Next
        Next
        Return True

    End Function

    Public Function Einstellungen() As String()

        Return IO.File.ReadAllLines(apath() & "wasserwaage.ini")

    End Function

End Module
