''' <summary>Appendix A11 (AppendixElevenForm).</summary>
Public Class AppendixElevenTests

    <Fact>
    Sub TheMainMenuOpensTheA11FormWithItsCriteria()
        Run(Sub() FromMenu(Of AppendixElevenForm)("Appendix - A11.",
                Sub(f)
                    Assert.StartsWith("B. Clinical or imaging signs", f.DGVsintomi.Rows(5).Cells(0).Value)
                    ' Row 2 is red because VisualizzaVoci reads it from AA11.txt.
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(2).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 24) : ClickCell(f.DGVsintomi, 26)
                    ' Button5 stores "2426" in TickedCodes. Indice keeps it for a form of the same
                    ' type, and Ripristina_Selezione ticks rows 24 and 26 again.
                    ThroughMenu(Of AppendixElevenForm)(f.Button5, "Appendix - A11.", Sub(g) Assert.Equal("24,26", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of AppendixElevenForm)()
                ' With "ABBB" and "24262728", row 24 is the one "A" code and rows 26 and 28 are
                ' two "B" codes, so only A11.3.5 is listed.
                Assert.Equal("A11.3.5 Headache attributed to heterophoria or heterotropia", Diagnose(f.DGVsintomi, f.Button1, 24, 26, 28).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub NothingTickedSaysNoCriteria()
        Run(Sub()
                Dim f = Open(Of AppendixElevenForm)()
                ' With no green row, NessunaDiagnosi returns the no-criteria message.
                Assert.Equal("You have not entered any diagnostic criteria.", Diagnose(f.DGVsintomi, f.Button1))
            End Sub)
    End Sub

End Class
