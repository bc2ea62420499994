''' <summary>Chapter 7 (NonVessel).</summary>
Public Class NonVesselTests

    <Fact>
    Sub TheMainMenuOpensNonVesselWithItsCriteria()
        Run(Sub() FromMenu(Of NonVessel)("7. ",
                Sub(f)
                    ' Row 5 begins criterion B, row 2 is a red heading and row 3 a DimGray row;
                    ' ticks on 4 and 9 come back ticked and green after the menu round trip.
                    Assert.StartsWith("B. CSF pressure is raised", f.DGVsintomi.Rows(5).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(2).Cells(0).Style.ForeColor)
                    Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 4) : ClickCell(f.DGVsintomi, 9)
                    ThroughMenu(Of NonVessel)(f.Button5, "7. ", Sub(g) Assert.Equal("4,9", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOf71ListsIt()
        Run(Sub()
                Dim f = Open(Of NonVessel)()
                ' Rows 4, 5, 6, 8 and 9 list 7.1 alone.
                Assert.Equal("7.1 Headache attributed to increased cerebrospinal fluid (CSF) pressure", Diagnose(f.DGVsintomi, f.Button1, 4, 5, 6, 8, 9).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AChildMeetsItsCriterionAOnlyThroughItsParent()
        Run(Sub()
                Dim f = Open(Of NonVessel)()
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 27, 29))
                ' The ticks on 27 and 29 stay from the previous call, so this one runs on 4, 5, 6,
                ' 8, 9, 27 and 29: rows 27 and 29 meet nothing alone, but with the 7.1 rows the
                ' list holds both 7.1 and 7.1.2.
                Dim listed = Diagnose(f.DGVsintomi, f.Button1, 4, 5, 6, 8, 9)
                Assert.Contains("7.1 Headache attributed to increased", listed)
                Assert.Contains("7.1.2 Headache attributed to intracranial hypertension secondary to metabolic", listed)
            End Sub)
    End Sub

    <Fact>
    Sub AGreyRowDoesNotTickAndARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of NonVessel)()
                ClickCell(f.DGVsintomi, 3)
                Assert.Equal(Color.DimGray, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                ' Clicking the grey row leaves its tick cell Nothing, and row 13 opens a text on
                ' idiopathic intracranial hypertension.
                Assert.Null(f.DGVsintomi.Rows(3).Cells(1).Value)
                Assert.Contains("idiopathic intracranial hypertension", ReadBook(Sub() ClickCell(f.DGVsintomi, 13)))
            End Sub)
    End Sub

End Class
