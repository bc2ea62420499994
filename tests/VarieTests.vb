''' <summary>Chapter 4, other primary headache disorders (Varie).</summary>
Public Class VarieTests

    <Fact>
    Sub TheMainMenuOpensVarieWithItsCriteria()
        Run(Sub() FromMenu(Of Varie)("4. ",
                Sub(f)
                    ' Row 5 holds criterion C of the first block, 4.1.
                    Assert.StartsWith("C. Sudden onset", f.DGVsintomi.Rows(5).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(2).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 3) : ClickCell(f.DGVsintomi, 6)
                    ' Rows 3 and 6 ticked before leaving must come back as "3,6".
                    ThroughMenu(Of Varie)(f.Button5, "4. ", Sub(g) Assert.Equal("3,6", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfPrimaryCoughHeadacheListsIt()
        Run(Sub()
                Dim f = Open(Of Varie)()
                ' Rows 3 to 6 together are the full set for 4.1.
                Assert.Equal("4.1 Primary cough headache", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 5, 6).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AProbableFormIsMetByOneAlternativeOfItsFirstCriterion()
        Run(Sub()
                Dim f = Open(Of Varie)()
                ' Rows 11, 13, 14 and 15 meet the probable form with row 12 left out, so row 11
                ' alone stands for the first criterion.
                Assert.Equal("4.1.1 Probable primary cough headache", Diagnose(f.DGVsintomi, f.Button1, 11, 13, 14, 15).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub GreyRowsDoNotTickAndTicksThatMeetNothingSaySo()
        Run(Sub()
                Dim f = Open(Of Varie)()
                ClickCell(f.DGVsintomi, 10)
                ' Row 10 is grey, so clicking it sets no tick.
                Assert.Null(f.DGVsintomi.Rows(10).Cells(1).Value)
                ' Adding row 12 to the probable set gives no diagnosis, so two alternatives of the
                ' first criterion together do not meet it.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 11, 12, 13, 14, 15))
            End Sub)
    End Sub

    <Fact>
    Sub ARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of Varie)()
                ' Row 161, far down the grid, is the red heading that opens the text of 4.10.
                Assert.StartsWith("4.10 New daily persistent headache", ReadBook(Sub() ClickCell(f.DGVsintomi, 161)))
            End Sub)
    End Sub

End Class
