Imports App
''' <summary>
''' Windows form that lists headache-diagnosis criterion rows in a grid, lets the user tick them,
''' and on Button1 runs one rule routine per diagnosis against the ticked rows, collecting matches
''' in DiagnosticState.Diagnoses. Ticks are shown two ways that the handlers keep in step: the
''' Chr(252) marker in column 1 and a ForestGreen fore colour in column 0. Column 2 holds each row's
''' three-character hex code, which the rules and the saved TickedCodes string use to identify rows.
''' </summary>
Public Class Vessel
    ''' <summary>
    ''' One criterion letter per slot ("A" to "F"), filled by ElencoDeiCriteri; slot i pairs with
    ''' the row code in ElencoCodici(i). Slots past the current pattern are Nothing, so they never
    ''' match a letter.
    ''' </summary>
    Private ElencoCriteri(90) As String
    ''' <summary>
    ''' Row codes for the current rule, three characters per slot, filled by CodiciDeiCriteri in the
    ''' same order as the letters in ElencoCriteri.
    ''' </summary>
    Private ElencoCodici(140) As String
    ''' <summary>
    ''' iA to iF count the ticked rows whose code sits under letters A to F in the current pattern.
    ''' CodiciDeiCriteri recomputes them for each rule, so they only describe the rule that filled
    ''' the arrays last.
    ''' </summary>
    Private iA As Integer = 0
    Private iB As Integer = 0
    Private iC As Integer = 0
    Private iD As Integer = 0
    Private iE As Integer = 0
    ''' <summary>
    ''' The brackets escape the keyword If so that the name can be used for the F count.
    ''' </summary>
    Private [iF] As Integer = 0
    ''' <summary>
    ''' These flags record diagnoses found earlier in the same Button1 run. Later rules read them in
    ''' place of their own A criterion, and AzzeraValori clears them before each run.
    ''' </summary>
    Private bolIctusIschemico As Boolean = False
    Private bolEmorragiaIntracerebrale As Boolean = False
    Private bolEmorragiaSubdurale As Boolean = False
    Private bolEmorragiaSubaracnoidea As Boolean = False
    Private bolDissezioneCervicale As Boolean = False
    Private bolRCVS As Boolean = False
    Private bolRigheAggiunte As Boolean = False
    ''' <summary>
    ''' Builds the grid, reads the criterion texts, colours the rows, then restores ticks either
    ''' from saved codes or from a search result. ValoreGruppo must run before Codice and before the
    ''' search ticks, because it resets every row to black and would wipe them.
    ''' </summary>
    Private Sub Vessel_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim RigaCodice As String = Nothing
        If Not bolRigheAggiunte Then
            ' Creates 405 rows, indexes 0 to 404, whose hex codes run from "000" to "194". 6.txt
            ' must therefore hold at most 405 lines.
            For i = 0 To 404
                DGVsintomi.Rows.Add()
                DGVsintomi.Rows(i).Height = 25
            Next
        End If
        ' Lays out the grid and buttons once before the labels are positioned. It runs again after
        ' auto-sizing is switched on.
        BDimRighe()
        DiagnosticState.InitializeTexts()
        LblMigraine.Text = "The Secondary Headaches: Headache attributed to cranial and/or cervical vascular disorder"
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
        ' Centres the title label horizontally in the form, using integer division.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' LblSfondo is sized as a frame 7 px wider than the grid on each side, with 27 px above it
        ' for the LblSelect hint.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7
        Dim MioComputer = New Microsoft.VisualBasic.Devices.Computer()
        Dim filereader2 As System.IO.StreamReader
        filereader2 = MioComputer.FileSystem.OpenTextFileReader("6.txt")
        Dim j As Integer = 0
        ' Each line of 6.txt becomes the text of the next row. Row j's code is Hex(j) padded to
        ' three characters: for example j = 10 gives "A", then "00A", and j = 300 gives "12C".
        Do Until filereader2.EndOfStream
            DGVsintomi.Rows(j).Cells(0).Value = filereader2.ReadLine
            RigaCodice = Hex(j)
            ' Padding runs in two steps, so a one-character hex goes through both checks: "A"
            ' becomes "00A", and "00A" is no longer length 2. Codes are compared as strings
            ' everywhere, so the width must stay at 3.
            If RigaCodice.Length = 1 Then RigaCodice = "00" & RigaCodice
            If RigaCodice.Length = 2 Then RigaCodice = "0" & RigaCodice
            DGVsintomi.Rows(j).Cells(2).Value = RigaCodice
            j = j + 1
        Loop
        filereader2.Close()
        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Call BDimRighe()
        Call ValoreGruppo()
        ' Restores ticks saved by Button3, Button4 or Button5 before this form was hidden or
        ' replaced.
        If DiagnosticState.TickedCodes <> Nothing Then Call Codice()
        ' After a search, QA6.txt lists row indexes, one per line, that are ticked here. Cells(1)
        ' gets the marker but keeps its default fore colour.
        If DiagnosticState.FromSearch = True Then
            FileOpen(2, "QA6.txt", OpenMode.Input)
            Dim contatore2 As Integer = 0
            Do Until EOF(2)
                contatore2 = LineInput(2)
                DGVsintomi.Rows(contatore2).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(contatore2).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Without search data, this keeps column 1 consistent with the colour: a row still
            ' black after ValoreGruppo and Codice never keeps the tick marker.
            For i = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(i).Cells(1).Value = Nothing
                End If
            Next
        End If
        If DiagnosticState.FromSearch = True Then
            ' Scrolls to the search hit, or to the top otherwise.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Re-applies ticks from DiagnosticState.TickedCodes, a concatenation of three-character row
    ''' codes in ascending row order, such as "00800A". It walks the rows once and advances through
    ''' the string only on a match, so codes must be in row order. Any code out of order stops all
    ''' later matches. The string is cleared afterwards so that the ticks are applied only once.
    ''' </summary>
    Private Sub Codice()
        Dim intPos As Integer = 1
        For i = 0 To DGVsintomi.Rows.Count - 1
            If Mid(DiagnosticState.TickedCodes, intPos, 3) = DGVsintomi.Rows(i).Cells(2).Value Then
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                intPos = intPos + 3
            End If
        Next
        DiagnosticState.TickedCodes = Nothing
    End Sub
    ''' <summary>
    ''' Counts ticked rows, meaning rows whose column 1 holds the Chr(252) marker, whose code is
    ''' listed under letter A. It scans all 91 pattern slots per ticked row, so a code listed twice
    ''' under A counts twice. ContoB to ContoF repeat this for their own letters.
    ''' </summary>
    Private Sub ContoA()
        iA = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If ElencoCriteri(j) = "A" Then
                        If ElencoCodici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            iA = iA + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContoA, for letter B.
    ''' </summary>
    Private Sub ContoB()
        iB = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If ElencoCriteri(j) = "B" Then
                        If ElencoCodici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            iB = iB + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContoA, for letter C.
    ''' </summary>
    Private Sub ContoC()
        iC = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If ElencoCriteri(j) = "C" Then
                        If ElencoCodici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            iC = iC + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContoA, for letter D.
    ''' </summary>
    Private Sub ContoD()
        iD = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If ElencoCriteri(j) = "D" Then
                        If ElencoCodici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            iD = iD + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContoA, for letter E.
    ''' </summary>
    Private Sub ContoE()
        iE = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If ElencoCriteri(j) = "E" Then
                        If ElencoCodici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            iE = iE + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContoA, for letter F.
    ''' </summary>
    Private Sub ContoF()
        [iF] = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If ElencoCriteri(j) = "F" Then
                        If ElencoCodici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            [iF] = [iF] + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears all 91 slots, then stores one letter of the pattern per slot. For example, "ABBCC"
    ''' gives A, B, B, C, C in slots 0 to 4. Clearing first stops letters from a longer previous
    ''' pattern from leaking into this rule.
    ''' </summary>
    Private Sub ElencoDeiCriteri(cadena As String)
        For i = 0 To 90
            ElencoCriteri(i) = Nothing
        Next
        For i = 0 To cadena.Length - 1
            ElencoCriteri(i) = Mid(cadena, i + 1, 1)
        Next
    End Sub
    ''' <summary>
    ''' Splits the code string into three-character chunks aligned with the letters, then recounts
    ''' iA to iF. It must be called after ElencoDeiCriteri for the same rule.
    ''' </summary>
    Private Sub CodiciDeiCriteri(Codici As String)
        Dim m As Integer = 1
        For i = 0 To 140
            ElencoCodici(i) = Nothing
        Next
        ' The loop runs once per character, not once per code, so the slots after the last code
        ' get empty strings from Mid. Those slots never count, because their letter slot is
        ' Nothing.
        For i = 0 To Codici.Length - 1
            ElencoCodici(i) = Mid(Codici, m, 3)
            m = m + 3
        Next
        ContoA()
        ContoB()
        ContoC()
        ContoD()
        ContoE()
        ContoF()
    End Sub
    ''' <summary>
    ''' Appends a diagnosis text at index DiagnosisCount and advances the count. The rule routines
    ''' are the only callers, each adding at most one entry per run.
    ''' </summary>
    Private Sub AggiungiElenco(Diagnosi As String)
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = Diagnosi
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub
    ''' <summary>
    ''' Resets the diagnosis list, slots 0 to 200, and the flags that chain rules together, so
    ''' results from a previous click cannot carry over.
    ''' </summary>
    Private Sub AzzeraValori()
        DiagnosticState.DiagnosisCount = 0
        bolIctusIschemico = False
        bolEmorragiaIntracerebrale = False
        bolEmorragiaSubdurale = False
        bolEmorragiaSubaracnoidea = False
        bolDissezioneCervicale = False
        bolRCVS = False
        For i = 0 To 200
            DiagnosticState.Diagnoses(i) = Nothing
        Next
    End Sub
    ''' <summary>
    ''' A click on a red row opens that row's reference text. Otherwise a click in column 0 or 1
    ''' toggles the tick. Only a black row with text can be ticked, so dim grey rows beep, and any
    ''' ticked row returns to black when unticked.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                ' An empty column 1 means the row is not ticked yet.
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
        Else
            ' The file name is built from the leading digits and dots of the row text, up to 20
            ' characters. For example, "6.2.1 Acute headache…" yields "6.2.1" and loads
            ' "6.2.1.rtf". Any exception, such as a missing file, is caught so that the form
            ' becomes visible again.
            Try
                Dim strNumLibro As String = Nothing
                Dim carattere As String = Nothing
                For i = 1 To 20
                    carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case carattere
                        Case "0" To "9"
                            strNumLibro = strNumLibro & carattere
                        Case "."
                            strNumLibro = strNumLibro & carattere
                        Case Else
                            Exit For
                    End Select
                Next
                Me.Visible = False
                Dim frmLibro As New ZLibro
                frmLibro.RTBLibro.LoadFile(strNumLibro & ".rtf")
                frmLibro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Saves the codes of the green rows to TickedCodes before hiding the form, so that Codice can
    ''' restore the ticks on a later load. It then shows BV.rtf in a ZLibro dialog.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        DiagnosticState.TickedCodes = Nothing
        Dim frmLibro As ZLibro
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        frmLibro = New ZLibro
        frmLibro.RTBLibro.LoadFile("BV.rtf")
        frmLibro.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Same save of ticked codes as Button4, then shows "Working Groups.rtf".
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        DiagnosticState.TickedCodes = Nothing
        Dim frmLibro As ZLibro
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        frmLibro = New ZLibro
        frmLibro.RTBLibro.LoadFile("Working Groups.rtf")
        frmLibro.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Shows the Contatti dialog with a fixed working-group contact text, hiding this form while
    ''' the dialog is open.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim frmWorking As New Contatti
        frmWorking.LblChairman.Text = "Working group on headache attributed to cranial and/or cervical vascular disorder" & vbNewLine _
            & "Chairman: J Doe" & vbNewLine _
        & "[France]" & vbNewLine _
        & "j-doe@clinic.example"
        frmWorking.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Unticks every green row, setting it back to black with no marker, and hides the hover help
    ''' shown by BDeseleziona_MouseHover.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub
    ''' <summary>
    ''' Shows a hand cursor only over rows that have text and a black, red or green fore colour.
    ''' Empty rows and dim grey rows show the No cursor.
    ''' </summary>
    Private Sub DGVsintomi_mouse_enter(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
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
    Private Sub DGVsintomi_mouse_leave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs every rule in a fixed order after resetting state. The order matters: A2 must precede
    ''' ABB; BBC, CC67 and D must precede DDAandD; PP91Q must precede Q9394; and WW must precede
    ''' YYY. Each earlier routine sets a flag the later one reads.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call AzzeraValori()
        Call A2()
        Call ABB()
        Call A45()
        Call BBC()
        Call D()
        Call CC67()
        Call DDAandD()
        Call EE()
        Call FFF()
        Call G()
        Call HHH()
        Call III()
        Call JJJ()
        Call KK()
        Call LL()
        Call MM()
        Call NO()
        Call PP91Q()
        Call Q9394()
        Call R9899()
        Call SS()
        Call TT()
        Call UU()
        Call V101()
        Call VV103()
        Call WW()
        Call XXX()
        Call YYY()
        Call Z150()
        Call Z158()
        Call Z162()
        Call Z165()
        Call Z174()
        Call Z179()
        Call Z183()
        Call Z189()
        ' With no matches, the dialog's label gets a message from DIAGNOSI. Otherwise the dialog
        ' is shown without setting it here, and the matches stay in DiagnosticState.Diagnoses with
        ' DiagnosisCount entries.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim myDiagnosiT As New DiagnosiT
            myDiagnosiT.LblDiagnosi.Text = DIAGNOSI()
            myDiagnosiT.ShowDialog()
        Else
            Dim myDiagnosiT As New DiagnosiT
            myDiagnosiT.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Saves the ticked codes like Button3 and Button4, then opens Indice. Visibility is not
    ''' restored in this handler.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing
        Dim myIndice As Indice
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        myIndice = New Indice
        Me.Visible = False
        myIndice.ShowDialog()
    End Sub
    ''' <summary>
    ''' Places the grid at (20, 132) and chains the bottom buttons left to right with 8 px gaps:
    ''' Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, Button5, Look. All sit 52 px above
    ''' the form's bottom edge, and BHide is right-aligned 10 px from the edge.
    ''' </summary>
    Private Sub BDimRighe()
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
    ''' Codes 008, 00A, 00B, 00D and 00E map to rows 8, 10, 11, 13 and 14. The rule needs row 8
    ''' ticked, at least one of rows 10 and 11, and exactly one of rows 13 and 14. Ticking both 13
    ''' and 14 gives iC = 2 and fails.
    ''' </summary>
    Private Sub A2()
        ElencoDeiCriteri("ABBCC")
        CodiciDeiCriteri("00800A00B00D00E")
        If iA = 1 Then
            If iB >= 1 Then
                If iC = 1 Then
                    'diagnosi Ischaemic stroke
                    Call AggiungiElenco("6.1.1.1 Acute headache attributed to ischaemic stroke (cerebral infarction)")
                    bolIctusIschemico = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rows 18, 19 and 20 must be ticked. Criterion A is also met if A2 already found an ischaemic
    ''' stroke in this run.
    ''' </summary>
    Private Sub ABB()
        ElencoDeiCriteri("ABC")
        CodiciDeiCriteri("012013014")
        If iA = 1 Or bolIctusIschemico = True Then
            If iB = 1 Then
                If iC = 1 Then
                    'diagnosi Past Ischaemic stroke
                    Call AggiungiElenco("6.1.1.2 Persistent headache attributed to past ischaemic stroke (cerebral infarction)")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs rows 25, 27 and 28 all ticked.
    ''' </summary>
    Private Sub A45()
        ElencoDeiCriteri("ABC")
        CodiciDeiCriteri("01901B01C")
        If iA = 1 Then
            If iB = 1 Then
                If iC = 1 Then
                    'diagnosi Transient ischaemic attack
                    Call AggiungiElenco("6.1.2 Acute headache attributed to transient ischaemic attack (TIA)")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A is row 35, B rows 37 and 38, C rows 40 to 42, D rows 44 and 45. The first branch needs
    ''' both B rows and exactly one D row; its iC &gt;= 0 test always holds. The second needs one B,
    ''' any C and one D. Exit Sub stops the diagnosis from being added twice.
    ''' </summary>
    Private Sub BBC()
        ElencoDeiCriteri("ABBCCCDD")
        CodiciDeiCriteri("02302502602802902A02C02D")
        If iA = 1 Then
            If iB = 2 Then
                If iC >= 0 Then
                    If iD = 1 Then
                        'diagnosi Non-traumatic intracerebral haemorrhage
                        '6.2.1 Acute headache attributed to non-traumatic intracerebral haemorrhage
                        Call AggiungiElenco("6.2.1 Acute headache attributed to non-traumatic intracerebral haemorrhage")
                        bolEmorragiaIntracerebrale = True
                        Exit Sub
                    End If
                End If
            End If
        End If
        If iA = 1 Then
            If iB = 1 Then
                If iC >= 1 Then
                    If iD = 1 Then
                        'diagnosi Non-traumatic intracerebral haemorrhage
                        '6.2.1 Acute headache attributed to non-traumatic intracerebral haemorrhage
                        Call AggiungiElenco("6.2.1 Acute headache attributed to non-traumatic intracerebral haemorrhage")
                        bolEmorragiaIntracerebrale = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs row 50, at least two of rows 52 to 54, and exactly one of rows 56 and 57.
    ''' </summary>
    Private Sub CC67()
        ElencoDeiCriteri("ABBBCC")
        CodiciDeiCriteri("032034035036038039")
        If iA = 1 Then
            If iB >= 2 Then
                If iC = 1 Then
                    'diagnosi Non-traumatic subarachnoid haemorrhage
                    Call AggiungiElenco("6.2.2 Acute headache attributed to non-traumatic subarachnoid haemorrhage (SAH)")
                    bolEmorragiaSubaracnoidea = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs row 62 and exactly one of rows 72 and 73. Then either row 64 with any of rows 66, 67,
    ''' 69 or 70, or, without row 64, at least one of rows 66 and 67 and at least one of rows 69 and
    ''' 70.
    ''' </summary>
    Private Sub D()
        ElencoDeiCriteri("ABCCDDEE")
        CodiciDeiCriteri("03E040042043045046048049")
        If iA = 1 And iE = 1 Then
            If (iB = 1 And (iC >= 1 Or iD >= 1)) Or (iB = 0 And (iC >= 1 And iD >= 1)) Then
                'diagnosi Non-traumatic subdural haemorrhage
                Call AggiungiElenco("6.2.3 Acute headache attributed to non-traumatic subdural haemorrhage (ASDH)")
                bolEmorragiaSubdurale = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs rows 78 and 79. Criterion A is met by row 77 or by any haemorrhage flag set earlier in
    ''' this run by BBC, CC67 or D.
    ''' </summary>
    Private Sub DDAandD()
        ElencoDeiCriteri("ABC")
        CodiciDeiCriteri("04D04E04F")
        If iA = 1 Or bolEmorragiaIntracerebrale Or bolEmorragiaSubaracnoidea Or bolEmorragiaSubdurale Then
            If iB = 1 Then
                If iC = 1 Then
                    'diagnosi Persistent headache attributed to past non-traumatic intracranial haemorrhage
                    Call AggiungiElenco("6.2.4 Persistent headache attributed to past non-traumatic intracranial haemorrhage")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' With A ticked, the four branches together accept any two of: the single B row, some C row,
    ''' some D row. For example, B = 1, C = 1, D = 1 fails the first two tests but passes the last.
    ''' Each branch exits after adding, so the diagnosis is added at most once.
    ''' </summary>
    Private Sub EE()
        'diagnosi "Headache attributed to unruptured saccular aneurysm"
        ElencoDeiCriteri("ABCCDD")
        CodiciDeiCriteri("05605805A05B05D05E")
        If iA = 1 Then
            If iB = 1 Then
                If iC >= 1 Then
                    If iD = 0 Then
                        'diagnosi unruptured saccular aneurysm
                        Call AggiungiElenco("6.3.1 Headache attributed to unruptured saccular aneurysm")
                        Exit Sub
                    End If
                End If
                If iA = 1 Then
                    If iB = 1 Then
                        If iC = 0 Then
                            If iD >= 1 Then
                                'diagnosi unruptured saccular aneurysm
                                Call AggiungiElenco("6.3.1 Headache attributed to unruptured saccular aneurysm")
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            If iA = 1 Then
                If iB = 0 Then
                    If iC >= 1 Then
                        If iD >= 1 Then
                            'diagnosi unruptured saccular aneurysm
                            Call AggiungiElenco("6.3.1 Headache attributed to unruptured saccular aneurysm")
                            Exit Sub
                        End If
                    End If
                End If
            End If
            If iA = 1 Then
                If iB = 1 Then
                    If iC >= 1 Then
                        If iD >= 1 Then
                            'diagnosi unruptured saccular aneurysm
                            Call AggiungiElenco("6.3.1 Headache attributed to unruptured saccular aneurysm")
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' With row 99 ticked, any two of row 101, rows 103 or 104, and row 105 suffice. The fourth
    ''' test is already covered by the earlier three.
    ''' </summary>
    Private Sub FFF()
        Dim bolAnessuno As Boolean = False
        ElencoDeiCriteri("ABCCD")
        CodiciDeiCriteri("063065067068069")
        Select Case iA
            Case 1
                If iB = 1 And iC >= 1 Then bolAnessuno = True
                If iB = 1 And iD = 1 Then bolAnessuno = True
                If iC >= 1 And iD = 1 Then bolAnessuno = True
                If iC >= 1 And iD = 1 And iB = 1 Then bolAnessuno = True
        End Select
        If bolAnessuno Then
            'diagnosi arteriovenous malformation
            Call AggiungiElenco("6.3.2 Headache attributed to arteriovenous malformation (AVM)")
        End If
    End Sub
    ''' <summary>
    ''' Select Case True takes the first case that is True. Since every case sets the same flag, the
    ''' effect is: A plus at least two of B, C, D and E. C and D count if any of their rows is
    ''' ticked; B and E need their single row.
    ''' </summary>
    Private Sub G()
        Dim bolAnessuno As Boolean = False
        Dim bolA As Boolean
        Dim bolB As Boolean
        Dim bolC As Boolean
        Dim bolD As Boolean
        Dim bolE As Boolean
        ElencoDeiCriteri("ABCCDDDE")
        CodiciDeiCriteri("06E070072073075076077078")
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If iD >= 1 Then bolD = True
        If iE = 1 Then bolE = True
        Select Case True
            Case bolA And bolB And bolC
                bolAnessuno = True
            Case bolA And bolB And bolD
                bolAnessuno = True
            Case bolA And bolB And bolE
                bolAnessuno = True
            Case bolA And bolB And bolC And bolD
                bolAnessuno = True
            Case bolA And bolB And bolC And bolE
                bolAnessuno = True
            Case bolA And bolB And bolC And bolD And bolE
                bolAnessuno = True
            Case bolA And bolC And bolD
                bolAnessuno = True
            Case bolA And bolC And bolE
                bolAnessuno = True
            Case bolA And bolD And bolE
                bolAnessuno = True
        End Select
        If bolAnessuno Then
            'diagnosi headache attributed to dural arteriovenous fistula
            Call AggiungiElenco("6.3.3 Headache attributed to dural arteriovenous fistula (DAVF)")
        End If
    End Sub
    ''' <summary>
    ''' A plus any two of B, some C, and D; the three-way case is covered by the pairs.
    ''' </summary>
    Private Sub HHH()
        Dim bolAnessuno As Boolean = False
        Dim bolA As Boolean
        Dim bolB As Boolean
        Dim bolC As Boolean
        Dim bolD As Boolean
        ElencoDeiCriteri("ABCCD")
        CodiciDeiCriteri("07D07F081082083")
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If iD = 1 Then bolD = True
        Select Case True
            Case bolA And bolB And bolC
                bolAnessuno = True
            Case bolA And bolB And bolD
                bolAnessuno = True
            Case bolA And bolB And bolC And bolD
                bolAnessuno = True
            Case bolA And bolC And bolD
                bolAnessuno = True
        End Select
        If bolAnessuno Then
            ' diagnosi headache attributed to cavernous angioma 6.3.4
            Call AggiungiElenco("6.3.4 Headache attributed to cavernous angioma")
        End If
    End Sub
    ''' <summary>
    ''' Needs row 136 and at least two of rows 138 to 140.
    ''' </summary>
    Private Sub III()
        ElencoDeiCriteri("ABBB")
        CodiciDeiCriteri("08808A08B08C")
        Dim bolA, bolB As Boolean
        'diagnosi
        '6.3.5 Headache attributed to encephalotrigeminal or leptomeningeal angiomatosis (Sturge Weber syndrome)
        If iA = 1 Then bolA = True
        If iB >= 2 Then bolB = True
        If bolA And bolB Then Call AggiungiElenco("6.3.5 Headache attributed to encephalotrigeminal or leptomeningeal angiomatosis (Sturge Weber syndrome)")
    End Sub
    ''' <summary>
    ''' Row 145 plus either row 147 or one of rows 149 and 150.
    ''' </summary>
    Private Sub JJJ()
        ElencoDeiCriteri("ABCC")
        CodiciDeiCriteri("091093095096")
        Dim bolA, bolB, bolC As Boolean
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If bolA And (bolB Or bolC) Then Call AggiungiElenco("6.4 Headache attributed to arteritis")
    End Sub
    ''' <summary>
    ''' A plus any two of B, some C, and D; the fourth test repeats what the pairs already cover.
    ''' </summary>
    Private Sub KK()
        ElencoDeiCriteri("ABCCD")
        CodiciDeiCriteri("09B09D09F0A00A1")
        Dim bolA, bolB, bolC, bolD, bolAnessuno As Boolean
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If iD = 1 Then bolD = True
        'diagnosi "Headache attributed to giant cell arteritis (GCA)"
        If bolA And bolB And bolC Then bolAnessuno = True
        If bolA And bolB And bolD Then bolAnessuno = True
        If bolA And bolC And bolD Then bolAnessuno = True
        If bolA And bolB And bolC And bolD Then bolAnessuno = True
        If bolAnessuno Then Call AggiungiElenco("6.4.1 Headache attributed to giant cell arteritis (GCA)")
    End Sub
    ''' <summary>
    ''' A plus either B or any C row.
    ''' </summary>
    Private Sub LL()
        ElencoDeiCriteri("ABCC")
        CodiciDeiCriteri("0A60A80AA0AB")
        Dim bolA, bolB, bolC As Boolean
        '"6.4.2 Headache attributed to primary angiitis of the central nervous system (PACNS)"
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If bolA And (bolB Or bolC) Then Call AggiungiElenco("6.4.2 Headache attributed to primary angiitis of the central nervous system (PACNS)")
    End Sub
    ''' <summary>
    ''' A plus either B or any C row, like LL.
    ''' </summary>
    Private Sub MM()
        ElencoDeiCriteri("ABCC")
        CodiciDeiCriteri("0B00B20B40B5")
        Dim bolA, bolB, bolC As Boolean
        '"6.4.3 Headache attributed to secondary angiitis of the central nervous system (SACNS)"
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If bolA And (bolB Or bolC) Then Call AggiungiElenco("6.4.3 Headache attributed to secondary angiitis of the central nervous system (SACNS)")
    End Sub
    ''' <summary>
    ''' Both A rows are required (iA = 2), plus any two of B, some C, and D.
    ''' </summary>
    Private Sub NO()
        ElencoDeiCriteri("AABCCD")
        CodiciDeiCriteri("0B90BA0BC0BE0BF0C0")
        Dim bolA, bolB, bolC, bolD As Boolean
        Dim bolAnessuno As Boolean = False
        If iA = 2 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If iD = 1 Then bolD = True
        If bolA And bolB And bolC Then bolAnessuno = True
        If bolA And bolB And bolD Then bolAnessuno = True
        If bolA And bolC And bolD Then bolAnessuno = True
        If bolA And bolB And bolC And bolD Then bolAnessuno = True
        If bolAnessuno Then Call AggiungiElenco("6.5 Headache attributed to carotid or vertebral artery disorder")
    End Sub
    ''' <summary>
    ''' Both A rows and both F rows are required. The two And/Or chains then reduce to "any C, D or
    ''' E row ticked": the first holds when B is ticked, the second when it is not. Exit Sub keeps
    ''' the entry single.
    ''' </summary>
    Private Sub PP91Q()
        ElencoDeiCriteri("AABCCDDEFF")
        CodiciDeiCriteri("0C60C70C90CB0CC0CE0CF0D00D20D3")
        If iA = 2 Then
            If [iF] = 2 Then
                If iB = 1 And (iC >= 1 Or iD >= 1) Or iB = 1 And (iC >= 1 Or iE >= 1) Or iB = 1 And (iD >= 1 Or iE >= 1) Then
                    'diagnisi Carotid vertebral dissection
                    Call AggiungiElenco("6.5.1.1 Acute headache or facial or neck pain attributed to carotid or vertebral artery dissection")
                    bolDissezioneCervicale = True
                    Exit Sub
                End If
                If iB = 0 And (iC >= 1 Or iD >= 1) Or iB = 0 And (iC >= 1 Or iE >= 1) Or iB = 0 And (iD >= 1 Or iE >= 1) Then
                    'diagnisi Carotid vertebral dissection
                    Call AggiungiElenco("6.5.1.1 Acute headache or facial or neck pain attributed to carotid or vertebral artery dissection")
                    bolDissezioneCervicale = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs both B rows, plus row 215 or a dissection found by PP91Q in this run.
    ''' </summary>
    Private Sub Q9394()
        ElencoDeiCriteri("ABB")
        CodiciDeiCriteri("0D70D80D9")
        If (iA = 1 Or bolDissezioneCervicale) And iB = 2 Then Call AggiungiElenco("6.5.1.2 Persistent headache or facial or neck pain attributed to past carotid or vertebral artery dissection")
    End Sub
    ''' <summary>
    ''' iE = 1 means exactly one of the three E rows. A is always needed, with either B and C, or D
    ''' and E together with B or C.
    ''' </summary>
    Private Sub R9899()
        Dim bolA, bolB, bolC, bolD, bolE, bolAnessuno As Boolean
        ElencoDeiCriteri("ABCDEEE")
        CodiciDeiCriteri("0DE0E00E10E30E50E60E7")
        bolAnessuno = False
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC = 1 Then bolC = True
        If iD = 1 Then bolD = True
        If iE = 1 Then bolE = True
        If bolA And bolB And bolC Then 'carotid or vertebral endarterectomy
            bolAnessuno = True
        End If
        If bolA And bolB And bolD And bolE Then 'percutaneous carotid angioplasty and/or stenting
            bolAnessuno = True
        End If
        If bolA And bolC And bolE And bolD Then 'vertebral artery angioplasty and/or stenting
            bolAnessuno = True
        End If
        If bolAnessuno Then Call AggiungiElenco("6.5.2 Post endarterectomy headache")
    End Sub
    ''' <summary>
    ''' Needs A and all three B rows.
    ''' </summary>
    Private Sub SS()
        ElencoDeiCriteri("ABBB")
        CodiciDeiCriteri("0EC0EE0EF0F0")
        If iA = 1 And iB = 3 Then Call AggiungiElenco("6.5.3 Headache attributed to carotid or vertebral angioplasty or stenting")
    End Sub
    ''' <summary>
    ''' Needs A, B and at least one of the two C rows.
    ''' </summary>
    Private Sub TT()
        ElencoDeiCriteri("ABCC")
        CodiciDeiCriteri("0F70F90FB0FC")
        If iA = 1 And iB = 1 And iC >= 1 Then Call AggiungiElenco("6.6.1 Headache attributed to cerebral venous thrombosis (CVT)")
    End Sub
    ''' <summary>
    ''' Needs A and all three B rows.
    ''' </summary>
    Private Sub UU()
        ElencoDeiCriteri("ABBB")
        CodiciDeiCriteri("101103104105")
        If iA = 1 And iB = 3 Then Call AggiungiElenco("6.6.2 Headache attributed to cranial venous sinus stenting")
    End Sub
    ''' <summary>
    ''' With A ticked, either all three B rows, or exactly two B rows with exactly one of the three
    ''' C rows.
    ''' </summary>
    Private Sub V101()
        Dim bolAnessuno As Boolean = False
        ElencoDeiCriteri("ABBBCCC")
        CodiciDeiCriteri("10C10E10F110112113114")
        'diagnosi 6.7.1 Headache attributed to an intracranial endarterial procedure
        If iA = 1 Then
            Select Case iB
                Case 2
                    If iC = 1 Then bolAnessuno = True
                Case 3
                    bolAnessuno = True
            End Select
        End If
        If bolAnessuno Then Call AggiungiElenco("6.7.1 Headache attributed to an intracranial endarterial procedure")
    End Sub
    ''' <summary>
    ''' iD = 1 means exactly one of the three D rows. A plus any two of B, C and D suffices; the
    ''' four-way test is covered by the pairs.
    ''' </summary>
    Private Sub VV103()
        Dim bolA, bolB, bolC, bolD, bolAnessuno As Boolean
        ElencoDeiCriteri("ABCDDD")
        CodiciDeiCriteri("11911B11C11E11F120")
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC = 1 Then bolC = True
        If iD = 1 Then bolD = True
        'diagnosi  6.7.2 Angiography headache 
        If bolA And bolB And bolC And bolD Then bolAnessuno = True
        If bolA And bolB And bolD Then bolAnessuno = True
        If bolA And bolC And bolD Then bolAnessuno = True
        If bolA And bolC And bolB Then bolAnessuno = True
        If bolAnessuno Then Call AggiungiElenco("6.7.2 Angiography headache")
    End Sub
    ''' <summary>
    ''' A plus any two of B, some C, and exactly one D row.
    ''' </summary>
    Private Sub WW()
        ElencoDeiCriteri("ABCCCDD")
        CodiciDeiCriteri("12712912B12C12D12F130")
        Dim bolA, bolB, bolC, bolD, bolAnessuno As Boolean
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If iD = 1 Then bolD = True
        'diagnosi
        '6.7.3.1 Acute headache attributed to reversible cerebral vasoconstriction syndrome (RCVS)
        If bolA And bolB And bolC And bolD Then bolAnessuno = True
        If bolA And bolB And bolD Then bolAnessuno = True
        If bolA And bolC And bolD Then bolAnessuno = True
        If bolA And bolC And bolB Then bolAnessuno = True
        If bolAnessuno Then
            Call AggiungiElenco("6.7.3.1 Acute headache attributed to reversible cerebral vasoconstriction syndrome (RCVS)")
            bolRCVS = True
        End If
    End Sub
    ''' <summary>
    ''' Every criterion is required: A, all three B rows, exactly one of six C rows, D, and exactly
    ''' one of the two E rows.
    ''' </summary>
    Private Sub XXX()
        Dim bolA, bolB, bolC, bolD, bolE As Boolean
        Dim bolAnessuno As Boolean = False
        ElencoDeiCriteri("ABBBCCCCCCDEE")
        CodiciDeiCriteri("13513813913A13C13D13E13F140141142144145")
        If iA = 1 Then bolA = True
        If iB = 3 Then bolB = True
        If iC = 1 Then bolC = True
        If iD = 1 Then bolD = True
        If iE = 1 Then bolE = True
        If bolA And bolE And bolC And bolB And bolD Then bolAnessuno = True
        If bolAnessuno Then Call AggiungiElenco("6.7.3.2 Acute headache probably attributed to reversible cerebral vasoconstriction syndrome (RCVS)")
    End Sub
    ''' <summary>
    ''' Needs both B rows, plus A or an RCVS diagnosis from WW in this run.
    ''' </summary>
    Private Sub YYY()
        'diagnosi Persistent headache attributed to past reversible cerebral vasoconstriction syndrome 6.7.3.3
        ElencoDeiCriteri("ABB")
        CodiciDeiCriteri("14914A14B")
        If (iA = 1 Or bolRCVS = True) And iB = 2 Then
            Call AggiungiElenco("6.7.3.3 Persistent headache attributed to past reversible cerebral vasoconstriction syndrome (RCVS)")
        End If
    End Sub
    ''' <summary>
    ''' With A ticked, any two of B, C, some D and E suffice. The final five-way test adds nothing
    ''' beyond the pairs.
    ''' </summary>
    Private Sub Z150()
        'diagnosi Headache attributed to intracranial artery dissection
        ElencoDeiCriteri("ABCDDE")
        CodiciDeiCriteri("150152153155156157")
        Dim bolA, bolB, bolC, bolD, bolE, bolAnessuno As Boolean
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC = 1 Then bolC = True
        If iD >= 1 Then bolD = True
        If iE = 1 Then bolE = True
        If bolA Then
            If bolB And bolC Then bolAnessuno = True
            If bolB And bolD Then bolAnessuno = True
            If bolB And bolE Then bolAnessuno = True
            If bolC And bolD Then bolAnessuno = True
            If bolC And bolE Then bolAnessuno = True
            If bolD And bolE Then bolAnessuno = True
        End If
        If bolA And bolE And bolC And bolB And bolD Then bolAnessuno = True
        If bolAnessuno Then Call AggiungiElenco("6.7.4 Headache attributed to intracranial artery dissection")
    End Sub
    ''' <summary>
    ''' Needs both A rows and at least one B row.
    ''' </summary>
    Private Sub Z158()
        ElencoDeiCriteri("AABB")
        CodiciDeiCriteri("15D15E160161")
        'diagnosi 
        '6.8.1 Headache attributed to cerebral autosomal dominant arteriopathy with subcortical infarcts and leukoencephalopathy (CADASIL)
        If iA = 2 And iB >= 1 Then Call AggiungiElenco("6.8.1 Headache attributed to cerebral autosomal dominant arteriopathy with subcortical infarcts and leukoencephalopathy (CADASIL)")
    End Sub
    ''' <summary>
    ''' Needs A and at least one B row.
    ''' </summary>
    Private Sub Z162()
        ElencoDeiCriteri("ABB")
        CodiciDeiCriteri("166168169")
        'diagnosi 6.8.2 Headache attributed to mitochondrial encephalopaty, lactic acidosis and stroke-like episodes (MELAS)
        If iA = 1 And iB >= 1 Then Call AggiungiElenco("6.8.2 Headache attributed to mitochondrial encephalopaty, lactic acidosis and stroke-like episodes (MELAS)")
    End Sub
    ''' <summary>
    ''' Needs A, B and at least one C row.
    ''' </summary>
    Private Sub Z165()
        ElencoDeiCriteri("ABCC")
        '6.8.3 Headache attributed to Moyamoya angiopathy (MMA)
        CodiciDeiCriteri("16E170172173")
        If iA = 1 And iB = 1 And iC >= 1 Then Call AggiungiElenco("6.8.3 Headache attributed to Moyamoya angiopathy (MMA)")
    End Sub
    ''' <summary>
    ''' Needs both A rows and at least one of the three B rows.
    ''' </summary>
    Private Sub Z174()
        ElencoDeiCriteri("AABBB")
        '6.8.4 Migraine-like aura attributed to cerebral amyloid angiopathy (CAA)
        CodiciDeiCriteri("17717817A17B17C")
        If iA = 2 And iB >= 1 Then Call AggiungiElenco("6.8.4 Migraine-like aura attributed to cerebral amyloid angiopathy (CAA)")
    End Sub
    ''' <summary>
    ''' Needs all three A rows ticked.
    ''' </summary>
    Private Sub Z179()
        ElencoDeiCriteri("AAA")
        CodiciDeiCriteri("180181182")
        If iA = 3 Then Call AggiungiElenco("6.8.5 Headache attributed to syndrome of retinal vasculopathy with cerebral leukoencephalopathy and systemic manifestations (RVCLSM)")
    End Sub
    ''' <summary>
    ''' Needs all three A rows ticked, like Z179 but with other codes.
    ''' </summary>
    Private Sub Z183()
        ElencoDeiCriteri("AAA")
        CodiciDeiCriteri("186187188")
        If iA = 3 Then Call AggiungiElenco("6.8.6 Headache attributed to other chronic vasculopathy")
    End Sub
    ''' <summary>
    ''' A plus any two of B, some C, and D; the four-way test repeats the pairs.
    ''' </summary>
    Private Sub Z189()
        Dim bolA, bolB, bolC, bolD, bolAnessuno As Boolean
        ElencoDeiCriteri("ABCCD")
        CodiciDeiCriteri("18D18F191192193")
        If iA = 1 Then bolA = True
        If iB = 1 Then bolB = True
        If iC >= 1 Then bolC = True
        If iD = 1 Then bolD = True
        If bolA Then
            If bolB And bolC Then bolAnessuno = True
            If bolB And bolD Then bolAnessuno = True
            If bolC And bolD Then bolAnessuno = True
        End If
        If bolA And bolC And bolB And bolD Then bolAnessuno = True

        If bolAnessuno Then Call AggiungiElenco("6.9 Headache attributed to pituitary apoplexy")
    End Sub
    ''' <summary>
    ''' The hover colour and hand cursor are undone by BHelp0_MouseLeave.
    ''' </summary>
    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the "6..rtf" reference text in a ZLibro dialog while this form is hidden, as
    ''' LblMigraine does.
    ''' </summary>
    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Me.Visible = False
        Dim frmLibro0 As New ZLibro
        frmLibro0.RTBLibro.LoadFile("6..rtf")
        frmLibro0.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Counts green rows so the hint matches the state: green text offering a reset when some rows
    ''' are ticked, red text saying there is nothing to reset otherwise. The hint is centred above
    ''' the button and hidden again on mouse leave or click.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        Dim contatoreSel As Integer = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                contatoreSel = contatoreSel + 1
            End If
        Next
        If contatoreSel > 0 Then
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
    ''' Resets every row to black on grey, then colours row indexes from Z6.txt dim grey and those
    ''' from A6.txt red. Dim grey rows cannot be ticked and beep on click. Red rows open reference
    ''' texts. The files must list valid indexes, 0 to 404, one per line.
    ''' </summary>
    Private Sub ValoreGruppo()
        Dim r As Integer = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro

        Next
        ' Val returns 0 for a non-numeric line, which would colour row 0.
        FileOpen(1, "Z6.txt", OpenMode.Input)
        Do Until EOF(1)
            r = Val(LineInput(1))
            DGVsintomi.Rows(r).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)
        FileOpen(7, "A6.txt", OpenMode.Input)
        Do Until EOF(7)
            r = LineInput(7)
            DGVsintomi.Rows(r).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub
    ''' <summary>
    ''' Opens the same "6..rtf" reference text as BHelp0.
    ''' </summary>
    Private Sub LblMigraine_MouseClick(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim myLibro2 As New ZLibro
        myLibro2.RTBLibro.LoadFile("6..rtf")
        myLibro2.ShowDialog()
        Me.Visible = True
    End Sub
    Private Sub LblMigraine_Hover(sender As Object, e As EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    ''' <summary>
    ''' Restores Firebrick as the label's resting colour after the hover's ForestGreen.
    ''' </summary>
    Private Sub LblMigraine_Leave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Firebrick
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Counts green rows to choose between two messages: NoCriteriaMessage when nothing is ticked,
    ''' and NoDiagnosisMessage when rows are ticked but no rule matched.
    ''' </summary>
    Private Function DIAGNOSI() As String
        Dim m As Integer = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                m = m + 1
            End If
        Next
        If m = 0 Then
            DIAGNOSI = DiagnosticState.NoCriteriaMessage
        Else
            DIAGNOSI = DiagnosticState.NoDiagnosisMessage
        End If
    End Function
    ''' <summary>
    ''' Despite its name, this handles BHide.Click: it shows the Hide dialog and brings the form
    ''' back when the dialog closes.
    ''' </summary>
    Private Sub Logout_MouseClick(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim myHide As New Hide
        myHide.ShowDialog()
        Me.Visible = True
    End Sub
    Private Sub BHide_MouseHover(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BHide_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the Ricerca search dialog only when this form was not itself opened from a search,
    ''' then closes this form in either case.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        If DiagnosticState.FromSearch = False Then
            Dim myRicerca As New Ricerca
            myRicerca.ShowDialog()
        End If
        Me.Close()
    End Sub
End Class
