Imports App

''' <summary>
''' The form lists the A11 appendix criteria, one per grid row, and keeps its whole state in the
''' cells' colours and values. Black rows can be ticked, DimGray rows cannot, and red rows open a
''' text. A ticked row has ForestGreen text and Chr(252) in column 1. Column 2 holds each row's
''' two-digit code, which the diagnosis checks match and which TickedCodes carries between forms.
''' </summary>
Public Class AppendixElevenForm
    ''' <summary>
    ''' Slot J of ListaLettere gives the letter of slot J of ListaCodici, and VettoreLettere fills
    ''' it. The counting loops compare slots 0 to 90 only.
    ''' </summary>
    Dim ListaLettere(90) As String
    Dim ListaCodici(140) As String
    ''' <summary>
    ''' These hold the counts that SelezionaA and SelezionaB made for the criterion set that
    ''' VettoreCodici loaded last.
    ''' </summary>
    Dim ContaA, ContaB As Integer
    Dim GrigliaCaricata As Boolean = False

    Private Sub AppendixElevenForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Codice As String = Nothing
        DiagnosticState.InitializeTexts()
        OrganizzaTabella()
        If GrigliaCaricata = False Then
            For I = 0 To 40
                ' This gives 41 rows, indexes 0 to 40. Y11.txt and every row number in ZA11.txt,
                ' AA11.txt and QAY11.txt must stay within them, or Rows(index) throws.
                DGVsintomi.Rows.Add()
            Next I
        End If
        LblMigraine.Text = "Appendix - A11. Headache or facial pain attributed to disorder of the cranium, neck, eyes, ears, nose," & vbCrLf & "sinuses, teeth, mouth or other facial or cervical structure"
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
        ' This centres the label: with a form 900 wide and a label 500 wide, Left = (900 - 500) \
        ' 2 = 200.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        ' The frame label reaches 7 px past each side of the grid and 27 px above it, and
        ' LblSelect sits in that top strip.
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7
        Dim myComputer As New Microsoft.VisualBasic.Devices.Computer
        ' Line N of Y11.txt becomes the text of row N, so row numbers elsewhere refer to line
        ' positions in this file.
        Dim reader As System.IO.StreamReader = myComputer.FileSystem.OpenTextFileReader("Y11.txt")
        Dim I1 As Integer = 0
        Do While reader.EndOfStream = False
            DGVsintomi.Rows(I1).Cells(0).Value = reader.ReadLine
            Codice = I1.ToString
            ' This pads the code to two characters: row 5 gets "05" and row 24 keeps "24".
            ' VettoreCodici and Ripristina_Selezione read codes in pairs of characters.
            If Codice.Length = 1 Then Codice = "0" & Codice
            DGVsintomi.Rows(I1).Cells(2).Value = Codice
            I1 += 1
        Loop
        reader.Close()
        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top + 4
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        ' This repeats the layout now that the captions, wrap mode and row sizing are set, so
        ' positions follow the widths the controls have at this point.
        OrganizzaTabella()
        VisualizzaVoci()
        ' Ticks saved by the Working Groups, Bibliography or Main menu buttons come back here. The
        ' restore runs after VisualizzaVoci, because VisualizzaVoci sets every row's text back to
        ' black.
        If DiagnosticState.TickedCodes <> Nothing Then Ripristina_Selezione()
        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' QAY11.txt lists one row index per line from a search. Each listed row is turned green
        ' and marked, while its column 1 colour is left as it is.
        If DiagnosticState.FromSearch = True Then
            FileOpen(2, "QAY11.txt", OpenMode.Input)
            Dim Riga As Integer = 0
            Do While Not EOF(2)
                Riga = LineInput(2)
                DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Riga).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Only black rows lose their column 1 value, so rows restored at 116 keep their ticks.
            For I = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black Then DGVsintomi.Rows(I).Cells(1).Value = Nothing
            Next I
        End If
        ' After a search, the grid scrolls to the row that DiagnosticState.ResultRow names;
        ' otherwise it scrolls to the top.
        If DiagnosticState.FromSearch = True Then DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow Else DGVsintomi.FirstDisplayedScrollingRowIndex = 0
    End Sub

    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        ' Red rows are headings. A click on any column of a red row opens that heading's text and
        ' never ticks the row.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then
            Try
                Dim NomeLibro As String = Nothing
                Dim Carattere As String = Nothing
                ' The file name is built from the heading text. Starting at character 2, digits
                ' and dots are collected until another character appears. A heading "A11.2
                ' Headache…" gives "11.2", which becomes "A11.2.rtf".
                For I = 2 To 20
                    Carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, I, 1)
                    Select Case Carattere
                        Case "0" To "9"
                            NomeLibro += Carattere
                        Case "."
                            NomeLibro += Carattere
                        Case Else
                            Exit For
                    End Select
                Next I
                NomeLibro = "A" & NomeLibro
                Me.Visible = False
                Dim libro As New ZLibro
                libro.RTBLibro.LoadFile(NomeLibro & ".rtf")
                libro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
            Exit Sub
        End If
        ' Clicks on column 2 are ignored.
        If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
            If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                ' A row is ticked only when it is black and has text. Rows past the end of Y11.txt
                ' stay empty.
                If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                        DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                        DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                    End If
                Else
                    ' This branch is reached by an unticked row that is not black, which in
                    ' practice is a DimGray row.
                    Beep()
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            Else
                ' Unticking clears the mark and turns the text black. Column 1 keeps its green
                ' colour but shows nothing.
                DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' ContaA counts, for each ticked row, the slots whose letter is "A" and whose code equals the
    ''' row's column 2. Ticking row 24 while "24" is loaded under "A" gives 1.
    ''' </summary>
    Private Sub SelezionaA()
        ContaA = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                ' Only 91 slots are compared.
                For J = 0 To 90
                    If ListaLettere(J) = "A" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then ContaA += 1
                    End If
                Next J
            End If
        Next I
    End Sub

    Private Sub SelezionaB()
        ContaB = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaLettere(J) = "B" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then ContaB += 1
                    End If
                Next J
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Only green rows are reset, so grey and red rows keep their colours.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(I).Cells(1).Value = Nothing
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
            End If
        Next I
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' This appends to the shared Diagnoses array at index DiagnosisCount. AZZERAVECCHIO must reset
    ''' both before a new run of checks.
    ''' </summary>
    Private Sub AggiungiDiagnosi(ByVal aVoce As String)
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = aVoce
        DiagnosticState.DiagnosisCount += 1
    End Sub

    ''' <summary>
    ''' Every slot is cleared first so that letters from a longer earlier set do not linger. Then
    ''' each character of Lettere fills one slot: "ABBB" gives A, B, B, B in slots 0 to 3.
    ''' </summary>
    Private Sub VettoreLettere(ByVal Lettere As String)
        For I = 0 To 90
            ListaLettere(I) = Nothing
        Next I
        For I = 0 To Lettere.Length - 1
            ListaLettere(I) = Mid(Lettere, I + 1, 1)
        Next I
    End Sub

    ''' <summary>
    ''' "05070809" gives "05", "07", "08" and "09" in slots 0 to 3, read two characters at a time
    ''' from positions 1, 3, 5 and 7.
    ''' </summary>
    Private Sub VettoreCodici(ByVal Codici As String)
        Dim K As Integer = 1
        For I = 0 To 140
            ListaCodici(I) = Nothing
        Next I
        ' The loop runs Codici.Length times, twice the number of codes. Later slots get "" from
        ' Mid past the end, and "" has no letter, so it never counts.
        For I = 0 To Codici.Length - 1
            ListaCodici(I) = Mid(Codici, K, 2)
            K += 2
        Next I
        ' Counting happens here, on whatever letters are loaded, so VettoreLettere must run before
        ' VettoreCodici.
        SelezionaA()
        SelezionaB()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim nuovo As New Contatti
        nuovo.LblChairman.Text = "Working group for Appendix disorders and criteria:" & vbCrLf & "Chairman: J. Doe" & vbCrLf & "[The Netherlands]" & vbCrLf & "j.doe@mail.example"
        nuovo.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' This concatenates the codes of the green rows in row order, so rows 24 and 26 give
        ' "2426". The restore depends on that order.
        DiagnosticState.TickedCodes = Nothing
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(I).Cells(2).Value
            End If
        Next I
        Me.Visible = False
        Dim LIBRO As New ZLibro
        LIBRO.RTBLibro.LoadFile("Working Groups.rtf")
        LIBRO.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' K walks through TickedCodes while the rows are scanned in order. With "2426", row 24 matches
    ''' the pair at position 1, then row 26 matches the pair at position 3. A code with no matching
    ''' row stalls every later match.
    ''' </summary>
    Private Sub Ripristina_Selezione()
        Dim K As Integer = 1
        For I = 0 To DGVsintomi.Rows.Count - 1
            If Mid(DiagnosticState.TickedCodes, K, 2) = DGVsintomi.Rows(I).Cells(2).Value Then
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(I).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(I).Cells(1).Value = Chr(252)
                K += 2
            End If
        Next I
        ' Clearing TickedCodes means the ticks come back only once.
        DiagnosticState.TickedCodes = Nothing
    End Sub

    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        Dim n As Integer = 0
        ' Green rows include ticks that came from a search or from a restore.
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then n += 1
        Next I
        If n > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' This centres the help label over the button: with a button 100 wide at Left 200 and
            ' help 160 wide, Left = 200 - 30 = 170.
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
    ''' The choice of message rests only on whether any row is green.
    ''' </summary>
    Private Function NessunaDiagnosi() As String
        Dim Conta As Integer = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then Conta += 1
        Next I
        If Conta = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim nuovo As New Hide
        nuovo.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        DiagnosticState.TickedCodes = Nothing
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(I).Cells(2).Value
            End If
        Next I
        Me.Visible = False
        Dim LIBRO As New ZLibro
        LIBRO.RTBLibro.LoadFile("BA11.rtf")
        LIBRO.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        ' After a search the form closes straight back to the caller; otherwise a new Ricerca
        ' opens first. This form closes in both cases.
        If Not DiagnosticState.FromSearch Then
            Dim nuovo As New Ricerca
            nuovo.ShowDialog()
        End If
        Close()
    End Sub

    ''' <summary>
    ''' All 201 slots of Diagnoses are cleared along with the count.
    ''' </summary>
    Private Sub AZZERAVECCHIO()
        DiagnosticState.DiagnosisCount = 0
        For I = 0 To 200
            DiagnosticState.Diagnoses(I) = Nothing
        Next I
    End Sub

    ''' <summary>
    ''' The four checks each append at most one diagnosis. With none, DiagnosiT gets the message
    ''' from NessunaDiagnosi; otherwise DiagnosiT opens without its label being set here.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        AZZERAVECCHIO()
        VerificaA11_2_4()
        VerificaA11_2_5()
        VerificaA11_3_5()
        VerificaA11_5_3()
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim nuovoA As New DiagnosiT
            nuovoA.LblDiagnosi.Text = NessunaDiagnosi()
            nuovoA.ShowDialog()
        Else
            Dim nuovoB As New DiagnosiT
            nuovoB.ShowDialog()
        End If
    End Sub

    Private Sub VerificaA11_2_4()
        VettoreLettere("ABBB")
        VettoreCodici("05070809")
        ' Each check needs its single "A" row ticked and at least two "B" rows. Ticking 24, 26 and
        ' 28 for "24262728" gives ContaA = 1 and ContaB = 2, which lists A11.3.5.
        If ContaB >= 2 And ContaA = 1 Then AggiungiDiagnosi("A11.2.4 Headache attributed to upper cervical radiculopathy")
    End Sub

    Private Sub VerificaA11_2_5()
        VettoreLettere("ABBB")
        VettoreCodici("14161718")
        If ContaB >= 2 And ContaA = 1 Then AggiungiDiagnosi("A11.2.5 Headache attributed to cervical myofascial pain")
    End Sub

    Private Sub VerificaA11_3_5()
        VettoreLettere("ABBB")
        VettoreCodici("24262728")
        If ContaB >= 2 And ContaA = 1 Then AggiungiDiagnosi("A11.3.5 Headache attributed to heterophoria or heterotropia")
    End Sub

    Private Sub VerificaA11_5_3()
        VettoreLettere("ABBBB")
        VettoreCodici("3436373839")
        If ContaB >= 2 And ContaA = 1 Then AggiungiDiagnosi("A11.5.3 Headache attributed to disorder of the nasal mucosa, turbinates or septum")
    End Sub

    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
            Me.Cursor = Cursors.No
        Else
            ' Black, red and green rows show the hand cursor. DimGray rows show No.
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
    ''' The buttons sit in one row, 8 px apart, starting at the grid's left edge and 52 px above the
    ''' form's bottom. BHide is kept 10 px from the right edge.
    ''' </summary>
    Private Sub OrganizzaTabella()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132
        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        Button5.Left = Button4.Left + Button4.Width + 8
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
    ''' Indice keeps TickedCodes only when it reopens a form of the caller's type. This form stays
    ''' hidden after Indice returns.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(I).Cells(2).Value
            End If
        Next I
        Dim nuovo As New Indice
        Me.Visible = False
        nuovo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Every row is first set to black on Gainsboro, and the two files then mark rows by index.
    ''' </summary>
    Private Sub VisualizzaVoci()
        Dim Riga As Integer = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(I).Cells(0).Style.BackColor = Color.Gainsboro
        Next I
        FileOpen(1, "ZA11.txt", OpenMode.Input)
        Do While Not EOF(1)
            ' Val turns a line without a leading number into 0, so such a line greys row 0.
            Riga = Val(LineInput(1))
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)
        ' AA11.txt is read after ZA11.txt, so a row listed in both ends up red.
        FileOpen(7, "AA11.txt", OpenMode.Input)
        Do While Not EOF(7)
            Riga = LineInput(7)
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub

End Class
