''' <summary>Runs on a screen under 480 pixels wide (.ci/run starts a 240×400 one for it).</summary>
Public Class KleinerBildschirmTests

    <Fact>
    Public Sub Halbe_Bilder_und_Koordinaten()

        Frisch()
        MitForm1(Sub(f)
                     Assert.Equal(2.0!, v)
                     Assert.Equal(New Size(240, 400), f.img.Size)
                     Assert.Equal(New Size(174, 34), f.img2.Size)
                     Ticks(f, 10)
                     Assert.True(Gleich(Blase, Farbe(f, 120, 33)))
                 End Sub)

    End Sub

End Class
