''' <summary>The jobs of Wasserwaage 1.6, each started as a user starts them.</summary>
Public Class ProgrammTests

    Public Sub New()
        Frisch()
    End Sub

    <Fact>
    Public Sub Start_baut_den_Zeichenzustand_und_Beenden_schliesst()

        ' The form is kept outside the step because MitForm1 clicks MenuItem1_Click (Beenden)
        ' after the step, and the final checks need it.
        Dim form As Form1 = Nothing

        MitForm1(Sub(f)
                     form = f
                     Assert.NotNull(f.gx1)
                     Assert.All({f.img2, f.img3, f.img4, f.img5, f.img6}, Sub(i) Assert.NotNull(i))
                     Assert.True(Teil(f, "Timer1").Enabled)
                     Assert.Equal(Screen.PrimaryScreen.WorkingArea, f.Bounds)
                     Assert.False(Demo)
                 End Sub)

        ' After Beenden the form must be disposed and its Timer1 no longer enabled.
        Assert.True(form.IsDisposed)
        Assert.False(Teil(form, "Timer1").Enabled)

    End Sub

    <Fact>
    Public Sub Waage_zeigt_Blasen_und_Grad_nach_dem_Sensor()

        MitForm1(Sub(f)
                     ' With Frisch's sensor at 0 0 0 and no settings file, the test expects the
                     ' bubbles at these points, 0° as text and GreenYellow markers.
                     Ticks(f, 10)
                     Assert.True(Gleich(Blase, Farbe(f, 245, 66)))
                     Assert.True(Gleich(Blase, Farbe(f, 70, 318)))
                     Assert.True(Gleich(Blase, Farbe(f, 365, 220)))
                     Assert.True(Zeigt(f, "0°", 360, 70))
                     Assert.True(Gleich(Color.GreenYellow, Farbe(f, 451, 78)))
                     Assert.True(Gleich(Color.GreenYellow, Farbe(f, 430, 307)))

                     ' A TiltX of 248 moves the upper bubble left from x 245 to x 170, shows -14°
                     ' and turns the marker at (451, 78) black.
                     Sensor("248 0 0")
                     Ticks(f, 10)
                     Assert.True(Gleich(Blase, Farbe(f, 170, 66)))
                     Assert.True(Gleich(Hintergrund, Farbe(f, 270, 66)))
                     Assert.True(Zeigt(f, "-14°", 360, 70))
                     Assert.True(Gleich(Color.Black, Farbe(f, 451, 78)))
                 End Sub)

    End Sub

    <Fact>
    Public Sub Waage45_erscheint_nur_zwischen_25_und_65_Grad()

        MitForm1(Sub(f)
                     ' Per the test's name, the 45° bubble at (384, 420) shows only between 25°
                     ' and 65°. The test expects raw -300 to leave it hidden and raw -500 to draw
                     ' it.
                     Sensor("-300 0 0")
                     Ticks(f, 10)
                     Assert.True(Gleich(Hintergrund, Farbe(f, 384, 420)))

                     Sensor("-500 0 0")
                     Ticks(f, 10)
                     Assert.True(Gleich(Blase, Farbe(f, 384, 420)))
                 End Sub)

    End Sub

    <Fact>
    Public Sub Winkelmesser_nur_mit_kh()

        MitForm1(Sub(f)
                     Ticks(f, 10)
                     Assert.True(Gleich(Hintergrund, Farbe(f, 219, 477)))

                     ' The gauge appears after a single tick, so kh is read again on each tick.
                     kh = True
                     Ticks(f, 1)
                     Assert.True(Gleich(Color.SaddleBrown, Farbe(f, 219, 477)))
                 End Sub)

    End Sub

    <Fact>
    Public Sub Ton_einmal_je_Ankunft()

        ' r1 is set before the start. The test expects sx to become True when level is reached,
        ' False after leaving and True again on return, which matches one beep per arrival.
        r1 = True
        MitForm1(Sub(f)
                     Assert.True(IO.File.Exists(Pfad & "piep.wav"))
                     Ticks(f, 10)
                     Assert.True(sx)

                     ' Leaving level with TiltX 200 clears the latch, and coming back to 0 0 0
                     ' sets it again.
                     Sensor("200 0 0")
                     Ticks(f, 10)
                     Assert.False(sx)

                     Sensor("0 0 0")
                     Ticks(f, 10)
                     Assert.True(sx)

                     ' Y alone: the latch follows Y, whatever X reads.
                     r1 = False : r2 = True
                     Sensor("200 0 0")
                     Ticks(f, 10)
                     Assert.True(sx)

                     Sensor("0 300 0")
                     Ticks(f, 10)
                     Assert.False(sx)
                 End Sub)

    End Sub

    <Fact>
    Public Sub Ton45_loest_erst_ausserhalb_43_bis_47()

        ' With only r4 on, raw -706 sets the latch. Per the test's name the latch holds inside 43°
        ' to 47°, so -693 keeps it, while -742 lies outside the band and releases it.
        r4 = True
        MitForm1(Sub(f)
                     Sensor("-706 0 0")
                     Ticks(f, 10)
                     Assert.True(sx)

                     Sensor("-693 0 0")
                     Ticks(f, 10)
                     Assert.True(sx)

                     Sensor("-742 0 0")
                     Ticks(f, 10)
                     Assert.False(sx)
                 End Sub)

    End Sub

    <Fact>
    Public Sub Allgemein_setzt_Winkelmesser_Ton_und_Kalibrierung()

        MitForm1(Sub(f)
                     ImDialog(Of Form2)(f, "MenuItem13_Click", Sub(d)
                                                                  Teil(d, "CheckBox1").Checked = True
                                                                  Teil(d, "CheckBox2").Checked = True
                                                                  Klick(d, "MenuItem1_Click")
                                                              End Sub)
                     Assert.True(kh And r1)
                     Assert.Equal({"True", "True"}, Einstellungen().Skip(3).Take(2))
                     ' With the sensor level and no calibration, every entry of dx is still 0.
                     Assert.All(dx, Sub(w) Assert.Equal(0, w))
                     Ticks(f, 10)
                     Assert.True(sx)
                     Assert.True(Gleich(Color.SaddleBrown, Farbe(f, 219, 477)))

                     ' Calibrate reads TiltX 40 and TiltY -20 and stores them negated, so OK sets
                     ' kx = -40 and ky = 20. The ticks then add that offset, 40 + -40 = 0, so the
                     ' display reads 0°.
                     Sensor("40 -20 0")
                     ImDialog(Of Form2)(f, "MenuItem13_Click", Sub(d)
                                                                  Klick(d, "Button1_Click")
                                                                  Klick(d, "MenuItem1_Click")
                                                              End Sub)
                     Assert.Equal({-40, 20}, {kx, ky})
                     Ticks(f, 10)
                     Assert.True(Zeigt(f, "0°", 360, 70))
                     Assert.True(Gleich(Color.GreenYellow, Farbe(f, 84, 494)))

                     ' Closed without OK: nothing changes.
                     Sensor("10 10 0")
                     ' Until OK, Form2 changes only its own nkx, nky and check boxes. Closing it
                     ' therefore leaves kh True and kx at -40, even though Calibrate read 10 10.
                     ImDialog(Of Form2)(f, "MenuItem13_Click", Sub(d)
                                                                  Teil(d, "CheckBox1").Checked = False
                                                                  Klick(d, "Button1_Click")
                                                                  d.Close()
                                                              End Sub)
                     Assert.True(kh)
                     Assert.Equal(-40, kx)
                 End Sub)

    End Sub

    <Fact>
    Public Sub Omnia_rechnet_mit_t_496_und_k45()

        MitForm1(Sub(f)
                     ' Before the switch, TiltX 248 reads -14° with c2 off and the default k45 of
                     ' 13.
                     Sensor("248 0 0")
                     Ticks(f, 10)
                     Assert.True(Zeigt(f, "-14°", 360, 70))
                     Assert.False(Zeigt(f, "-30°", 360, 70))

                     ' Form3's OK stores c2 and k45 and saves them; they land in the last two
                     ' settings lines, 8 and 9.
                     ImDialog(Of Form3)(f, "MenuItem12_Click", Sub(d)
                                                                  Teil(d, "CheckBox1").Checked = True
                                                                  Teil(d, "NumericUpDown1").Value = -20
                                                                  Klick(d, "MenuItem1_Click")
                                                              End Sub)
                     Assert.Equal({"True", "-20"}, Einstellungen().Skip(8))
                     Ticks(f, 10)
                     ' The same TiltX of 248 now reads -30°. With k45 at -20, a level sensor still
                     ' sets the horizontal latch.
                     Assert.True(Zeigt(f, "-30°", 360, 70))

                     r1 = True
                     Sensor("0 0 0")
                     Ticks(f, 10)
                     Assert.True(sx)
                 End Sub)

    End Sub

    <Fact>
    Public Sub Lineal_folgt_dem_Schieber_und_kommt_nach_dem_Neustart_wieder()

        MitForm1(Sub(f)
                     ' The checks read the row 18 pixels above PictureBox1's bottom; at the start
                     ' it is white at x 50.
                     Dim unten As Integer = Teil(f, "PictureBox1").Height - 18
                     Assert.True(Teil(f, "MenuItem11").Enabled)
                     Assert.True(Gleich(Color.White, Farbe(f, 50, unten)))

                     Klick(f, "MenuItem11_Click")
                     Assert.True(Teil(f, "Panel1").Visible)
                     ' With the slider at 100, x 50 turns to background while x 100 is white, so
                     ' the drawing follows the slider value.
                     Teil(f, "HScrollBar1").Value = 100
                     Assert.True(Gleich(Hintergrund, Farbe(f, 50, unten)))
                     Assert.True(Gleich(Color.White, Farbe(f, 100, unten)))

                     Klick(f, "Button1_Click")
                     Assert.False(Teil(f, "Panel1").Visible)
                     Assert.Equal("100", Einstellungen()(0))
                 End Sub)

        ' Frisch does not run between the two starts, so the file survives and the second start
        ' restores the slider to 100.
        MitForm1(Sub(f) Assert.Equal(100, Teil(f, "HScrollBar1").Value))

    End Sub

    <Fact>
    Public Sub Drehung_wird_gesetzt_und_gehalten()

        MitForm1(Sub(f)
                     ' SystemSettings only stores and prints the orientation. That lets the test
                     ' set 90° from outside and see one tick restore the chosen 180°, and later
                     ' the chosen 0°.
                     Klick(f, "MenuItem10_Click")
                     Assert.Equal(Microsoft.WindowsCE.Forms.ScreenOrientation.Angle180, Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation)

                     Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation = Microsoft.WindowsCE.Forms.ScreenOrientation.Angle90
                     Ticks(f, 1)
                     Assert.Equal(Microsoft.WindowsCE.Forms.ScreenOrientation.Angle180, Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation)

                     Klick(f, "MenuItem9_Click")
                     Ticks(f, 1)
                     Assert.Equal(Microsoft.WindowsCE.Forms.ScreenOrientation.Angle0, Microsoft.WindowsCE.Forms.SystemSettings.ScreenOrientation)
                 End Sub)

    End Sub

    <Fact>
    Public Sub Info_nennt_Programm_und_Version()

        MitForm1(Sub(f)
                     Dim texte As New List(Of Object)
                     ' ImDialog(Of Form) takes any open form other than Form1. Its non-public
                     ' instance fields are gathered and searched for the text that Programminfo
                     ' builds as app & " " & ver.
                     ImDialog(Of Form)(f, "MenuItem5_Click", Sub(d)
                                                                 For Each feld In d.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                                     texte.Add(feld.GetValue(d))
                                                                 Next
                                                                 d.Close()
                                                             End Sub)
                     Assert.Contains("Wasserwaage 1.6", texte)
                 End Sub)

    End Sub

    <Fact>
    Public Sub EMail_und_Internet_gehen_an_den_Oeffner_des_Desktops()

        ' The script named in BROWSER appends each argument it receives as a line of the output
        ' file. The file is deleted first because >> keeps appending across runs.
        Dim ausgabe = IO.Path.Combine(IO.Path.GetTempPath(), "wasserwaage-browser.txt")
        Dim skript = IO.Path.Combine(IO.Path.GetTempPath(), "wasserwaage-browser.sh")
        IO.File.Delete(ausgabe)
        IO.File.WriteAllText(skript, "echo ""$1"" >> " & ausgabe & vbLf)
        Environment.SetEnvironmentVariable("BROWSER", "sh " & skript)

        MitForm1(Sub(f)
                     Klick(f, "MenuItem6_Click")
                     Klick(f, "MenuItem7_Click")
                 End Sub)

        ' Process.Start does not wait for the opener, so the file is polled for up to 10 seconds
        ' until it has two lines. Their order is not fixed, hence the two Contains checks.
        Dim bis = Now.AddSeconds(10)
        Do While (Not IO.File.Exists(ausgabe) OrElse IO.File.ReadAllLines(ausgabe).Length < 2) And Now < bis
            Threading.Thread.Sleep(100)
        Loop
        Dim zeilen = IO.File.ReadAllLines(ausgabe)
        Assert.Contains(zeilen, Function(z) z.StartsWith("mailto:"))
        Assert.Contains(zeilen, Function(z) z.StartsWith("http://"))

    End Sub

    <Fact>
    Public Sub Sprache_Deutsch_oder_Englisch()

        MitForm1(Sub(f)
                     ' de-AT counts as German, so Sprache is 0 and initsprache keeps the German
                     ' designer texts, while en-US gives Sprache 1 and the English ones.
                     Assert.Equal("Beenden", Teil(f, "MenuItem1").Text)
                     ImDialog(Of Form2)(f, "MenuItem13_Click", Sub(d)
                                                                  Assert.Equal("Kalibrieren", Teil(d, "Button1").Text)
                                                                  d.Close()
                                                              End Sub)
                 End Sub, "de-AT")

        MitForm1(Sub(f)
                     Assert.Equal("Exit", Teil(f, "MenuItem1").Text)
                     Assert.Equal("Bubble Level", f.Text)
                     ImDialog(Of Form3)(f, "MenuItem12_Click", Sub(d)
                                                                  Assert.Equal("Angle correction:", Teil(d, "Label1").Text)
                                                                  d.Close()
                                                              End Sub)
                 End Sub, "en-US")

    End Sub

End Class
