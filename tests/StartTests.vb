''' <summary>First start, splash and main menu (App.DiagnosticState, Disclaimer, Splash, Indice).</summary>
Public Class StartTests

    <Fact>
    Sub AgreeingWritesTheMarkerAndOpensTheSplash()
        Run(Sub()
                ' Without DS.txt the Disclaimer shows; clicking Label2 hides it, opens Splash and
                ' writes DS.txt with exactly the string compared below.
                IO.File.Delete("DS.txt")
                Dim d = Open(Of Disclaimer)()
                Dialog(Of Splash)(Sub() ClickControl(d.Label2), Sub(s) Assert.False(d.Visible))
                Assert.Equal("195319211906", IO.File.ReadAllText("DS.txt"))
                ' An empty marker file keeps the disclaimer, and agreeing still writes the marker.
                IO.File.WriteAllText("DS.txt", "")
                Dim d2 = Open(Of Disclaimer)()
                Dialog(Of Splash)(Sub() ClickControl(d2.Label2), Sub(s) Assert.False(d2.Visible))
                Assert.Equal("195319211906", IO.File.ReadAllText("DS.txt"))
            End Sub)
    End Sub

    <Fact>
    Sub AStartWithTheMarkerSkipsTheDisclaimer()
        Run(Sub()
                ' With DS.txt already holding that string, showing a Disclaimer goes straight on
                ' to Splash, and no Disclaimer is visible while Splash is open.
                IO.File.WriteAllText("DS.txt", "195319211906")
                Dim d As Disclaimer = Nothing
                Dialog(Of Splash)(Sub() d = Open(Of Disclaimer)(), Sub(s) Assert.False(Application.OpenForms.OfType(Of Disclaimer).Any(Function(x) x.Visible)))
            End Sub)
    End Sub

    <Fact>
    Sub TheSplashOpensTheMainMenu()
        Run(Sub()
                Dim entries As String() = Nothing
                ' Splash opens Indice by itself; its labels are the menu entries.
                Dialog(Of Indice)(Sub() Open(Of Splash)(), Sub(m) entries = m.Controls.OfType(Of Label).Select(Function(l) l.Text).ToArray())
                Assert.Contains("1. Migraine", entries)
                Assert.Contains("Exit", entries)
            End Sub)
    End Sub

    <Fact>
    Sub TheMainMenuGivesSavedTicksBackOnlyToAFormOfTheKindThatSavedThem()
        Run(Sub()
                Dim f = Open(Of Tensive)()
                ClickCell(f.DGVsintomi, 3)
                ' Tensive row 3 is ticked before leaving through Button5, yet the Classificazione
                ' form opened from the menu shows no ticked or green row, so Ticked returns an
                ' empty string.
                ThroughMenu(Of Classificazione)(f.Button5, "1. Migraine", Sub(g) Assert.Equal("", Ticked(g.DGVsintomi)))
            End Sub)
    End Sub

End Class
