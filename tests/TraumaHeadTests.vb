''' <summary>Chapter 5 (TraumaHead).</summary>
Public Class TraumaHeadTests

    <Fact>
    Sub TheMainMenuOpensTraumaHeadWithItsCriteria()
        Run(Sub() FromMenu(Of TraumaHead)("5. ",
                Sub(f)
                    Assert.StartsWith("B. A traumatic injury to the head", f.DGVsintomi.Rows(4).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(2).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 4) : ClickCell(f.DGVsintomi, 10)
                    ThroughMenu(Of TraumaHead)(f.Button5, "5. ", Sub(g) Assert.Equal("4,10", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of TraumaHead)()
                Assert.Equal("5.1 Acute headache attributed to traumatic injury to the head", Diagnose(f.DGVsintomi, f.Button1, 4, 5, 6, 10).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AMetParentStandsInForTheCriterionAOfItsSubtypes()
        Run(Sub()
                Dim f = Open(Of TraumaHead)()
                ' 5.1 met, plus one moderate or severe feature (row 17) and one mild-injury sign (row 33).
                Dim listed = Diagnose(f.DGVsintomi, f.Button1, 4, 5, 6, 10, 17, 33).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Equal({"5.1 Acute headache attributed to traumatic injury to the head",
                              "5.1.1 Acute headache attributed to moderate or severe traumatic injury to the head",
                              "5.1.2 Acute headache attributed to mild traumatic injury to the head"}, listed)
                ' A ticked "none of the following" row (27) rules out the mild subtype.
                listed = Diagnose(f.DGVsintomi, f.Button1, 27).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.DoesNotContain("5.1.2 Acute headache attributed to mild traumatic injury to the head", listed)
                Assert.Equal(2, listed.Length)
            End Sub)
    End Sub

    <Fact>
    Sub TicksThatMeetNothingGreyRowsAndRedHeadings()
        Run(Sub()
                Dim f = Open(Of TraumaHead)()
                ' Two onset situations at once: 5.1 needs exactly one.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 4, 5, 6, 7, 10))
                ClickCell(f.DGVsintomi, 3)
                Assert.Null(f.DGVsintomi.Rows(3).Cells(1).Value)
                Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                Assert.StartsWith("5.1.1 Acute headache", ReadBook(Sub() ClickCell(f.DGVsintomi, 14)))
            End Sub)
    End Sub

End Class
