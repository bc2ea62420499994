''' <summary>Chapter 8 (Withdrawal).</summary>
Public Class WithdrawalTests

    <Fact>
    Sub TheMainMenuOpensWithdrawalWithItsCriteria()
        Run(Sub() FromMenu(Of Withdrawal)("8. ",
                Sub(f)
                    ' Row 8 holds the B criterion of the first block on this form.
                    Assert.StartsWith("B. A nitric oxide (NO) donor", f.DGVsintomi.Rows(8).Cells(0).Value)
                    ' Column 2 holds text as well, and row 257 is expected to show "101" there.
                    Assert.Equal("101", f.DGVsintomi.Rows(257).Cells(2).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(6).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 8) : ClickCell(f.DGVsintomi, 13)
                    ' Rows 8 and 13 ticked before leaving must come back as "8,13".
                    ThroughMenu(Of Withdrawal)(f.Button5, "8. ", Sub(g) Assert.Equal("8,13", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of Withdrawal)()
                Assert.Equal("8.1.1.1 Immediate NO donor-induced headache", Diagnose(f.DGVsintomi, f.Button1, 8, 10, 11, 13).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub MedicationOveruseStandsForTheAOfEachOveruseTypeAndLongTermUseNeedsTwoOfThree()
        Run(Sub()
                Dim f = Open(Of Withdrawal)()
                ' 8.1.10 comes first in the list even though its rows (171 to 177) lie below those
                ' of 8.2 (from 151), so the list does not follow row index.
                Dim found = Diagnose(f.DGVsintomi, f.Button1, 171, 172, 177, 151, 152, 156, 159).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                ' The exact array shows three entries: 8.2 as parent, and 8.2.1 met through it.
                Assert.Equal({"8.1.10 Headache attributed to long-term use of non-headache medication", "8.2 Medication-overuse headache (MOH)", "8.2.1 Ergotamine-overuse headache"}, found)
                f.BDeseleziona.PerformClick()
                ' With 180 and 181 for triptans and 154 in place of 156 and 159, only 8.2.2 is
                ' listed, and 8.2 itself is not.
                Assert.Equal("8.2.2 Triptan-overuse headache", Diagnose(f.DGVsintomi, f.Button1, 180, 181, 151, 152, 154).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub UnmetCriteriaGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of Withdrawal)()
                ClickCell(f.DGVsintomi, 7)
                ' Clicking grey row 7 keeps its dim grey colour.
                Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(7).Cells(0).Style.ForeColor)
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 8, 10, 11))
                ' Row 40 is a red heading whose text mentions carbon monoxide.
                Assert.Contains("carbon monoxide", ReadBook(Sub() ClickCell(f.DGVsintomi, 40)))
            End Sub)
    End Sub

    <Fact>
    Sub TheHelpButtonOpensTheChapterTextAndTheFormComesBackEvenWithoutIt()
        Run(Sub()
                Dim f = Open(Of Withdrawal)()
                ' BHelp0 opens the chapter's text, and ReadBook returns it.
                Assert.Contains("substance", ReadBook(Sub() f.BHelp0.PerformClick()))
                ' WithoutFile makes "8..rtf" unavailable while the help click runs; the next line
                ' checks that the form is still shown afterwards.
                WithoutFile("8..rtf", Sub() f.BHelp0.PerformClick())
                Assert.True(f.Visible)
            End Sub)
    End Sub

End Class
