''' <summary>Appendix A10 (AppendixA10Form).</summary>
Public Class AppendixA10Tests

    <Fact>
    Sub TheMainMenuOpensTheA10FormWithItsCriteria()
        Run(Sub() FromMenu(Of AppendixA10Form)("Appendix - A10.",
                Sub(f)
                    Assert.StartsWith("B. Orthostatic (postural) hypotension", f.DGVsintomi.Rows(4).Cells(0).Value)
                    ' Row 1 is a red heading.
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 4) : ClickCell(f.DGVsintomi, 6)
                    ' Rows 4 and 6 come back ticked after a round trip through the main menu.
                    ThroughMenu(Of AppendixA10Form)(f.Button5, "Appendix - A10.", Sub(g) Assert.Equal("4,6", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of AppendixA10Form)()
                Assert.Equal("A10.7 Head and/or neck pain attributed to orthostatic (postural) hypotension", Diagnose(f.DGVsintomi, f.Button1, 4, 6, 8).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub UnmetCriteriaGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of AppendixA10Form)()
                ClickCell(f.DGVsintomi, 5)
                ' A clicked grey row keeps its DimGray colour instead of turning green.
                Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(5).Cells(0).Style.ForeColor)
                ' Rows 4 and 6 with 15 and 17 meet nothing, while 4, 6 and 8 give A10.7.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 4, 6, 15, 17))
                Assert.Contains("space flight", ReadBook(Sub() ClickCell(f.DGVsintomi, 12)))
            End Sub)
    End Sub

End Class
