' Runs a tick-list of diagnostic criteria for one appendix group of headache disorders. On load
' the grid gets one row per line of Y5.txt, each with a zero-padded row code in its third column,
' and rows listed in ZA5.txt and AA5.txt are greyed out or marked red; clicking a red row opens a
' matching .rtf text instead of ticking it. Ticked rows turn green and carry Chr(252) in the
' second column. Button1 runs each Criterio method, which loads a letter pattern with CaricaGruppi
' and then codes with CaricaCodici, which recounts ticked rows per letter into the Conta fields
' for the rule test. Ticks travel between forms as three-digit codes in
' DiagnosticState.TickedCodes and are restored on the next load.
Imports App

Public Class A5
    ''' <summary>
    ''' One group letter per slot, filled by CaricaGruppi; the counting loops read slots 0 to 90
    ''' only.
    ''' </summary>
    Dim Gruppi(90) As String
    ''' <summary>
    ''' Row codes parallel to Gruppi, filled by CaricaCodici. Only the first 91 slots are ever
    ''' compared, since the counting loops stop at index 90.
    ''' </summary>
    Dim Codici(140) As String

    ''' <summary>
    ''' Per-letter counts of ticked rows, A to H, recomputed by CaricaCodici for the current
    ''' criterion. SelezioneGruppo4 fills ContaE, SelezioneGruppo5 fills ContaF and SelezioneGruppo6
    ''' fills ContaD, so method number and letter do not line up past C.
    ''' </summary>
    Dim ContaA As Integer = 0
    Dim ContaB As Integer = 0
    Dim ContaC As Integer = 0
    Dim ContaD As Integer = 0
    Dim ContaE As Integer = 0
    Dim ContaF As Integer = 0
    Dim ContaG As Integer = 0
    Dim ContaH As Integer = 0

    ''' <summary>
    ''' Selects two- or three-character slicing in CaricaCodici. CriterioA58 and CriterioA59 set it,
    ''' and Button1_Click puts it back to False before the first criterion.
    ''' </summary>
    Dim CodiciTreCifre As Boolean = False
    ''' <summary>
    ''' Only read in A5_Load: while False, loading adds 119 empty rows to the grid.
    ''' </summary>
    Dim GrigliaCaricata As Boolean = False

    Private Sub A5_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Texts are initialised first, since the button captions below are read from
        ' DiagnosticState.
        DiagnosticState.InitializeTexts()
        ResizeControls()

        If Not GrigliaCaricata = True Then
            ' Y5.txt must have at most 119 lines, as each of its lines is written into one of
            ' these rows by index.
            For j As Integer = 0 To 118
                DGVsintomi.Rows.Add()
            Next
        End If

        LblMigraine.Text = "Appendix - A5. Headache attributed to trauma or injury to the head and/or neck"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"

        Look.Text = DiagnosticState.LookupLabel
        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel
        BHide.AutoSize = True

        DGVsintomi.Left = 20
        Label2.Top = 10
        ' Centres both title labels horizontally in the form, with the second placed just under
        ' the first.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height

        ' LblSfondo frames the grid with 7 pixels on either side and 27 above, leaving room for
        ' LblSelect at its top.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        Dim computer As New Microsoft.VisualBasic.Devices.Computer
        ' OpenTextFileReader gets a relative path, so Y5.txt is looked up from the process's
        ' current directory.
        Dim reader As System.IO.StreamReader = computer.FileSystem.OpenTextFileReader("Y5.txt")
        Dim Num As String = Nothing
        Dim r As Integer = 0

        Do While Not reader.EndOfStream
            DGVsintomi.Rows(r).Cells(0).Value = reader.ReadLine()
            ' Cells(2) gets the row index padded to at least two digits: row 5 gives "05", row 42
            ' gives "42", row 104 gives "104". The Criterio code strings are compared with this
            ' text, which is why codes for rows under 100 are two characters and the rest three.
            Num = r.ToString()
            If Num.Length = 1 Then
                Num = "0" & Num
            End If
            DGVsintomi.Rows(r).Cells(2).Value = Num
            r += 1
        Loop
        reader.Close()

        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top + 4

        ' Wrapped text with rows sized to all cells lets long criterion texts show in full.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Run again now that the captions are set and BHide is AutoSize, since the layout is built
        ' from the buttons' current widths.
        ResizeControls()
        ' Repaints every row black on Gainsboro, then marks rows listed in ZA5.txt grey and those
        ' in AA5.txt red. Any text colour set before this call is replaced; the restored and
        ' QAY5.txt ticks below come after it.
        ColoraGruppo()
        ' A non-empty TickedCodes means a handler saved ticks before leaving; they are put back
        ' after ColoraGruppo so the green is not repainted black.
        If DiagnosticState.TickedCodes <> Nothing Then
            SelezionaDaWorkingGroup()
        End If
        DGVsintomi.Rows(0).Cells(0).Selected = False

        If DiagnosticState.FromSearch = True Then

            ' Each line of QAY5.txt is a row index, converted implicitly to Integer; every listed
            ' row is shown ticked.
            FileOpen(2, "QAY5.txt", OpenMode.Input)

            Dim j As Integer = 0

            Do Until EOF(2)

                j = LineInput(2)
                DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(j).Cells(1).Value = Chr(252)

            Loop

            FileClose(2)

        Else

            ' Without a search, the tick mark is removed from any row still black, so only green
            ' rows keep Chr(252).
            For i As Integer = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black Then DGVsintomi.Rows(i).Cells(1).Value = Nothing
            Next

        End If

        If DiagnosticState.FromSearch = True Then
            ' ResultRow must be a valid row index or this assignment throws.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Acts by the text colour of the row. A red row opens a text: its digits and dots from the
    ''' second character on, up to the first other character or the 20th, are prefixed with "A", so
    ''' "A5.1.1 Something" opens A5.1.1.rtf. Any failure there, such as a missing file, only makes
    ''' the form visible again. Other rows toggle on a click in the first two columns: an unticked
    ''' black row with text becomes ticked green, any other unticked row only beeps, and a ticked
    ''' row goes back to black.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick

        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then

            Try
                Dim nomeLibro As String = Nothing
                Dim carattere As String = Nothing

                For i As Integer = 2 To 20

                    carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)

                    Select Case carattere
                        Case "0" To "9"
                            nomeLibro = nomeLibro + carattere
                        Case "."
                            nomeLibro = nomeLibro + carattere
                        Case Else
                            Exit For
                    End Select

                Next

                nomeLibro = "A" & nomeLibro

                Me.Visible = False
                Dim schedaLibro As New ZLibro
                schedaLibro.RTBLibro.LoadFile(nomeLibro & ".rtf")
                schedaLibro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try

        ElseIf Not DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then 'Selezione del sintomo, che lo colora in verde e aggiunge il simbolo della selezione


                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then

                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then

                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then

                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

                        End If

                    Else

                        Beep()
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

                    End If
                Else
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' ContaA becomes the number of ticked rows (Chr(252) in Cells(1)) whose code sits in a
    ''' Codici slot marked "A". Each counter is zeroed on entry, and all eight run for every
    ''' criterion, so a letter absent from the pattern always reads 0.
    ''' </summary>
    Sub SelezioneGruppo1()
        ContaA = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "A" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaA += 1
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count as SelezioneGruppo1, for letter B.
    ''' </summary>
    Sub SelezioneGruppo2()
        ContaB = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "B" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaB += 1
                    End If
                Next
            End If
        Next
    End Sub

    Sub SelezioneGruppo3()
        ContaC = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "C" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaC += 1
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Despite its number, this counts letter E; D is counted by SelezioneGruppo6.
    ''' </summary>
    Sub SelezioneGruppo4()
        ContaE = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "E" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaE += 1
                    End If
                Next
            End If
        Next
    End Sub

    Sub SelezioneGruppo5()
        ContaF = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "F" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaF += 1
                    End If
                Next
            End If
        Next
    End Sub

    Sub SelezioneGruppo6()
        ContaD = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "D" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaD += 1
                    End If
                Next
            End If
        Next
    End Sub

    Sub SelezioneGruppo7()
        ContaG = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "G" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaG += 1
                    End If
                Next
            End If
        Next
    End Sub

    Sub SelezioneGruppo8()
        ContaH = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Gruppi(j) = "H" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then ContaH += 1
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only green rows are reset, so grey and red marks survive; the hover hint is hidden as its
    ''' text no longer applies.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            End If
        Next

        LblHelp.Visible = False

    End Sub

    ''' <summary>
    ''' Appends a matched diagnosis. DiagnosisCount is the next free slot.
    ''' </summary>
    Private Sub Selezione(ByVal a As String)

        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = a
        DiagnosticState.DiagnosisCount += 1

    End Sub

    ''' <summary>
    ''' Stores one group letter per slot, parallel to Codici. Every slot is cleared first so
    ''' letters from the previous criterion cannot carry over. A pattern longer than 91 letters
    ''' overflows Gruppi.
    ''' </summary>
    Private Sub CaricaGruppi(ByVal b As String)

        For i As Integer = 0 To 90
            Gruppi(i) = Nothing
        Next

        For i As Integer = 0 To b.Length - 1
            Gruppi(i) = Mid(b, i + 1, 1)
        Next
    End Sub

    ''' <summary>
    ''' Splits a into row codes of two characters, or three when CodiciTreCifre is True, then
    ''' recomputes all eight group counters. Example: "949697" gives 94, 96 and 97. The loop runs
    ''' a.Length times, so slots past the last code get empty strings. These are never counted
    ''' because CaricaGruppi leaves the matching Gruppi slots as Nothing. The pattern given to
    ''' CaricaGruppi must have one letter per code, and CaricaGruppi must run first.
    ''' </summary>
    Private Sub CaricaCodici(ByVal a As String)
        ' i is the 1-based start position of the next code in a, as Mid expects.
        Dim i As Integer = 1

        For j As Integer = 0 To 140
            Codici(j) = Nothing
        Next

        If CodiciTreCifre = False Then
            For o As Integer = 0 To a.Length - 1
                Codici(o) = Mid(a, i, 2)
                i = i + 2
            Next
        Else
            For y As Integer = 0 To a.Length - 1
                Codici(y) = Mid(a, i, 3)
                i = i + 3
            Next
        End If
        SelezioneGruppo1()
        SelezioneGruppo2()
        SelezioneGruppo3()
        SelezioneGruppo6()
        SelezioneGruppo4()
        SelezioneGruppo5()
        SelezioneGruppo7()
        SelezioneGruppo8()


    End Sub

    ''' <summary>
    ''' The form hides while the contact dialog is modal and reappears once it closes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Visible = False
        Dim schedaContatti As New Contatti
        schedaContatti.LblChairman.Text = "Working group for Appendix disorders and criteria:" & vbNewLine & "Chairman: P. Sample" & vbNewLine & "[The Netherlands]" & vbNewLine & "p.sample@university.example"
        schedaContatti.ShowDialog()
        Me.Visible = True

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Emptied first so the saved ticks reflect only the current grid.
        DiagnosticState.TickedCodes = Nothing

        Dim schedaLibro As ZLibro

        ' Saves the ticked rows as three digits each, as rows 100 and up need: rows 7 and 13 give
        ' "007013", for SelezionaDaWorkingGroup on a later load of this form.
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + Format(i, "000")
            End If
        Next

        Me.Visible = False
        schedaLibro = New ZLibro
        schedaLibro.RTBLibro.LoadFile("Working Groups.rtf")
        schedaLibro.ShowDialog()
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' TickedCodes holds ticked rows, three digits each, concatenated in row order, as Button3,
    ''' Button4 and Button5 build it. Rows are walked in the same order and j advances three
    ''' characters only on a match, so codes out of row order are skipped. The message is emptied
    ''' afterwards so it is applied once.
    ''' </summary>
    Private Sub SelezionaDaWorkingGroup()
        Dim j As Integer = 1

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If Mid(DiagnosticState.TickedCodes, j, 3) = Format(i, "000") Then
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                j = j + 3
            End If
        Next

        DiagnosticState.TickedCodes = Nothing
    End Sub

    ''' <summary>
    ''' Saves ticks in the same three-digit form as Button3_Click, then shows FA5.rtf with this form
    ''' hidden.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        DiagnosticState.TickedCodes = Nothing

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + Format(i, "000")
            End If
        Next

        Me.Visible = False
        Dim schedaLibro As New ZLibro
        schedaLibro.RTBLibro.LoadFile("FA5.rtf")
        schedaLibro.ShowDialog()
        Me.Visible = True

    End Sub

    Private Sub AggiornamentoIgnora()

        ' Clears slots 0 to 200, so Diagnoses must have at least 201 slots.
        DiagnosticState.DiagnosisCount = 0

        For z As Integer = 0 To 200
            DiagnosticState.Diagnoses(z) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Shows a hand only over rows with text that are black, red or green; empty rows and grey rows
    ''' get the No cursor.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove


        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then

            Cursor = Cursors.No

        ElseIf DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then

            Cursor = Cursors.Hand

        Else
            Cursor = Cursors.No
        End If
    End Sub

    Private Sub DGVsintomi_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lays the bottom buttons out left to right with 8-pixel gaps in the order Button1,
    ''' BDeseleziona, Button2, Button3, Button4, Button5, Look, all 52 pixels above the form's
    ''' bottom edge, and pins BHide 10 pixels from the right edge. Each Left is computed from the
    ''' one before it, so these assignments must keep this order.
    ''' </summary>
    Private Sub ResizeControls()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132
        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        Button1.Top = Me.Height - 52
        Button2.Top = Button1.Top
        Button3.Top = Button1.Top
        Button4.Top = Button1.Top
        Button5.Top = Button1.Top
        BDeseleziona.Top = Button1.Top
        BHide.Top = Button1.Top
        BHide.Left = Me.Width - BHide.Width - 10
        Button5.Left = Button4.Left + Button4.Width + 8

        Look.Left = Button5.Left + Button5.Width + 8
        Look.Top = Button1.Top

    End Sub

    ''' <summary>
    ''' Saves ticks like Button3_Click and opens Indice with this form hidden; visibility is not set
    ''' back here after the dialog returns.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim riferimenti As Indice

        DiagnosticState.TickedCodes = Nothing

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + Format(i, "000")
            End If
        Next

        riferimenti = New Indice
        Me.Visible = False
        riferimenti.ShowDialog()

    End Sub

    ''' <summary>
    ''' Resets every row to black on Gainsboro, then reads row indices from ZA5.txt (grey) and
    ''' AA5.txt (red). AA5.txt is read second, so a row listed in both ends up red.
    ''' </summary>
    Private Sub ColoraGruppo()
        Dim k As Integer = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next

        FileOpen(1, "ZA5.txt", OpenMode.Input)

        Do Until EOF(1)
            ' Val reads the leading number of the line; a line without one gives 0, which greys
            ' row 0.
            k = Val(LineInput(1))
            DGVsintomi.Rows(k).Cells(0).Style.ForeColor = Color.DimGray
        Loop

        FileClose(1)

        FileOpen(7, "AA5.txt", OpenMode.Input)

        Do Until EOF(7)

            ' Unlike the line above, this converts the text implicitly, so a non-numeric line
            ' throws instead of giving 0.
            k = LineInput(7)
            DGVsintomi.Rows(k).Cells(0).Style.ForeColor = Color.Red

        Loop

        FileClose(7)

    End Sub

    ''' <summary>
    ''' Counts green rows to pick the hint: green text inviting a reset when any are ticked, red
    ''' text saying there is nothing to reset otherwise. The label sits just above the button,
    ''' centred on it.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand

        Dim c As Integer = 0

        For j As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen Then c += 1
        Next

        If c > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - ((LblHelp.Width - BDeseleziona.Width) \ 2)
            LblHelp.ForeColor = Color.ForestGreen
            LblHelp.Visible = True
        Else
            LblHelp.Text = "No diagnostic criteria to reset"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - ((LblHelp.Width - BDeseleziona.Width) \ 2)
            LblHelp.ForeColor = Color.Red
            LblHelp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each button turns green with a hand cursor on hover and goes back to black with the default
    ''' cursor on leave.
    ''' </summary>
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
    ''' Gives the message for a run with no match: one text when nothing is ticked, another when
    ''' ticks exist but fit no criterion.
    ''' </summary>
    Private Function Diagnosi() As String
        Dim c As Integer = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then c += 1
        Next
        If c = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    ''' <summary>
    ''' Hides this form while the Hide dialog is modal.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim schedaNascondi As New Hide
        schedaNascondi.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Clears earlier results and resets the two-digit slicing that CriterioA58 leaves on, then
    ''' tests each criterion. Any number of them may match, and each match is appended in this
    ''' order.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        AggiornamentoIgnora()
        CodiciTreCifre = False
        CriterioA5111()
        CriterioA5121()
        CriterioA5211()
        CriterioA5221()
        CriterioA57()
        CriterioA58()
        CriterioA59()

        ' With no match, the dialog gets a message that depends on whether anything is ticked.
        ' Otherwise the matches are left in DiagnosticState.Diagnoses and DiagnosisCount.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim diagnosiT1 As New DiagnosiT
            diagnosiT1.LblDiagnosi.Text = Diagnosi()
            diagnosiT1.ShowDialog()

        Else

            Dim diagnosiT1 As New DiagnosiT
            diagnosiT1.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Groups: B 07-11, D 13-15, E 17-18. Matches with at least one B, all three D and exactly one
    ''' E: ticking rows 7, 13, 14, 15 and 17 gives B 1, D 3, E 1 and matches, while also ticking 18
    ''' makes E 2 and fails.
    ''' </summary>
    Private Sub CriterioA5111()
        CaricaGruppi("BBBBBDDDEE")
        CaricaCodici("07080910111314151718")
        If ContaB >= 1 And ContaD = 3 And ContaE = 1 Then
            Selezione("A5.1.1.1 Delayed-onset acute headache attributed to moderate or severe traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Groups: B 25-29, D 30 and 32, E 34-39, G 41-43, H 45 and 46. Needs no B, at least one D or
    ''' two E, all three G and exactly one H; for example rows 30, 41, 42, 43 and 45 match.
    ''' </summary>
    Private Sub CriterioA5121()
        CaricaGruppi("BBBBBDDEEEEEEGGGHH")
        CaricaCodici("252627282930323435363738394142434546")
        If ContaB = 0 And (ContaD >= 1 Or ContaE >= 2) And ContaG = 3 And ContaH = 1 Then
            Selezione("A5.1.2.1 Delayed-onset acute headache attributed to mild traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Groups: B 54-58, D 60-62, E 63. Same rule as CriterioA5111: at least one B, all three D and
    ''' row 63 ticked.
    ''' </summary>
    Private Sub CriterioA5211()
        CaricaGruppi("BBBBBDDDE")
        CaricaCodici("545556575860616263")
        If ContaB >= 1 And ContaD = 3 And ContaE = 1 Then
            Selezione("A5.2.1.1 Delayed-onset persistent headache attributed to moderate or severe traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Groups: A 70-74, B 76 and 77, C 79-84, D 86-88, E 89. Needs no A, at least one B or two C,
    ''' all three D and row 89; ticking 79, 80, 86, 87, 88 and 89 gives C 2, D 3, E 1 and matches.
    ''' </summary>
    Private Sub CriterioA5221()
        CaricaGruppi("AAAAABBCCCCCCDDDE")
        CaricaCodici("7071727374767779808182838486878889")
        If ContaA = 0 And (ContaB >= 1 Or ContaC >= 2) And ContaD = 3 And ContaE = 1 Then
            Selezione("A5.2.2.1 Delayed-onset persistent headache attributed to mild traumatic injury to the head")
        End If
    End Sub

    ''' <summary>
    ''' Groups: A 94, B 96 and 97; all three rows must be ticked.
    ''' </summary>
    Private Sub CriterioA57()
        CaricaGruppi("ABB")
        CaricaCodici("949697")
        If ContaA = 1 And ContaB = 2 Then
            Selezione("A5.7Headache attibuted to radiosurgery of the brain")
        End If
    End Sub

    ''' <summary>
    ''' Rows from 100 up carry three-digit codes, so the flag is switched before CaricaCodici. It
    ''' stays True for every criterion run after this one. Groups: A 104-105, B 107-108.
    ''' </summary>
    Private Sub CriterioA58()
        CodiciTreCifre = True

        CaricaGruppi("AABB")
        CaricaCodici("104105107108")
        If ContaB >= 1 And ContaA = 1 Then
            Selezione("A5.8 Acute headache attibuted to other trauma or injury to the head and/or neck")
        End If
    End Sub

    ''' <summary>
    ''' Groups: A 115 and 116, B 117. Needs row 117 and exactly one of 115 and 116. Sets the flag
    ''' itself rather than relying on CriterioA58 having run.
    ''' </summary>
    Private Sub CriterioA59()
        CodiciTreCifre = True

        CaricaGruppi("AAB")
        CaricaCodici("115116117")
        If ContaB >= 1 And ContaA = 1 Then
            Selezione("A5.9 Persistent headache attibuted to other trauma or injury to the head and/or neck")
        End If
    End Sub

    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False

        ' When FromSearch is set the search form is skipped. The form closes either way.
        If Not DiagnosticState.FromSearch Then
            Dim ricercaForm As New Ricerca
            ricercaForm.ShowDialog()
        End If

        Close()
    End Sub
End Class
