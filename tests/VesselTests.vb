''' <summary>Chapter 6 (Vessel).</summary>
Public Class VesselTests

    <Fact>
    Sub TheMainMenuOpensVesselWithItsCriteria()
        Run(Sub() FromMenu(Of Vessel)("6. ",
                Sub(f)
                    ' The first criteria row here is row 8, a B criterion, below the headings in
                    ' rows 6 and 7.
                    Assert.StartsWith("B. An acute ischaemic stroke", f.DGVsintomi.Rows(8).Cells(0).Value)
                    Assert.Equal(Color.Red, f.DGVsintomi.Rows(6).Cells(0).Style.ForeColor)
                    ' Ticks made before leaving through the main menu are back when the menu opens the form again.
                    ClickCell(f.DGVsintomi, 8) : ClickCell(f.DGVsintomi, 13)
                    ' Rows 8 and 13 ticked before leaving are expected back as "8,13".
                    ThroughMenu(Of Vessel)(f.Button5, "6. ", Sub(g) Assert.Equal("8,13", Ticked(g.DGVsintomi)))
                End Sub))
    End Sub

    <Fact>
    Sub TickingTheRowsOfADiagnosisListsIt()
        Run(Sub()
                Dim f = Open(Of Vessel)()
                Assert.Equal("6.1.1.1 Acute headache attributed to ischaemic stroke (cerebral infarction)", Diagnose(f.DGVsintomi, f.Button1, 8, 10, 13).Trim())
            End Sub)
    End Sub

    <Fact>
    Sub AMetParentStandsInForItsChildsFirstCriterion()
        Run(Sub()
                Dim f = Open(Of Vessel)()
                Assert.Equal({"6.1.1.1 Acute headache attributed to ischaemic stroke (cerebral infarction)",
                              "6.1.1.2 Persistent headache attributed to past ischaemic stroke (cerebral infarction)"},
                             Diagnose(f.DGVsintomi, f.Button1, 8, 10, 13, 19, 20).Trim().Split({vbCrLf}, StringSplitOptions.None))
            End Sub)
    End Sub

    <Fact>
    Sub TheProbableRcvsNeedsEveryItem()
        Run(Sub()
                Dim f = Open(Of Vessel)()
                ' All seven rows together meet the probable RCVS form, 6.7.3.2.
                Assert.Equal("6.7.3.2 Acute headache probably attributed to reversible cerebral vasoconstriction syndrome (RCVS)",
                             Diagnose(f.DGVsintomi, f.Button1, 309, 312, 313, 314, 316, 322, 324).Trim())
                ' The ticks carry over, and row 322 is named again here; the result shows that
                ' this leaves six of the seven rows, which falls short.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 322))
            End Sub)
    End Sub

    <Fact>
    Sub NothingOrANearMissGivesNoDiagnosis()
        Run(Sub()
                Dim f = Open(Of Vessel)()
                ' With no rows ticked, the message differs from the one for ticks that meet
                ' nothing.
                Assert.Equal("You have not entered any diagnostic criteria.", Diagnose(f.DGVsintomi, f.Button1))
                ' Both time-course rows: the pair asks for exactly one.
                Assert.Equal("The diagnostic criteria entered do not satisfy any diagnosis.", Diagnose(f.DGVsintomi, f.Button1, 8, 10, 13, 14))
            End Sub)
    End Sub

    <Fact>
    Sub AGreyRowDoesNotTickAndARedHeadingOpensItsText()
        Run(Sub()
                Dim f = Open(Of Vessel)()
                ClickCell(f.DGVsintomi, 7)
                ' Row 7, grey, keeps an empty tick cell, while row 6 above it is the red heading
                ' for 6.1.1.1.
                Assert.Null(f.DGVsintomi.Rows(7).Cells(1).Value)
                Assert.StartsWith("6.1.1.1 Acute headache", ReadBook(Sub() ClickCell(f.DGVsintomi, 6)))
            End Sub)
    End Sub

End Class
