''' <summary>Appendix A1 (A1).</summary>
Public Class A1Tests

    <Fact>
    Sub TheMainMenuOpensTheA1FormWithItsCriteria()
        ' This opens the form from the main menu entry that begins with this text.
        Run(Sub() FromMenu(Of A1)("Appendix - A1. ",
                Sub(f)
                    Assert.StartsWith("B. Recorded prospectively", f.DGVsintomi.Rows(6).Cells(0).Value)
                    ' Row 3 is a red heading.
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 5) : ClickCell(f.DGVsintomi, 6)
                    ' Leaving through Button5 and reopening the same entry brings back exactly
                    ' rows 5 and 6 as ticked.
                    ThroughMenu(Of A1)(f.Button5, "Appendix - A1. ", Sub(g) Assert.Equal("5,6", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of A1)()
                ' Rows 5 and 6 together give exactly this one diagnosis.
                Assert.Equal("A1.1.1 Pure menstrual migraine without aura", Diagnose(f.DGVsintomi, f.Button1, 5, 6).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub TheMenstrualChecksReadTheirOwnRowsAndTheChronicFlagStandsForCriterionA()
        Run(Sub()
                Dim f = Open(Of A1)()
                Assert.Equal("A1.2.0.2 Menstrually realted migraine with aura", Diagnose(f.DGVsintomi, f.Button1, 23, 24).Trim())
                ' Clearing between checks keeps earlier ticks from adding to the next set.
                f.BDeseleziona.PerformClick()
                Assert.Equal("A1.2.0.3 Non-menstrual migraine with aura", Diagnose(f.DGVsintomi, f.Button1, 27, 28).Trim())
                f.BDeseleziona.PerformClick()
                ' Five ticked rows give two diagnoses, one per line, in this order.
                Assert.Equal({"A1.3 Chronic migraine (alternative criteria)", "A1.3.1 Chronic migraine with pain-free periods"},
                             Diagnose(f.DGVsintomi, f.Button1, 31, 32, 33, 34, 41).Trim().Split({vbCrLf}, StringSplitOptions.None))
            End Sub)
    End Sub

    <Fact>
    Sub RowsThatMeetNothingGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of A1)()
                ' Row 5 alone, short of the pair above, gives the no-diagnosis text rather than
                ' the no-criteria text.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 5))
                ClickCell(f.DGVsintomi, 4)
                ' Row 4 takes no mark when clicked.
                Assert.Null(f.DGVsintomi.Rows(4).Cells(1).Value)
                ' Clicking the red heading in row 3 opens a text that names the diagnosis.
                Assert.Contains("Pure menstrual migraine without aura", ReadBook(Sub() ClickCell(f.DGVsintomi, 3)))
            End Sub)
    End Sub

End Class
