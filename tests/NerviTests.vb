''' <summary>Chapter 13 (Nervi).</summary>
Public Class NerviTests

    <Fact>
    Sub TheMainMenuOpensNerviWithItsCriteria()
        Run(Sub() FromMenu(Of Nervi)("13. ",
                Sub(f)
                    ' Row 5 begins criterion A and row 3 is red; ticks on rows 5 and 14 must
                    ' return ticked and green after the menu round trip.
                    Assert.StartsWith("A. Recurrent bouts of one-sided facial pain", f.DGVsintomi.Rows(5).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 5) : ClickCell(f.DGVsintomi, 14)
                    ThroughMenu(Of Nervi)(f.Button5, "13. ", Sub(g) Assert.Equal("5,14", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of Nervi)()
                ' Rows 5, 7, 8, 9 and 10 list 13.1.1 alone.
                Assert.Equal("13.1.1 Trigeminal neuralgia", Diagnose(f.DGVsintomi, f.Button1, 5, 7, 8, 9, 10).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AMetParentStandsInForTheCriterionAOfItsSubtypes()
        Run(Sub()
                Dim f = Open(Of Nervi)()
                ' 13.1.1 met, plus the vessel compression of 13.1.1.1 (row 15).
                Dim listed = Diagnose(f.DGVsintomi, f.Button1, 5, 7, 8, 9, 10, 15).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                ' Both lines must appear, in this order, parent first.
                Assert.Equal({"13.1.1 Trigeminal neuralgia", "13.1.1.1 Classical trigeminal neuralgia"}, listed)
                ' Without 13.1.1 (row 10 unticked) the subtype needs its own criterion A (row 14).
                ClickCell(f.DGVsintomi, 10)
                ' Ticks persist between calls, so this Diagnose with no rows presses Button1 on
                ' rows 5, 7, 8, 9 and 15, and the next call adds row 14 to that same set.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1))
                Assert.Equal("13.1.1.1 Classical trigeminal neuralgia", Diagnose(f.DGVsintomi, f.Button1, 14).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub GreyRowsDoNotTickAndRedHeadingsOpenTheirText()
        Run(Sub()
                Dim f = Open(Of Nervi)()
                ClickCell(f.DGVsintomi, 6)
                ' Row 6 is DimGray and its tick cell stays Nothing after the click; row 192, far
                ' down the grid, opens the 13.4 text.
                Assert.Null(f.DGVsintomi.Rows(6).Cells(1).Value)
                Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(6).Cells(0).Style.ForeColor)
                Assert.StartsWith("13.4 Occipital neuralgia", ReadBook(Sub() ClickCell(f.DGVsintomi, 192)))
            End Sub)
    End Sub

End Class
