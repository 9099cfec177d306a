''' <summary>
''' Shows a bubble level that redraws itself from tilt readings. The form opens a sensor handle at
''' load, and each Timer1 tick stores the latest X and Y reading in ten-slot ring buffers. Each tick
''' then converts the averages to degrees and paints up to four vials and an angle gauge straight
''' into PictureBox1's image through gx1. display() must run first: it picks the scale v, creates
''' gx1 and snapshots clean background strips into img0 and img2–img6. Each drawing routine paints
''' its strip back before drawing, which erases the previous frame. The timer is stopped while the
''' settings dialog is open, and the buffers are emptied afterwards.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' ix2..iy6 are the top-left corners of the background strips, already divided by v. nn is only
    ''' used by screen().
    ''' </summary>
    Public ix2, iy2, ix3, iy3, ix4, iy4, ix5, iy5, ix6, iy6, nn
    ''' <summary>
    ''' img is the very image PictureBox1 shows, so drawing into it changes the display. img0 and
    ''' img2–img6 are the saved background strips.
    ''' </summary>
    Public img, img0, img2, img3, img4, img5, img6 As System.Drawing.Image
    ''' <summary>
    ''' gx1 draws on the displayed image. gx0 and gx2–gx6 are only used inside display() to fill the
    ''' snapshots.
    ''' </summary>
    Public gx0, gx1, gx2, gx3, gx4, gx5, gx6 As Graphics

    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The timer is stopped first so that no tick draws into a form that is closing.
        Timer1.Enabled = False
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click


    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp


    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any failing step, for example the sensor open, is skipped and loading goes on with the
        ' next statement.
        On Error Resume Next


        Ixsara.app = "Wasserwaage" : ver = "1.6" : exe = "wasserwaage.exe"

        Pfad = apath()

        lesen()

        ' Setting Value may raise ValueChanged and so call lineal(). The ruler is drawn again
        ' inside display() once img0 and gx1 exist.
        HScrollBar1.Value = vx

        ' display() must come before the timer starts, because every tick draws through gx1 and
        ' the snapshots it creates.
        display()

        initsprache()

        Me.Show() : Me.Refresh()

        ' The handle stays in hwnd and is passed to every sensor read in Timer1_Tick.
        hwnd = HTCSensorOpen(1)

        Timer1.Enabled = True

        ShareReg()

    End Sub

    Sub initsprache()

        readSprache()

        ' These are the same device checks that make display() build the ruler strip.
        If v400() = True Or v800() = True Then

            MenuItem11.Enabled = True

        End If

        ' With Sprache 0 the designer texts stay. Any other value switches the captions to the
        ' English strings below.
        If Sprache = 0 Then Exit Sub

        app = "Bubble Level"


        Me.Text = app

        MenuItem1.Text = "Exit"
        MenuItem2.Text = "Menu"
        MenuItem3.Text = "Settings..."

        MenuItem8.Text = "Rotate Screen"
        MenuItem11.Text = "Ruler"
        MenuItem13.Text = "Common..."

        Label1.Text = "Calibration:"


    End Sub

    Sub display()


        ' The coordinates below are fixed numbers for one screen layout, so the orientation is
        ' forced to Angle0 before the working area is read.
        Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0

        Me.Bounds = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        PictureBox1.Width = Me.Width : PictureBox1.Height = Me.Height

        ' Every fixed coordinate is divided by v. For example, ix4 is 306 at v=1 and 153 at v=2.
        v = 1 : If vga() = False Then v = 2

        If v = 2 Then


            ' At v=2 the images come from the second set of picture boxes, taken in reverse order
            ' (1 from 10, 2 from 9, and so on).
            PictureBox1.Image = PictureBox10.Image
            PictureBox2.Image = PictureBox9.Image
            PictureBox3.Image = PictureBox8.Image
            PictureBox4.Image = PictureBox7.Image
            PictureBox5.Image = PictureBox6.Image

        End If

        img = PictureBox1.Image


        gx1 = Graphics.FromImage(img)

        ix2 = 66 / v : iy2 = 28 / v
        ix3 = 46 / v : iy3 = 176 / v
        ix4 = 306 / v : iy4 = 160 / v
        ix5 = 304 / v : iy5 = 345 / v
        ix6 = 163 / v : iy6 = 311 / v

        Dim ia As New System.Drawing.Imaging.ImageAttributes

        ' Source pixels that are exactly black are skipped when the snapshots are copied.
        ia.SetColorKey(System.Drawing.Color.Black, System.Drawing.Color.Black)

        If v800() = True Or v400() = True Then

            ' img0 copies the bottom 60/v rows before lineal() draws ticks there. lineal() then
            ' repaints this clean strip before every redraw.
            img0 = New Bitmap(CInt(480 / v), CInt(60 / v)) : gx0 = Graphics.FromImage(img0)
            gx0.DrawImage(img, New Rectangle(0, 0, img0.Width, img0.Height), 0, PictureBox1.Height - 60 / v, img0.Width, img0.Height, GraphicsUnit.Pixel, ia)

            lineal()

        End If

        ' Size is right edge minus corner: at v=1 that is 349 by 69. At v=2 the width is
        ' CInt(207.5 - 33) = CInt(174.5) = 174, since CInt rounds halves to even. The copy must
        ' happen before any bubble is drawn, because wasser1 paints it back as its background.
        img2 = New Bitmap(CInt(415 / v - ix2), CInt(97 / v - iy2)) : gx2 = Graphics.FromImage(img2) '66 28   415 97
        gx2.DrawImage(img, New Rectangle(0, 0, img2.Width, img2.Height), ix2, iy2, img2.Width, img2.Height, GraphicsUnit.Pixel, ia)

        ' This strip is repainted by wasser2, whose bubble moves up and down.
        img3 = New Bitmap(CInt(116 / v - ix3), CInt(463 / v - iy3)) : gx3 = Graphics.FromImage(img3) '46 176   116 463
        gx3.DrawImage(img, New Rectangle(0, 0, img3.Width, img3.Height), ix3, iy3, img3.Width, img3.Height, GraphicsUnit.Pixel, ia)

        ' This strip is repainted by wasser3, the two-axis bubble.
        img4 = New Bitmap(CInt(446 / v - ix4), CInt(307 / v - iy4)) : gx4 = Graphics.FromImage(img4) '306 160   446 307
        gx4.DrawImage(img, New Rectangle(0, 0, img4.Width, img4.Height), ix4, iy4, img4.Width, img4.Height, GraphicsUnit.Pixel, ia)

        ' This strip is repainted by wasser4, the diagonal vial.
        img5 = New Bitmap(CInt(449 / v - ix5), CInt(494 / v - iy5)) : gx5 = Graphics.FromImage(img5) '304 345   449 494
        gx5.DrawImage(img, New Rectangle(0, 0, img5.Width, img5.Height), ix5, iy5, img5.Width, img5.Height, GraphicsUnit.Pixel, ia)


        ' This strip is repainted by winkel1, the angle gauge.
        img6 = New Bitmap(CInt(275 / v - ix6), CInt(500 / v - iy6)) : gx6 = Graphics.FromImage(img6) '163 311   275 500
        gx6.DrawImage(img, New Rectangle(0, 0, img6.Width, img6.Height), ix6, iy6, img6.Width, img6.Height, GraphicsUnit.Pixel, ia)

    End Sub

    Sub lineal()

        On Error Resume Next

        Power = False

        mouse(11)

        Dim pe As New System.Drawing.Pen(System.Drawing.Color.White)

        Dim fn As New System.Drawing.Font("Tahoma", 7, FontStyle.Regular)
        Dim br As New SolidBrush(System.Drawing.Color.White)

        Dim a
        Dim i

        ' x is 0 and never changes here, so i - x equals i and each loop runs from the left edge
        ' to the picture width.
        Dim x = 0 : a = -1 : i = 0

        Dim ia As New System.Drawing.Imaging.ImageAttributes

        ' The clean strip is copied over the old ticks without a colour key, so ticks from an
        ' earlier spacing disappear.
        gx1.DrawImage(img0, New Rectangle(0, PictureBox1.Height - 60 / v, img0.Width, img0.Height), 0, 0, img0.Width, img0.Height, GraphicsUnit.Pixel, ia)

        ' With Value 60: short ticks every 6 pixels, middle ticks every 30, and tall numbered
        ' ticks every 60.
        For i = 0 To PictureBox1.Width + x Step HScrollBar1.Value / 10
            gx1.DrawLine(pe, i - x, PictureBox1.Height - 10 / v, i - x, PictureBox1.Height)
        Next i

        For i = 0 To PictureBox1.Width + x Step HScrollBar1.Value / 2
            gx1.DrawLine(pe, i - x, PictureBox1.Height - 15 / v, i - x, PictureBox1.Height)
        Next i

        'raster

        a = -1

        ' a starts at -1, so the tick at i=0 is left out and labels read 1 at Value, 2 at twice
        ' Value, and so on.
        For i = 0 To PictureBox1.Width + x Step HScrollBar1.Value

            a = a + 1

            If a > 0 Then


                gx1.DrawLine(pe, i - x, PictureBox1.Height - 20 / v, i - x, PictureBox1.Height)
                gx1.DrawLine(pe, i + 1 - x, PictureBox1.Height - 20 / v, i + 1 - x, PictureBox1.Height)
                ' Each label is shifted 5/v left and placed above the tall ticks.
                gx1.DrawString(a, fn, br, i - x - 5 / v, PictureBox1.Height - 45 / v)


            End If

        Next i

        Me.Refresh()
        mouse(0)
        Power = True


    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        On Error Resume Next

        Dim brz As SolidBrush

        Dim a, b, c, d, e2, i, xx, yy, w, w1, w2

        Dim GSI As New SENSORDATA

        ' The tilt values are read into GSI through the handle opened in Form1_Load.
        Call HTCSensorGetDataOutput(hwnd, GSI)

        ' n cycles 1..10, so each new sample overwrites the oldest slot. Slot 0 is never used.
        n = n + 1
        If n > 10 Then n = 1


        ' kx and ky are added to every sample before it is stored.
        dx(n) = GSI.TiltX + kx

        dy(n) = GSI.TiltY + ky

        ' xx and yy are new locals on each tick, so they start at zero before the ten slots are
        ' summed.
        For i = 1 To 10

            xx = xx + dx(i)
            yy = yy + dy(i)

        Next i


        ' Both branches negate the average. c2 selects the divisor t for the arcsine and the
        ' offsets w and w2.
        If c2 = True Then

            xx = xx / 10 * -1
            yy = yy / 10 * -1
            t = 496
            w = 2
            w2 = -20
        Else

            xx = xx / 10 * -1
            yy = yy / 10 * -1
            t = 998
            w = 1
            w2 = 13

        End If

        ' w1 scales the averaged tilt into pixels for vials 1 and 2.
        w1 = 5

        ' All eight indicator dots are blacked out first. Only the vials drawn this tick then
        ' paint theirs red, or green when they are on target.
        brz = New SolidBrush(Color.Black)
        gx1.FillEllipse(brz, 447 / v, 64 / v, 8 / v, 8 / v)
        gx1.FillEllipse(brz, 70 / v, 490 / v, 8 / v, 8 / v)
        gx1.FillEllipse(brz, 446 / v, 283 / v, 8 / v, 8 / v)
        gx1.FillEllipse(brz, 297 / v, 468 / v, 8 / v, 8 / v)

        gx1.FillEllipse(brz, 447 / v, 74 / v, 8 / v, 8 / v)
        gx1.FillEllipse(brz, 80 / v, 490 / v, 8 / v, 8 / v)
        gx1.FillEllipse(brz, 426 / v, 303 / v, 8 / v, 8 / v)
        gx1.FillEllipse(brz, 297 / v, 456 / v, 8 / v, 8 / v)
        brz.Dispose()

        ' With t=998 and xx=499, Asin(0.5) gives 30°. FormatNumber rounds it to the text "30".
        a = FormatNumber(Math.Asin(xx / t) * 180 / Math.PI, 0)
        b = FormatNumber(Math.Asin(yy / t) * 180 / Math.PI, 0)
        ' The text is converted back to a number, so c = a + k45 - w2. c is therefore 0 when the X
        ' angle equals w2 - k45.
        c = FormatNumber(Math.Asin(xx / t) * 180 / Math.PI, 0) + k45 - w2
        d = FormatNumber(Math.Asin(yy / t) * 180 / Math.PI, 0) + k45 - w2


        ' Because c = a + k45 - w2, this works out to e2 = a / c. The diagonal vial divides by it.
        e2 = 1 + (((k45 * -1) + w2) / c)

        ' c, d and e2 are already computed from real readings, so demo mode only changes the drawn
        ' bubbles and labels.
        If Demo = True Then xx = 250 : yy = 100 : a = 45 : b = 30

        ' A vial outside its range is not redrawn this tick, so it keeps its last frame and its
        ' dot stays black. For example, xx=250 at v=1 puts the bubble at x = 250/5 + 215 = 265.
        If xx > -695 / v And xx < 695 / v Then wasser1((xx / w1) + (215 / v), 46 / v, a)
        If yy > -495 / v And yy < 550 / v Then wasser2(50 / v, (yy / w1) + (288 / v), b)
        ' The two-axis bubble moves a tenth of the tilt around a centre shifted 25/v up and left.
        ' It is drawn only while both axes lie within ±400/v.
        If (xx > -400 / v And xx < 400 / v) And (yy > -400 / v And yy < 400 / v) Then _
            wasser3((xx / 10) + (379 / v) - 25 / v, (yy / 10) + (236 / v) - 25 / v, a, b)
        ' The diagonal vial appears only while the X angle rounds to 25..65. Both of its
        ' coordinates come from xx, so the bubble moves along a 45° line.
        If CInt(a) >= 25 And CInt(a) <= 65 Then wasser4((xx / e2 / w) / 10 + 312 / v, (xx / e2 / w) / 10 + 350 / v, a)

        If kh = True Then winkel1(xx, GSI.AngleY, GSI.TiltY, a, b)

        ' piep() sets sx, so each condition beeps once when the reading arrives at its position,
        ' not on every tick.
        If r1 = True And c = 0 And sx = False Then piep()
        If r2 = True And d = 0 And sx = False Then piep()
        If r3 = True And c = 0 And d = 0 And sx = False Then piep()
        If r4 = True And c = 45 And sx = False Then piep()

        ' The latch clears once the reading has left every position that beeps: X at 0 (r1), Y at 0
        ' (r2), both at 0 (r3), or X within 44..46 (r4, so c must reach 47 or more, or 43 or less).
        If Not ((r1 = True And c = 0) Or (r2 = True And d = 0) Or (r3 = True And c = 0 And d = 0) Or (r4 = True And c > 43 And c < 47)) Then sx = False

        PictureBox1.Refresh()
        ' Each tick ends by checking the screen orientation.
        screen()


    End Sub

    Sub screen()

        On Error Resume Next

        ' nn runs 0..20 and is at most 20 at the check. The orientation is therefore compared with
        ' oldscreen on every tick and put back when it differs.
        nn = nn + 1

        If nn > 20 Then nn = 0

        If nn <= 20 Then

            If Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation <> oldscreen Then

                Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = oldscreen

            End If

        End If

    End Sub

    Sub piep()
        Dim snd As New Ixsara.Sound
        ' piep.wav is loaded from the folder in Pfad, set from apath() at load.
        snd.Play(Pfad & "piep.wav")
        sx = True

    End Sub


    ''' <summary>
    ''' x and y are Integer, so the fractional positions from Timer1_Tick are rounded on entry. grad
    ''' is the rounded angle text.
    ''' </summary>
    Sub wasser1(ByVal x As Integer, ByVal y As Integer, ByVal grad As String)

        On Error Resume Next

        Dim ia As New System.Drawing.Imaging.ImageAttributes, ia2 As New System.Drawing.Imaging.ImageAttributes

        ia2.SetColorKey(System.Drawing.Color.White, System.Drawing.Color.White)

        Dim img As System.Drawing.Image = PictureBox2.Image

        Dim pe As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim br, br2, br3 As SolidBrush
        Dim fn As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)

        br = New SolidBrush(Color.Black)
        br2 = New SolidBrush(Color.Red)
        br3 = New SolidBrush(Color.GreenYellow)

        pe.Width = 3 / v

        ' Painting the clean strip first erases last tick's bubble. The bubble, markers and label
        ' then go on top.
        gx1.DrawImage(img2, New Rectangle(ix2, iy2, img2.Width, img2.Height), 0, 0, img2.Width, img2.Height, GraphicsUnit.Pixel, ia)

        ' White pixels of the bubble image are skipped, so the vial background shows around it.
        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia2)

        gx1.DrawLine(pe, 198 / v, 45 / v, 198 / v, 98 / v)
        gx1.DrawLine(pe, 290 / v, 45 / v, 290 / v, 98 / v)

        gx1.DrawString(grad & "°", fn, br, 360 / v, 70 / v)

        gx1.FillEllipse(br2, 447 / v, 64 / v, 8 / v, 8 / v)

        ' The green dot lights only when the angle text converts to 0.
        If Int(grad) = 0 Then gx1.FillEllipse(br3, 447 / v, 74 / v, 8 / v, 8 / v)

    End Sub

    Sub wasser2(ByVal x As Integer, ByVal y As Integer, ByVal grad As String)

        On Error Resume Next

        Dim ia As New System.Drawing.Imaging.ImageAttributes, ia2 As New System.Drawing.Imaging.ImageAttributes

        ia2.SetColorKey(System.Drawing.Color.White, System.Drawing.Color.White)

        Dim img As System.Drawing.Image = PictureBox3.Image

        Dim pe As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim br, br2, br3 As SolidBrush
        Dim fn As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)

        br = New SolidBrush(Color.Black)
        br2 = New SolidBrush(Color.Red)
        br3 = New SolidBrush(Color.GreenYellow)

        pe.Width = 3 / v

        ' Same order as wasser1: the strip is painted first, then the bubble with white keyed out,
        ' then two horizontal markers.
        gx1.DrawImage(img3, New Rectangle(ix3, iy3, img3.Width, img3.Height), 0, 0, img3.Width, img3.Height, GraphicsUnit.Pixel, ia)

        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia2)

        gx1.DrawLine(pe, 52 / v, 350 / v, 105 / v, 350 / v)
        gx1.DrawLine(pe, 52 / v, 281 / v, 105 / v, 281 / v)

        gx1.DrawString(grad & "°", fn, br, 55 / v, 355 / v)

        gx1.FillEllipse(br2, 70 / v, 490 / v, 8 / v, 8 / v)

        ' This green dot sits beside the red one, at 80/v instead of 70/v.
        If Int(grad) = 0 Then gx1.FillEllipse(br3, 80 / v, 490 / v, 8 / v, 8 / v)

    End Sub

    Sub wasser3(ByVal x, ByVal y, ByVal gradx, ByVal grady)

        On Error Resume Next

        Dim ia As New System.Drawing.Imaging.ImageAttributes, ia2 As New System.Drawing.Imaging.ImageAttributes

        ia2.SetColorKey(System.Drawing.Color.White, System.Drawing.Color.White)

        Dim img As System.Drawing.Image = PictureBox4.Image

        Dim pe As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim br2, br3 As SolidBrush

        br2 = New SolidBrush(Color.Red)
        br3 = New SolidBrush(Color.GreenYellow)


        pe.Width = 2 / v

        ' Same order as wasser1: background strip first, then the bubble with white keyed out.
        gx1.DrawImage(img4, New Rectangle(ix4, iy4, img4.Width, img4.Height), 0, 0, img4.Width, img4.Height, GraphicsUnit.Pixel, ia)

        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia2)

        ' The crosshair and the 50/v circle are centred at (378, 235)/v. Timer1_Tick shifts the
        ' bubble by 25/v, the circle's radius, so at zero tilt it starts at the circle's top-left
        ' corner.
        gx1.DrawLine(pe, 320 / v, 235 / v, 438 / v, 235 / v)
        gx1.DrawLine(pe, 378 / v, 174 / v, 378 / v, 293 / v)

        gx1.DrawEllipse(pe, 378 / v - 25 / v, 235 / v - 25 / v, 50 / v, 50 / v)

        gx1.FillEllipse(br2, 446 / v, 283 / v, 8 / v, 8 / v)

        ' gradx and grady arrive as the texts a and b and are converted to numbers for the
        ' comparison, so green needs both to be 0.
        If gradx = 0 And grady = 0 Then gx1.FillEllipse(br3, 426 / v, 303 / v, 8 / v, 8 / v)

    End Sub


    Sub wasser4(ByVal x, ByVal y, ByVal grad)

        On Error Resume Next

        Dim ia As New System.Drawing.Imaging.ImageAttributes, ia2 As New System.Drawing.Imaging.ImageAttributes

        ia2.SetColorKey(System.Drawing.Color.White, System.Drawing.Color.White)

        Dim img As System.Drawing.Image = PictureBox5.Image

        Dim pe As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim br, br2, br3 As SolidBrush
        Dim fn As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)

        br = New SolidBrush(Color.Black)
        br2 = New SolidBrush(Color.Red)
        br3 = New SolidBrush(Color.GreenYellow)


        pe.Width = 2 / v

        gx1.DrawImage(img5, New Rectangle(ix5, iy5, img5.Width, img5.Height), 0, 0, img5.Width, img5.Height, GraphicsUnit.Pixel, ia)

        gx1.DrawImage(img, New Rectangle(x, y, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia2)

        ' Both marker lines rise 30/v to the right. That is the same 45° slope the bubble follows.
        gx1.DrawLine(pe, 348 / v, 418 / v, 348 / v + 30 / v, 418 / v - 30 / v)
        gx1.DrawLine(pe, 378 / v, 448 / v, 378 / v + 30 / v, 448 / v - 30 / v)


        gx1.DrawString(grad & "°", fn, br, 400 / v, 360 / v)

        gx1.FillEllipse(br2, 297 / v, 468 / v, 8 / v, 8 / v)

        ' Green only when the angle text converts to exactly 45.
        If Int(grad) = 45 Then gx1.FillEllipse(br3, 297 / v, 456 / v, 8 / v, 8 / v)

    End Sub

    ''' <summary>
    ''' gxx is the averaged X value, gyy the sensor's AngleY, and gzz its TiltY.
    ''' </summary>
    Sub winkel1(ByVal gxx, ByVal gyy, ByVal gzz, ByVal gradx, ByVal grady)

        On Error Resume Next

        Dim ia As New System.Drawing.Imaging.ImageAttributes

        Dim pe As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim pe2 As New System.Drawing.Pen(System.Drawing.Color.SaddleBrown)
        Dim br As SolidBrush
        Dim fn As System.Drawing.Font = New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)

        Dim wx, wy, axx, i, j, PI, x, y
        Dim w, r As Integer

        br = New SolidBrush(Color.Black)

        pe.Width = 2 / v
        pe2.Width = 4 / v

        gx1.DrawImage(img6, New Rectangle(ix6, iy6, img6.Width, img6.Height), 0, 0, img6.Width, img6.Height, GraphicsUnit.Pixel, ia)

        ' The X angle is recomputed with the same t as Timer1_Tick, then rounded to a whole
        ' degree.
        axx = CInt(Math.Asin(gxx / t) * 180 / Math.PI)

        j = 46 / v

        PI = Math.PI

        ' w and r are Integer, so at v=2 the values 109.5 and 223.5 round to 110 and 224.
        w = 219 / v : r = (447) / v

        wx = axx

        ' (wx, wy) is the end of a radius j long at angle axx, measured from the pivot (w, r).
        wy = Math.Sin(((wx * PI) / 180)) * j
        wx = Math.Cos(((wx * PI) / 180)) * j

        ' There are 91 thick spokes, one every 2° from axx to axx+180. Together they fill a
        ' half-disc that turns with the X tilt.
        For i = axx To axx + 180 Step 2

            y = Math.Sin(((i * PI) / 180)) * j
            x = Math.Cos(((i * PI) / 180)) * j

            gx1.DrawLine(pe2, w, r, CInt(x + w), CInt(y + r))

        Next i

        ' A line through the pivot from -(wx, wy) to +(wx, wy) marks the straight edge of the
        ' half-disc.
        gx1.DrawLine(pe, CInt(w - wx), CInt(r - wy), CInt(wx + w), CInt(wy + r))

        ' The level mark sits 45/v above the pivot. It moves by AngleY/2, or by TiltY/22 when c2
        ' is set.
        If c2 = False Then gx1.DrawLine(pe, 195 / v, (gyy / 2) + r - (45 / v), 245 / v, (gyy / 2) + r - (45 / v))
        If c2 = True Then gx1.DrawLine(pe, 195 / v, (gzz / 22) + r - (45 / v), 245 / v, (gzz / 22) + r - (45 / v))


        gx1.DrawString("X: " & gradx & "°", fn, br, 190 / v, 320 / v)
        gx1.DrawString("Y: " & grady & "°", fn, br, 190 / v, 340 / v)

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click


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

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click


    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click


        ' oldscreen is updated as well; otherwise screen() would rotate the display back on the
        ' next tick.
        Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0

        oldscreen = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0


    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click


        ' As with MenuItem9, oldscreen is updated so that screen() keeps this orientation.
        Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle180

        oldscreen = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle180


    End Sub


    Private Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        ' The ruler is redrawn live while the bar moves. The value is stored only when Button1 is
        ' pressed.
        lineal()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Panel1.Visible = False

        ' vx keeps the ruler's step (the scroll bar's value) for speichern() and the next start.
        Ixsara.vx = HScrollBar1.Value

        speichern()

    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click

        ' The panel is centred horizontally with its bottom 70/v above the form's bottom edge,
        ' which is 10/v above the 60/v ruler strip.
        Panel1.Left = ((Me.Width - Panel1.Width) / 2)
        Panel1.Top = Me.Height - Panel1.Height - (70 / v)

        Panel1.Visible = True

    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        If e.KeyCode = System.Windows.Forms.Keys.Up Then


        End If

        If e.KeyCode = System.Windows.Forms.Keys.Down Then


        End If

        If e.KeyCode = System.Windows.Forms.Keys.Left Then


        End If

        If e.KeyCode = System.Windows.Forms.Keys.Right Then


        End If

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then


        End If


    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click

        Dim frm As New Form3

        ' The dialog is modal and is disposed as soon as it closes.
        frm.ShowDialog()
        frm.Dispose()


    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

        ' The timer is stopped so that no tick draws or beeps while the modal dialog is open.
        Timer1.Enabled = False

        Dim frm As New Form2

        frm.ShowDialog()
        frm.Dispose()

        ' ReDim gives both buffers zeroed slots. On the first tick afterwards nine slots are still
        ' 0, so the shown tilt is a tenth of the reading until ten ticks have passed.
        ReDim dx(10), dy(10)

        Timer1.Enabled = True

    End Sub

End Class
