''' <summary>
''' The state and helpers that Form1 (both versions), Form2 and Form3 share: program name,
''' settings, scale, sensor buffers, beep switches, sound and the maker's links.
''' </summary>
Public Module Ixsara

    ' Placeholders: the maker's addresses are not part of the sources.
    Public Const MailAdresse As String = "info@example.org"
    Public Const WebAdresse As String = "http://www.example.org/"

    Public app, ver, exe, Pfad As String
    Public v As Single
    Public vx, kx, ky, k45, Sprache, oldscreen, n As Integer
    Public dx(10), dy(10) As Integer
    Public t As Double
    Public hwnd As IntPtr
    Public Share, Demo, Power, kh, r1, r2, r3, r4, sx, c2 As Boolean

    Public Class Sound

        Public Sub Play(ByVal datei As String)

            Dim sp As New System.Media.SoundPlayer(datei)

            sp.Play()

        End Sub

    End Class

    Public Function apath() As String

        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar

    End Function

    ''' <summary>
    ''' One value a line: vx, kx, ky, kh, r1, r2, r3, r4, c2, k45. Without the file k45 = 13, so
    ''' that c = a + k45 - 13 is 0 when level on the HTC sensor.
    ''' </summary>
    Public Sub lesen()

        Dim datei As String = Pfad & IO.Path.ChangeExtension(exe, ".ini")

        If IO.File.Exists(datei) = False Then k45 = 13 : Exit Sub

        Dim z() As String = IO.File.ReadAllLines(datei)

        vx = z(0) : kx = z(1) : ky = z(2)
        kh = z(3) : r1 = z(4) : r2 = z(5) : r3 = z(6) : r4 = z(7)
        c2 = z(8) : k45 = z(9)

    End Sub

    Public Sub speichern()

        IO.File.WriteAllLines(Pfad & IO.Path.ChangeExtension(exe, ".ini"), New String() {vx, kx, ky, kh, r1, r2, r3, r4, c2, k45})

    End Sub

    Public Sub readSprache()

        Sprache = 1
        If Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "de" Then Sprache = 0

    End Sub

    Public Function vga() As Boolean

        Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width >= 480

    End Function

    Public Function v400() As Boolean

        Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 400

    End Function

    Public Function v800() As Boolean

        Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 800

    End Function

    Public Sub mouse(ByVal n As Integer)

        Cursor.Current = Cursors.Default
        If n = 11 Then Cursor.Current = Cursors.WaitCursor

    End Sub

    Public Sub Programminfo()

        MsgBox(app & " " & ver, MsgBoxStyle.Information, app)

    End Sub

    Public Sub mailTorvirel()

        Process.Start("xdg-open", "mailto:" & MailAdresse)

    End Sub

    Public Sub wwwTorvirel()

        Process.Start("xdg-open", WebAdresse)

    End Sub

    ''' <summary>
    ''' Shareware check: a shareware build cannot be registered here, so it runs as a demo.
    ''' </summary>
    Public Sub ShareReg()

        If Share = True Then Demo = True

    End Sub

End Module
