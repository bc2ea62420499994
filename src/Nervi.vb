' Shows a grid of diagnostic criteria read from 13.txt, lets the user tick rows, and matches the
' ticked rows against fixed rules to list diagnoses. Load builds the rows and gives each one a
' three-character hex code of its row index. It colours rows from Z13.txt and A13.txt, then
' restores ticks from DiagnosticState.TickedCodes or from QA13.txt. Row colour is the state: Black
' rows can be ticked, ForestGreen rows are ticked, Red rows open a text file when clicked, and
' other colours only beep. Button1 clears earlier results and runs every Codice_ check in a fixed
' order; each check loads a letter pattern and a code list, and the per-letter counts decide
' whether a diagnosis is added to DiagnosticState.
Imports System.Data.Sql
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports App

Public Class Nervi
    ''' <summary>
    ''' Letter of each criterion in the current check, by position; slot k pairs with CodiNum(k).
    ''' CodiceEsadecDivisoInCaratteri fills it one character per slot and leaves the other slots
    ''' Nothing.
    ''' </summary>
    Dim CodiEsa(90) As String
    ''' <summary>
    ''' Three-character row code of each criterion in the current check, in the same order as the
    ''' letters in CodiEsa.
    ''' </summary>
    Dim CodiNum(140) As String
    ''' <summary>
    ''' Number of ticked rows whose code sits under letter A in the current check; B1 to F1 do the
    ''' same for letters B to F. Each count is rebuilt from zero by its AzzeraConta routine.
    ''' </summary>
    Dim A1 As Integer = 0
    Dim B1 As Integer = 0
    Dim C1 As Integer = 0
    Dim D1 As Integer = 0
    Dim E1 As Integer = 0
    Dim F1 As Integer = 0

    ''' <summary>
    ''' Set when the parent diagnosis 13.1.1 (and likewise 13.2.1 and 13.3.1) is found in the
    ''' current run, so the subtype checks that follow can accept it in place of their own A
    ''' criterion.
    ''' </summary>
    Dim DiagN13_1_1 As Boolean = False
    Dim DiagN13_2_1 As Boolean = False
    Dim DiagN13_3_1 As Boolean = False
    ''' <summary>
    ''' Read only in Load, to decide whether the empty rows are added.
    ''' </summary>
    Dim RigheCaricate As Boolean = False

    ''' <summary>
    ''' Builds and colours the grid, then brings back the earlier ticks. The order matters: rows
    ''' must exist before 13.txt fills them, and AssegnaColori must run before the restore because
    ''' it repaints every row Black.
    ''' </summary>
    Private Sub Nervi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim RigaLett As String = Nothing

        ' Runs before the captions below are read from DiagnosticState.
        Call DiagnosticState.InitializeTexts()
        ' First layout pass; it runs again once the captions have changed the button widths.
        Call PosizionaBottoni()

        If Not RigheCaricate Then
            ' Adds 292 rows (0 to 291); 13.txt may have at most this many lines, since each line
            ' is written into an existing row.
            For k1 = 0 To 291
                DGVsintomi.Rows.Add()
            Next
        End If
        LblMigraine.Text = "Painful lesions of the cranial nerves and other facial pain"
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
        ' Centres the label horizontally: on a 900-pixel form, a 500-pixel label gets Left = 200.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        ' LblSfondo frames the grid: 7 pixels wider on each side, 27 pixels taller at the top and
        ' 7 at the bottom, leaving room for LblSelect inside the top band.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        Dim MioComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim fp As System.IO.StreamReader
        ' A relative name like this one, and those in the other file reads, resolves against the
        ' current working directory.
        fp = MioComputer.FileSystem.OpenTextFileReader("13.txt")
        Dim Riga As Integer = 0
        Do Until fp.EndOfStream
            ' Column 0 holds the criterion text; column 2 holds the row code used by every check
            ' and by TickedCodes.
            DGVsintomi.Rows(Riga).Cells(0).Value = fp.ReadLine()
            ' The code is the row index in hex, padded with zeros to three characters: row 10
            ' gives A and then 00A, row 45 gives 2D and then 02D, and row 291 gives 123 unchanged.
            RigaLett = Hex(Riga)
            If RigaLett.Length = 1 Then RigaLett = "00" & RigaLett
            If RigaLett.Length = 2 Then RigaLett = "0" & RigaLett
            DGVsintomi.Rows(Riga).Cells(2).Value = RigaLett
            Riga += 1
        Loop
        fp.Close()

        LblSelect.Text = DiagnosticState.SelectHint
        ' Places the hint inside the top band of the frame, 4 pixels below its top edge.
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top + 4

        ' Long criterion texts wrap, and rows grow to fit them.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Second layout pass, now that BHide is AutoSize and every caption is set.
        Call PosizionaBottoni()
        ' This first repaints every row Black, so a state colour set earlier in Load is replaced;
        ' the restore and the FromSearch branch below reapply green.
        Call AssegnaColori()
        ' Comparing a String with Nothing treats Nothing as empty, so an empty TickedCodes also
        ' skips the restore.
        If DiagnosticState.TickedCodes <> Nothing Then
            Call RipristinaSelezione()
        End If

        ' Clears the default selection of the first cell so no row shows as highlighted when the
        ' form opens.
        DGVsintomi.Rows(0).Cells(0).Selected = False


        ' With FromSearch, rows listed in QA13.txt are shown ticked and the grid scrolls to
        ' ResultRow; otherwise ticks left on Black rows are cleared and the grid starts at the
        ' top.
        If DiagnosticState.FromSearch = True Then
            Dim S As Integer = 0
            ' Each line of QA13.txt is a row index. A line that does not convert to Integer
            ' throws, and so does an index outside the grid.
            FileOpen(2, "QA13.txt", OpenMode.Input)
            Do While Not EOF(2)
                S = LineInput(2)
                ' These rows are marked green and ticked straight from the file, on top of any
                ' ticks already restored from TickedCodes.
                DGVsintomi.Rows(S).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(S).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            For k1 = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(k1).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(k1).Cells(1).Value = Nothing
                End If
            Next
        End If
        If DiagnosticState.FromSearch = True Then
            ' ResultRow must be a valid row index, or this assignment throws.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Re-ticks rows whose code appears in TickedCodes. It walks the grid once with a cursor X into
    ''' the string and moves X on by 3 only on a match, so it relies on the codes having been saved
    ''' in row order. Example: with 00700A, row 7 matches at X=1, X becomes 4, and row 10 then
    ''' matches 00A.
    ''' </summary>
    Private Sub RipristinaSelezione()
        Dim X As Integer = 1
        For l = 0 To DGVsintomi.Rows.Count - 1
            If Mid(DiagnosticState.TickedCodes, X, 3) = DGVsintomi.Rows(l).Cells(2).Value Then
                DGVsintomi.Rows(l).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(l).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(l).Cells(1).Value = Chr(252)
                X = X + 3
            End If
        Next
        ' Cleared after use, so a later Load does not reapply these ticks unless a button saves
        ' them again.
        DiagnosticState.TickedCodes = Nothing
    End Sub

    ''' <summary>
    ''' Counts ticked rows (Chr(252) in column 1) whose code is listed under letter A by the current
    ''' check. A row counts once for each matching slot, so a code listed twice under A would count
    ''' twice. Only slots 0 to 90 are examined.
    ''' </summary>
    Private Sub AzzeraContaA()
        A1 = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For k = 0 To 90
                    If CodiEsa(k) = "A" Then
                        If CodiNum(k) = DGVsintomi.Rows(i).Cells(2).Value Then
                            A1 += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' Same count as AzzeraContaA, for letter B into B1; the routines for C to F below follow the
    ''' same pattern.
    ''' </summary>
    Private Sub AzzeraContaB()
        B1 = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For k = 0 To 90
                    If CodiEsa(k) = "B" Then
                        If CodiNum(k) = DGVsintomi.Rows(i).Cells(2).Value Then
                            B1 += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub AzzeraContaC()
        C1 = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For k = 0 To 90
                    If CodiEsa(k) = "C" Then
                        If CodiNum(k) = DGVsintomi.Rows(i).Cells(2).Value Then
                            C1 += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub AzzeraContaD()
        D1 = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For k = 0 To 90
                    If CodiEsa(k) = "D" Then
                        If CodiNum(k) = DGVsintomi.Rows(i).Cells(2).Value Then
                            D1 += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub AzzeraContaE()
        E1 = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For k = 0 To 90
                    If CodiEsa(k) = "E" Then
                        If CodiNum(k) = DGVsintomi.Rows(i).Cells(2).Value Then
                            E1 += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub AzzeraContaF()
        F1 = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For k = 0 To 90
                    If CodiEsa(k) = "F" Then
                        If CodiNum(k) = DGVsintomi.Rows(i).Cells(2).Value Then
                            F1 += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits the letter pattern into CodiEsa, one character per slot. All 91 slots are cleared
    ''' first so that letters from a longer earlier pattern do not linger. Must run before
    ''' CodiceEsadecDivisoInNumeri, whose counting reads CodiEsa.
    ''' </summary>
    Private Sub CodiceEsadecDivisoInCaratteri(ByVal StringaseglinInCaratteri As String)
        Dim Lung As Integer
        For k = 0 To 90
            CodiEsa(k) = Nothing
        Next

        Lung = StringaseglinInCaratteri.Length - 1
        For i As Integer = 0 To Lung
            CodiEsa(i) = Mid(StringaseglinInCaratteri, i + 1, 1)
        Next

    End Sub

    ''' <summary>
    ''' Splits the code list into three-character pieces in CodiNum, then recounts A1 to F1 against
    ''' the current ticks. Example: 00500700800900A becomes 005, 007, 008, 009 and 00A; with the
    ''' letters ABBBB, the first is the A criterion and the rest are B criteria.
    ''' </summary>
    Private Sub CodiceEsadecDivisoInNumeri(ByVal StringaseglinInNumeri As String)
        Dim Posizione As Integer = 1
        Dim Lung As Integer
        For k = 0 To 140
            CodiNum(k) = Nothing
        Next
        Lung = StringaseglinInNumeri.Length - 1
        ' The loop runs once per character rather than once per code. Slots after the last code
        ' receive empty strings from Mid and never count, because their CodiEsa slot is Nothing.
        For i As Integer = 0 To Lung
            CodiNum(i) = Mid(StringaseglinInNumeri, Posizione, 3)
            Posizione += 3
        Next
        ' Every letter is recounted, even those the pattern does not use; unused letters end at 0.
        Call AzzeraContaA()
        Call AzzeraContaB()
        Call AzzeraContaC()
        Call AzzeraContaD()
        Call AzzeraContaE()
        Call AzzeraContaF()
    End Sub

    ''' <summary>
    ''' DiagnosisCount is both the number of matches so far and the next free slot.
    ''' </summary>
    Private Sub AggiungiDiagnosi(ByVal stringa As String)
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = stringa
        DiagnosticState.DiagnosisCount += 1
    End Sub

    ''' <summary>
    ''' Red rows act as links; in other rows a click in column 0 or 1 toggles the tick. Ticking
    ''' needs a Black row with text and turns it ForestGreen. Any other unticked colour only beeps,
    ''' and unticking any ticked row returns it to Black.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            ' Unselects the clicked cell so the row shows its new colour instead
                            ' of the selection highlight.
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
        Else   'Al click di un Link apre il relativo rtf.  
            Try
                Dim StringaMostrabile As String = Nothing
                Dim Carattere As String = Nothing
                ' Builds the file name from the leading digits and dots of the row text, at most
                ' 20 characters. A row reading 13.1.1 Trigeminal neuralgia gives 13.1.1 and loads
                ' 13.1.1.rtf.
                For C = 1 To 20
                    Carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, C, 1)
                    Select Case Carattere
                        Case "0" To "9"
                            StringaMostrabile = StringaMostrabile & Carattere
                        Case "."
                            StringaMostrabile = StringaMostrabile & Carattere
                        Case Else
                            Exit For
                    End Select
                Next
                ' The form stays hidden while the viewer is shown modally and reappears
                ' afterwards.
                Me.Visible = False
                Dim Libro As New ZLibro
                Libro.RTBLibro.LoadFile(StringaMostrabile & ".rtf")
                Libro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the codes of green rows into TickedCodes in row order before leaving, so the next
    ''' Load can restore them through RipristinaSelezione.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        DiagnosticState.TickedCodes = Nothing
        For j As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(j).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro

        Libro.RTBLibro.LoadFile("BN.rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Saves the green rows' codes to TickedCodes the same way as Button4_Click, then shows Working
    ''' Groups.rtf.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        DiagnosticState.TickedCodes = Nothing

        For j As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(j).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro

        Libro.RTBLibro.LoadFile("Working Groups.rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the contact form with fixed text for this working group. Ticks are not saved to
    ''' TickedCodes here, but the form is only hidden, so its grid keeps them.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim Fi As New Contatti

        Fi.LblChairman.Text = "Working group on painful lesions of the cranial nerves and other facial pain" + vbCrLf + "Co-Chairmen:" + vbCrLf +
            " M Keller [Germany], J Hollis [UK]" + vbCrLf + "m.keller@clinic.example"
        Fi.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Unticks only ForestGreen rows; Red and DimGray rows keep their colours.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As System.Object, e As System.EventArgs) Handles BDeseleziona.Click
        For k = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(k).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(k).Cells(1).Value = Nothing
                DGVsintomi.Rows(k).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub


    ''' <summary>
    ''' Hand cursor over rows that can be ticked, unticked or opened (Black, ForestGreen, Red); No
    ''' cursor over empty rows and any other colour, such as the DimGray rows from Z13.txt.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
            Me.Cursor = Cursors.No
            Exit Sub
        End If
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.No

        End If
    End Sub

    Private Sub DGVsintomi_CellMouseLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Saves ticks like Button4_Click and opens Indice modally; unlike the other buttons, it does
    ''' not make this form visible again afterwards.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing
        For j As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(j).Cells(2).Value
            End If
        Next
        Dim Fi As New Indice
        Me.Visible = False
        Fi.ShowDialog()
    End Sub

    ''' <summary>
    ''' Lays the buttons out left to right from the grid's left edge with 8-pixel gaps, in the order
    ''' Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, Button5, Look, all 52 pixels above
    ''' the bottom of the form. Each Left depends on the previous button's width, so the captions
    ''' must be set before the layout is final. BHide is right-aligned 10 pixels from the form's
    ''' right edge.
    ''' </summary>
    Private Sub PosizionaBottoni()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132

        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        BHelp0.Left = Button4.Left + Button4.Width + 8
        Button5.Left = BHelp0.Left + BHelp0.Width + 8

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

    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the chapter text 13..rtf, the same file LblMigraine_Click shows.
    ''' </summary>
    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("13..rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Counts the ticked rows to choose the hint: green text when there is something to reset, red
    ''' text otherwise.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        Dim Conta As Integer = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                Conta += 1
            End If
        Next
        If Conta > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' Centres the hint over the button: a 300-pixel label over a 100-pixel button starts
            ' 100 pixels left of the button.
            LblHelp.Left = BDeseleziona.Left - (((LblHelp.Width) - BDeseleziona.Width) \ 2)
            LblHelp.ForeColor = Color.ForestGreen
            LblHelp.Visible = True
        Else
            LblHelp.Text = "No diagnostic criteria to reset"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - (((LblHelp.Width) - BDeseleziona.Width) \ 2)
            LblHelp.ForeColor = Color.Red
            LblHelp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' This handler and the hover and leave handlers below only switch the caption colour and the
    ''' cursor.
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

    ''' <summary>
    ''' Also hides the hint shown by BDeseleziona_MouseHover.
    ''' </summary>
    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Repaints every row Black on Gainsboro, then turns the rows listed in Z13.txt DimGray and the
    ''' link rows listed in A13.txt Red. A13.txt is read after Z13.txt, so a row listed in both ends
    ''' up Red.
    ''' </summary>
    Private Sub AssegnaColori()
        Dim B As Integer = 0
        For B = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(B).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(B).Cells(0).Style.BackColor = Color.Gainsboro
        Next
        Dim CodiceLetto0 As String
        Dim ProgressivoRec0 As Integer = 0
        FileOpen(1, "Z13.txt", OpenMode.Input)       'Questo è il file con i codici dei FF.

        Do While Not EOF(1)
            CodiceLetto0 = LineInput(1)
            ' Val reads the leading number of the line, so 12 x gives 12 and a blank line gives 0,
            ' which greys row 0.
            ProgressivoRec0 = Val(CodiceLetto0)
            DGVsintomi.Rows(ProgressivoRec0).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)

        Dim RigaRossa As Integer = 0
        FileOpen(7, "A13.txt", OpenMode.Input)       'Questo è il file con i codici della diagnosi FINALE.
        Do While Not EOF(7)
            ' Unlike the Z13.txt lines, each line here converts straight to Integer, so a
            ' non-numeric line throws.
            RigaRossa = LineInput(7)
            DGVsintomi.Rows(RigaRossa).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub

    Private Sub LblMigraine_Click(sender As System.Object, e As System.EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("13..rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub LblMigraine_MouseHover(sender As Object, e As EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Leaving restores Firebrick, while the buttons return to Black.
    ''' </summary>
    Private Sub LblMigraine_MouseLeave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Firebrick
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Used only when no diagnosis matched; it tells apart having no ticked criteria at all from
    ''' having ticked criteria that fit no rule.
    ''' </summary>
    Private Function ControllaDiag() As String
        Dim Verifica As Integer = 0
        For I As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                Verifica += 1
            End If
        Next
        If Verifica = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        End If
        Return DiagnosticState.NoDiagnosisMessage
    End Function

    ''' <summary>
    ''' Shows the Hide form modally while this form is hidden.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim fi As New Hide
        fi.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Runs every rule in a fixed order after clearing earlier results. The parent checks
    ''' Codice_13_1_1, Codice_1A_3_F and Codice_1A_4_B must stay ahead of their subtype checks,
    ''' which read the flags they set. Each check overwrites CodiEsa, CodiNum and A1 to F1, so no
    ''' check can reuse another's counts.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        Call Azzera()

        Call Codice_13_1_1()
        Call Codice_1A_1()
        Call Codice_1A_1_1()
        Call Codice_1A_1_2()
        Call Codice_1A_1_3()
        Call Codice_1A_1_4()
        Call Codice_1A_1_5()
        Call Codice_1A_1_6()
        Call Codice_1A_1_7()
        Call Codice_1A_1_8()
        Call Codice_1A_1_9()
        Call Codice_1A_3_A()
        Call Codice_1A_3_B()
        Call Codice_1A_3_C()
        Call Codice_1A_3_D()
        Call Codice_1A_3_E()
        Call Codice_1A_3_F()
        Call Codice_1A_3_G()
        Call Codice_1A_3_H()
        Call Codice_1A_3_I()
        Call Codice_1A_3_L()
        Call Codice_1A_4_A()
        Call Codice_1A_4_B()
        Call Codice_1A_4_C()
        Call Codice_1A_4_D()
        Call Codice_1A_4_E()
        Call Codice_1A_5_A()
        Call Codice_1A_6_A()
        Call Codice_1A_7_A()
        Call Codice_1A_8()
        Call Codice_1A_9()
        Call Codice_1A_B_1()
        Call Codice_1A_B_2()
        Call Codice_1A_B_3()
        Call Codice_1A_B_4()
        Call Codice_1A_B_5()
        Call Codice_1A_B_6()
        Call Codice_1A_B_7()
        Call Codice_1A_B_8()
        Call Codice_1A_B_9()
        Call Codice_1A_B_10()

        ' With no match, the result form shows the message from ControllaDiag; otherwise its label
        ' is not set here.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim fi As New DiagnosiT
            fi.LblDiagnosi.Text = ControllaDiag()
            fi.ShowDialog()
        Else
            Dim fi As New DiagnosiT
            fi.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Clears slots 0 to 200, so Diagnoses must hold at least 201 entries; the loop body
    ''' runs at least once.
    ''' </summary>
    Private Sub Azzera()
        DiagnosticState.DiagnosisCount = 0
        ' Assigning 0 to these Boolean flags stores False.
        DiagN13_1_1 = 0
        DiagN13_2_1 = 0
        DiagN13_3_1 = 0
        Dim progr As Integer = 0
        Do
            DiagnosticState.Diagnoses(progr) = Nothing
            progr += 1
        Loop Until progr > 200
    End Sub

    ''' <summary>
    ''' Needs every criterion: A is row 005 and B is rows 007, 008, 009 and 00A, so A1 = 1 and B1 =
    ''' 4 only when all five rows are ticked. On success it also sets DiagN13_1_1 for the subtype
    ''' checks that follow.
    ''' </summary>
    Private Sub Codice_13_1_1()
        CodiceEsadecDivisoInCaratteri("ABBBB")
        CodiceEsadecDivisoInNumeri("00500700800900A")
        If A1 = 1 And B1 = 4 Then                ''' E' 13.1.1
            AggiungiDiagnosi("13.1.1 Trigeminal neuralgia")
            DiagN13_1_1 = True
        End If
    End Sub

    ''' <summary>
    ''' The A row 00E may be replaced by 13.1.1 having been found earlier in this run, but the B row
    ''' 00F is always required; the subtype checks below follow this pattern.
    ''' </summary>
    Private Sub Codice_1A_1()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("00E00F")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.1 Classical trigeminal neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_1_1()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("012013")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.1.1 Classical trigeminal neuralgia, purely paroxysmal")
        End If
    End Sub

    Private Sub Codice_1A_1_2()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("016017")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.1.2 Classical trigeminal neuralgia with concomitant continous pain")
        End If
    End Sub

    Private Sub Codice_1A_1_3()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("01A01B")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.2 Secondary trigeminal neuralgia")
        End If
    End Sub

    ''' <summary>
    ''' Like the other subtypes, except that both B rows, 021 and 022, must be ticked.
    ''' </summary>
    Private Sub Codice_1A_1_4()
        CodiceEsadecDivisoInCaratteri("ABB")
        CodiceEsadecDivisoInNumeri("01F021022")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 2 Then
            AggiungiDiagnosi("13.1.1.2.1 Trigeminal neuralgia attributed to multiple sclerosis")
        End If
    End Sub

    Private Sub Codice_1A_1_5()
        CodiceEsadecDivisoInCaratteri("ABB")
        CodiceEsadecDivisoInNumeri("026028029")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 2 Then
            AggiungiDiagnosi("13.1.1.2.2 Trigeminal neuralgia attributed to space occuping lesion")
        End If
    End Sub

    Private Sub Codice_1A_1_6()
        CodiceEsadecDivisoInCaratteri("ABB")
        CodiceEsadecDivisoInNumeri("02D02F030")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 2 Then
            AggiungiDiagnosi("13.1.1.2.3 Trigeminal neuralgia attributed to other cause")
        End If
    End Sub

    Private Sub Codice_1A_1_7()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("034035")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.3 Idiopathic trigeminal neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_1_8()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("03903A")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.3.1 Idiopathic trigeminal neuralgia, purely paroxysmal")
        End If
    End Sub

    Private Sub Codice_1A_1_9()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("03D03E")
        If (A1 = 1 Or DiagN13_1_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.1.1.3.2 Idiopathic trigeminal neuralgia with concomitant continous pain")
        End If
    End Sub

    ''' <summary>
    ''' Needs the A row 043 and at least one of the three B rows 045, 046 and 047.
    ''' </summary>
    Private Sub Codice_1A_3_A()
        CodiceEsadecDivisoInCaratteri("ABBB")
        CodiceEsadecDivisoInNumeri("043045046047")
        If A1 = 1 And B1 >= 1 Then
            AggiungiDiagnosi("13.1.2.1 Painful trigeminal neuropathy attributed to herpes zoster")
        End If
    End Sub

    ''' <summary>
    ''' All three rows must be ticked; the other all-A checks below likewise need every listed row.
    ''' </summary>
    Private Sub Codice_1A_3_B()
        CodiceEsadecDivisoInCaratteri("AAA")
        CodiceEsadecDivisoInNumeri("04B04C04D")
        If A1 = 3 Then
            AggiungiDiagnosi("13.1.2.2 Trigeminal post-herpetic neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_3_C()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("051052054055")
        If A1 = 4 Then
            AggiungiDiagnosi("13.1.2.3 Painful post traumatic trigeminal neuropathy")
        End If
    End Sub

    Private Sub Codice_1A_3_D()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("05905A05C05D")
        If A1 = 4 Then
            AggiungiDiagnosi("13.1.2.4 Painful trigeminal neuropathy attributed to other disorder")
        End If
    End Sub

    Private Sub Codice_1A_3_E()
        CodiceEsadecDivisoInCaratteri("AAA")
        CodiceEsadecDivisoInNumeri("061062063")
        If A1 = 3 Then
            AggiungiDiagnosi("13.1.2.5 Idiopathic painful trigeminal neuropathy")
        End If
    End Sub

    ''' <summary>
    ''' Needs all five rows; on success it also sets DiagN13_2_1 for Codice_1A_3_G to Codice_1A_3_I.
    ''' </summary>
    Private Sub Codice_1A_3_F()
        CodiceEsadecDivisoInCaratteri("AAAAA")
        CodiceEsadecDivisoInNumeri("06906B06C06D06E")
        If A1 = 5 Then
            AggiungiDiagnosi("13.2.1 Glossopharyngeal neuralgia")
            DiagN13_2_1 = True
        End If
    End Sub

    Private Sub Codice_1A_3_G()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("072073")
        If (A1 = 1 Or DiagN13_2_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.2.1.1 Classical glossopharyngeal neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_3_H()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("076077")
        If (A1 = 1 Or DiagN13_2_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.2.1.2 Secondary glossopharyngeal neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_3_I()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("07A07B")
        If (A1 = 1 Or DiagN13_2_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.2.1.3 Idiopathic glossopharyngeal neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_3_L()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("081082084085")
        If A1 = 4 Then
            AggiungiDiagnosi("13.2.2.1 Painful glossopharyngeal neuropathy attributed to a known cause")
        End If
    End Sub

    Private Sub Codice_1A_4_A()
        CodiceEsadecDivisoInCaratteri("AA")
        CodiceEsadecDivisoInNumeri("08908A")
        If A1 = 2 Then
            AggiungiDiagnosi("13.2.2.2 Idiopathic glossopharyngeal neuropathy")
        End If
    End Sub

    ''' <summary>
    ''' Needs all five rows; on success it also sets DiagN13_3_1 for Codice_1A_4_C to Codice_1A_4_E.
    ''' </summary>
    Private Sub Codice_1A_4_B()
        CodiceEsadecDivisoInCaratteri("AAAAA")
        CodiceEsadecDivisoInNumeri("090092093094095")
        If A1 = 5 Then
            AggiungiDiagnosi("13.3.1 Nervus intermedius neuralgia")
            DiagN13_3_1 = True
        End If
    End Sub

    Private Sub Codice_1A_4_C()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("09909A")
        If (A1 = 1 Or DiagN13_3_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.3.1.1 Classical nervus intermedius neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_4_D()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("09D09E")
        If (A1 = 1 Or DiagN13_3_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.3.1.2 Secondary nervus intermedius neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_4_E()
        CodiceEsadecDivisoInCaratteri("AB")
        CodiceEsadecDivisoInNumeri("0A10A2")
        If (A1 = 1 Or DiagN13_3_1 = True) And B1 = 1 Then
            AggiungiDiagnosi("13.3.1.3 Idiopatic nervus intermedius neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_5_A()
        CodiceEsadecDivisoInCaratteri("ABBB")
        CodiceEsadecDivisoInNumeri("0A80AA0AB0AC")
        ' Needs the A row 0A8 and at least one of the B rows 0AA, 0AB and 0AC.
        If A1 = 1 And B1 >= 1 Then
            AggiungiDiagnosi("13.3.2.1 Painful nervus intermedius neuropathy attributed to herpes zoster")
        End If
    End Sub

    Private Sub Codice_1A_6_A()
        CodiceEsadecDivisoInCaratteri("AAA")
        CodiceEsadecDivisoInNumeri("0B10B20B3")
        If A1 = 3 Then
            AggiungiDiagnosi("13.3.2.2 Post-herpetic neuralgia of nervus intermedius")
        End If
    End Sub

    Private Sub Codice_1A_7_A()
        CodiceEsadecDivisoInCaratteri("AAA")
        CodiceEsadecDivisoInNumeri("0B70B80B9")
        If A1 = 3 Then
            AggiungiDiagnosi("13.3.2.3 Painful nervus intermedius neuropathy attributed to other disorder")
        End If
    End Sub

    Private Sub Codice_1A_8()
        CodiceEsadecDivisoInCaratteri("AA")
        CodiceEsadecDivisoInNumeri("0BD0BE")
        If A1 = 2 Then
            AggiungiDiagnosi("13.3.2.4 Idiopatic painful nervus intermedius neuropathy")
        End If
    End Sub

    ''' <summary>
    ''' Mixed thresholds: the letters ABBBCDDE pair with 0C2; 0C4, 0C5, 0C6; 0C8; 0CA, 0CB; 0CC. The
    ''' rule needs 0C2, any two of the three B rows, 0C8, either D row and 0CC.
    ''' </summary>
    Private Sub Codice_1A_9()
        CodiceEsadecDivisoInCaratteri("ABBBCDDE")
        CodiceEsadecDivisoInNumeri("0C20C40C50C60C80CA0CB0CC")
        If A1 = 1 And B1 >= 2 And C1 = 1 And D1 >= 1 And E1 = 1 Then
            AggiungiDiagnosi("13.4 Occipital neuralgia")
        End If
    End Sub

    Private Sub Codice_1A_B_1()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("0D00D10D20D3")
        If A1 = 4 Then
            AggiungiDiagnosi("13.5 Neck-tongue syndrome")
        End If
    End Sub

    Private Sub Codice_1A_B_2()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("0D70D80DA0DB")
        If A1 = 4 Then
            AggiungiDiagnosi("13.6 Painful optic neuritis")
        End If
    End Sub

    Private Sub Codice_1A_B_3()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("0DF0E00E20E3")
        If A1 = 4 Then
            AggiungiDiagnosi("13.7 Headache attributed to ischaemic ocular motor nerve palsy")
        End If
    End Sub

    Private Sub Codice_1A_B_4()
        CodiceEsadecDivisoInCaratteri("AAAAA")
        CodiceEsadecDivisoInNumeri("0E70E90EA0EC0ED")
        If A1 = 5 Then
            AggiungiDiagnosi("13.8 Tolosa-Hunt syndrome")
        End If
    End Sub

    ''' <summary>
    ''' AABCC pairs with 0F1, 0F2, 0F4, 0F6 and 0F7: the rule needs both A rows, 0F4, and at least
    ''' one of 0F6 and 0F7.
    ''' </summary>
    Private Sub Codice_1A_B_5()
        CodiceEsadecDivisoInCaratteri("AABCC")
        CodiceEsadecDivisoInNumeri("0F10F20F40F60F7")
        If A1 = 2 And B1 = 1 And C1 >= 1 Then
            AggiungiDiagnosi("13.9 Paratrigeminal oculosympathetic (Reader's) syndrome")
        End If
    End Sub

    Private Sub Codice_1A_B_6()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("0FB0FD0FE0FF")
        If A1 = 4 Then
            AggiungiDiagnosi("13.10 Recurrent painful ophthalmoplegic neuropathy")
        End If
    End Sub

    Private Sub Codice_1A_B_7()
        CodiceEsadecDivisoInCaratteri("AAAAA")
        CodiceEsadecDivisoInNumeri("103104106107108")
        If A1 = 5 Then
            AggiungiDiagnosi("13.11 Burning mouth syndrome (BMS)")
        End If
    End Sub

    Private Sub Codice_1A_B_8()
        CodiceEsadecDivisoInCaratteri("AAAAAA")
        CodiceEsadecDivisoInNumeri("10C10D10F110111112")
        If A1 = 6 Then
            AggiungiDiagnosi("13.12 Persistent idiopathic facial pain (PIFP)")
        End If
    End Sub

    Private Sub Codice_1A_B_9()
        CodiceEsadecDivisoInCaratteri("AAA")
        CodiceEsadecDivisoInNumeri("11811911A")
        If A1 = 3 Then
            AggiungiDiagnosi("13.13.1 Central neuropathic pain attributed to multiple sclerosis")
        End If
    End Sub

    Private Sub Codice_1A_B_10()
        CodiceEsadecDivisoInCaratteri("AAAA")
        CodiceEsadecDivisoInNumeri("11E11F121122")
        If A1 = 4 Then
            AggiungiDiagnosi("13.13.2 Central post-stroke pain (CPSP)")
        End If
    End Sub

    ''' <summary>
    ''' Ricerca opens only when FromSearch is False; this form closes in either case.
    ''' </summary>
    Private Sub Look_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Look.Click
        Me.Visible = False
        If DiagnosticState.FromSearch = False Then
            Dim Ricer As New Ricerca
            Ricer.ShowDialog()
        End If
        ' Runs in both cases, after Ricerca returns if it was opened.
        Me.Close()
    End Sub

End Class
