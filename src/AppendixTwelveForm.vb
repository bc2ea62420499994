' Shows a 43-row grid of criteria text read from Y12.txt, lets the user tick rows, and turns pairs
' of ticked rows into diagnosis lines. On load the rows are filled and given two-digit codes,
' CalcolaColoreRiga colours them from ZA12.txt and AA12.txt, and earlier ticks are restored from
' DiagnosticState.TickedCodes or from the search file QAY12.txt. The text colour of column 0 is
' the row's state: black rows can be ticked, ForestGreen rows are ticked, red rows open a reading
' file, and other colours beep. Button1 clears DiagnosticState's list and runs seven rules. Each
' rule loads letters with CaricaDiagnosis and codes with CaricaSelect, which recomputes the
' counts, then appends a diagnosis when both codes of its pair are ticked. Leaving for the index
' or the working groups stores the ticked codes so they can be restored on the next load.
Imports App

Public Class AppendixTwelveForm
    ''' <summary>
    ''' CodDiagnosis(i) holds one letter of the current rule and pairs with CodSelect(i), so a
    ''' ticked code counts toward NumXX only when its slot carries letter X.
    ''' </summary>
    Private CodDiagnosis(90) As String
    ''' <summary>
    ''' Each slot holds one two-character code cut from the rule string by CaricaSelect.
    ''' </summary>
    Private CodSelect(140) As String 'Codici sintomi selezionati
    ''' <summary>
    ''' Counts of ticked rows whose codes match rule slots tagged A to F, rebuilt on every
    ''' CaricaSelect call.
    ''' </summary>
    Private NumAA, NumBB, NumCC, NumDD, NumEE, NumFF As Integer
    Private RigheAggiunte As Boolean = False


    Private Sub AppendixTwelveForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Codice As String = Nothing
        DiagnosticState.InitializeTexts()
        DimensionControl()

        If RigheAggiunte = False Then
            Dim i As Integer
            ' Rows 0 to 42. Every later lookup by row number (the files, TickedCodes,
            ' ResultRow) must stay in this range.
            For i = 0 To 42
                DGVsintomi.Rows.Add()
            Next
        End If
        LblMigraine.Text = "Appendix - A12. Headache attributed to psychiatric disorder"

        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        Look.Text = DiagnosticState.LookupLabel

        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel
        BHide.AutoSize = True

        DGVsintomi.Left = 20


        Label2.Top = 10
        ' Centres the label on the form, e.g. form width 800 and label width 300 give Left 250.
        Label2.Left = (Me.Width - Label2.Width) \ 2

        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height

        ' LblSfondo frames the grid with 7 px on each side, 27 px above for LblSelect and 7 px
        ' below (34 - 27).
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        Dim MioComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim ReadFile As System.IO.StreamReader
        ' Each line fills column 0 of the next row from row 0 up, so the file must have at most 43
        ' lines.
        ReadFile = MioComputer.FileSystem.OpenTextFileReader("Y12.txt")
        Dim t As Integer = 0
        Do While ReadFile.EndOfStream = False
            DGVsintomi.Rows(t).Cells(0).Value = ReadFile.ReadLine()
            ' Cells(2) gets the row index padded to two digits, e.g. row 4 gives "04". Rule
            ' strings and TickedCodes are built from these codes, so they rely on every code
            ' being two characters.
            Codice = t.ToString
            If Codice.Length = 1 Then
                Codice = "0" & Codice
            End If
            DGVsintomi.Rows(t).Cells(2).Value = Codice
            t += 1
        Loop
        ReadFile.Close()

        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top + 4

        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Runs again after the button texts are set and BHide.AutoSize is on, so the positions use
        ' the widths at that point.
        DimensionControl()
        ' CalcolaColoreRiga resets every row to black, so it must run before CriteriaDA12 paints
        ' the restored rows green.
        CalcolaColoreRiga()
        ' A VB string compared with Nothing also equals an empty string, so ticks are restored
        ' only from a non-empty code string.
        If DiagnosticState.TickedCodes <> Nothing Then
            CriteriaDA12()
        End If

        DGVsintomi.Rows(0).Cells(0).Selected = False

        If DiagnosticState.FromSearch Then
            ' QAY12.txt lists row numbers, one per line; each is converted to an integer and its
            ' row is shown ticked.
            FileOpen(2, "QAY12.txt", OpenMode.Input)
            Dim Riga As Integer = 0
            Do Until EOF(2)
                Riga = LineInput(2)
                DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Riga).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Outside a search, any mark left on a black row is cleared, so only green rows keep
            ' the mark.
            For i = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(i).Cells(1).Value = Nothing
                End If
            Next
        End If

        If DiagnosticState.FromSearch Then
            ' Scrolls so the search hit's row is the first one shown.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    Private Sub DGVsintomi_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        ' Red rows act as links: the code at the start of the text names an .rtf file to show.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then
            Try
                Dim Num As String = Nothing
                Dim Ricercato As String = Nothing
                ' Skips character 1 and keeps digits and dots from character 2 until the first
                ' other character, e.g. "A12.3 Headache..." gives "12.3", then "A12.3.rtf".
                For i = 2 To 20
                    Ricercato = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case Ricercato
                        Case "0" To "9"
                            Num = Num + Ricercato
                        Case "."
                            Num = Num + Ricercato
                        Case Else
                            Exit For
                    End Select
                Next
                Num = "A" + Num
                ' The form is hidden while the reader dialog is open and shown again when the
                ' dialog closes.
                Me.Visible = False
                Dim Libro As New ZLibro
                Libro.RTBLibro.LoadFile(Num + ".rtf")
                Libro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        Else
            ' Clicks in the text or mark column toggle the row. An unmarked black row with text
            ' becomes ticked, an unmarked row of any other colour beeps, and a marked row is
            ' cleared.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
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
                    ' Unticking returns the row to black whatever colour it had.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each marked row, adds one for every slot tagged "A" whose code equals the row's code.
    ''' Example: rule "AA" with "0405" and rows 04 and 05 ticked gives NumAA = 2.
    ''' </summary>
    Private Sub CalcoloAA()
        NumAA = 0
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(1).Value = Chr(252) Then
                For i = 0 To 90
                    If CodDiagnosis(i) = "A" Then
                        If CodSelect(i) = DGVsintomi.Rows(y).Cells(2).Value Then
                            NumAA += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count as CalcoloAA for letter B; every rule shown loads only "A" letters, so this stays
    ''' 0 for them.
    ''' </summary>
    Private Sub CalcoloBB()
        NumBB = 0
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(1).Value = Chr(252) Then
                For i = 0 To 90
                    If CodDiagnosis(i) = "B" Then
                        If CodSelect(i) = DGVsintomi.Rows(y).Cells(2).Value Then
                            NumBB += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count for letter C; it stays 0 under the rules shown.
    ''' </summary>
    Private Sub CalcoloCC()
        NumCC = 0
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(1).Value = Chr(252) Then
                For i = 0 To 90
                    If CodDiagnosis(i) = "C" Then
                        If CodSelect(i) = DGVsintomi.Rows(y).Cells(2).Value Then
                            NumCC += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count for letter D; it stays 0 under the rules shown.
    ''' </summary>
    Private Sub CalcoloDD()
        NumDD = 0
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(1).Value = Chr(252) Then
                For i = 0 To 90
                    If CodDiagnosis(i) = "D" Then
                        If CodSelect(i) = DGVsintomi.Rows(y).Cells(2).Value Then
                            NumDD += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count for letter E; it stays 0 under the rules shown.
    ''' </summary>
    Private Sub CalcoloEE()
        NumEE = 0
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(1).Value = Chr(252) Then
                For i = 0 To 90
                    If CodDiagnosis(i) = "E" Then
                        If CodSelect(i) = DGVsintomi.Rows(y).Cells(2).Value Then
                            NumEE += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count for letter F; it stays 0 under the rules shown.
    ''' </summary>
    Private Sub CalcoloFF()
        NumFF = 0
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(1).Value = Chr(252) Then
                For i = 0 To 90
                    If CodDiagnosis(i) = "F" Then
                        If CodSelect(i) = DGVsintomi.Rows(y).Cells(2).Value Then
                            NumFF += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unticks only green rows and leaves gray and red rows as they are, then hides the hover help.
    ''' </summary>
    Private Sub Deseleziona(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        Dim i As Integer
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub

    Private Sub AggiungiNumber(ByVal Diagnosi As String)
        ' Appends at DiagnosisCount, so AzzeraIndice must run first for entries to start at slot 0.
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = Diagnosi
        DiagnosticState.DiagnosisCount += 1

    End Sub

    ''' <summary>
    ''' Clears all 91 slots first, so letters from an earlier, longer rule don't linger, then stores
    ''' one letter per character, e.g. "AA" sets slots 0 and 1 to "A".
    ''' </summary>
    Private Sub CaricaDiagnosis(ByVal Diagnosis As String)
        For u = 0 To 90
            CodDiagnosis(u) = Nothing
        Next
        For t = 0 To Diagnosis.Length - 1
            CodDiagnosis(t) = Mid(Diagnosis, t + 1, 1)
        Next
    End Sub


    ''' <summary>
    ''' Splits the string into two-character codes, e.g. "0405" gives "04" and "05". Slots past the
    ''' last pair get empty strings from Mid, which match no two-digit row code.
    ''' </summary>
    Private Sub CaricaSelect(ByVal Codici As String)
        Dim n As Integer = 1
        For y = 0 To 140
            CodSelect(y) = Nothing
        Next
        For i = 0 To Codici.Length - 1
            CodSelect(i) = Mid(Codici, n, 2)
            n += 2
        Next
        ' The counts read CodDiagnosis, so callers must load the letters with CaricaDiagnosis
        ' before calling CaricaSelect.
        Call CalcoloAA()
        Call CalcoloBB()
        Call CalcoloCC()
        Call CalcoloDD()
        Call CalcoloEE()
        Call CalcoloFF()
    End Sub


    Private Sub Apri_Libro(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Shows a contact dialog with fixed text while this form is hidden.
        Me.Visible = False
        Dim C As New Contatti
        C.LblChairman.Text = "Working group for Appendix disorders and criteria:" & vbCrLf & "Chairman: AB Sample" & vbCrLf & "[The Netherlands]" & vbCrLf & "ab.sample@workgroup.example"
        C.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Counts green rows to choose the hover text, then centres the label just above the button,
    ''' e.g. button width 100 and label width 240 put the label 70 px left of the button.
    ''' </summary>
    Private Sub Help_Deseleziona(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen

        Me.Cursor = Cursors.Hand
        Dim NumeroSelezionati As Integer = 0
        Dim i As Integer
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                NumeroSelezionati += 1
            End If
        Next
        If NumeroSelezionati > 0 Then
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


    ''' <summary>
    ''' Shows a hand over rows with text in black, red or green, and a no-entry cursor over empty
    ''' rows or rows of other colours, such as gray ones.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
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

    Private Sub DGVsintomi_CellMouseLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lays the buttons out left to right from the grid's left edge with 8 px gaps, 52 px above the
    ''' form's bottom edge, with BHide 10 px from the right edge.
    ''' </summary>
    Private Sub DimensionControl()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132

        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button5.Left = Button3.Left + Button3.Width + 8

        Button1.Top = Me.Height - 52
        Button2.Top = Button1.Top
        Button3.Top = Button1.Top
        Button5.Top = Button1.Top

        BDeseleziona.Top = Button1.Top
        BHide.Top = Button1.Top
        BHide.Left = Me.Width - BHide.Width - 10
        Button5.Left = Button3.Left + Button3.Width + 8
        Look.Left = Button5.Left + Button5.Width + 8

        Look.Top = Button1.Top
    End Sub

    ''' <summary>
    ''' Concatenates the codes of green rows in row order, e.g. rows 4 and 5 give "0405", which is
    ''' the ascending order CriteriaDA12 expects. Starting from Nothing makes the first
    ''' concatenation just the code.
    ''' </summary>
    Private Sub Apri_Indice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        DiagnosticState.TickedCodes = Nothing
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(y).Cells(2).Value
            End If
        Next
        Dim FinestraIndice As New Indice
        Me.Visible = False
        ' The form stays hidden after the index dialog closes; this handler does not show it
        ' again.
        FinestraIndice.ShowDialog()
    End Sub

    ''' <summary>
    ''' Stores the ticked codes the same way as Apri_Indice, then reappears after the working groups
    ''' dialog closes.
    ''' </summary>
    Private Sub Apri_Gruppi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DiagnosticState.TickedCodes = Nothing
        For y = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(y).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(y).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("Working Groups.rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Walks the rows once with a single cursor into TickedCodes, so the codes must be in
    ''' ascending row order. A code out of order is skipped along with all later ones. The message
    ''' is cleared afterwards so it is restored only once.
    ''' </summary>
    Private Sub CriteriaDA12()
        Dim Posizione As Integer = 1
        For i = 0 To DGVsintomi.Rows.Count - 1
            ' Example with TickedCodes "0405": row 4 matches "04" and moves the cursor to 3, row 5
            ' matches "05", and Mid past the end then gives "", which matches no further row.
            If Mid(DiagnosticState.TickedCodes, Posizione, 2) = DGVsintomi.Rows(i).Cells(2).Value Then
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                Posizione += 2
            End If
        Next
        DiagnosticState.TickedCodes = Nothing
    End Sub

    Private Sub AzzeraIndice()
        ' Resetting the count makes AggiungiNumber write from slot 0 again.
        DiagnosticState.DiagnosisCount = 0
        ' Clears slots 0 to 200, so Diagnoses needs at least 201 entries.
        For i = 0 To 200
            DiagnosticState.Diagnoses(i) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Sets every row to black text on gray, then dims the rows listed in ZA12.txt and turns the
    ''' rows in AA12.txt red. A row in both files ends up red because red is applied last.
    ''' </summary>
    Private Sub CalcolaColoreRiga()

        Dim i As Integer
        For i = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next
        FileOpen(1, "ZA12.txt", OpenMode.Input)
        Dim RigaGrigia As Integer
        Do Until EOF(1)
            ' Val reads the leading number of each line as a row index.
            RigaGrigia = Val(LineInput(1))

            DGVsintomi.Rows(RigaGrigia).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)

        FileOpen(7, "AA12.txt", OpenMode.Input)
        Dim RigaRossa As Integer
        Do Until EOF(7)
            RigaRossa = LineInput(7)
            DGVsintomi.Rows(RigaRossa).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub

    ''' <summary>
    ''' Hover and leave handlers only change the button's colour and the cursor; each MouseLeave
    ''' restores black and the default cursor.
    ''' </summary>
    Private Sub ApriDiagnosi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Help_Libro(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Help_Indice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Help_Menu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub color_Menu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub color_Indice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub color_Libro(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub color_Diagnosi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

  
    Private Sub color_Deseleziona(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Used only when no diagnosis was found; the message depends on whether any row is ticked at
    ''' all.
    ''' </summary>
    Private Function SveleDiagnosi() As String
        Dim NumeroSelezionati As Integer = 0

        For t = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(t).Cells(0).Style.ForeColor = Color.ForestGreen Then
                NumeroSelezionati += 1
            End If
        Next
        If NumeroSelezionati = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    Private Sub Hides(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim Nascondi As New Hide
        Nascondi.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Diagnosi_Deseleziona(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The rules run in a fixed order, so diagnoses are listed in the order A12.3 to A12.9.
        Call AzzeraIndice()
        CriteriaDAA()
        CriteriaDAB()
        CriteriaDB()
        CriteriaDC()
        CriteriaDD()
        CriteriaDE()
        CriteriaDEA()
        ' With no diagnoses, the dialog gets the explanatory text from SveleDiagnosi; otherwise it
        ' opens without text being set here.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim D As New DiagnosiT
            D.LblDiagnosi.Text = SveleDiagnosi()
            D.ShowDialog()
        Else
            Dim D As New DiagnosiT
            D.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Each rule tags two consecutive codes with "A". NumAA = 2 only when both rows are ticked,
    ''' e.g. rows 04 and 05; ticking one gives 1 and adds nothing.
    ''' </summary>
    Private Sub CriteriaDAA()
        CaricaDiagnosis("AA")
        CaricaSelect("0405")
        If NumAA = 2 Then
            AggiungiNumber("A12.3 Headache attributed to depressive disorder")
        End If
    End Sub

    ''' <summary>
    ''' Same pair test for rows 10 and 11.
    ''' </summary>
    Private Sub CriteriaDAB()
        CaricaDiagnosis("AA")
        CaricaSelect("1011")
        If NumAA = 2 Then
            AggiungiNumber("A12.4 Headache attributed to separation anxiety disorder")
        End If
    End Sub

    ''' <summary>
    ''' Same pair test for rows 16 and 17.
    ''' </summary>
    Private Sub CriteriaDB()
        CaricaDiagnosis("AA")
        CaricaSelect("1617")
        If NumAA = 2 Then
            AggiungiNumber("A12.5 Headache attributed to panic disorder")
        End If
    End Sub

    ''' <summary>
    ''' Same pair test for rows 22 and 23.
    ''' </summary>
    Private Sub CriteriaDC()
        CaricaDiagnosis("AA")
        CaricaSelect("2223")
        If NumAA = 2 Then
            AggiungiNumber("A12.6 Headache attributed to specific phobia")

        End If
    End Sub

    ''' <summary>
    ''' Same pair test for rows 28 and 29.
    ''' </summary>
    Private Sub CriteriaDD()
        CaricaDiagnosis("AA")
        CaricaSelect("2829")
        If NumAA = 2 Then
            AggiungiNumber("A12.7 Headache attributed to social anxiety disorder (social phobia)")
        End If
    End Sub

    ''' <summary>
    ''' Same pair test for rows 34 and 35.
    ''' </summary>
    Private Sub CriteriaDE()
        CaricaDiagnosis("AA")
        CaricaSelect("3435")
        If NumAA = 2 Then
            AggiungiNumber("A12.8 Headache attributed to generalized anxiety disorder")
        End If
    End Sub

    ''' <summary>
    ''' Same pair test for rows 40 and 41.
    ''' </summary>
    Private Sub CriteriaDEA()
        CaricaDiagnosis("AA")
        CaricaSelect("4041")
        If NumAA = 2 Then
            AggiungiNumber("A12.9 Headache attributed to post-traumatic stress disorder (PTSD)")
        End If
    End Sub

    Private Sub Apri_Ricerca(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Look.Click
        Me.Visible = False
        ' The search dialog is skipped when FromSearch is set. This form closes either way.
        If DiagnosticState.FromSearch = False Then
            Dim R As New Ricerca
            R.ShowDialog()
        End If
        Call Me.Close()
    End Sub


End Class
