''' <summary>Look for diagnosis (Ricerca) over the shipped chapter files.</summary>
Public Class RicercaTests

    ''' <summary>
    ''' Pick fills DGVLista through a letter button, finds the row whose column 0 equals criterion
    ''' exactly, and clicks its column 1 to add it; First throws when the letter lists no such
    ''' criterion.
    ''' </summary>
    Private Sub Pick(r As Ricerca, letter As Button, criterion As String)
        letter.PerformClick()
        Dim row = r.DGVLista.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells(0).Value = criterion)
        ClickCell(r.DGVLista, row.Index, 1)
    End Sub

    ''' <summary>
    ''' Result finds the first DGVCefalee row whose title starts with the given text, so a bare code
    ''' such as 8.3.1 or A11.2.4 selects a result.
    ''' </summary>
    Private Function Result(r As Ricerca, title As String) As DataGridViewRow
        Return r.DGVCefalee.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value).StartsWith(title))
    End Function

    <Fact>
    Sub TheLookButtonOfAChapterFormOpensTheSearch()
        Run(Sub()
                Dim f = Open(Of AppendixElevenForm)()
                Dialog(Of Ricerca)(Sub() f.Look.PerformClick(), Sub(r) Assert.Equal("Look for headache", r.LblMigraine.Text))
            End Sub)
    End Sub

    <Fact>
    Sub ALetterButtonListsTheCriteriaThatStartWithIt()
        Run(Sub()
                Dim r = Open(Of Ricerca)()
                r.BN.PerformClick()
                ' Rows with no text are dropped before checking; the listed criteria must all
                ' start with N and begin in this order, and column 1 of row 0 shows the + add
                ' mark.
                Dim listed = r.DGVLista.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(0).Value)).Where(Function(x) x IsNot Nothing).ToList()
                Assert.Equal({"Nasal", "Nasal congestion", "Nausea"}, listed.Take(3))
                Assert.All(listed, Sub(x) Assert.StartsWith("N", x))
                Assert.Equal("+", r.DGVLista.Rows(0).Cells(1).Value)
            End Sub)
    End Sub

    <Fact>
    Sub TwoPicksListEntriesOfSeveralChaptersAndAResultOpensItsFormWithTheMatchedRowsTicked()
        Run(Sub()
                ' Ticks that a chapter form saved before the search are none of a result's.
                Dim t = Open(Of Tensive)()
                ClickCell(t.DGVsintomi, 3)
                ClickCell(t.DGVsintomi, 11)
                ' The handler only hides ZLibro; Dialog itself then closes and disposes it.
                Dialog(Of ZLibro)(Sub() t.Button3.PerformClick(), Sub(z) z.Hide())
                Dim r = Open(Of Ricerca)()
                Pick(r, r.BS, "Same side")
                Pick(r, r.BC, "Caffeine")
                ' Button1 fills DGVCefalee with a percentage for each diagnosis against the two
                ' picks: caffeine-withdrawal reads 100%, Tolosa-Hunt 40% and ictal epileptic
                ' headache 25%.
                r.Button1.PerformClick()
                Assert.Equal("25%", Result(r, "7.6.1 Ictal epileptic headache").Cells(1).Value)
                Assert.Equal("100%", Result(r, "8.3.1 Caffeine-withdrawal headache").Cells(1).Value)
                Assert.Equal("40%", Result(r, "13.8 Tolosa-Hunt syndrome").Cells(1).Value)
                ' A click on column 2 of a result opens its chapter form; for A11.2.4 only rows 9
                ' and 39 are ticked and green, row 5 stays empty, and Ticked shows no ! mark.
                Dialog(Of AppendixElevenForm)(Sub() ClickCell(r.DGVCefalee, Result(r, "A11.2.4").Index, 2),
                    Sub(f)
                        Assert.Equal(Chr(252), f.DGVsintomi.Rows(9).Cells(1).Value)
                        Assert.Equal(Color.ForestGreen, f.DGVsintomi.Rows(9).Cells(0).Style.ForeColor)
                        Assert.Null(f.DGVsintomi.Rows(5).Cells(1).Value)
                        Assert.Equal("9,39", Ticked(f.DGVsintomi))
                    End Sub)
                Dialog(Of Withdrawal)(Sub() ClickCell(r.DGVCefalee, Result(r, "8.3.1").Index, 2),
                    Sub(f)
                        ' For 8.3.1 rows 227, 229, 231 and 232 are ticked, and the grid is
                        ' scrolled so row 225 is the top row.
                        Assert.Equal({227, 229, 231, 232}, f.DGVsintomi.Rows.Cast(Of DataGridViewRow).Where(Function(x) x.Cells(1).Value = Chr(252)).Select(Function(x) x.Index))
                        Assert.Equal("227,229,231,232", Ticked(f.DGVsintomi))
                        Assert.Equal(225, f.DGVsintomi.FirstDisplayedScrollingRowIndex)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Sub GoWithNothingPickedSaysNoCriteriaEvenAfterAChapterDiagnosis()
        Run(Sub()
                Dim f = Open(Of AppendixElevenForm)()
                ' A chapter diagnosis on rows 24, 26 and 28 runs first, yet Go in a fresh Ricerca
                ' with nothing picked still gives the no-criteria message.
                Diagnose(f.DGVsintomi, f.Button1, 24, 26, 28)
                Dim r = Open(Of Ricerca)()
                Dim text As String = Nothing
                Dialog(Of DiagnosiT)(Sub() r.Button1.PerformClick(), Sub(d) text = d.LblDiagnosi.Text)
                Assert.Equal("You have not entered any diagnostic criteria.", text)
            End Sub)
    End Sub

    <Fact>
    Sub RemovingAPickPacksTheRestAndAClickOnAnEmptyRowRemovesNothing()
        Run(Sub()
                Dim r = Open(Of Ricerca)()
                r.BS.PerformClick()
                For row = 0 To 2
                    ClickCell(r.DGVLista, row, 1)
                Next
                ' Picks of rows 0 to 2 fill slots 0 to 2; removing slot 0 moves the other two up
                ' to slots 0 and 1, a click on empty slot 5 removes nothing, and row 3 then fills
                ' slot 2, so the picks read list rows 1, 2 and 3.
                ClickCell(r.DGVSelezionati, 0, 1)
                ClickCell(r.DGVSelezionati, 5, 1)
                ClickCell(r.DGVLista, 3, 1)
                Assert.Equal({1, 2, 3}.Select(Function(i) r.DGVLista.Rows(i).Cells(0).Value),
                             {0, 1, 2}.Select(Function(i) r.DGVSelezionati.Rows(i).Cells(0).Value))
            End Sub)
    End Sub

    <Fact>
    Sub ATwentyFirstPickIsRefusedAndResetEmptiesTheLists()
        Run(Sub()
                Dim r = Open(Of Ricerca)()
                r.BS.PerformClick()
                For row = 0 To 20
                    ClickCell(r.DGVLista, row, 1)
                Next
                ' Rows 0 to 20 are 21 picks; slots 0 to 19 fill, slot 20 stays empty, and list row
                ' 20 keeps its Black text.
                Assert.NotNull(r.DGVSelezionati.Rows(19).Cells(0).Value)
                Assert.Null(r.DGVSelezionati.Rows(20).Cells(0).Value)
                Assert.Equal(Color.Black, r.DGVLista.Rows(20).Cells(0).Style.ForeColor)
                r.Button1.PerformClick()
                ' BReset after a search leaves no text in any of the three grids and clears
                ' FromSearch.
                r.BReset.PerformClick()
                For Each grid In {r.DGVLista, r.DGVSelezionati, r.DGVCefalee}
                    Assert.All(grid.Rows.Cast(Of DataGridViewRow), Sub(x) Assert.Null(x.Cells(0).Value))
                Next
                Assert.False(App.DiagnosticState.FromSearch)
            End Sub)
    End Sub

End Class
