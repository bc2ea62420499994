''' <summary>Appendix A5 (A5).</summary>
Public Class A5Tests

    <Fact>
    Sub TheMainMenuOpensTheA5FormWithItsCriteria()
        ' This opens the form from the main menu entry beginning with this text.
        Run(Sub() FromMenu(Of A5)("Appendix - A5. ",
                Sub(f)
                    Assert.StartsWith("1. Loss of consciousness", f.DGVsintomi.Rows(7).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 7) : ClickCell(f.DGVsintomi, 104)
                    ' Row 104 lies past 99, so the restore covers a row beyond two-digit numbers
                    ' as well as row 7.
                    ThroughMenu(Of A5)(f.Button5, "Appendix - A5. ", Sub(g) Assert.Equal("7,104", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of A5)()
                ' Five ticked rows give exactly this one diagnosis.
                Assert.Equal("A5.1.1.1 Delayed-onset acute headache attributed to moderate or severe traumatic injury to the head",
                             Diagnose(f.DGVsintomi, f.Button1, 7, 13, 14, 15, 17).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AMildInjuryExcludesTheSevereSignsAndRowsFromAHundredOnUseThreeDigitCodes()
        Run(Sub()
                Dim f = Open(Of A5)()
                Assert.Equal("A5.1.2.1 Delayed-onset acute headache attributed to mild traumatic injury to the head",
                             Diagnose(f.DGVsintomi, f.Button1, 34, 35, 41, 42, 43, 45).Trim())
                ' Nothing is cleared between this call and the one above, and adding row 25 gives
                ' the no-diagnosis text.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 25))
                f.BDeseleziona.PerformClick()
                ' Rows 104 and 107, ticked after a clear, give the A5.8 diagnosis.
                Assert.Equal("A5.8 Acute headache attibuted to other trauma or injury to the head and/or neck", Diagnose(f.DGVsintomi, f.Button1, 104, 107).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub GreyRowsDoNotTickAndRedHeadingsOpenTheirText()
        Run(Sub()
                Dim f = Open(Of A5)()
                ClickCell(f.DGVsintomi, 6)
                ' Row 6 takes no mark when clicked.
                Assert.Null(f.DGVsintomi.Rows(6).Cells(1).Value)
                ' Row 91 is a heading whose text mentions radiosurgery.
                Assert.Contains("radiosurgery", ReadBook(Sub() ClickCell(f.DGVsintomi, 91)))
            End Sub)
    End Sub

End Class
