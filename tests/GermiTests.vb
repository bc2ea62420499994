''' <summary>Chapter 9, headache attributed to infection (Germi).</summary>
Public Class GermiTests

    <Fact>
    Sub TheMainMenuOpensGermiWithItsCriteria()
        Run(Sub() FromMenu(Of Germi)("9. ",
                Sub(f)
                    ' Row 6 begins criterion B and row 3 is red; the ticks on 6 and 9 must come
                    ' back ticked and green after Button5 and the menu.
                    Assert.StartsWith("B. A bacterial meningitis", f.DGVsintomi.Rows(6).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(3).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 6) : ClickCell(f.DGVsintomi, 9)
                    ThroughMenu(Of Germi)(f.Button5, "9. ", Sub(g) Assert.Equal("6,9", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfBacterialMeningitisListsIt()
        Run(Sub()
                Dim f = Open(Of Germi)()
                ' Rows 6, 8 and 9 list 9.1.1 alone.
                Assert.Equal("9.1.1 Headache attributed to bacterial meningitis or meningoencephalitis", Diagnose(f.DGVsintomi, f.Button1, 6, 8, 9).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub OneCourseItemWithTheHeadacheFeaturesMeetsTheParentAndTheAcuteChildFollowsItsFlag()
        Run(Sub()
                Dim f = Open(Of Germi)()
                ' Splitting on CRLF and dropping empty entries checks both count and order: rows
                ' 6, 8, 12 and 18 give parent 9.1.1 first, then its acute child 9.1.1.1.
                Dim listed = Diagnose(f.DGVsintomi, f.Button1, 6, 8, 12, 18).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Equal({"9.1.1 Headache attributed to bacterial meningitis or meningoencephalitis",
                              "9.1.1.1 Acute headache attributed to bacterial meningitis or meningoencephalitis"}, listed)
            End Sub)
    End Sub

    <Fact>
    Sub OneCourseItemAloneMeetsNothingAGreyRowDoesNotTickAndARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of Germi)()
                ClickCell(f.DGVsintomi, 4)
                Assert.Null(f.DGVsintomi.Rows(4).Cells(1).Value)
                ' Row 4 stays unticked, rows 6 and 8 alone meet nothing, and clicking heading row
                ' 3 opens the 9.1.1 text.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 6, 8))
                Assert.StartsWith("9.1.1 Headache attributed to bacterial", ReadBook(Sub() ClickCell(f.DGVsintomi, 3)))
            End Sub)
    End Sub

    <Fact>
    Sub BothPartsOfTheFourthFungalItemCountAsOneItem()
        Run(Sub()
                Dim f = Open(Of Germi)()
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 58, 64, 65))
                ' Ticks persist between Diagnose calls and ClickCell toggles, so clicking 65 again
                ' unticks it: rows 58, 64 and 65 meet nothing, while after the second call rows
                ' 58, 60 and 64 are ticked, which gives 9.1.3.
                Assert.Equal("9.1.3 Headache attributed to intracranial fungal or other parasitic infection", Diagnose(f.DGVsintomi, f.Button1, 65, 60).Trim())
            End Sub)
    End Sub

End Class
