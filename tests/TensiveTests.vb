''' <summary>Chapter 2, Tension-type headache (Tensive).</summary>
Public Class TensiveTests

    <Fact>
    Sub TheMainMenuOpensTheTensionTypeFormWithItsCriteria()
        ' FromMenu is given the menu caption prefix "2. Tension" and a callback that receives the
        ' opened Tensive form as f, so every check below runs on the form the menu produced.
        Run(Sub() FromMenu(Of Tensive)("2. Tension",
                Sub(f)
                    ' Rows are addressed by zero-based index, and column 0 holds the criterion
                    ' text, so row 3 holds the first criterion of the first block.
                    Assert.StartsWith("A. Ten or more episodes", f.DGVsintomi.Rows(3).Cells(0).Value)
                    ' Row 1 is a red heading and row 2 is dim grey; the later tests depend on
                    ' this, because red headings open text and grey rows take no tick.
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(2).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 3) : ClickCell(f.DGVsintomi, 11)
                    ' Button5 leaves the form and ThroughMenu reopens it as g; Ticked is expected
                    ' to give the ticked row indices joined by commas.
                    ThroughMenu(Of Tensive)(f.Button5, "2. Tension", Sub(g) Assert.Equal("3,11", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfInfrequentEpisodicTensionTypeHeadacheListsIt()
        Run(Sub()
                Dim f = Open(Of Tensive)()
                ' Rows 3, 4, 6, 7, 11 and 12 are the whole set for 2.1, and the exact match after
                ' Trim proves nothing else is listed.
                Assert.Equal("2.1 Infrequent episodic tension type headache", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 6, 7, 11, 12).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AChildFollowsItsParentAndANearMissIsProbable()
        Run(Sub()
                Dim f = Open(Of Tensive)()
                ' 2.1 met: the B row of 2.1.1 suffices without its own A row.
                Assert.Equal("2.1 Infrequent episodic tension type headache" & vbCrLf & "2.1.1 Infrequent episodic tension type headache associated with pericranial tenderness",
                             Diagnose(f.DGVsintomi, f.Button1, 3, 4, 6, 7, 11, 12, 17).Trim())
                ' Ticks carry over between Diagnose calls, so they are cleared here; otherwise
                ' rows 12 and 17 would still count.
                f.BDeseleziona.PerformClick()
                ' 2.1 with only one of its two D rows.
                Assert.Equal("2.4.1 Probable infrequent episodic tension-type headache", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 6, 7, 11).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub RowsThatMeetNothingGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of Tensive)()
                ClickCell(f.DGVsintomi, 2)
                ' Row 2 is grey, so clicking it leaves its tick cell in column 1 as Nothing.
                Assert.Null(f.DGVsintomi.Rows(2).Cells(1).Value)
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 3))
                ' ReadBook runs the click and returns the text it opens, here for the red heading
                ' at row 43.
                Assert.Contains("Chronic tension-type headache", ReadBook(Sub() ClickCell(f.DGVsintomi, 43)))
            End Sub)
    End Sub

End Class
