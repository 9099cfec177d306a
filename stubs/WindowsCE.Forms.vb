' Stand-in for Microsoft.WindowsCE.Forms, which only the .NET Compact Framework has. A desktop
' screen does not turn: SystemSettings keeps the orientation set and prints each change.
Namespace Global.Microsoft.WindowsCE.Forms

    Public Enum ScreenOrientation
        Angle0 = 0
        Angle90 = 1
        Angle180 = 2
        Angle270 = 3
    End Enum

    Public Class SystemSettings

        Private Shared lage As ScreenOrientation

        Public Shared Property ScreenOrientation() As ScreenOrientation
            Get
                Return lage
            End Get
            Set(ByVal value As ScreenOrientation)
                If value <> lage Then Console.WriteLine("ScreenOrientation: " & value.ToString())
                lage = value
            End Set
        End Property

    End Class

End Namespace
