' Shows the criteria rows for headache attributed to a substance or its withdrawal in a grid, lets
' the user tick them, and matches the ticks against fixed diagnostic rules. Load fills the grid
' from 8.txt and gives each row a three-character hex code from its index. It then colours rows
' from Z8.txt and A8.txt and restores ticks from DiagnosticState.TickedCodes and, after a search,
' from QA8.txt. Cell 0's text colour holds each row's state (Black selectable, DimGray locked, Red
' opens an rtf page, ForestGreen ticked), and cell 1 holds the Chr(252) tick that the rules count.
' A Diagnosis click calls Resett and then every HeadacheN rule, each of which calls Background and
' then Codice to fill the six shared counters, tests them, and appends matches through Scrivi to
' DiagnosticState.Diagnoses.
Imports App

Public Class Withdrawal

    ''' <summary>
    ''' Criterion letter of each slot of the rule being tested, filled by Background. Slot i is
    ''' paired with the row code in COD(i).
    ''' </summary>
    Dim Lettere() As String = New String(90) {}
    ''' <summary>
    ''' Three-character row codes of the rule being tested, filled by Codice. It has 141 slots, but
    ''' the counters read only the first 91, the size of Lettere.
    ''' </summary>
    Dim COD() As String = New String(140) {}
    ''' <summary>
    ''' Number of ticked rows under each letter of the rule being tested. Codice recomputes all six,
    ''' and the HeadacheN rule that called it reads them right away, before the next rule overwrites
    ''' them.
    ''' </summary>
    Dim COntatoreCriteriaA As Integer = 0
    Dim COntatoreCriteriaB As Integer = 0
    Dim COntatoreCriteriaC As Integer = 0
    Dim COntatoreCriteriaD As Integer = 0
    Dim COntatoreCriteriaE As Integer = 0
    Dim COntatoreCriteriaF As Integer = 0
    ''' <summary>
    ''' Set by Headache16 when the general overuse rule matches, and cleared by Resett at the start
    ''' of each Diagnosis click.
    ''' </summary>
    Dim DiagnosiMOH As Boolean = False
    ''' <summary>
    ''' While False, Load adds the grid rows before filling them from the files.
    ''' </summary>
    Dim RigheAggiunte As Boolean = False
    ''' <summary>
    ''' Builds the screen in a fixed order: layout, texts, rows from 8.txt, colours from Z8.txt and
    ''' A8.txt, then ticks carried over from TickedCodes and from a search. The colour step must
    ''' come after the rows are filled and before the ticks, because SElezionaFromfile repaints
    ''' every row Black and would erase any green set earlier.
    ''' </summary>
    Private Sub UC_Withdrawal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim CodiceRiga As String
        Dim C As Integer = 0

        ' First layout pass, made before the button texts are changed.
        Sposta()

        ' Called before any of the DiagnosticState label properties are read below.
        DiagnosticState.InitializeTexts()

        If RigheAggiunte = False Then
            ' Adds 258 empty rows, indexes 0 to 257. The lines of 8.txt and the row numbers read
            ' from Z8.txt, A8.txt and QA8.txt all index into these rows, so each index must be
            ' below the row count.
            For A = 0 To 257
                DGVsintomi.Rows.Add()
            Next
        End If

        Look.Text = DiagnosticState.LookupLabel

        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle

        BHide.Text = DiagnosticState.HideLabel
        ' From here on BHide's width follows its text, and the second Sposta call places it from
        ' that width.
        BHide.AutoSize = True

        LblMigraine.Text = "The Secondary Headaches: " + "Headache attributed to a substance or its withdrawal"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"

        ' Second layout pass. Each button's Left is built from the Width of the control before it,
        ' and BHide.Left from BHide.Width, so widths that changed since the first pass, such as
        ' BHide's after AutoSize, are taken into account.
        Sposta()

        DGVsintomi.Left = 20
        Label2.Top = 10
        ' Centres the title: on a form 900 pixels wide, a label 500 pixels wide gets Left (900 -
        ' 500) \ 2 = 200.
        Label2.Left = ((Me.Width - Label2.Width)) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        ' Places LblMigraine directly under Label2, so Label2 must be positioned first.
        LblMigraine.Top = Label2.Top + Label2.Height

        ' Clears the grid's default selection of the first cell so that no row looks highlighted
        ' when the screen opens.
        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' LblSfondo frames the grid. Width +14 with Left -7 gives a 7-pixel margin on each side,
        ' and Height +34 with Top -27 gives 27 pixels above and 7 below.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        'READING from physical file... 
        Dim MyComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim MyFile As System.IO.StreamReader
        ' A relative path, so the file is looked up in the process's current directory, as are all
        ' the other files this form opens.
        MyFile = MyComputer.FileSystem.OpenTextFileReader("8.txt")
        Dim INd As Integer = 0
        While MyFile.EndOfStream = False
            DGVsintomi.Rows(INd).Cells(0).Value = MyFile.ReadLine() 'Update DGV rows
            ' The row code is the row index in hex. Row 10 gives "A" and row 26 gives "1A".
            CodiceRiga = Hex(INd)
            ' Pads to three characters, so "A" becomes "00A", "1A" becomes "01A", and row 256's
            ' "100" stays as it is. Codice and TickedCodes both slice codes three characters at a
            ' time and rely on this width.
            If CodiceRiga.Length = 1 Then CodiceRiga = "00" + CodiceRiga
            If CodiceRiga.Length = 2 Then CodiceRiga = "0" + CodiceRiga
            DGVsintomi.Rows(INd).Cells(2).Value = CodiceRiga
            INd = INd + 1
        End While
        MyFile.Close()

        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        ' Puts the hint label directly above the grid, aligned with its left edge.
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height

        ' Wrapping, together with row auto-sizing, lets long criterion texts show in full instead
        ' of being cut off at the column edge.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Must run after the rows are filled and before the restores below. It resets every row to
        ' Black, and the restores then paint their own rows green.
        SElezionaFromfile()
        ' Restores the ticks carried over from another screen, using TickedCodes.
        If DiagnosticState.TickedCodes <> Nothing Then SElezionaFromricerca()

        ' Opened from a search result: QA8.txt lists the matched rows, one row index a line.
        If DiagnosticState.FromSearch Then
            ' File number 2 is separate from numbers 1 and 7 used by SElezionaFromfile, which has
            ' already closed them.
            FileOpen(2, "QA8.txt", OpenMode.Input)
            Do Until EOF(2)
                ' LineInput returns a string that is converted to Integer when it is assigned to
                ' C. A line that is not a whole number throws here.
                C = LineInput(2)
                DGVsintomi.Rows(C).Cells(0).Style.ForeColor = Color.ForestGreen
                ' Sets the tick and the green text of cell 0. Unlike a mouse tick, it leaves cell
                ' 1's ForeColor unchanged.
                DGVsintomi.Rows(C).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
            ' Scrolls the grid so that the row at ResultRow is the first one shown.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        End If

    End Sub

    ''' <summary>
    ''' Restores the green text and the tick on rows whose cell-2 code appears in TickedCodes, which
    ''' holds three-character codes back to back. For example, "00A01A" ticks rows 10 and 26, whose
    ''' codes are 00A and 01A.
    ''' </summary>
    Private Sub SElezionaFromricerca()
        Dim ii As Integer = 1
        ' ii moves on only after a match, so codes in TickedCodes are used in row order. A code
        ' placed before a lower row's code stops the later ones from matching.
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            ' Mid reads the three characters that start at position ii, which is 1, then 4, then 7
            ' as matches are found.
            If Mid(DiagnosticState.TickedCodes, ii, 3) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                DGVsintomi.Rows(Cont).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Cont).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252)
                ii = ii + 3
            End If
        Next

        ' Cleared after use, so the same codes are not applied again.
        DiagnosticState.TickedCodes = Nothing
    End Sub

    ''' <summary>
    ''' Lays out the controls from fixed offsets and the form size. The grid goes at (20, 132). The
    ''' buttons sit in one row 52 pixels above the form's bottom edge, chained left to right with
    ''' 8-pixel gaps: Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, Button5, Look. BHide
    ''' sits 10 pixels in from the right edge. For example, Button1 at Left 20 and Width 100 puts
    ''' BDeseleziona at 128.
    ''' </summary>
    Private Sub Sposta()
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

    ''' <summary>
    ''' Resets every criterion text to black, then colours the rows listed in Z8.txt dim grey and
    ''' those in A8.txt red. Val turns a blank or non-numeric line in Z8.txt into row 0, while such a
    ''' line in A8.txt throws. File numbers 1 and 7 must not already be open.
    ''' </summary>
    Private Sub SElezionaFromfile()

        Dim INDCONT As Integer = 0

        ' Every row first gets the Gainsboro background and Black text, which the click handler
        ' treats as selectable. The two files then mark the exceptions.
        For i = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next

        FileOpen(1, "Z8.txt", OpenMode.Input)
        Do Until EOF(1)
            INDCONT = Val(LineInput(1))
            DGVsintomi.Rows(INDCONT).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)

        ' A8.txt is applied second, so a row listed in both files ends up red.
        FileOpen(7, "A8.txt", OpenMode.Input)
        Do Until EOF(7)
            INDCONT = LineInput(7)
            DGVsintomi.Rows(INDCONT).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)

    End Sub

    ''' <summary>
    ''' Counts ticked rows whose cell-2 code sits in a COD slot whose Lettere entry is "A". A code
    ''' listed twice under "A" counts twice for one ticked row. The B to F counters below work the
    ''' same way with their own letter. All six depend on Background and Codice having filled
    ''' Lettere and COD for the same rule.
    ''' </summary>
    Private Sub Conta_CriteriaA()
        'Conta quanti A ci sono selezionati 
        COntatoreCriteriaA = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            ' The Chr(252) value in cell 1 decides here, not cell 0's colour. The two agree for
            ' rows ticked by mouse, by TickedCodes and by QA8.txt, and BDeseleziona clears both.
            If DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252) Then
                ' Only the first 91 slots are read, matching the size of Lettere.
                For Cont2 = 0 To 90
                    If Lettere(Cont2) = "A" Then
                        If COD(Cont2) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                            COntatoreCriteriaA += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Conta_CriteriaB()
        'Conta quanti B ci sono selezionati 
        COntatoreCriteriaB = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252) Then
                For Cont2 = 0 To 90
                    If Lettere(Cont2) = "B" Then
                        If COD(Cont2) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                            COntatoreCriteriaB += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Conta_CriteriaC()
        'Conta quanti C ci sono selezionati 
        COntatoreCriteriaC = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252) Then
                For Cont2 = 0 To 90
                    If Lettere(Cont2) = "C" Then
                        If COD(Cont2) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                            COntatoreCriteriaC += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Conta_CriteriaD()
        'Conta quanti D ci sono selezionati 
        COntatoreCriteriaD = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252) Then
                For Cont2 = 0 To 90
                    If Lettere(Cont2) = "D" Then
                        If COD(Cont2) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                            COntatoreCriteriaD += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Conta_CriteriaE()
        'Conta quanti E ci sono selezionati 
        COntatoreCriteriaE = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252) Then
                For Cont2 = 0 To 90
                    If Lettere(Cont2) = "E" Then
                        If COD(Cont2) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                            COntatoreCriteriaE += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same count as Conta_CriteriaA, for letter F. No rule in this form uses F, so it stays 0.
    ''' </summary>
    Private Sub Conta_CriteriaF()
        'Conta quanti F ci sono selezionati 
        COntatoreCriteriaF = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(Cont).Cells(1).Value = Chr(252) Then
                For Cont2 = 0 To 90
                    If Lettere(Cont2) = "F" Then
                        If COD(Cont2) = DGVsintomi.Rows(Cont).Cells(2).Value Then
                            COntatoreCriteriaF += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears all 91 slots, then stores one letter of CC per slot. "ABBC" puts A in slot 0, B in
    ''' slots 1 and 2 and C in slot 3, and leaves the other slots Nothing, so no letter left over
    ''' from the previous rule is counted. CC may be at most 91 characters long.
    ''' </summary>
    Private Sub Background(CC As String)
        For Cont1 = 0 To 90
            Lettere(Cont1) = Nothing
        Next
        For Cont = 0 To CC.Length - 1
            Lettere(Cont) = Mid(CC, Cont + 1, 1)
        Next
    End Sub

    ''' <summary>
    ''' Codice expects back-to-back three-character row codes and must be called after Background,
    ''' because it runs the six counters at once and they pair COD(i) with the letter in Lettere(i). For
    ''' example, "014015017018" fills COD(0..3) with 014, 015, 017 and 018.
    ''' </summary>
    Private Sub Codice(CC As String)
        ' Mid is 1-based, so the slices start at 1, 4, 7 and so on.
        Dim counter As Integer = 1
        For Cont1 = 0 To 140
            COD(Cont1) = Nothing
        Next

        For Cont = 0 To CC.Length - 1
            COD(Cont) = Mid(CC, counter, 3)
            counter += 3
        Next
        ' Each counter resets itself to 0 before counting, so nothing carries over from the
        ' previous rule.
        Conta_CriteriaA()
        Conta_CriteriaB()
        Conta_CriteriaC()
        Conta_CriteriaD()
        Conta_CriteriaE()
        Conta_CriteriaF()
    End Sub

    ''' <summary>
    ''' Appends one diagnosis line. A DiagnosisCount of 0 afterwards is what makes the Diagnosis
    ''' click show the no-diagnosis text.
    ''' </summary>
    Private Sub Scrivi(TestoDiagnosi As String)
        ' Writes at the current count, so the next line goes into the following slot.
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = TestoDiagnosi
        DiagnosticState.DiagnosisCount += 1
    End Sub

    ''' <summary>
    ''' Clears the results of the previous Diagnosis click: the count, the overuse flag, and slots 0
    ''' to 200 of Diagnoses.
    ''' </summary>
    Private Sub Resett()
        DiagnosticState.DiagnosisCount = 0
        DiagnosiMOH = False
        For c1 = 0 To 200
            DiagnosticState.Diagnoses(c1) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Runs on Button5 clicks. It hides this form and shows Indice modally. Unlike the book
    ''' buttons, it does not make this form visible again when the dialog closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing
        ' Before leaving, the codes of all ticked rows are joined into TickedCodes in row order
        ' so the next screen can restore the selection. The same step appears before each
        ' navigation below.
        For c = 0 To DGVsintomi.Rows.Count - 1
            ' Ticked rows are found here by cell 0's ForestGreen colour. Codes are three
            ' characters, so ticking rows 8 and 10 gives "00800A".
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(c).Cells(2).Value
        Next
        Dim Indice As New Indice
        Me.Visible = False
        Indice.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves the ticks, then shows BW.rtf in a ZLibro dialog while this form is hidden. If loading
    ''' or showing throws, the error is swallowed, and the form is made visible again either way.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        DiagnosticState.TickedCodes = Nothing
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(c).Cells(2).Value
        Next

        Try
            Me.Visible = False
            Dim Libr As New ZLibro
            Libr.RTBLibro.LoadFile("BW.rtf")
            Libr.ShowDialog()
        Catch ex As Exception
        End Try
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Same flow as Button4, with Working Groups.rtf and without the Try block.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DiagnosticState.TickedCodes = Nothing
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(c).Cells(2).Value
        Next

        Me.Visible = False
        Dim Libr As New ZLibro
        Libr.RTBLibro.LoadFile("Working Groups.rtf")
        Libr.ShowDialog()
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Unticks only the green rows, so grey and red rows keep their colour. It also hides the help
    ''' label that the hover handler shows.
    ''' </summary>
    Private Sub BDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(c).Cells(1).Value = Nothing
                DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' The cursor mirrors what a click would do. It shows a hand over rows with Black, Red or
    ''' ForestGreen text, and a No sign over rows with no text and over grey rows.
    ''' </summary>
    Private Sub DGVmigraine_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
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

    Private Sub DGVmigraine_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' On a non-red row, a click in column 0 or 1 toggles the tick. On a red row, a click in any
    ''' column opens the page named by the start of the row's text.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then  'Select When Click on Columns 0 and 1
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then  'If cell[1] was empty, then select 
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then 'If cell[0] not clicked before
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then 'If cell[0] is not empty
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                        End If
                    Else
                        ' Reached for rows that are neither Black nor ticked, such as the DimGray
                        ' rows from Z8.txt.
                        Beep()
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                    End If
                Else  ' If cell[1] was selected, uncheck
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        Else
            Try
                Dim pagina As String = Nothing
                Dim a As String = Nothing
                ' Reads at most 20 characters and stops at the first one that is not a digit or a
                ' dot. Text such as "8.1.4 Alcohol" gives "8.1.4" and the file "8.1.4.rtf"; text
                ' that starts with neither gives just ".rtf".
                For i = 1 To 20
                    a = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case a
                        Case "0" To "9"
                            pagina += a
                        Case "."
                            pagina += a
                        Case Else
                            Exit For
                    End Select
                Next

                Me.Visible = False
                Dim Libr As New ZLibro
                Libr.RTBLibro.LoadFile(pagina + ".rtf")
                Libr.ShowDialog()
                Me.Visible = True

                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resett must run first, because Scrivi appends and the overuse flag is shared. Headache16
    ''' must stay ahead of Headache17 to Headache27, because it sets DiagnosiMOH, which those rules
    ''' accept in place of their own A criterion.
    ''' </summary>
    Private Sub BDiagnosi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Resett()

        ' Headache1 to Headache15 test only their own rows, so their order among themselves does
        ' not change the result.
        Headache1()
        Headache2()
        Headache3()
        Headache4()
        Headache5()
        Headache6()
        Headache7()
        Headache8()
        Headache9()
        Headache10()
        Headache11()
        Headache12()
        Headache13()
        Headache14()
        Headache15()

        Headache16()
        Headache17()
        Headache18()
        Headache19()
        Headache20()
        Headache21()
        Headache22()
        Headache23()
        Headache24()
        Headache25()
        Headache26()
        Headache27()

        ' Headache28 to Headache31 do not read DiagnosiMOH.
        Headache28()
        Headache29()
        Headache30()
        Headache31()

        ' Any matching rule makes the count positive. In that case the dialog is shown without
        ' text from here, and the matched lines stay in DiagnosticState.Diagnoses.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim Diagnosi As New DiagnosiT
            Diagnosi.LblDiagnosi.Text = NoDiagnosis()
            Diagnosi.ShowDialog()
        Else
            Dim Diagnosi As New DiagnosiT
            Diagnosi.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Each hover handler has a matching leave handler further down that restores the colour and
    ''' the default cursor. LblMigraine goes back to Firebrick, the buttons to Black.
    ''' </summary>
    Private Sub LblMigraine_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BDeseleziona_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        Dim COntSymptoms As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then COntSymptoms = COntSymptoms + 1
        Next
        ' Centres LblHelp over the button. A button at Left 200 and Width 80 under a label 120
        ' pixels wide puts the label at 200 - (120 - 80) \ 2 = 180.
        If COntSymptoms > 0 Then
            LblHelp.Text = DiagnosticState.ResetTooltip
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - ((LblHelp.Width - BDeseleziona.Width) \ 2)
            LblHelp.ForeColor = Color.ForestGreen
            LblHelp.Visible = True
        Else
            LblHelp.Text = DiagnosticState.NothingToResetMessage
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - ((LblHelp.Width - BDeseleziona.Width) \ 2)
            LblHelp.ForeColor = Color.Red
            LblHelp.Visible = True
        End If
    End Sub

    Private Sub BHelp_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub text1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub text2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub text3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub text4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub text5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BDeseleziona_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

    Private Sub BHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub text1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub text2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub text3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub text4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub text5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LblMigraine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Firebrick
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the working-group contact text in a Contatti dialog while this form is hidden, then
    ''' shows this form again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim Contatti As New Contatti
        Contatti.LblChairman.Text = "Working group on headache attributed to a substance or its withdrawal." + vbNewLine +
            "Chairman: J. Q. Sample" + vbNewLine +
            "[Norway]" + vbNewLine +
            "chair@workinggroup.example"
        Contatti.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Runs on BHelp0 clicks and opens the same file as a click on LblMigraine.
    ''' </summary>
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Try
            Me.Visible = False
            Dim Libr As New ZLibro
            Libr.RTBLibro.LoadFile("8..rtf")
            Libr.ShowDialog()
            Me.Visible = True
        Catch ex As Exception
            Me.Visible = True
        End Try
    End Sub

    Private Sub LblMigraine_Click(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Try
            Me.Visible = False
            Dim Libr As New ZLibro
            Libr.RTBLibro.LoadFile("8..rtf")
            Libr.ShowDialog()
            Me.Visible = True
        Catch
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Row 008 is A, rows 00A and 00B are B, and rows 00D to 010 are C. Ticking 008, 00A, 00B and
    ''' 00E gives A 1, B 2 and C 1, which writes the line. Leaving 00B unticked gives B 1 and no
    ''' line.
    ''' </summary>
    Private Sub Headache1()
        Background("ABBCCCC")
        Codice("00800A00B00D00E00F010")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.1.1 Immediate NO donor-induced headache")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs all four rows ticked: A 2 from 014 and 015, and B 2 from 017 and 018.
    ''' </summary>
    Private Sub Headache2()
        Background("AABB")
        Codice("014015017018")

        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.1.1.2 Delayed NO donor-induced headache")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same test as Headache1: the A row, both B rows, and at least one of the four C rows.
    ''' </summary>
    Private Sub Headache3()
        Background("ABBCCCC")
        Codice("01D01F020022023024025")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.2 Phosphodiesterase inhibitor-induced headache")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs the A row 02A and all three B rows 02C, 02D and 02E.
    ''' </summary>
    Private Sub Headache4()
        Background("ABBB")
        Codice("02A02C02D02E")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 3 Then
                Scrivi("8.1.3 Carbon monoxide (CO)-induced headache")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The A row 035, both B rows 037 and 038, and at least one C row from 03A to 03C.
    ''' </summary>
    Private Sub Headache5()
        Background("ABBCCC")
        Codice("03503703803A03B03C")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.4.1 Immediate alcohol-induced headache")
                End If
            End If
        End If
    End Sub

    Private Sub Headache6()
        Background("ABBCCC")
        Codice("041043044046047048")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.4.2 Delayed alcohol-induced headache")
                End If
            End If
        End If
    End Sub

    Private Sub Headache7()
        Background("ABBCCCC")
        Codice("04D04F050052053054055")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.5 Cocaine-induced headache")
                End If
            End If
        End If
    End Sub

    Private Sub Headache8()
        Background("ABBCCCC")
        Codice("05C05E05F061062063064")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.6.1 Immediate histamine-induced headache")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs all four rows: A from 068 and 069, and B from 06B and 06C.
    ''' </summary>
    Private Sub Headache9()
        Background("AABB")
        Codice("06806906B06C")

        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.1.6.2 Delayed histamine-induced headache")
            End If
        End If
    End Sub

    Private Sub Headache10()
        Background("ABBCCCC")
        Codice("07307507607807907A07C")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.7.1 Immediate CGRP-induced headache")
                End If
            End If
        End If
    End Sub

    Private Sub Headache11()
        Background("AABB")
        Codice("07F080082083")

        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.1.7.2 Delayed CGRP-induced headache")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs the A row 088 and both B rows 08A and 08B.
    ''' </summary>
    Private Sub Headache12()
        Background("ABB")
        Codice("08808A08B")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.1.8 Headache attributed to exogenous acute pressor agent")
            End If
        End If
    End Sub

    Private Sub Headache13()
        Background("ABB")
        Codice("090092093")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.1.9 Headache attributed to occasional use of non-headache medication")
            End If
        End If
    End Sub

    Private Sub Headache14()
        Background("AABCCCD")
        Codice("09709809A09C09D09E09F")

        ' Each of the three blocks below needs both A rows, 097 and 098, plus two of three
        ' conditions: B row 09A, at least one C row from 09C to 09E, or D row 09F. Exit Sub keeps
        ' a row set that meets more than one pair from being written twice. For example, ticking
        ' 097, 098, 09A and 09F passes the second block.
        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaB = 1 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.10 Headache attributed to long-term use of non-headache medication")
                    Exit Sub
                End If
            End If
        End If
        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaB = 1 Then
                If COntatoreCriteriaD = 1 Then
                    Scrivi("8.1.10 Headache attributed to long-term use of non-headache medication")
                    Exit Sub
                End If
            End If
        End If
        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaD = 1 Then
                If COntatoreCriteriaC >= 1 Then
                    Scrivi("8.1.10 Headache attributed to long-term use of non-headache medication")
                    Exit Sub
                End If
            End If
        End If
        If COntatoreCriteriaA = 2 Then
            If COntatoreCriteriaB = 1 Then
                If COntatoreCriteriaC >= 1 Then
                    If COntatoreCriteriaD = 1 Then
                        Scrivi("8.1.10 Headache attributed to long-term use of non-headache medication")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs the A row 0A4 and both B rows 0A6 and 0A7.
    ''' </summary>
    Private Sub Headache15()
        Background("ABB")
        Codice("0A40A60A7")

        If COntatoreCriteriaA = 1 Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.1.11 Headache attributed to use of or exposure to other substance")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Meeting both A criteria names the general overuse diagnosis. It also sets DiagnosiMOH so that
    ''' each specific overuse rule after it needs only its own B criteria.
    ''' </summary>
    Private Sub Headache16()
        Background("AA")
        Codice("0AB0AC")

        If COntatoreCriteriaA = 2 Then
            Scrivi("8.2 Medication-overuse headache (MOH)")
            DiagnosiMOH = True
        End If
    End Sub

    ''' <summary>
    ''' Passes with its own A row 0B0 ticked or, once Headache16 has matched, without it. The B row
    ''' 0B1 is needed either way. So ticking 0AB, 0AC and 0B1 writes both 8.2 and 8.2.1 even when
    ''' 0B0 is not ticked.
    ''' </summary>
    Private Sub Headache17()
        Background("AB")
        Codice("0B00B1")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.1 Ergotamine-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache18()
        Background("AB")
        Codice("0B40B5")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.2 Triptan-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache19()
        Background("AB")
        Codice("0BA0BB")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.3.1 Paracetamol (Acetaminophen)-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache20()
        Background("AB")
        Codice("0BE0BF")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.3.2 Non steroidal anti inflammatory drug (NSAID)-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache21()
        Background("AB")
        Codice("0C20C3")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.3.2.1 Acetylsalicylic acid-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache22()
        Background("AB")
        Codice("0C60C7")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.3.3 Other non-opioid analgesic-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache23()
        Background("AB")
        Codice("0CA0CB")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.4 Opioid-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache24()
        Background("AB")
        Codice("0CE0CF")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.5 Combination-analgesic-overuse headache")
            End If
        End If
    End Sub

    Private Sub Headache25()
        Background("AB")
        Codice("0D20D3")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.6 Medication-overuse headache attributed to multiple drug classes not individually overused")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other overuse rules, this one needs both of its B rows, 0D8 and 0D9.
    ''' </summary>
    Private Sub Headache26()
        Background("ABB")
        Codice("0D60D80D9")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 2 Then
                Scrivi("8.2.7 Medication-overuse headache attributed to nspecified or unverified overuse of multiple drug classes")
            End If
        End If
    End Sub

    Private Sub Headache27()
        Background("AB")
        Codice("0DC0DD")

        If COntatoreCriteriaA = 1 Or DiagnosiMOH = True Then
            If COntatoreCriteriaB = 1 Then
                Scrivi("8.2.8 Medication-overuse headache attributed to other medication")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses And on one line instead of nested Ifs. And evaluates every comparison, but none has
    ''' side effects, so the outcome is the same.
    ''' </summary>
    Private Sub Headache28()
        Background("ABCC")
        Codice("0E30E50E70E8")

        If COntatoreCriteriaA = 1 And COntatoreCriteriaB = 1 And COntatoreCriteriaC >= 1 Then
            Scrivi("8.3.1 Caffeine-withdrawal headache")
        End If
    End Sub


    ''' <summary>
    ''' Needs the A row 0ED and both B rows 0EF and 0F0.
    ''' </summary>
    Private Sub Headache29()
        Background("ABB")
        Codice("0ED0EF0F0")

        If COntatoreCriteriaA = 1 And COntatoreCriteriaB = 2 Then
            Scrivi("8.3.2 Opioid-withdrawal headache")
        End If
    End Sub

    Private Sub Headache30()
        Background("ABB")
        Codice("0F50F70F8")

        If COntatoreCriteriaA = 1 And COntatoreCriteriaB = 2 Then
            Scrivi("8.3.3 Oestrogen-withdrawal headache")
        End If
    End Sub

    ''' <summary>
    ''' The B rows here are 0FF and 100. Row code 100 is grid row 256, one of the last rows the grid
    ''' holds.
    ''' </summary>
    Private Sub Headache31()
        Background("ABB")
        Codice("0FD0FF100")

        If COntatoreCriteriaA = 1 And COntatoreCriteriaB = 2 Then
            Scrivi("8.3.4 Headache attributed to withdrawal from chronic use of other substance")
        End If
    End Sub

    ''' <summary>
    ''' Chooses between two messages by counting rows whose cell-0 text is ForestGreen. A count of
    ''' zero means nothing was ticked; otherwise rows were ticked but no rule matched.
    ''' </summary>
    Private Function NoDiagnosis() As String
        Dim Selezionati As Integer = 0
        For Cont = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(Cont).Cells(0).Style.ForeColor = Color.ForestGreen Then Selezionati = Selezionati + 1
        Next
        If Selezionati = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    ''' <summary>
    ''' Hides this form while the Hide dialog is open modally, then shows this form again.
    ''' </summary>
    Private Sub Hide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim Nasconde As New Hide
        Nasconde.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' The search dialog is skipped when this form shows a search result. This form closes either way.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        If Not DiagnosticState.FromSearch Then
            Dim FinestraRicerca As New Ricerca
            FinestraRicerca.ShowDialog()
        End If
        Me.Close()
    End Sub

End Class
