''' <summary>Chapter 11, headache or facial pain attributed to disorder of the cranium, neck, eyes, ears, nose, sinuses, teeth, mouth or other facial or cervical structure (FacialCervical).</summary>
Public Class FacialCervicalTests

    <Fact>
    Sub TheMainMenuOpensFacialCervicalWithItsCriteria()
        Run(Sub() FromMenu(Of FacialCervical)("11. ",
                Sub(f)
                    Assert.StartsWith("B. Clinical, laboratory and/or imaging signs of a disorder or lesion of a bone", f.DGVsintomi.Rows(4).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 4) : ClickCell(f.DGVsintomi, 8)
                    ThroughMenu(Of FacialCervical)(f.Button5, "11. ", Sub(g) Assert.Equal("4,8", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfCranialBoneDisorderListsIt()
        Run(Sub()
                Dim f = Open(Of FacialCervical)()
                Assert.Equal("11.1 Headache attributed to disorder of cranial bone", Diagnose(f.DGVsintomi, f.Button1, 4, 6, 8).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub OneCausationItemMeetsNothingBothLastItemsMeetTendonitisAGreyRowDoesNotTickAndARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of FacialCervical)()
                ClickCell(f.DGVsintomi, 29)
                Assert.Null(f.DGVsintomi.Rows(29).Cells(1).Value)
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 28, 34))
                Assert.Equal("11.2.2 Headache attributed to retropharyngeal tendonitis", Diagnose(f.DGVsintomi, f.Button1, 35).Trim())
                Assert.StartsWith("11.2.2 Headache attributed to retropharyngeal tendonitis", ReadBook(Sub() ClickCell(f.DGVsintomi, 25)))
            End Sub)
    End Sub

End Class
