''' <summary>Appendix A12 (AppendixTwelveForm).</summary>
Public Class AppendixTwelveTests

    <Fact>
    Sub TheMainMenuOpensTheA12FormWithItsCriteria()
        Run(Sub() FromMenu(Of AppendixTwelveForm)("Appendix - A12. ",
                Sub(f)
                    Assert.StartsWith("C. The headache comes only during depressive episodes", f.DGVsintomi.Rows(5).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 4) : ClickCell(f.DGVsintomi, 5)
                    ' Ticked gives 4,5 with no ! mark, so each reopened row is both ticked and
                    ' green, and no other row is.
                    ThroughMenu(Of AppendixTwelveForm)(f.Button5, "Appendix - A12. ", Sub(g) Assert.Equal("4,5", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of AppendixTwelveForm)()
                ' Rows 4 and 5 list A12.3 and nothing more; Trim only strips the whitespace around
                ' the listed line.
                Assert.Equal("A12.3 Headache attributed to depressive disorder", Diagnose(f.DGVsintomi, f.Button1, 4, 5).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub RowsThatMeetNothingGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of AppendixTwelveForm)()
                ' Row 4 alone meets nothing, and that message is compared untrimmed; clicking row
                ' 2 then leaves its tick cell Nothing, and clicking red heading row 1 opens ZLibro
                ' on a text mentioning a depressive episode.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 4))
                ClickCell(f.DGVsintomi, 2)
                Assert.Null(f.DGVsintomi.Rows(2).Cells(1).Value)
                Assert.Contains("depressive episode", ReadBook(Sub() ClickCell(f.DGVsintomi, 1)))
            End Sub)
    End Sub

End Class
