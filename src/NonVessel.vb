' Shows a grid of diagnostic criteria read from text files and lets the user tick them. On request
' it checks the ticked set against fixed criterion groups and stores each matching headache
' diagnosis in the shared DiagnosticState. On load the grid is filled from 7.txt, and each row
' gets a three-character hex code from its index. Rows are then coloured from Z7.txt and A7.txt,
' and ticks are restored from codes saved in DiagnosticState.TickedCodes or, after a search, from
' the row list in QA7.txt. Row colour carries state: black rows can be ticked, green rows are
' ticked, red rows open a reference document, and unticked rows of other colours beep when
' clicked. Each diagnosis check passes letters to CaricaLettere and then codes to CaricaCodici,
' which recounts the ticked rows per letter into A7count to F7count; the check then tests those
' counts.
Imports System.IO
Imports App

Public Class NonVessel
    ''' <summary>
    ''' Criterion letter for each of 91 slots (indexes 0 to 90), paired by index with CodiciRighe;
    ''' CaricaLettere rewrites it before every diagnosis check.
    ''' </summary>
    Dim LettereCriteri() As String = New String(90) {}
    ''' <summary>
    ''' Row codes for 141 slots (indexes 0 to 140), filled by CaricaCodici from a string of
    ''' three-character codes.
    ''' </summary>
    Dim CodiciRighe() As String = New String(140) {}
    ''' <summary>
    ''' Number of ticked rows whose code sits in a slot lettered A. A7count to F7count are all
    ''' recomputed together at the end of each CaricaCodici call, and only the diagnosis check that
    ''' made that call reads them.
    ''' </summary>
    Dim A7count As Integer = 0
    Dim B7count As Integer = 0
    Dim C7count As Integer = 0
    Dim D7count As Integer = 0
    Dim E7count As Integer = 0
    Dim F7count As Integer = 0
    ''' <summary>
    ''' Set when the 7.1 check passes, so the 7.1.x checks can accept it in place of their own A
    ''' count; Diagnosi7_2 plays the same part for 7.2.x. AzzeraDiagnosi clears both.
    ''' </summary>
    Dim Diagnosi7_1 As Boolean = False
    Dim Diagnosi7_2 As Boolean = False
    Dim RigheAggiunte As Boolean = False



    ''' <summary>
    ''' The order matters. Rows must exist before text and codes go in, and ColoraCefalee must run
    ''' before the ticks are restored, because it resets every row to black and the later steps
    ''' recolour the ticked rows green.
    ''' </summary>
    Private Sub NonVessel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim riga As String
        Dim K As Integer
        Dim computer As Microsoft.VisualBasic.Devices.Computer
        Dim reader As StreamReader

        ' Adds 261 rows (indexes 0 to 260) of height 25; 7.txt, Z7.txt, A7.txt and QA7.txt may
        ' only refer to row indexes in that range.
        If RigheAggiunte = False Then
            For S = 0 To 260
                DGVsintomi.Rows.Add()
                DGVsintomi.Rows(S).Height = 25
            Next
        End If


        ' Set_position runs before the button captions are set below, so its spacing uses the
        ' widths the buttons have at this moment.
        Set_position()


        'Caricamento lingue
        DiagnosticState.InitializeTexts()

        LblMigraine.Text = "The Secondary Headaches: Headache attributed to non-vascular intracranial disorder"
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

        ' Centres the label with integer division; for a form 1000 pixels wide and a label 600
        ' wide, Left becomes 200.
        Label2.Left = (Me.Width - Label2.Width) \ 2


        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height


        DGVsintomi.Rows(0).Cells(0).Selected = 0

        ' LblSfondo frames the grid: 7 pixels wider on each side, 27 pixels above and 7 below (34
        ' minus 27). For an 800 by 500 grid at left 20 and top 132, the frame is 814 by 534 at
        ' left 13 and top 105.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34

        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7


        computer = New Microsoft.VisualBasic.Devices.Computer
        ' Each line of 7.txt becomes the text of the row with the same index, starting at row 0,
        ' so the file may hold at most as many lines as rows were added.
        reader = computer.FileSystem.OpenTextFileReader("7.txt")
        K = 0
        Do While reader.EndOfStream = False


            DGVsintomi.Rows(K).Cells(0).Value = reader.ReadLine
            ' The row code is the row index in hexadecimal, padded to three characters. Row 10
            ' gives "A", then "00A"; row 26 gives "1A", then "01A"; row 260 gives "104", which
            ' stays unchanged. TickedCodes and CaricaCodici compare against these codes.
            riga = Hex(K)
            If Len(riga) = 1 Then riga = "00" & riga
            If Len(riga) = 2 Then riga = "0" & riga
            DGVsintomi.Rows(K).Cells(2).Value = riga
            'inserimento riga 

            K += 1
        Loop
        reader.Close()

        LblSelect.Text = DiagnosticState.SelectHint

        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height

        '***************************************************************
        'Se è stata selezionato almeno un  diagnostic criteria tornando 
        ' ad una pagina precedente,ricarica la situzione precedente della diagnosi

        '--------------------------------
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True


        ' With wrapping on, this resizes every row to fit its wrapped text, replacing the fixed
        ' height of 25 set when the rows were added.
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        '----------

        '*************************************************************
        'COLORE RIGHE A SECONDA DEL TIPO DI CEFALEA (da 0 in poi )
        '*************************************************************

        ColoraCefalee()
        '***************************************************************
        'CARICAMENTO CODICI 
        '***************************************************************

        If DiagnosticState.TickedCodes <> Nothing Then MemCod1()

        '*************************************************************


        If DiagnosticState.FromSearch = True Then
            ' After a search, QA7.txt lists row indexes one per line. Each listed row gets green
            ' text and Chr(252) in cell 1, while cell 1 keeps its current colour.
            FileOpen(2, "QA7.txt", OpenMode.Input)
            K = 0
            While (EOF(2) = False)

                ' LineInput returns a string, and the assignment converts it to an integer, so
                ' each line must hold only a row number.
                K = LineInput(2)
                DGVsintomi.Rows(K).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(K).Cells(1).Value = Chr(252)


            End While
            FileClose(2)
        Else '----------------------
            ' Without a search, black rows lose any tick in cell 1. Rows that MemCod1 has just
            ' restored are green and keep theirs.
            For M = 0 To DGVsintomi.Rows.Count - 1

                If DGVsintomi.Rows(M).Cells(0).Style.ForeColor = Color.Black Then DGVsintomi.Rows(M).Cells(1).Value = Nothing

            Next
        End If

        '*************************************************************
        'POSIZIONE  se viene selezionato qualcosa
        '*************************************************************
        If DiagnosticState.FromSearch = True Then
            ' ResultRow must name an existing row, or setting the scroll position throws.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Restores ticks from DiagnosticState.TickedCodes, a concatenation of three-character row
    ''' codes, then clears it so the same codes are not applied twice. The scan passes over the rows
    ''' once and moves forward in the string only on a match. The codes must therefore be in
    ''' ascending row order, as the save loops in the button handlers build them. For "00400A", row
    ''' 4 matches at position 1, then position 4 reads "00A" and matches row 10.
    ''' </summary>
    Private Sub MemCod1()


        ' ****************************************************
        '****A ricostruisce le code##  selezionati*********'
        '********************************************
        Dim Posizione As Integer
        Posizione = 1
        For K = 0 To DGVsintomi.Rows.Count - 1
            ' If a code matches no row, the position never moves past it, so none of the codes
            ' after it can match either.
            If Mid(DiagnosticState.TickedCodes, Posizione, 3) = DGVsintomi.Rows(K).Cells(2).Value Then


                DGVsintomi.Rows(K).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(K).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(K).Cells(1).Value = Chr(252)
                Posizione = Posizione + 3

            End If
        Next
        DiagnosticState.TickedCodes = Nothing
        '********************************************************'
    End Sub

    ''' <summary>
    ''' Counts ticked rows (cell 1 holding Chr(252)) whose code appears in a slot lettered A. Each
    ''' ticked row is compared with all 91 slots, so a code listed twice under A would count twice.
    ''' SelectB to SelectF repeat this for their own letter and counter.
    ''' </summary>
    Sub SelectA()
        Dim ik As Integer
        A7count = 0
        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(1).Value = Chr(252) Then

                For ik = 0 To 90
                    If LettereCriteri(ik) = "A" Then
                        If CodiciRighe(ik) = DGVsintomi.Rows(K).Cells(2).Value Then A7count += 1


                    End If
                Next

            End If

        Next
    End Sub

    Sub SelectB()
        Dim ik As Integer
        B7count = 0
        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(1).Value = Chr(252) Then

                For ik = 0 To 90
                    If LettereCriteri(ik) = "B" Then
                        If CodiciRighe(ik) = DGVsintomi.Rows(K).Cells(2).Value Then B7count += 1


                    End If
                Next

            End If

        Next
    End Sub

    Sub SelectC()
        Dim ik As Integer
        C7count = 0
        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(1).Value = Chr(252) Then

                For ik = 0 To 90
                    If LettereCriteri(ik) = "C" Then
                        If CodiciRighe(ik) = DGVsintomi.Rows(K).Cells(2).Value Then C7count += 1


                    End If
                Next

            End If

        Next
    End Sub

    Sub SelectD()
        Dim ik As Integer
        D7count = 0
        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(1).Value = Chr(252) Then

                For ik = 0 To 90
                    If LettereCriteri(ik) = "D" Then
                        If CodiciRighe(ik) = DGVsintomi.Rows(K).Cells(2).Value Then D7count += 1


                    End If
                Next

            End If

        Next
    End Sub

    Sub SelectE()
        Dim ik As Integer
        E7count = 0
        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(1).Value = Chr(252) Then

                For ik = 0 To 90
                    If LettereCriteri(ik) = "E" Then
                        If CodiciRighe(ik) = DGVsintomi.Rows(K).Cells(2).Value Then E7count += 1


                    End If
                Next

            End If

        Next
    End Sub

    Sub SelectF()
        Dim ik As Integer
        F7count = 0
        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(1).Value = Chr(252) Then

                For ik = 0 To 90
                    If LettereCriteri(ik) = "F" Then
                        If CodiciRighe(ik) = DGVsintomi.Rows(K).Cells(2).Value Then F7count += 1


                    End If
                Next

            End If

        Next
    End Sub

    ''' <summary>
    ''' The nth letter names the criterion group of the nth code passed to CaricaCodici. The letter
    ''' string may hold at most 91 letters. Slots past its length stay Nothing and therefore never
    ''' match a letter.
    ''' </summary>
    Sub CaricaLettere(ByVal lettere As String)
        Dim ik As Integer
        For ik = 0 To 90
            LettereCriteri(ik) = Nothing


        Next
        ' Letter ik+1 of the string goes to slot ik; a string longer than 91 letters runs past the
        ' array and throws.
        For ik = 0 To lettere.Length - 1


            LettereCriteri(ik) = Mid(lettere, ik + 1, 1)
        Next
    End Sub

    ''' <summary>
    ''' Splits the string into three-character row codes, aligned by position with the letters in
    ''' LettereCriteri. For example, "00400500600800900A" gives "004", "005", "006", "008", "009" and "00A".
    ''' Paired with "ABBCCC", 004 counts as A; 005 and 006 count as B; the last three count as C.
    ''' </summary>
    Sub CaricaCodici(ByVal codici As String)
        Dim ik As Integer
        Dim i As Integer


        ' i is the 1-based start of the next three-character code in the string, and it moves
        ' forward by 3 for each slot.
        i = 1
        For ik = 0 To 140
            CodiciRighe(ik) = Nothing
        Next


        ' The loop runs once per character, so the codes string may be at most 141 characters
        ' long. Slots past the last whole code take Mid's result for positions beyond the string.
        ' Their letter slots are Nothing, so they never add to a count.
        For ik = 0 To codici.Length - 1

            CodiciRighe(ik) = Mid(codici, i, 3)

            i = i + 3

        Next
        ' The six counts are recomputed only here, so callers must pass the letters to CaricaLettere
        ' before passing the codes to CaricaCodici. Otherwise the counts are built from the previous
        ' letters.
        SelectA()
        SelectB()
        SelectC()
        SelectD()
        SelectE()
        SelectF()

    End Sub

    ''' <summary>
    ''' Stores the text at index DiagnosisCount and advances the count. Nothing here stops the same
    ''' text from being stored twice, and the size of the Diagnoses array limits how many can be
    ''' stored in one run.
    ''' </summary>
    Sub Memorizza1(ByVal risultato1 As String)

        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = risultato1
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1


    End Sub

    ''' <summary>
    ''' Diagnoses must hold at least 201 entries, because this loop clears indexes 0 to 200.
    ''' </summary>
    Private Sub AzzeraDiagnosi()


        ' Resetting the count makes Memorizza1 write from index 0 again on the next run.
        DiagnosticState.DiagnosisCount = 0
        Diagnosi7_1 = False
        Diagnosi7_2 = False

        For i = 0 To 200
            DiagnosticState.Diagnoses(i) = Nothing
        Next

    End Sub


    ''' <summary>
    ''' Red rows open a document instead of being ticked; on other rows, only clicks in columns 0
    ''' and 1 toggle the tick.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick


        Dim I As Integer

        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then

            Try


                Dim Numero As String
                Dim Carattere As String
                Numero = Nothing
                Carattere = Nothing
                ' Collects the leading digits and dots of the row text, stopping at the first
                ' other character or after 20 characters. For "7.1.1 Headache ..." this yields
                ' "7.1.1", and the file "7.1.1.rtf" is opened.
                For I = 1 To 20
                    Carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, I, 1)
                    Select Case Carattere
                        Case "0" To "9"
                            Numero = Numero + Carattere
                        Case "."
                            Numero = Numero + Carattere
                        Case Else
                            Exit For

                    End Select


                Next



                ' The form is hidden while the modal reader is open and shown again after it
                ' closes.
                Me.Visible = 0

                Dim FormLibro1 As New ZLibro()

                FormLibro1.RTBLibro.LoadFile(Numero & ".rtf")


                FormLibro1.ShowDialog()

                Me.Visible = 1

                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

            Catch
                ' Any failure, such as a missing or unreadable document, lands here; the form is
                ' made visible again and the click has no other effect.
                Me.Visible = 1
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

            End Try

        Else

            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    ' Only black rows with text can be ticked; ticking turns the text in both
                    ' cells green.
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then


                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen

                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = 0
                        End If
                    Else
                        ' An unticked row whose colour is neither black nor red, such as a DimGray
                        ' row from Z7.txt, beeps and stays unticked.
                        Beep()

                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = 0


                    End If

                Else


                    ' Clicking a ticked row clears its tick and turns its text black, so it can be
                    ' ticked again.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black

                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = 0
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Saves the green rows' codes into TickedCodes in row order, the format MemCod1 reads. It then
    ''' shows the bibliography document modally with this form hidden. Button3 and Button5 save the
    ''' codes the same way.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim I As Integer

        DiagnosticState.TickedCodes = Nothing

        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(I).Cells(2).Value
        Next
        Me.Visible = 0
        Dim FormLibro1 As New ZLibro()
        FormLibro1.RTBLibro.LoadFile("B7.rtf")
        FormLibro1.ShowDialog()
        Me.Visible = 1


    End Sub

    ''' <summary>
    ''' Saves the ticked codes as Button4 does, then shows the working-groups document with this
    ''' form hidden.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


        Dim I As Integer

        DiagnosticState.TickedCodes = Nothing

        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(I).Cells(2).Value
        Next
        Me.Visible = 0
        Dim FormLibro1 As New ZLibro()
        FormLibro1.RTBLibro.LoadFile("Working Groups.rtf")

        FormLibro1.ShowDialog()
        Me.Visible = 1

    End Sub

    ''' <summary>
    ''' Fills the contact form's label with fixed working-group text and shows it modally; the help
    ''' label is hidden on return.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Visible = 0

        Dim FormContatti As New Contatti

        FormContatti.LblChairman.Text = "Working group on headache attributed to non-vascular intracranial disorder." & vbCrLf &
                                "Chairman: AB Sample" & vbCrLf &
                                "[USA]" & vbCrLf &
                                "chair.person@workgroup.example"


        FormContatti.ShowDialog()


        Me.Visible = 1
        LblHelp.Visible = 0
    End Sub

    ''' <summary>
    ''' Unticks every green row and turns it black, the same end state as clicking each ticked row
    ''' in turn.
    ''' </summary>
    Private Sub BDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        Dim J As Integer
        For J = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(J).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(J).Cells(1).Value = Nothing
                DGVsintomi.Rows(J).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = 0
    End Sub

    ''' <summary>
    ''' Rows with black, red or green text get the hand cursor, since those colours react to clicks.
    ''' Empty rows and rows of other colours get the No cursor.
    ''' </summary>
    Private Sub DGVsintomi_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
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

    Private Sub DGVsintomi_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Saves the ticked codes like the other navigation buttons, then hides this form and opens the
    ''' index modally. The form is not made visible again here.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim I As Integer


        DiagnosticState.TickedCodes = Nothing

        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(I).Cells(2).Value
        Next
        Dim FormIndice1 As New Indice
        Me.Visible = 0
        FormIndice1.ShowDialog()

    End Sub

    ''' <summary>
    ''' Lays out the bottom bar from left to right with 8-pixel gaps: Button1, BDeseleziona,
    ''' Button2, Button3, Button4, BHelp0, Button5, Look. The bar sits 52 pixels above the form's
    ''' bottom edge, and BHide sits 10 pixels from the right edge. For example, Button1 at left 20
    ''' and 100 pixels wide puts BDeseleziona at 128.
    ''' </summary>
    Private Sub Set_position()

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
    ''' The order of these checks matters. DiagnosisPQ013 sets Diagnosi7_1 before the 7.1.x checks, which
    ''' accept it in place of their own A criterion. DiagnosisPQ017 does the same with Diagnosi7_2 for the
    ''' 7.2.x checks. AzzeraDiagnosi must run first so that flags and results from an earlier click do
    ''' not carry over.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        AzzeraDiagnosi()

        DiagnosisPQ013()
        DiagnosisPQ0136()
        DiagnosisAQ014()
        DiagnosisAQ015()
        DiagnosisAQ016()

        DiagnosisPQ017()
        DiagnosisPQ0174()
        DiagnosisAQ01()
        DiagnosisAQ017()

        DiagnosisAQ022()
        DiagnosisAQ02()
        DiagnosisAQ03()
        DiagnosisAQ036()
        DiagnosisAQ038()
        DiagnosisAQ05()

        DiagnosisAQ058()
        DiagnosisPQ0586()
        DiagnosisAQ0586()
        DiagnosisAQ06()
        DiagnosisAQ07()

        DiagnosisAQ080()

        DiagnosisPQ08()
        DiagnosisAQ081()
        DiagnosisPQ09()

        DiagnosisAQ091()

        DiagnosisAQ0910()


        ' With no stored diagnosis, the result form shows TestoDiagnosi's message. Otherwise the
        ' form is shown without its label being set here, and the stored diagnoses remain in
        ' DiagnosticState.
        If DiagnosticState.DiagnosisCount = 0 Then

            Dim FormDiagnosis As New DiagnosiT
            FormDiagnosis.LblDiagnosi.Text = TestoDiagnosi()
            FormDiagnosis.ShowDialog()

        Else

            Dim FormDiagnosis As New DiagnosiT
            FormDiagnosis.ShowDialog()

        End If


    End Sub

    ''' <summary>
    ''' Code 004 is A, 005 and 006 are B, and 008, 009 and 00A are C. The check passes only when
    ''' 004, both B rows and at least two C rows are ticked, and it then sets Diagnosi7_1.
    ''' </summary>
    Private Sub DiagnosisPQ013()      '7.1 Headache attributed to increased cerebrospinal fluid (CSF) pressure
        CaricaLettere("ABBCCC")
        CaricaCodici("00400500600800900A")


        If A7count = 1 Then


            If B7count = 2 Then


                If C7count >= 2 Then

                    Memorizza1("7.1 Headache attributed to increased cerebrospinal fluid (CSF) pressure")
                    Diagnosi7_1 = True


                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' No A letter is loaded, so A7count is 0 and is not tested. The check passes when 010 and 011
    ''' are both ticked, together with either 013 or one of 015 and 016.
    ''' </summary>
    Private Sub DiagnosisPQ0136()      '7.1.1 Headache attributed to idiopathic intracranial hypertension (IIH)
        CaricaLettere("BBCDD")
        CaricaCodici("010011013015016")


        If B7count = 2 Then


            If C7count = 1 Or D7count >= 1 Then

                Memorizza1("7.1.1 Headache attributed to idiopathic intracranial hypertension (IIH)")


            End If


        End If

    End Sub


    ''' <summary>
    ''' Needs 01A (A) or the 7.1 flag, plus 01B (B), plus either 01D (C) or one of 01F and 020 (D).
    ''' </summary>
    Private Sub DiagnosisAQ014()      '7.1.2 Headache attributed to intracranial hypertension secondary to metabolic, toxic or hormonal cause
        CaricaLettere("ABCDD")
        CaricaCodici("01A01B01D01F020")


        If A7count = 1 Or Diagnosi7_1 = True Then


            If B7count = 1 Then


                If C7count = 1 Or D7count >= 1 Then

                    Memorizza1("7.1.2 Headache attributed to intracranial hypertension secondary to metabolic, toxic or ormonal cause")


                End If


            End If
        End If

    End Sub


    ''' <summary>
    ''' The letters ACBBB put 025 under C and 027, 028 and 029 under B. The check needs 024 or the
    ''' 7.1 flag, at least two of the B rows, and 025.
    ''' </summary>
    Private Sub DiagnosisAQ015()      '7.1.3 Headache attributed to intracranial hypertension secondary to chromosomal disorder
        CaricaLettere("ACBBB")
        CaricaCodici("024025027028029")


        If A7count = 1 Or Diagnosi7_1 = True Then


            If B7count >= 2 And C7count = 1 Then

                Memorizza1("7.1.3 Headache attributed to intracranial hypertension secondary to chromosomal disorder")


            End If


        End If

    End Sub


    ''' <summary>
    ''' Code 02D is A and 02E is D. The check needs A or the 7.1 flag, 02E, and either 030 (B) or
    ''' one of 032 and 033 (C).
    ''' </summary>
    Private Sub DiagnosisAQ016()      '7.1.4 Headache attributed to intracranial hypertension secondary to hydrocephalus
        CaricaLettere("ADBCC")
        CaricaCodici("02D02E030032033")


        If A7count = 1 Or Diagnosi7_1 = True Then


            If (B7count = 1 Or C7count >= 1) And D7count = 1 Then

                Memorizza1("7.1.4 Headache attributed to intracranial hypertension secondary to hydrocephalus")


            End If


        End If

    End Sub

    ''' <summary>
    ''' Both 039 and 03A are lettered A, so either one satisfies A7count &gt;= 1, and 03B is
    ''' required. A pass sets Diagnosi7_2 for the 7.2.x checks.
    ''' </summary>
    Private Sub DiagnosisPQ017()      '7.2 Headache attributed to low cerebrospinal fluid (CSF) pressure
        CaricaLettere("AAB")
        CaricaCodici("03903A03B")

        If A7count >= 1 Then
            If B7count = 1 Then

                Memorizza1("7.2 Headache attributed to low cerebrospinal fluid (CSF) pressure")
                Diagnosi7_2 = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Needs 03F or the 7.2 flag, and both 040 and 041.
    ''' </summary>
    Private Sub DiagnosisPQ0174()      '7.2.1 Post dural puncture headache
        CaricaLettere("ABB")
        CaricaCodici("03F040041")

        If A7count = 1 Or Diagnosi7_2 = True Then

            If B7count = 2 Then


                Memorizza1("7.2.1 Post dural puncture headache")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Needs 045 or the 7.2 flag, and both 046 and 047.
    ''' </summary>
    Private Sub DiagnosisAQ01()      '7.2.2 Cerebrospinal fluid (CSF) fistula headache
        CaricaLettere("ABB")
        CaricaCodici("045046047")

        If A7count = 1 Or Diagnosi7_2 = True Then

            If B7count = 2 Then


                Memorizza1("7.2.2 Cerebrospinal fluid (CSF) fistula headache")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Needs 04B or the 7.2 flag, and either 04C or 04D.
    ''' </summary>
    Private Sub DiagnosisAQ017()      '7.2.3 Headache attributed to spontaneous intracranial hypotension
        CaricaLettere("ABB")
        CaricaCodici("04B04C04D")

        If A7count = 1 Or Diagnosi7_2 = True Then

            If B7count >= 1 Then


                Memorizza1("7.2.3 Headache attributed to spontaneous intracranial hypotension")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the 7.1.x and 7.2.x checks, the 7.3.x checks take no flag from this parent, and each
    ''' needs its own A row. This one needs 052 and any of 054 to 056.
    ''' </summary>
    Private Sub DiagnosisAQ022()      '7.3 Headache attributed to non-infectious inflammatory intracranial disease
        CaricaLettere("ABBB")
        CaricaCodici("052054055056")

        If A7count = 1 Then


            If B7count >= 1 Then


                Memorizza1("7.3 Headache attributed to non-infectious inflammatory intracranial disease")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Code 05B is A, 05D is B, 05F and 060 are C, and 061 is D. Together the three tests pass
    ''' whenever 05B and at least one of 05F, 060 or 061 are ticked. The second test covers C or D
    ''' alone, and the first and third cover both, so B never changes the outcome. Each Exit Sub
    ''' keeps the diagnosis from being stored twice.
    ''' </summary>
    Private Sub DiagnosisAQ02()      '7.3.1 Headache attributed to neurosarcoidosis
        CaricaLettere("ABCCD")
        CaricaCodici("05B05D05F060061")


        If A7count = 1 Then


            If B7count = 1 And (C7count >= 1 Or D7count = 1) Then

                Memorizza1("7.3.1 Headache attributed to neurosarcoidosis")
                Exit Sub

            End If
            ' And binds tighter than Or, so this reads (C >= 1 And D = 0) Or (C = 0 And D = 1),
            ' which means exactly one of the C and D groups is ticked.
            If C7count >= 1 And D7count = 0 Or C7count = 0 And D7count = 1 Then

                Memorizza1("7.3.1 Headache attributed to neurosarcoidosis")
                Exit Sub


            End If
            If B7count = 0 And (C7count >= 1 And D7count = 1) Then
                Memorizza1("7.3.1 Headache attributed to neurosarcoidosis")


            End If


        End If
    End Sub

    ''' <summary>
    ''' Same structure as 7.3.1, with 066 as A, 068 as B, 06A and 06B as C, and 06C as D. It passes
    ''' whenever 066 and at least one of 06A, 06B or 06C are ticked.
    ''' </summary>
    Private Sub DiagnosisAQ03()   '7.3.2 Headache attributed to aseptic (non-infectious) meningitis
        CaricaLettere("ABCCD")
        CaricaCodici("06606806A06B06C")


        If A7count = 1 Then


            If B7count = 1 And (C7count >= 1 Or D7count = 1) Then

                Memorizza1("7.3.2 Headache attributed to aseptic (non-infectious) meningitis")

                Exit Sub

            End If
            If C7count >= 1 And D7count = 0 Or C7count = 0 And D7count = 1 Then
                Memorizza1("7.3.2 Headache attributed to aseptic (non-infectious) meningitis")
                Exit Sub


            End If
            If B7count = 0 And (C7count >= 1 And D7count = 1) Then

                Memorizza1("7.3.2 Headache attributed to aseptic (non-infectious) meningitis")

            End If


        End If
    End Sub

    ''' <summary>
    ''' Needs 071 and any of 073 to 075.
    ''' </summary>
    Private Sub DiagnosisAQ036()      '7.3.3 Headache attributed to other (non-infectious) inflammatory intracranial disease
        CaricaLettere("ABBB")
        CaricaCodici("071073074075")

        If A7count = 1 And B7count >= 1 Then


            Memorizza1("7.3.3 Headache attributed to other (non-infectious) inflammatory intracranial disease")

        End If
    End Sub

    ''' <summary>
    ''' Needs 07A and any of 07C to 07E.
    ''' </summary>
    Private Sub DiagnosisAQ038()      '7.3.4 Headache attributed to lymphocytic hypophysitis
        CaricaLettere("ABBB")
        CaricaCodici("07A07C07D07E")

        If A7count = 1 And B7count >= 1 Then


            Memorizza1("7.3.4 Headache attributed to lymphocytic hypophysitis")

        End If
    End Sub

    ''' <summary>
    ''' Needs 082, any of 085 to 087, and 088.
    ''' </summary>
    Private Sub DiagnosisAQ05()      '7.3.5 Syndrome of transient headache and neurological deficits with cerebrospinal fluid lymphocytosis (HANDL)
        CaricaLettere("ABBBC")
        CaricaCodici("082085086087088")

        If A7count = 1 And B7count >= 1 And C7count = 1 Then


            Memorizza1("7.3.5 Syndrome of transient headache and neurological deficits with cerebrospinal fluid lymphocytosis (HANDL)")

        End If
    End Sub

    ''' <summary>
    ''' Needs 090 and any of 092 to 094.
    ''' </summary>
    Private Sub DiagnosisAQ058()      '7.4 Headache attributed to intracranial neoplasia
        CaricaLettere("ABBB")
        CaricaCodici("090092093094")

        If A7count = 1 And B7count >= 1 Then

            Memorizza1("7.4 Headache attributed to intracranial neoplasia")


        End If
    End Sub

    ''' <summary>
    ''' Code 099 is A, 09B is B, 09D and 09E are C, and 0A0 to 0A3 are D. The check passes with A
    ''' plus at least two of the B, C and D groups, and ElseIf stores the diagnosis once even when
    ''' all three hold. Example: with 099, 09E and 0A2 ticked, A=1, C=1 and D=1, so the third branch
    ''' stores it.
    ''' </summary>
    Private Sub DiagnosisPQ0586()      '7.4.1 Headache attributed to intracranial neoplasm
        CaricaLettere("ABCCDDDD")
        CaricaCodici("09909B09D09E0A00A10A20A3")

        If A7count = 1 And B7count = 1 And C7count >= 1 Then

            Memorizza1("7.4.1 Headache attributed to intracranial neoplasm")

        ElseIf A7count = 1 And B7count = 1 And D7count >= 1 Then

            Memorizza1("7.4.1 Headache attributed to intracranial neoplasm")

        ElseIf A7count = 1 And D7count >= 1 And C7count >= 1 Then

            Memorizza1("7.4.1 Headache attributed to intracranial neoplasm")

        End If


    End Sub


    ''' <summary>
    ''' Needs 0A8, 0AA, and either 0AC or 0AD.
    ''' </summary>
    Private Sub DiagnosisAQ0586()      '7.4.1.1 Headache attributed to colloid cyst of the third ventricle
        CaricaLettere("ABCC")
        CaricaCodici("0A80AA0AC0AD")

        If A7count = 1 And B7count = 1 And C7count >= 1 Then


            Memorizza1("7.4.1.1 Headache attributed to colloid cyst of the third ventricle")

        End If
    End Sub

    ''' <summary>
    ''' Code 0B2 is A, 0B4 is B, 0B6 and 0B7 are C, and 0B8 is D. The check passes with A plus two
    ''' of the three groups.
    ''' </summary>
    Private Sub DiagnosisAQ06()      '7.4.2 Headache attributed to carcinomatous meningitis
        CaricaLettere("ABCCD")
        CaricaCodici("0B20B40B60B70B8")

        If A7count = 1 And B7count = 1 And C7count >= 1 Then

            Memorizza1("7.4.2 Headache attributed to carcinomatous meningitis")

        ElseIf A7count = 1 And B7count = 1 And D7count = 1 Then

            Memorizza1("7.4.2 Headache attributed to carcinomatous meningitis")

        ElseIf A7count = 1 And D7count = 1 And C7count >= 1 Then

            Memorizza1("7.4.2 Headache attributed to carcinomatous meningitis")

        End If

    End Sub

    ''' <summary>
    ''' Code 0BD is A, 0BF is B, 0C1 and 0C2 are C, and 0C4 to 0C6 are D. The check passes with A
    ''' plus two of the three groups.
    ''' </summary>
    Private Sub DiagnosisAQ07()      '7.4.3 Headache attributed to hypothalamic or pituitary hyper or hyposecretion
        CaricaLettere("ABCCDDD")
        CaricaCodici("0BD0BF0C10C20C40C50C6")

        If A7count = 1 And B7count = 1 And C7count >= 1 Then

            Memorizza1("7.4.3 Headache attributed to hypothalamic or pituitary hyper or hyposecretion")

        ElseIf A7count = 1 And B7count = 1 And D7count >= 1 Then

            Memorizza1("7.4.3 Headache attributed to hypothalamic or pituitary hyper or hyposecretion")

        ElseIf A7count = 1 And D7count >= 1 And C7count >= 1 Then

            Memorizza1("7.4.3 Headache attributed to hypothalamic or pituitary hyper or hyposecretion")

        End If

    End Sub

    ''' <summary>
    ''' Needs 0CB and at least two of 0CD, 0CE and 0CF.
    ''' </summary>
    Private Sub DiagnosisAQ080()      '7.5 Headache attributed to intrathecal injection
        CaricaLettere("ABBB")
        CaricaCodici("0CB0CD0CE0CF")

        If A7count = 1 And B7count >= 2 Then


            Memorizza1("7.5 Headache attributed to intrathecal injection")


        End If
    End Sub

    ''' <summary>
    ''' Needs 0D4 and both 0D6 and 0D7. The 7.6.1 and 7.6.2 checks below do not use this result.
    ''' </summary>
    Private Sub DiagnosisPQ08()    '7.6 Headache attributed to epileptic seizure
        CaricaLettere("ABB")
        CaricaCodici("0D40D60D7")

        If A7count = 1 Then


            If B7count = 2 Then


                Memorizza1("7.6 Headache attributed to epileptic seizure")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs 0DC, 0DE, and either 0E0 or 0E1.
    ''' </summary>
    Private Sub DiagnosisAQ081()      '7.6.1 Ictal epileptic headache
        CaricaLettere("ABCC")
        CaricaCodici("0DC0DE0E00E1")

        If A7count = 1 And B7count = 1 And C7count >= 1 Then


            Memorizza1("7.6.1 Ictal epileptic headache")

        End If
    End Sub


    ''' <summary>
    ''' Needs 0E6 and both 0E8 and 0E9.
    ''' </summary>
    Private Sub DiagnosisPQ09()     '7.6.2 Post-ictal headache
        CaricaLettere("ABB")
        CaricaCodici("0E60E80E9")


        If A7count = 1 Then


            If B7count = 2 Then


                Memorizza1("7.6.2 Post-ictal headache")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Code 0EE is A, 0F1 and 0F2 are B, 0F4 to 0F6 are C, and 0F7 is D. The check passes with A
    ''' plus two of the three groups.
    ''' </summary>
    Private Sub DiagnosisAQ091()     '7.7 Headache attributed to Chiari malformation type 1 (CM1)
        CaricaLettere("ABBCCCD")
        CaricaCodici("0EE0F10F20F40F50F60F7")

        If A7count = 1 And B7count >= 1 And C7count >= 1 Then

            Memorizza1("7.7 Headache attributed to Chiari malformation type 1 (CM1)")

        ElseIf A7count = 1 And B7count >= 1 And D7count = 1 Then

            Memorizza1("7.7 Headache attributed to Chiari malformation type 1 (CM1)")

        ElseIf A7count = 1 And D7count = 1 And C7count >= 1 Then

            Memorizza1("7.7 Headache attributed to Chiari malformation type 1 (CM1)")

        End If
    End Sub

    ''' <summary>
    ''' Code 0FC is A, 0FE is B, 100 and 101 are C, 102 is D, and 103 is E. The six branches cover
    ''' every pair from B, C, D and E, so the check passes with A plus any two of those four groups
    ''' and stores the diagnosis once.
    ''' </summary>
    Private Sub DiagnosisAQ0910()     '7.8 Headache attributed to other non-vascular intracranial disorder
        CaricaLettere("ABCCDE")
        CaricaCodici("0FC0FE100101102103")

        If A7count = 1 And B7count = 1 And C7count >= 1 Then

            Memorizza1("7.8 Headache attributed to other non-vascular intracranial disorder")

        ElseIf A7count = 1 And B7count = 1 And D7count = 1 Then

            Memorizza1("7.8 Headache attributed to other non-vascular intracranial disorder")

        ElseIf A7count = 1 And B7count = 1 And E7count = 1 Then

            Memorizza1("7.8 Headache attributed to other non-vascular intracranial disorder")

        ElseIf A7count = 1 And C7count >= 1 And D7count = 1 Then

            Memorizza1("7.8 Headache attributed to other non-vascular intracranial disorder")

        ElseIf A7count = 1 And C7count >= 1 And E7count = 1 Then

            Memorizza1("7.8 Headache attributed to other non-vascular intracranial disorder")

        ElseIf A7count = 1 And D7count = 1 And E7count = 1 Then

            Memorizza1("7.8 Headache attributed to other non-vascular intracranial disorder")

        End If
    End Sub

    ''' <summary>
    ''' Resets every row to black text on Gainsboro, greys the rows listed in Z7.txt, then reddens
    ''' those in A7.txt, so a row listed in both ends up red. A failure, such as a missing file or a
    ''' row number outside the grid, ends the colouring silently and leaves the rows coloured so
    ''' far.
    ''' </summary>
    Private Sub ColoraCefalee()
        Try
            Dim I As Integer
            Dim linea As String
            Dim row As Integer

            row = 0

            For I = 0 To DGVsintomi.Rows.Count - 1
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
                DGVsintomi.Rows(I).Cells(0).Style.BackColor = Color.Gainsboro
            Next

            FileOpen(1, "Z7.txt", OpenMode.Input)


            While Not EOF(1)

                linea = LineInput(1)

                ' Val reads the leading number of the line, so "12" and "12 x" both give 12, and a
                ' line without a number gives 0.
                row = Val(linea)

                DGVsintomi.Rows(row).Cells(0).Style.ForeColor = Color.DimGray

            End While

            FileClose(1)
            FileOpen(7, "A7.txt", OpenMode.Input)


            While Not EOF(7)

                linea = LineInput(7)

                ' Here the line is converted directly to an integer, so it must hold only a
                ' number; anything else throws into the Catch.
                row = linea

                DGVsintomi.Rows(row).Cells(0).Style.ForeColor = Color.Red

            End While

            FileClose(7)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the same document as BHelp0, with this form hidden while the document is shown.
    ''' </summary>
    Private Sub LblMigraine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.Click
        Me.Visible = 0
        Dim FormLibro1 As New ZLibro()
        FormLibro1.RTBLibro.LoadFile("7..rtf")
        FormLibro1.ShowDialog()
        Me.Visible = 1
    End Sub

    ''' <summary>
    ''' Hovering paints the title green and shows the hand cursor; leaving restores Firebrick and
    ''' the default cursor. The button hover and leave handlers below work the same way, with black
    ''' as the resting colour.
    ''' </summary>
    Private Sub LblMigraine_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseHover

        LblMigraine.ForeColor = Color.ForestGreen

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub LblMigraine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseLeave

        LblMigraine.ForeColor = Color.Firebrick

        Me.Cursor = Cursors.Default


    End Sub

    Private Sub Button1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover

        Button1.ForeColor = Color.ForestGreen

        Me.Cursor = Cursors.Hand


    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave

        Button1.ForeColor = Color.Black

        Me.Cursor = Cursors.Default


    End Sub

    Private Sub Button2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseHover

        Button2.ForeColor = Color.ForestGreen

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub Button2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave

        Button2.ForeColor = Color.Black

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen


        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub Button3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen


        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen


        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BDeseleziona_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black


        Me.Cursor = Cursors.Default

        ' The help label that the hover handler shows is hidden again when the pointer leaves.
        LblHelp.Visible = 0
    End Sub

    ''' <summary>
    ''' Counts the green rows to choose the help text: a green hint when there are ticks to clear, a
    ''' red one when there are none. The label is centred over the button; for a button at left 300
    ''' and 100 wide and a label 160 wide, Left is 300 - 30 = 270.
    ''' </summary>
    Private Sub BDeseleziona_mouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen

        Me.Cursor = Cursors.Hand
        Dim NumeroSelezionati As Integer = 0


        For I = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then

                NumeroSelezionati = NumeroSelezionati + 1

            End If
        Next
        If NumeroSelezionati > 0 Then


            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - (LblHelp.Width - BDeseleziona.Width) \ 2
            LblHelp.ForeColor = Color.ForestGreen
            LblHelp.Visible = 1

        Else
            LblHelp.Text = "No diagnostic criteria to reset"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - (LblHelp.Width - BDeseleziona.Width) \ 2
            LblHelp.ForeColor = Color.Red
            LblHelp.Visible = 1

        End If


    End Sub

    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Me.Visible = 0
        Dim FormLibro1 As New ZLibro()
        FormLibro1.RTBLibro.LoadFile("7..rtf")
        FormLibro1.ShowDialog()
        Me.Visible = 1
    End Sub

    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen

        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Picks the message shown when no diagnosis was stored: one when no rows are green, another
    ''' when some rows are green but no check passed.
    ''' </summary>
    Private Function TestoDiagnosi() As String


        Dim NumeroSelezionati As Integer = 0

        For I = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then NumeroSelezionati = NumeroSelezionati + 1

        Next
        If NumeroSelezionati = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If

    End Function

    ''' <summary>
    ''' Hides this form while the Hide dialog is open modally, then shows it again.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click

        Me.Visible = False

        Dim FormHide As New Hide
        FormHide.ShowDialog()

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' The search screen opens only when this form shows no search result. In either case this form then closes.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click

        Me.Visible = 0

        If DiagnosticState.FromSearch = False Then

            Dim FormRicerca As New Ricerca

            FormRicerca.ShowDialog()

        End If

        Me.Close()

    End Sub
End Class
