''' <summary>Chapter 10, headache attributed to disorder of homoeostasis (Omeostasi).</summary>
Public Class OmeostasiTests

    <Fact>
    Sub TheMainMenuOpensOmeostasiWithItsCriteria()
        Run(Sub() FromMenu(Of Omeostasi)("10. ",
                Sub(f)
                    ' Row 4 begins criterion B and row 1 is red; ticks on 4 and 22 return ticked
                    ' and green after the menu round trip.
                    Assert.StartsWith("B. The patient has been exposed", f.DGVsintomi.Rows(4).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 4) : ClickCell(f.DGVsintomi, 22)
                    ThroughMenu(Of Omeostasi)(f.Button5, "10. ", Sub(g) Assert.Equal("4,22", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfHypoxiaListsIt()
        Run(Sub()
                Dim f = Open(Of Omeostasi)()
                ' Rows 4 and 6 list 10.1 alone.
                Assert.Equal("10.1 Headache attributed to hypoxia and/or hypercapnia", Diagnose(f.DGVsintomi, f.Button1, 4, 6).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub OneFeatureOfThreeMeetsNothingTwoMakeAGroupAGreyRowDoesNotTickAndARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of Omeostasi)()
                ClickCell(f.DGVsintomi, 20)
                ' Row 20 stays unticked after its click, and later row 11 opens the 10.1.1 text.
                Assert.Null(f.DGVsintomi.Rows(20).Cells(1).Value)
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 14, 16, 21))
                ' Ticks persist, so this call runs on 14, 16, 21 and 22 and lists 10.1.1 alone,
                ' where rows 14, 16 and 21 without 22 met nothing.
                Assert.Equal("10.1.1 High altitude headache", Diagnose(f.DGVsintomi, f.Button1, 22).Trim())
                Assert.StartsWith("10.1.1 High-altitude headache", ReadBook(Sub() ClickCell(f.DGVsintomi, 11)))
            End Sub)
    End Sub

End Class
