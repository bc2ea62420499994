''' <summary>Chapter 1, Migraine (Classificazione).</summary>
Public Class ClassificazioneTests

    <Fact>
    Sub TheMainMenuOpensTheMigraineFormWithItsCriteria()
        Run(Sub() FromMenu(Of Classificazione)("1. Migraine",
                Sub(f)
                    ' Rows 1 and 2 show the two heading colours, red and DimGray, while row 3
                    ' starts criterion A.
                    Assert.StartsWith("A. Five or more attacks", f.DGVsintomi.Rows(3).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(2).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 3) : ClickCell(f.DGVsintomi, 11)
                    ' The ticks on rows 3 and 11 survive leaving by Button5 and reopening through
                    ' the menu, and Ticked gives 3,11 without ! so each is both ticked and green.
                    ThroughMenu(Of Classificazione)(f.Button5, "1. Migraine", Sub(g) Assert.Equal("3,11", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfMigraineWithoutAuraListsIt()
        Run(Sub()
                Dim f = Open(Of Classificazione)()
                ' Rows 3, 4, 6, 7 and 11 list 1.1 alone.
                Assert.Equal("1.1 Migraine without aura", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 6, 7, 11).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AChildFollowsItsParentAndANearMissIsProbable()
        Run(Sub()
                Dim f = Open(Of Classificazione)()
                ' 1.2 met: the B rows of 1.2.1 suffice without its own A row.
                Assert.Equal("1.2 Migraine with aura" & vbCrLf & "1.2.1 Migraine with typical aura",
                             Diagnose(f.DGVsintomi, f.Button1, 16, 18, 25, 26, 27, 36, 37).Trim())
                ' Clearing between cases is needed because ClickCell toggles a row, as the Nervi
                ' tests do to untick row 10; without it, the repeated rows 3, 4 and 6 would be
                ' switched off here, not on.
                f.BDeseleziona.PerformClick()
                ' 1.1 with only one of the four pain features.
                Assert.Equal("1.5.1 Probable migraine without aura", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 6, 11).Trim())
                f.BDeseleziona.PerformClick()
                ' 1.1 with neither of its C rows.
                Assert.Equal("1.5.1 Probable migraine without aura", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 6, 7).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub TheHelpButtonOpensTheChapterTextAndTheFormComesBackEvenWithoutIt()
        Run(Sub()
                Dim f = Open(Of Classificazione)()
                ' BHelp0 opens ZLibro on the chapter text; with 1..rtf moved aside the same click
                ' must not throw and the form stays visible, and WithoutFile moves the file back
                ' even if the click fails.
                Assert.Contains("Migraine", ReadBook(Sub() f.BHelp0.PerformClick()))
                WithoutFile("1..rtf", Sub() f.BHelp0.PerformClick())
                Assert.True(f.Visible)
            End Sub)
    End Sub

    <Fact>
    Sub RowsThatMeetNothingGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of Classificazione)()
                ClickCell(f.DGVsintomi, 2)
                Assert.Null(f.DGVsintomi.Rows(2).Cells(1).Value)
                ' Row 2, DimGray in the menu test, stays unticked; row 3 alone meets nothing, and
                ' clicking row 112 opens the Status migrainosus text.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 3))
                Assert.Contains("Status migrainosus", ReadBook(Sub() ClickCell(f.DGVsintomi, 112)))
            End Sub)
    End Sub

End Class
