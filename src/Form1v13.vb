' A bubble-level display that reads a tilt sensor on a timer and repaints four level gauges, plus
' an optional angle dial, into the bitmap shown by PictureBox1. Form1_Load runs the setup
' routines, then display, which fixes the scale divisor v, sets gx1 on the canvas and copies the
' clean background under each gauge into img2–img6. Only after that are the sensor handle and
' Timer1 started. Each tick averages five readings, restores each gauge's saved patch, draws the
' bubble on top and may play a beep latched by sx. Each drawing routine needs gx1, the patches and
' their origins from display.
Option Explicit On

Imports System.Drawing.Imaging
Imports Microsoft.WindowsCE.Forms

Public Class Form1v13
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    ''' <summary>
    ''' ix2/iy2 through ix6/iy6 are the top-left corners in the canvas where patches img2–img6 were
    ''' cut, and where they are pasted back to erase the old bubble; nn is the cycle counter used by
    ''' screen.
    ''' </summary>
    Public ix2, iy2, ix3, iy3, ix4, iy4, ix5, iy5, ix6, iy6, nn As Object

    ''' <summary>
    ''' img is PictureBox1's own image, the canvas; img2–img6 are copies of its regions taken before
    ''' any bubble is drawn.
    ''' </summary>
    Public img, img2, img3, img4, img5, img6 As Image

    ''' <summary>
    ''' Every tick draws through gx1; gx2–gx6 are only used in display to fill the patches.
    ''' </summary>
    Public gx1, gx2, gx3, gx4, gx5, gx6 As Graphics

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        ' The timer is stopped first so no tick draws on a form that is closing.
        Timer1.Enabled = False
        Close()

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click


    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp


    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With Resume Next a failing step is skipped silently and the steps after it still run.
        On Error Resume Next
        app = "Wasserwaage"
        ver = "1.3"
        exe = "wasserwaage.exe"
        Share = True
        Pfad = apath()

        lesen()
        ' display must come before Show and before the timer, because the tick handler draws
        ' through gx1 and the patches it creates.
        display()
        initsprache()
        Show()
        Refresh()

        ' The sensor is opened only after the canvas is ready, and the timer starts only after the
        ' handle exists.
        hwnd = HTCSensorOpen(1)

        Timer1.Enabled = True

        ShareReg()


    End Sub

    Public Sub initsprache()

        readSprache()
        ' A Sprache of 0 keeps the captions set elsewhere; any other value switches the title and
        ' the menu texts to English.
        If Sprache = 0 Then Exit Sub
        app = "Bubble Level"
        Text = app
        MenuItem1.Text = "Exit"
        MenuItem2.Text = "Menu"
        MenuItem3.Text = "Settings..."

    End Sub

    Public Sub display()

        ' The default rotation is forced because every gauge position is a fixed pixel coordinate.
        Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0

        PictureBox1.Width = Width
        PictureBox1.Height = Height


        ' v is a divisor applied to all layout numbers: 1 when vga is True, 2 otherwise, so 66/v
        ' gives 66 or 33.
        v = 1
        If vga = False Then v = 2

        If v = 2 Then

            ' On the smaller layout each gauge picture is swapped for the one in PictureBox6–10.
            PictureBox1.Image = PictureBox10.Image
            PictureBox2.Image = PictureBox9.Image
            PictureBox3.Image = PictureBox8.Image
            PictureBox4.Image = PictureBox7.Image
            PictureBox5.Image = PictureBox6.Image

        End If

        img = PictureBox1.Image

        ' Drawing through gx1 changes the bitmap itself, so the result appears only after
        ' PictureBox1 is refreshed.
        gx1 = Graphics.FromImage(PictureBox1.Image)

        ' Each patch is given as a corner here and a right/bottom edge in its Bitmap size; for
        ' example img2 at v=1 is 415−66=349 by 97−28=69 pixels.
        ix2 = 66 / v
        iy2 = 28 / v

        ix3 = 46 / v
        iy3 = 176 / v

        ix4 = 306 / v
        iy4 = 160 / v

        ix5 = 304 / v
        iy5 = 345 / v

        ix6 = 163 / v
        iy6 = 311 / v


        img2 = New Bitmap(CInt(415 / v - ix2), CInt(97 / v - iy2))
        gx2 = Graphics.FromImage(img2)
        Dim ia As New ImageAttributes
        ' Black source pixels are skipped when the regions are copied into the patches.
        ia.SetColorKey(Color.Black, Color.Black)

        gx2.DrawImage(img, New Rectangle(0, 0, img2.Width, img2.Height), CInt(ix2), CInt(iy2), img2.Width, img2.Height, GraphicsUnit.Pixel, ia)


        img3 = New Bitmap(CInt(116 / v - ix3), CInt(463 / v - iy3))
        gx3 = Graphics.FromImage(img3)
        gx3.DrawImage(img, New Rectangle(0, 0, img3.Width, img3.Height), CInt(ix3), CInt(iy3), img3.Width, img3.Height, GraphicsUnit.Pixel, ia)


        img4 = New Bitmap(CInt(446 / v - ix4), CInt(307 / v - iy4))
        gx4 = Graphics.FromImage(img4)
        gx4.DrawImage(img, New Rectangle(0, 0, img4.Width, img4.Height), CInt(ix4), CInt(iy4), img4.Width, img4.Height, GraphicsUnit.Pixel, ia)


        img5 = New Bitmap(CInt(449 / v - ix5), CInt(494 / v - iy5))
        gx5 = Graphics.FromImage(img5)
        gx5.DrawImage(img, New Rectangle(0, 0, img5.Width, img5.Height), CInt(ix5), CInt(iy5), img5.Width, img5.Height, GraphicsUnit.Pixel, ia)

        img6 = New Bitmap(CInt(275 / v - ix6), CInt(500 / v - iy6))
        gx6 = Graphics.FromImage(img6)
        gx6.DrawImage(img, New Rectangle(0, 0, img6.Width, img6.Height), CInt(ix6), CInt(iy6), img6.Width, img6.Height, GraphicsUnit.Pixel, ia)


    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        On Error Resume Next
        Dim s As SENSORDATA

        HTCSensorGetDataOutput(hwnd, s)

        ' n cycles 1..5, so dx and dy act as a five-slot ring holding the latest readings plus the
        ' offsets kx and ky.
        n = n + 1
        If n > 5 Then n = 1

        dx(n) = s.TiltX + kx
        dy(n) = s.TiltY + ky

        Dim i, x, y, l, lx, ly As Object

        For i = 1 To 5
            x = x + dx(i)
            y = y + dy(i)
        Next i

        ' The mean of the five slots is negated so the bubble moves against the tilt.
        x = x / 5 * -1
        y = y / 5 * -1

        l = 5

        ' Black dots paint over all eight indicator positions that wasser1–4 later fill red or
        ' green, clearing the previous tick's lights.
        Dim brush As New SolidBrush(Color.Black)
        gx1.FillEllipse(brush, CInt(447 / v), CInt(64 / v), CInt(8 / v), CInt(8 / v))
        gx1.FillEllipse(brush, CInt(70 / v), CInt(490 / v), CInt(8 / v), CInt(8 / v))
        gx1.FillEllipse(brush, CInt(446 / v), CInt(283 / v), CInt(8 / v), CInt(8 / v))
        gx1.FillEllipse(brush, CInt(297 / v), CInt(468 / v), CInt(8 / v), CInt(8 / v))

        gx1.FillEllipse(brush, CInt(447 / v), CInt(74 / v), CInt(8 / v), CInt(8 / v))
        gx1.FillEllipse(brush, CInt(80 / v), CInt(490 / v), CInt(8 / v), CInt(8 / v))
        gx1.FillEllipse(brush, CInt(426 / v), CInt(303 / v), CInt(8 / v), CInt(8 / v))
        gx1.FillEllipse(brush, CInt(297 / v), CInt(456 / v), CInt(8 / v), CInt(8 / v))
        brush.Dispose()

        ' Raw units map 2000 to 180 degrees; a mean of 500 gives 500*180/2000 = 45, stored as the
        ' string "45".
        lx = CStr(CInt(x * 180 / 2000))
        ly = CStr(CInt(y * 180 / 2000))


        ' Demo mode overrides the live values with a fixed pose so every gauge shows.
        If Demo = True Then
            x = 250
            y = 100
            lx = 45
            ly = 30
        End If

        ' Each gauge is drawn only while the bubble stays inside its tube; at x=250 and v=1 the
        ' bubble sits at 250/5+215 = 265.
        If (x > -695) And (x < 695) Then
            wasser1(x / l + 215 / v, 46 / v, lx)
        End If


        If (y > -495) And (y < 550) Then
            wasser2(50 / v, y / l + 288 / v, ly)
        End If

        If ((x > -400) And (x < 400)) And ((y > -400) And (y < 400)) Then
            ' The bull's-eye uses a gentler scale of 1/10 and subtracts 25/v so the bubble image
            ' centres on the crosshair.
            wasser3(x / 10 + 379 / v - 25 / v, y / 10 + 236 / v - 25 / v, lx, ly)
        End If

        ' Both coordinates come from x, so this bubble moves along a diagonal.
        If (x > 83) And (y < 930) Then
            wasser4(x / 10 + 312 / v, x / 10 + 350 / v, lx)
        End If

        ' kh switches the dial on; it gets the raw averaged x, not degrees, and converts it
        ' itself.
        If kh = True Then

            winkel1(x, s.AngleY)
        End If


        ' lx and ly are strings compared with numbers through late binding; sx makes each target
        ' beep once on arrival instead of on every tick.
        If r1 = True And lx = 0 And sx = False Then piep()
        If r2 = True And ly = 0 And sx = False Then piep()
        If r3 = True And lx = 0 And ly = 0 And sx = False Then piep()
        If r4 = True And lx = 45 And sx = False Then piep()

        ' The latch clears only after the reading has left every target that beeps: X or Y by 1°,
        ' and the 45° target by about 2° (43..47).
        If Not ((r1 = True And lx = 0) Or (r2 = True And ly = 0) Or (r3 = True And lx = 0 And ly = 0) Or (r4 = True And lx > 43 And lx < 47)) Then sx = False
        ' Refresh pushes everything drawn into the bitmap this tick onto the screen.
        Me.PictureBox1.Refresh()
        screen()


    End Sub

    ''' <summary>
    ''' Called after each tick to put the rotation back to the default if something changed it.
    ''' </summary>
    Public Sub screen()

        On Error Resume Next
        nn = nn + 1
        If nn > 20 Then nn = 0

        If nn <= 20 Then
            If Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation <> Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0 Then
                Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0

            End If

        End If


    End Sub


    ''' <summary>
    ''' Sets the latch sx after playing, so Timer1_Tick stays silent until the reading leaves the
    ''' target.
    ''' </summary>
    Public Sub piep()

        Dim s As New Sound
        s.Play(Pfad & "piep.wav")
        sx = True

    End Sub

    ''' <summary>
    ''' x and y are rounded to Integer on the way in. The patch img2 is pasted back unkeyed to wipe
    ''' the previous bubble, then the bubble picture is drawn with white made transparent, the two
    ''' limit marks and the degree text on top; the green light shows when grad reads 0.
    ''' </summary>
    Public Sub wasser1(ByVal x As Integer, ByVal y As Integer, ByVal grad As String)


        On Error Resume Next
        Dim img As Image

        Dim iaa, ia As New ImageAttributes
        ia.SetColorKey(Color.White, Color.White)

        img = PictureBox2.Image
        Dim wstift As New Pen(Color.Black)
        Dim s, r, gs As SolidBrush
        Dim f As Font
        s = New SolidBrush(Color.Black)
        r = New SolidBrush(Color.Red)
        gs = New SolidBrush(Color.GreenYellow)
        f = New Font("Tahoma", 8, FontStyle.Regular)

        wstift.Width = 3 / v

        gx1.DrawImage(img2, New Rectangle(ix2, iy2, img2.Width, img2.Height), 0, 0, img2.Width, img2.Height, GraphicsUnit.Pixel, iaa)
        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)


        gx1.DrawLine(wstift, CInt(198 / v), CInt(45 / v), CInt(198 / v), CInt(98 / v))
        gx1.DrawLine(wstift, CInt(290 / v), CInt(45 / v), CInt(290 / v), CInt(98 / v))

        gx1.DrawString(grad & "°", f, s, 370 / v, 70 / v)

        gx1.FillEllipse(r, CInt(447 / v), CInt(64 / v), CInt(8 / v), CInt(8 / v))
        If Int(grad) = 0 Then gx1.FillEllipse(gs, CInt(447 / v), CInt(74 / v), CInt(8 / v), CInt(8 / v))

    End Sub

    ''' <summary>
    ''' Vertical twin of wasser1: patch img3 at ix3/iy3, horizontal limit marks, lights at the left
    ''' bottom.
    ''' </summary>
    Public Sub wasser2(ByVal x As Integer, ByVal y As Integer, ByVal grad As String)

        On Error Resume Next
        Dim img As Image

        Dim iaa, ia As New ImageAttributes
        ia.SetColorKey(Color.White, Color.White)

        img = PictureBox3.Image
        Dim wstift As New Pen(Color.Black)
        Dim s, r, gs As SolidBrush
        Dim f As Font
        s = New SolidBrush(Color.Black)
        r = New SolidBrush(Color.Red)
        gs = New SolidBrush(Color.GreenYellow)
        f = New Font("Tahoma", 8, FontStyle.Regular)

        wstift.Width = 3 / v

        gx1.DrawImage(img3, New Rectangle(ix3, iy3, img3.Width, img3.Height), 0, 0, img3.Width, img3.Height, GraphicsUnit.Pixel, iaa)
        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        gx1.DrawLine(wstift, CInt(52 / v), CInt(350 / v), CInt(105 / v), CInt(350 / v))
        gx1.DrawLine(wstift, CInt(52 / v), CInt(281 / v), CInt(105 / v), CInt(281 / v))

        gx1.DrawString(grad & "°", f, s, 55 / v, 355 / v)

        gx1.FillEllipse(r, CInt(70 / v), CInt(490 / v), CInt(8 / v), CInt(8 / v))
        If Int(grad) = 0 Then gx1.FillEllipse(gs, CInt(80 / v), CInt(490 / v), CInt(8 / v), CInt(8 / v))



    End Sub

    ''' <summary>
    ''' The bull's-eye has a crosshair and a circle of radius 25/v centred at (378/v, 235/v); green
    ''' needs both readings at 0.
    ''' </summary>
    Public Sub wasser3(ByVal x As Object, ByVal y As Object, ByVal gradx As Object, ByVal grady As Object)

        On Error Resume Next
        Dim img As Image

        Dim iaa, ia As New ImageAttributes
        ia.SetColorKey(Color.White, Color.White)

        img = PictureBox4.Image
        Dim wstift As New Pen(Color.Black)
        Dim s, gs As SolidBrush
        s = New SolidBrush(Color.Red)
        gs = New SolidBrush(Color.GreenYellow)

        wstift.Width = 2 / v

        gx1.DrawImage(img4, New Rectangle(ix4, iy4, img4.Width, img4.Height), 0, 0, img4.Width, img4.Height, GraphicsUnit.Pixel, iaa)
        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        gx1.DrawLine(wstift, CInt(320 / v), CInt(235 / v), CInt(438 / v), CInt(235 / v))
        gx1.DrawLine(wstift, CInt(378 / v), CInt(174 / v), CInt(378 / v), CInt(293 / v))
        gx1.DrawEllipse(wstift, CInt(378 / v - 25 / v), CInt(235 / v - 25 / v), CInt(50 / v), CInt(50 / v))

        gx1.FillEllipse(s, CInt(446 / v), CInt(283 / v), CInt(8 / v), CInt(8 / v))
        If gradx = 0 And grady = 0 Then gx1.FillEllipse(gs, CInt(426 / v), CInt(303 / v), CInt(8 / v), CInt(8 / v))


    End Sub

    ''' <summary>
    ''' The 45° gauge uses patch img5, two diagonal marks and a light that turns green when grad
    ''' reads 45.
    ''' </summary>
    Public Sub wasser4(ByVal x As Object, ByVal y As Object, ByVal grad As Object)

        On Error Resume Next
        Dim img As Image

        Dim iaa, ia As New ImageAttributes
        ia.SetColorKey(Color.White, Color.White)
        img = PictureBox5.Image
        Dim wstift As New Pen(Color.Black)
        Dim s, r, gs As SolidBrush
        Dim f As Font
        s = New SolidBrush(Color.Black)
        r = New SolidBrush(Color.Red)
        gs = New SolidBrush(Color.GreenYellow)
        f = New Font("Tahoma", 8, FontStyle.Regular)

        wstift.Width = 2 / v

        gx1.DrawImage(img5, New Rectangle(ix5, iy5, img5.Width, img5.Height), 0, 0, img5.Width, img5.Height, GraphicsUnit.Pixel, iaa)
        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        gx1.DrawLine(wstift, CInt(348 / v), CInt(418 / v), CInt(348 / v + 30 / v), CInt(418 / v - 30 / v))
        gx1.DrawLine(wstift, CInt(378 / v), CInt(448 / v), CInt(378 / v + 30 / v), CInt(448 / v - 30 / v))
        gx1.DrawString(grad & "°", f, s, 400 / v, 360 / v)


        gx1.FillEllipse(r, CInt(297 / v), CInt(468 / v), CInt(8 / v), CInt(8 / v))
        If Int(grad) = 45 Then gx1.FillEllipse(gs, CInt(297 / v), CInt(456 / v), CInt(8 / v), CInt(8 / v))


    End Sub

    ''' <summary>
    ''' gxx arrives in raw units and is turned into degrees here. A fan of brown lines from gxx to
    ''' gxx+180 in 2° steps fills a half-disc, a black line through the centre shows the same angle,
    ''' and a horizontal bar moves by gyy/2.
    ''' </summary>
    Public Sub winkel1(ByVal gxx As Object, ByVal gyy As Object)


        On Error Resume Next

        Dim iaa As New ImageAttributes

        Dim wstift As New Pen(Color.Black)
        Dim lstift As New Pen(Color.SaddleBrown)
        Dim s As SolidBrush
        Dim f As Font
        s = New SolidBrush(Color.Black)
        f = New Font("Tahoma", 8, FontStyle.Regular)

        wstift.Width = 2 / v
        lstift.Width = 4 / v

        gx1.DrawImage(img6, New Rectangle(ix6, iy6, img6.Width, img6.Height), 0, 0, img6.Width, img6.Height, GraphicsUnit.Pixel, iaa)

        Dim wy As Object

        gxx = CInt(gxx * 180 / 2000)

        Dim laenge As Object, x As Integer, xx, yy As Object, y As Integer, PI, mx, my As Object

        laenge = 46 / v
        PI = Math.PI
        x = 219 / v
        y = 447 / v

        xx = Math.Sin(gxx * PI / 180) * laenge
        yy = Math.Cos(gxx * PI / 180) * laenge

        For wy = gxx To gxx + 180 Step 2
            mx = Math.Sin(wy * PI / 180) * laenge
            my = Math.Cos(wy * PI / 180) * laenge
            ' Cosine goes on the screen x axis and sine on the y axis, so 0° points to the right
            ' of the centre.
            gx1.DrawLine(lstift, x, y, CInt(my + x), CInt(mx + y))

        Next wy

        gx1.DrawLine(wstift, CInt(x - yy), CInt(y - xx), CInt(yy + x), CInt(xx + y))

        gx1.DrawLine(wstift, CInt(195 / v), CInt(gyy / 2 + y - 45 / v), CInt(245 / v), CInt(gyy / 2 + y - 45 / v))

        gx1.DrawString("X: " & gxx.ToString & "°", f, s, 190 / v, 320 / v)
        ' The Y label shows gyy minus 90.
        gx1.DrawString("Y: " & (gyy - 90) & "°", f, s, 190 / v, 340 / v)


    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        ' The timer is paused so no tick draws while the modal settings dialog is open; it
        ' restarts after the dialog closes.
        Timer1.Enabled = False

        Dim form As New Form2
        form.ShowDialog()
        form.Dispose()
        Timer1.Enabled = True

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click


    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        Programminfo()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

        mailTorvirel()
    End Sub


    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        wwwTorvirel()

    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize


    End Sub

#End Region
End Class
