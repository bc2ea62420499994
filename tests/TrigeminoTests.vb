''' <summary>Chapter 3, trigeminal autonomic cephalalgias (Trigemino).</summary>
Public Class TrigeminoTests

    <Fact>
    Sub TheMainMenuOpensTrigeminoWithItsCriteria()
        Run(Sub() FromMenu(Of Trigemino)("3. ",
                Sub(f)
                    ' Row 3 starts the criteria of 3.1, the first block on this form.
                    Assert.StartsWith("A. Five or more attacks", f.DGVsintomi.Rows(3).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(1).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 3) : ClickCell(f.DGVsintomi, 13)
                    ' Rows 3 and 13 were ticked before leaving, and the reopened form is expected
                    ' to show both as "3,13".
                    ThroughMenu(Of Trigemino)(f.Button5, "3. ", Sub(g) Assert.Equal("3,13", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfClusterHeadacheListsIt()
        Run(Sub()
                Dim f = Open(Of Trigemino)()
                ' These four rows meet 3.1 alone, and the exact match shows no subtype is listed
                ' with it.
                Assert.Equal("3.1 Cluster Headache", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 7, 13).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AChildIsMetThroughItsParentAndANearMissIsProbable()
        Run(Sub()
                Dim f = Open(Of Trigemino)()
                ' Row 18 on top of the 3.1 set adds 3.1.1, which leans on its met parent;
                ' splitting on vbCrLf while dropping empty entries gives parent then child.
                Assert.Equal({"3.1 Cluster Headache", "3.1.1 Episodic Cluster Headache"},
                             Diagnose(f.DGVsintomi, f.Button1, 3, 4, 7, 13, 18).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
                ' Ticks persist between Diagnose calls, so each new case starts by clearing them.
                f.BDeseleziona.PerformClick()
                ' Rows 48, 49, 51 and 56 meet 3.3, and row 76 adds 3.3.2 under it.
                Assert.Equal({"3.3 Short-lasting unilateral neuralgiform headache attacks", "3.3.2 SUNA"},
                             Diagnose(f.DGVsintomi, f.Button1, 48, 49, 51, 56, 76).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
                f.BDeseleziona.PerformClick()
                ' This is the 3.1 set without row 13, a near miss that comes back as 3.5 probable
                ' rather than 3.1.
                Assert.Equal("3.5 Probable trigeminal autonomic cephalalgia", Diagnose(f.DGVsintomi, f.Button1, 3, 4, 7).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub GreyRowsDoNotTickAndTicksThatMeetNothingSaySo()
        Run(Sub()
                Dim f = Open(Of Trigemino)()
                ClickCell(f.DGVsintomi, 2)
                Assert.Null(f.DGVsintomi.Rows(2).Cells(1).Value)
                ' Row 18 alone, the 3.1.1 item without its parent's rows, lists nothing.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 18))
            End Sub)
    End Sub

    <Fact>
    Sub ARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of Trigemino)()
                ' Row 72 is the red heading of 3.3.2, and its text begins with that code.
                Assert.StartsWith("3.3.2 SUNA", ReadBook(Sub() ClickCell(f.DGVsintomi, 72)))
            End Sub)
    End Sub

End Class
