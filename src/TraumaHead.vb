' Lists the criterion lines of 5.txt in the DGVsintomi grid, lets the user tick them, and tests a
' fixed set of rules against the ticked rows to fill the diagnosis list in App.DiagnosticState.
' Row text colour carries the state: black rows can be ticked, ForestGreen rows are ticked,
' DimGray rows (from Z5.txt) only beep, and red rows (from A5.txt) open an .rtf page named after
' their leading number. Each rule loads a letter string into Gruppi and a code string into
' ArrCriteriSelezionati; AzzeraELiberaArray then runs the six count methods, and the rule tests
' the counts. The parent rules 5.1, 5.2 and 5.5 raise flags that their later sub-rules read, so
' Button1_Click must call them in a fixed order. Before opening some other forms, the codes of
' ticked rows are saved in TickedCodes so that the next load can restore the ticks.
Imports System.IO

Public Class TraumaHead
    ''' <summary>
    ''' One group letter per slot, A to F, naming the criterion group of the code in the same slot
    ''' of ArrCriteriSelezionati; slots past the current rule string hold Nothing and match no
    ''' letter.
    ''' </summary>
    Dim Gruppi(90) As String
    ''' <summary>
    ''' Two-character row codes of the current rule, in the same order as the letters in Gruppi.
    ''' </summary>
    Dim ArrCriteriSelezionati(140) As String
    ''' <summary>
    ''' Number of ticked rows in each group of the rule being evaluated, rewritten by ContaCriterioA
    ''' to ContaCriterioF each time AzzeraELiberaArray runs.
    ''' </summary>
    Dim CntA, CntB, CntC, CntD, CntE, CntF As Integer
    ''' <summary>
    ''' Set when a parent rule passes, so a sub-rule evaluated later in the same click can count its
    ''' own A criterion as met; AzzeraVariabiliGlobali clears all three flags.
    ''' </summary>
    Dim TraumaticInjuryT As Boolean = False
    Dim PersistentInjuryT As Boolean = False
    Dim CraniotomyT As Boolean = False
    Dim FirstExecute As Boolean = False

    Private Sub TraumaHead_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Codice As String = Nothing
        Dim Reader As StreamReader
        Dim MyComputer As Microsoft.VisualBasic.Devices.Computer
        Dim LinCnt As Integer

        ' Adds 119 rows, indices 0 to 118; the read loop below puts each line of 5.txt at the row
        ' with its line number, so 5.txt must have no more than 119 lines.
        If FirstExecute = False Then
            For n As Integer = 0 To 118
                DGVsintomi.Rows.Add()
                DGVsintomi.Rows(n).Height = 25
            Next
        End If

        ' Called again after the texts and row sizing below, so the bottom buttons are placed from
        ' their final sizes.
        DGVLayout()

        App.DiagnosticState.InitializeTexts()

        Look.Text = App.DiagnosticState.LookupLabel

        Button1.Text = App.DiagnosticState.DiagnosisLabel
        Button2.Text = App.DiagnosticState.ChairmanLabel
        Button3.Text = App.DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = App.DiagnosticState.ClearLabel
        Button4.Text = App.DiagnosticState.BibliographyLabel
        Button5.Text = App.DiagnosticState.ClassificationTitle
        BHide.Text = App.DiagnosticState.HideLabel
        BHide.AutoSize = True

        DGVsintomi.Left = 20
        Label2.Top = 10
        Label2.Left = (Me.Width - Label2.Width) \ 2

        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height

        ' Clears the default selection so no row looks highlighted when the form opens.
        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' LblSfondo frames the grid: the extra 14 pixels of width give 7 on each side, and the
        ' extra 34 of height give 27 above and 7 below.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        LblMigraine.Text = "The Secondary Headaches: Headache attributed to trauma or injury to the head and/or neck"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"

        '**************************
        MyComputer = New Microsoft.VisualBasic.Devices.Computer
        ' Each line becomes the text of one row, in file order, and column 2 gets that row's code.
        Reader = MyComputer.FileSystem.OpenTextFileReader("5.txt")

        LinCnt = 0

        Do Until Reader.EndOfStream
            DGVsintomi.Rows(LinCnt).Cells(0).Value = Reader.ReadLine

            ' The code is the row index in hexadecimal, padded to two characters: row 10 gives
            ' "A", then "0A"; row 45 gives "2D". With at most 119 rows it never needs a third
            ' digit, because 118 is "76". The rule strings and TickedCodes refer to rows by these
            ' codes.
            Codice = Hex(LinCnt)

            If Codice.Length = 1 Then Codice = "0" & Codice

            DGVsintomi.Rows(LinCnt).Cells(2).Value = Codice

            LinCnt = LinCnt + 1
        Loop
        Reader.Close()
        '**************************

        LblSelect.Text = App.DiagnosticState.SelectHint
        ' Puts the hint label directly above the grid, aligned with its left edge.
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height

        ' Wrapping and AllCellsExceptHeaders let row heights follow the length of the wrapped text
        ' instead of the fixed 25 pixels set above.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        DGVLayout()
        ' Must run before the ticks are restored, because ColoraRighe resets every row to black
        ' and would erase the restored green.
        ColoraRighe()
        ' TickedCodes holds the codes of rows ticked before this form was left, for example
        ' "040A" for rows 4 and 10.
        If App.DiagnosticState.TickedCodes <> Nothing Then Code_of_selected_diagnostic_criterion()

        'Riaggiustamento citazione
        If App.DiagnosticState.FromSearch = True Then

            ' After a search, QA5.txt lists row indices, one per line, to show as ticked. Each
            ' line is assigned to an Integer, so it must hold a number within the grid's row
            ' range.
            FileOpen(2, "QA5.txt", OpenMode.Input)

            Dim Riga As Integer = 0

            Do Until EOF(2)
                Riga = LineInput(2)
                DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Riga).Cells(1).Value = Chr(252)
            Loop

            FileClose(2)
        Else
            ' Any row left with black text loses its tick value, so a tick never stays on a row
            ' that is not shown as green.
            For i As Integer = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black Then DGVsintomi.Rows(i).Cells(1).Value = Nothing
            Next
        End If

        If App.DiagnosticState.FromSearch = True Then
            DGVsintomi.FirstDisplayedScrollingRowIndex = App.DiagnosticState.ResultRow
        Else
            ' Nothing converts to 0 for this Integer property, so the grid scrolls to its first
            ' row.
            DGVsintomi.FirstDisplayedScrollingRowIndex = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Walks the rows in order while Cnt moves through TickedCodes two characters at a time, so the
    ''' codes must be in ascending row order, as the handlers that build TickedCodes produce them.
    ''' For "040A", row 4 matches "04" and Cnt becomes 3, then row 10 matches "0A". A saved code
    ''' that matches no row blocks every later code. Clearing TickedCodes at the end keeps a later
    ''' load from applying the same ticks again.
    ''' </summary>
    Private Sub Code_of_selected_diagnostic_criterion()
        Dim Cnt As Integer = 1

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            ' Past the end of TickedCodes, Mid returns "", which matches no code, so later rows
            ' are left as they are.
            If Mid(App.DiagnosticState.TickedCodes, Cnt, 2) = DGVsintomi.Rows(i).Cells(2).Value Then
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                Cnt = Cnt + 2
            End If
        Next

        App.DiagnosticState.TickedCodes = Nothing
    End Sub

    '-----------------------> 42  5 . 1 
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        Dim Codice_Diagnosi As String = Nothing
        Dim Libro As ZLibro

        ' Red rows open a page and never toggle; any other row toggles its tick when column 0 or 1
        ' is clicked.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then

            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                ' An unticked row is ticked only if its text is black and not empty; a DimGray row
                ' beeps instead. The tick value Chr(252) is read by the count methods and the
                ' green colour by the TickedCodes builders, so both must change together.
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    '***
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
                        Else
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                        End If
                    Else
                        Beep()
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                    End If
                    '***
                Else
                    ' Unticking returns the text to black, so the row can be ticked again.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        Else
            Try
                'Format 5.6 = 5 . 6  i.e.: format di lunghezza variabile
                Dim Carattere As String = Nothing

                ' Takes the leading run of digits and dots from the row text and stops at the
                ' first other character. "5.1 Acute..." yields "5.1", so the page opened is
                ' "5.1.rtf". At most 20 characters are scanned.
                For i As Integer = 1 To 20 'Perchè non può essere più lungo di  20!
                    Carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)

                    Select Case Carattere
                        Case "0" To "9"
                            Codice_Diagnosi = Codice_Diagnosi + Carattere
                        Case "."
                            Codice_Diagnosi = Codice_Diagnosi + Carattere
                        Case Else
                            Exit For
                    End Select
                Next

                ' The form is hidden while the modal page is open and shown again afterwards; the
                ' Catch does the same restore, so a failed load only leaves the form as it was.
                Me.Visible = False

                Libro = New ZLibro
                ' If the text starts with neither a digit nor a dot, the name is just ".rtf", and
                ' a load failure goes to the Catch.
                Libro.RTBLibro.LoadFile(Codice_Diagnosi + ".rtf")
                Libro.ShowDialog()

                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

            Catch ex As Exception
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If
    End Sub

#Region "Count criteria"
    ''' <summary>
    ''' For each row holding the tick value, counts the slots whose Gruppi letter is "A" and whose
    ''' code equals the row's code. For example, with "AABBBCC" and "04050607080A0B", ticking rows 4
    ''' and 6 gives CntA = 1 (code "04") and CntB = 1 (code "06"). Only slots 0 to 90 are checked,
    ''' the size of Gruppi.
    ''' </summary>
    Private Sub ContaCriterioA()
        CntA = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "A" Then
                        If ArrCriteriSelezionati(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            CntA = CntA + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same tally for group B. CntB is what separates 5.1.1, which needs at least one B row, from
    ''' 5.1.2, which needs none; 5.2.1 and 5.2.2 are split the same way.
    ''' </summary>
    Private Sub ContaCriterioB()
        CntB = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "B" Then
                        If ArrCriteriSelezionati(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            CntB = CntB + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same tally for group C. Rules 5.1, 5.2, 5.5 and 5.6 need CntC to be exactly 1, so ticking
    ''' both C rows of 5.1 fails that rule.
    ''' </summary>
    Private Sub ContaCriterioC()
        CntC = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "C" Then
                        If ArrCriteriSelezionati(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            CntC = CntC + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same tally for group D. Only 5.1.2 and 5.2.2 test it, and there two or more D rows can take
    ''' the place of one C row.
    ''' </summary>
    Private Sub ContaCriterioD()
        CntD = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "D" Then
                        If ArrCriteriSelezionati(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            CntD = CntD + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub ContaCriterioE()
        CntE = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "E" Then
                        If ArrCriteriSelezionati(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            CntE = CntE + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub


    Private Sub ContaCriterioF()
        CntF = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "F" Then
                        If ArrCriteriSelezionati(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            CntF = CntF + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Clears all 91 slots, then puts character i+1 of S into slot i, so "AABBBCC" fills slots 0 to
    ''' 6 and leaves the rest Nothing. S must be at most 91 characters; the rule strings here have
    ''' at most 14.
    ''' </summary>
    Private Sub AzzeraELiberaStringaDiGiudizio(ByVal S As String)
        For i As Integer = 0 To 90
            Gruppi(i) = Nothing
        Next

        For i As Integer = 0 To S.Length - 1
            Gruppi(i) = Mid(S, i + 1, 1)
        Next

    End Sub

    ''' <summary>
    ''' Clears all 141 slots, then splits S into two-character codes, slot k getting characters 2k+1
    ''' and 2k+2, so "04050607080A0B" puts "04" to "0B" in slots 0 to 6. It ends by refreshing all
    ''' six counts.
    ''' </summary>
    Private Sub AzzeraELiberaArray(ByVal S As String)
        Dim Cnt As Integer = 1

        For i As Integer = 0 To 140
            ArrCriteriSelezionati(i) = Nothing
        Next

        ' Runs S.Length times, but only the first S.Length / 2 slots receive codes. The remaining
        ' slots get "" because Mid is past the end of the string. A code is counted only when
        ' Gruppi has a letter at the same position.
        For i As Integer = 0 To S.Length - 1
            ArrCriteriSelezionati(i) = Mid(S, Cnt, 2)
            Cnt = Cnt + 2
        Next

        ' The counts use Gruppi, so AzzeraELiberaStringaDiGiudizio must be called before this
        ' method.
        ContaCriterioA()
        ContaCriterioB()
        ContaCriterioC()
        ContaCriterioD()
        ContaCriterioE()
        ContaCriterioF()
    End Sub

    ''' <summary>
    ''' Appends a diagnosis at the next free slot and advances DiagnosisCount.
    ''' </summary>
    Private Sub DiagnosiCriterio(ByVal S As String)
        ' Each of the ten rule methods adds at most one entry, so one Diagnosis click fills at
        ' most slots 0 to 9.
        App.DiagnosticState.Diagnoses(App.DiagnosticState.DiagnosisCount) = S
        App.DiagnosticState.DiagnosisCount = App.DiagnosticState.DiagnosisCount + 1
    End Sub

    ''' <summary>
    ''' Without this reset, DiagnosisCount would continue from the previous click and stale flags
    ''' could let sub-rules pass without their parent rule.
    ''' </summary>
    Private Sub AzzeraVariabiliGlobali()
        App.DiagnosticState.DiagnosisCount = 0
        TraumaticInjuryT = False
        PersistentInjuryT = False
        CraniotomyT = False

        For i As Integer = 0 To 200
            App.DiagnosticState.Diagnoses(i) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Only green rows are reset to black and unticked, so DimGray and red rows keep their colours.
    ''' The hover hint is hidden because nothing is left to reset.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            End If
        Next

        LblHelp.Visible = False
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click 'Working Groups
        Dim Libro As ZLibro

        ' Rebuilds TickedCodes from scratch by appending the code of each green row in row order.
        ' Rows 4 and 10 give "040A", the order Code_of_selected_diagnostic_criterion needs.
        App.DiagnosticState.TickedCodes = Nothing

        For j As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen Then App.DiagnosticState.TickedCodes = App.DiagnosticState.TickedCodes + DGVsintomi.Rows(j).Cells(2).Value
        Next

        Me.Visible = False

        Libro = New ZLibro
        Libro.RTBLibro.LoadFile("Working Groups.rtf")
        Libro.ShowDialog()

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the contact form modally while this form is hidden. Unlike the Working Groups and
    ''' Bibliography handlers, it does not save the ticks into TickedCodes.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim doc As New Contatti
        doc.LblChairman.Text = "Working group on headache attributed to trauma or injury to the head and/or neck:" & vbNewLine & _
                                "Chairman: J Doe" & vbNewLine & _
                                "[USA]" & vbNewLine & _
                                "chair@workgroup.example"
        doc.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click 'Bibliography
        Dim Libro As ZLibro

        ' Same snapshot of the ticked rows as in the Working Groups handler, before the page
        ' opens.
        App.DiagnosticState.TickedCodes = Nothing

        For j As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen Then App.DiagnosticState.TickedCodes = App.DiagnosticState.TickedCodes + DGVsintomi.Rows(j).Cells(2).Value
        Next

        Me.Visible = False

        Libro = New ZLibro
        Libro.RTBLibro.LoadFile("BTrH.rtf")
        Libro.ShowDialog()

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Rows 4 and 5 (codes 04, 05) form group A, rows 6 to 8 group B, and rows 10 and 11 (0A, 0B)
    ''' group C; row 9 is in no group. The rule passes with both A rows, exactly one B row and
    ''' exactly one C row.
    ''' </summary>
    Private Sub Diagnosi5_1()
        AzzeraELiberaStringaDiGiudizio("AABBBCC")
        AzzeraELiberaArray("04050607080A0B")

        If CntA = 2 Then
            If CntB = 1 Then
                If CntC = 1 Then
                    DiagnosiCriterio("5.1 Acute headache attributed to traumatic injury to the head")
                    TraumaticInjuryT = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters. Diagnosi5_1 sets TraumaticInjuryT before Diagnosi5_1_1 and Diagnosi5_1_2
    ''' read it. Diagnosi5_2 sets PersistentInjuryT before Diagnosi5_2_1 and Diagnosi5_2_2 read it.
    ''' Diagnosi5_5 sets CraniotomyT before Diagnosi5_6 reads it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click 'Diagnosis
        ' Must run first, so the count and the flags start empty on every click.
        AzzeraVariabiliGlobali()
        Diagnosi5_1()
        Diagnosi5_1_1()
        Diagnosi5_1_2()
        Diagnosi5_2()
        Diagnosi5_2_1()
        Diagnosi5_2_2()
        Diagnosi5_3()
        Diagnosi5_4()
        Diagnosi5_5()
        Diagnosi5_6()

        ' When no rule matched, CodeDiagnError picks the message shown. Otherwise DiagnosiT is
        ' opened with no text set here, and the matched texts are in
        ' App.DiagnosticState.Diagnoses.
        If App.DiagnosticState.DiagnosisCount = 0 Then
            Dim Diagnosi As New DiagnosiT
            Diagnosi.LblDiagnosi.Text = CodeDiagnError()
            Diagnosi.ShowDialog()
        Else
            Dim Diagnosi As New DiagnosiT
            Diagnosi.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' A is met by ticking row 15 (code 0F) or by 5.1 having passed on this click; then any one of
    ''' rows 17 to 21 (codes 11 to 15) is enough.
    ''' </summary>
    Private Sub Diagnosi5_1_1()
        AzzeraELiberaStringaDiGiudizio("ABBBBB")
        AzzeraELiberaArray("0F1112131415")

        If (CntA = 1 Or TraumaticInjuryT = True) And CntB >= 1 Then
            DiagnosiCriterio("5.1.1 Acute headache attributed to moderate or severe traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' A is row 24 (code 18) or a passed 5.1, B is rows 27 to 31 (1B to 1F), C is rows 33 and 34,
    ''' and D is rows 36 to 41 (24 to 29). For example, with 5.1 met, ticking rows 36 and 37 gives
    ''' CntD = 2, and the rule passes as long as none of rows 27 to 31 is ticked.
    ''' </summary>
    Private Sub Diagnosi5_1_2()
        AzzeraELiberaStringaDiGiudizio("ABBBBBCCDDDDDD")
        AzzeraELiberaArray("181B1C1D1E1F2122242526272829")

        If (CntA = 1 Or TraumaticInjuryT = True) And CntB = 0 And (CntC >= 1 Or CntD >= 2) Then
            DiagnosiCriterio("5.1.2 Acute headache attributed to mild traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Group A is rows 45 and 46 (2D, 2E), group B rows 47 to 49 (2F to 31), and group C row 50
    ''' (32). All of A, exactly one B and the C row are needed.
    ''' </summary>
    Private Sub Diagnosi5_2()
        AzzeraELiberaStringaDiGiudizio("AABBBC")
        AzzeraELiberaArray("2D2E2F303132")

        If CntA = 2 And CntB = 1 And CntC = 1 Then
            DiagnosiCriterio("5.2 Persistent headache attributed to traumatic injury to the head")
            ' Read by Diagnosi5_2_1 and Diagnosi5_2_2.
            PersistentInjuryT = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the pattern of 5.1.1, with row 54 (code 36) or a passed 5.2 as A, and any of rows 56
    ''' to 60 as B.
    ''' </summary>
    Private Sub Diagnosi5_2_1()
        AzzeraELiberaStringaDiGiudizio("ABBBBB")
        AzzeraELiberaArray("3638393A3B3C")

        If (CntA = 1 Or PersistentInjuryT = True) And CntB >= 1 Then
            DiagnosiCriterio("5.2.1 Persistent headache attributed to moderate or severe traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Follows the pattern of 5.1.2 and depends on PersistentInjuryT from 5.2.
    ''' </summary>
    Private Sub Diagnosi5_2_2()
        AzzeraELiberaStringaDiGiudizio("ABBBBBCCDDDDDD")
        AzzeraELiberaArray("3F424344454648494B4C4D4E4F5051")

        If (CntA = 1 Or PersistentInjuryT = True) And CntB = 0 And (CntC >= 1 Or CntD >= 2) Then
            DiagnosiCriterio("5.2.2 Persistent headache attributed to mild traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Rows 84 and 85 (54, 55) must both be ticked, together with exactly one of rows 87 and 88
    ''' (57, 58).
    ''' </summary>
    Private Sub Diagnosi5_3()

        AzzeraELiberaStringaDiGiudizio("AABB")
        AzzeraELiberaArray("54555758")

        If CntA = 2 And CntB = 1 Then
            DiagnosiCriterio("5.3 Acute headache attributed to whiplash")
        End If
    End Sub

    ''' <summary>
    ''' Passes only when all three of rows 93 to 95 (codes 5D to 5F) are ticked.
    ''' </summary>
    Private Sub Diagnosi5_4()

        AzzeraELiberaStringaDiGiudizio("AAA")
        AzzeraELiberaArray("5D5E5F")

        If CntA = 3 Then
            DiagnosiCriterio("5.4 Persistent headache attributed to whiplash")
        End If
    End Sub

    ''' <summary>
    ''' Needs row 100 (code 64), exactly one of rows 102 to 104, and exactly one of rows 106 and
    ''' 107.
    ''' </summary>
    Private Sub Diagnosi5_5()

        AzzeraELiberaStringaDiGiudizio("ABBBCC")
        AzzeraELiberaArray("646667686A6B")

        If CntA = 1 And CntB = 1 And CntC = 1 Then
            DiagnosiCriterio("5.5 Acute headache attributed to craniotomy")
            ' Read by Diagnosi5_6.
            CraniotomyT = True
        End If
    End Sub

    ''' <summary>
    ''' A is row 112 (code 70) or a passed 5.5. Exactly one of rows 114 to 116 and row 117 (code 75)
    ''' must be ticked.
    ''' </summary>
    Private Sub Diagnosi5_6()

        AzzeraELiberaStringaDiGiudizio("ABBBC")
        AzzeraELiberaArray("7072737475")

        If (CntA = 1 Or CraniotomyT = True) And CntB = 1 And CntC = 1 Then
            DiagnosiCriterio("5.6 Persistent headache attributed to craniotomy")
        End If
    End Sub

    ''' <summary>
    ''' The hand cursor marks the rows a click acts on (black, green and red); empty rows and
    ''' DimGray rows get the No cursor.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
            Me.Cursor = Cursors.No
        Else
            If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.No
            End If
        End If
    End Sub

    Private Sub DGVsintomi_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Places the bottom buttons left to right with 8-pixel gaps: Button1, BDeseleziona, Button2,
    ''' Button3, Button4, BHelp0, Button5 and then Look. All sit 52 pixels above the form's bottom
    ''' edge, and BHide is pinned 10 pixels from the right. Each Left depends on the previous
    ''' button's width, so a longer label moves every button after it to the right.
    ''' </summary>
    Private Sub DGVLayout()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132

        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        BHelp0.Left = Button4.Left + Button4.Width + 8

        Button1.Top = Me.Height - 52
        Button2.Top = Button1.Top
        Button3.Top = Button1.Top
        Button4.Top = Button1.Top
        Button5.Top = Button1.Top
        BHelp0.Top = Button1.Top
        BDeseleziona.Top = Button1.Top
        BHide.Top = Button1.Top

        BHide.Left = Me.Width - BHide.Width - 10
        Button5.Left = BHelp0.Left + BHelp0.Width + 8
        Look.Left = Button5.Left + Button5.Width + 8
        Look.Top = Button1.Top
    End Sub

    ''' <summary>
    ''' Saves the ticks the same way as the page handlers, then opens Indice modally. Unlike them,
    ''' it does not make this form visible again when Indice closes.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim Index As Indice

        App.DiagnosticState.TickedCodes = Nothing

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then App.DiagnosticState.TickedCodes = App.DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
        Next

        Index = New Indice
        Me.Visible = False
        Index.ShowDialog()
    End Sub

    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the same "5..rtf" page as a click on LblMigraine.
    ''' </summary>
    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Dim Libro As ZLibro

        Me.Visible = False

        Libro = New ZLibro
        Libro.RTBLibro.LoadFile("5..rtf")
        Libro.ShowDialog()

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' The hint text and colour depend on whether any row is ticked (green). The label is centred
    ''' over the button with integer division.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        Dim Cnt As Integer = 0
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then Cnt = Cnt + 1
        Next

        If Cnt > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - (LblHelp.Width - BDeseleziona.Width) \ 2
            LblHelp.ForeColor = Color.ForestGreen
            LblHelp.Visible = True
        Else
            LblHelp.Text = "No diagnostic criteria to reset"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - (LblHelp.Width - BDeseleziona.Width) \ 2
            LblHelp.ForeColor = Color.Red
            LblHelp.Visible = True
        End If
    End Sub

    Private Sub Button1_MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button2_MouseHover(sender As Object, e As EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button3_MouseHover(sender As Object, e As EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button4_MouseHover(sender As Object, e As EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseHover(sender As Object, e As EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseLeave(sender As Object, e As EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button4_MouseLeave(sender As Object, e As EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button3_MouseLeave(sender As Object, e As EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Resets every row to black on Gainsboro, then turns the rows listed in Z5.txt DimGray and
    ''' those in A5.txt red. A row in both files ends up red because A5.txt is read last. Val gives
    ''' 0 for a line that has no leading number, so such a line recolours row 0.
    ''' </summary>
    Private Sub ColoraRighe()
        Dim Riga As Integer = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next

        FileOpen(1, "Z5.txt", OpenMode.Input)
        Do Until EOF(1)
            Riga = Val(LineInput(1))
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)

        FileOpen(7, "A5.txt", OpenMode.Input)
        Do Until EOF(7)
            Riga = LineInput(7)
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub

    Private Sub LblMigraine_Click(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Dim Libro As ZLibro

        Me.Visible = False

        Libro = New ZLibro
        Libro.RTBLibro.LoadFile("5..rtf")
        Libro.ShowDialog()

        Me.Visible = True
    End Sub

    Private Sub LblMigraine_MouseHover(sender As Object, e As EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub LblMigraine_MouseLeave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Firebrick
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Tells "nothing ticked" apart from "ticked, but no rule matched" by counting the green rows.
    ''' </summary>
    Private Function CodeDiagnError() As String
        Dim cnt As Integer = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then cnt = cnt + 1
        Next

        If cnt = 0 Then
            Return App.DiagnosticState.NoCriteriaMessage
        Else
            Return App.DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    ''' <summary>
    ''' Same hide, show modally, then restore pattern as the page handlers.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Dim FinestraNascondi As Hide

        Me.Visible = False

        FinestraNascondi = New Hide
        FinestraNascondi.ShowDialog()

        Me.Visible = True
    End Sub

    Private Sub BHIde_MouseHover(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BHIde_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False

        ' Ricerca opens only when FromSearch is False. This form closes in either case.
        If App.DiagnosticState.FromSearch = False Then
            Dim Cerca As New Ricerca
            Cerca.ShowDialog()
        End If

        Me.Close()
    End Sub
End Class
