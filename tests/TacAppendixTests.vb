''' <summary>Appendix A3 (TacAppendixForm).</summary>
Public Class TacAppendixTests

    <Fact>
    Sub TheMainMenuOpensTheA3FormWithItsCriteria()
        Run(Sub() FromMenu(Of TacAppendixForm)("Appendix - A3. ",
                Sub(f)
                    ' Row 15 begins criterion D and row 1 is red; ticks on 3 and 15 come back
                    ' ticked and green after the menu round trip.
                    Assert.StartsWith("D. Attacks come from one every other day", f.DGVsintomi.Rows(15).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 3) : ClickCell(f.DGVsintomi, 15)
                    ThroughMenu(Of TacAppendixForm)(f.Button5, "Appendix - A3. ", Sub(g) Assert.Equal("3,15", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of TacAppendixForm)()
                ' Rows 3, 4, 7 and 15 list A3.1 alone.
                Assert.Equal("A3.1 Cluster headache (alternative criteria)", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 7, 15).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub RestlessnessStandsForTheAutonomicSignsAndTheShortLastingAttacksKeepTheirRows()
        Run(Sub()
                Dim f = Open(Of TacAppendixForm)()
                ' Row 14 in place of row 7 still gives A3.1; BDeseleziona then clears those ticks,
                ' so rows 36, 37 and 46 are judged on their own and give the A.3.3 entry.
                Assert.Equal("A3.1 Cluster headache (alternative criteria)", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 14, 15).Trim())
                f.BDeseleziona.PerformClick()
                Assert.Equal("A.3.3 Short-lasting unilateral neuralgiform headache attacks (alternative criteria)", Diagnose(f.DGVsintomi, f.Button1, 36, 37, 46).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub RowsThatMeetNothingGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of TacAppendixForm)()
                ' Rows 19, 20, 23 and 31 together meet nothing; clicking row 2 leaves its tick
                ' cell Nothing, and clicking red row 1 opens a text mentioning cluster headache.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 19, 20, 23, 31))
                ClickCell(f.DGVsintomi, 2)
                Assert.Null(f.DGVsintomi.Rows(2).Cells(1).Value)
                Assert.Contains("cluster headache", ReadBook(Sub() ClickCell(f.DGVsintomi, 1)))
            End Sub)
    End Sub

End Class
