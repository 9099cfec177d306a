''' <summary>The rules of module Ixsara that the jobs rest on.</summary>
Public Class IxsaraTests

    ''' <summary>
    ''' Frisch deletes apath() &amp; "wasserwaage.ini". With Pfad = apath() and exe =
    ''' "wasserwaage.exe", ChangeExtension makes lesen and speichern use that same file.
    ''' </summary>
    Public Sub New()
        Frisch()
        Pfad = apath() : exe = "wasserwaage.exe"
    End Sub

    <Fact>
    Public Sub Einstellungen_kommen_zurueck_und_fehlen_beim_ersten_Start()

        ' k45 is zeroed first, so a 13 can only come from lesen's missing-file branch. That branch
        ' also leaves vx, kx and ky at Frisch's zeros.
        k45 = 0
        lesen()
        Assert.Equal(13, k45)
        Assert.Equal({0, 0, 0}, {vx, kx, ky})

        ' r1, r2 and r4 stay False from Frisch. Each value is written as text and converted back
        ' when read.
        vx = 120 : kx = -40 : ky = 20 : kh = True : r3 = True : c2 = True : k45 = -20
        speichern()
        vx = 0 : kx = 0 : ky = 0 : kh = False : r3 = False : c2 = False : k45 = 0
        lesen()
        Assert.Equal({120, -40, 20, -20}, {vx, kx, ky, k45})
        Assert.Equal({True, False, False, True, False, True}, {kh, r1, r2, r3, r4, c2})

    End Sub

    <Fact>
    Public Sub Shareware_laeuft_als_Demo()

        ShareReg()
        Assert.False(Demo)

        Share = True
        ShareReg()
        Assert.True(Demo)

    End Sub

    <Fact>
    Public Sub Deutsch_gilt_fuer_jede_deutsche_Sprache()

        Dim vorher = Threading.Thread.CurrentThread.CurrentUICulture
        ' de-CH counts as German because readSprache checks only the two-letter language name.
        For Each s In {"de-CH", "fr-FR"}
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(s)
            readSprache()
            Assert.Equal(If(s = "de-CH", 0, 1), Sprache)
        Next
        Threading.Thread.CurrentThread.CurrentUICulture = vorher

    End Sub

End Class
