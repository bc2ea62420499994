' Runs a criteria checklist for the trigeminal autonomic cephalalgias. The form loads one
' criterion per grid row from 3.txt, tags each row with a two-character hex id, colours rows
' listed in Z3.txt grey and those in A3.txt red, and lets the user tick black rows. On Diagnosis,
' VariabiliDiagnosi clears the flags and the result list. Each Chiusura routine then loads a
' letter table and an id table; loading the ids recounts the ticked rows per letter into Sintomo1
' and a1 to a5, and the routine either records a result through Ricerca2 or sets a flag that later
' routines read. Ticks survive trips to other forms as concatenated ids in
' DiagnosticState.TickedCodes, which LeggiIndice reads back on load.
Imports App

''' <summary>
''' Caratteristicadiagnosi and Idcaratteristicadiagnosi are parallel arrays: slot k of the first
''' holds a group letter and slot k of the second holds the two-character row id that letter applies
''' to. Each Chiusura routine refills both before it tests anything.
''' </summary>
Public Class Trigemino
    'Dimensiona l'array string delle caratteristiche della diagnosi. Il numero va incrementato 
    'di 1 rispetto al numero effettivo di termini usati per la diagnosi (es. per 31 termini: 
    '0..30, che corrisponde a 31).
    Dim Caratteristicadiagnosi(90) As String
    'Dimensiona l'array string delle Id delle caratteristiche della diagnosi.
    'Attenzione che anche qui il moltiplicatore è doppio rispetto al numero di 
    'caratteristiche. Incrementare sempre di una unita.
    Dim Idcaratteristicadiagnosi(140) As String
    'Variabile per calcoli relativi ad alcuni criteri delle cefalee
    Dim Sintomo1 As Integer = 0
    ''' <summary>
    ''' Ticked-row counts for letters B, C, D, E and F of the current table, in that order; Sintomo1
    ''' counts letter A. Each is zeroed and recomputed by its Conta routine whenever
    ''' IdCaratteristicadiagnosi1 runs, so they only describe the last table loaded.
    ''' </summary>
    Dim a1 As Integer = 0
    Dim a2 As Integer = 0
    Dim a3 As Integer = 0
    Dim a4 As Integer = 0
    Dim a5 As Integer = 0
    'Variabili per decidere della diagnosi
    Dim A As Boolean = False
    ''' <summary>
    ''' Flags shared across the Chiusura routines and cleared by VariabiliDiagnosi on each Diagnosis
    ''' click. Full matches set A, Asuncta, D, Suna or C, which let subtype routines accept the
    ''' parent instead of their own A row. Partial matches set B, BBis, Bsuncta or PROBABILE, which
    ''' Chiusura16 reads.
    ''' </summary>
    Dim B As Boolean = False
    Dim Suna As Boolean = False
    Dim C As Boolean = False
    Dim D As Boolean = False
    Dim PROBABILE As Boolean = False
    Dim BBis As Boolean = False
    Dim Asuncta As Boolean = False
    Dim Bsuncta As Boolean = False

    ''' <summary>
    ''' ParosHem is set when 3.2 is met and is read by Chiusura7 and Chiusura8.
    ''' </summary>
    Dim ParosHem As Boolean = False
    ''' <summary>
    ''' Read only in the Load handler, where False makes it add the grid rows.
    ''' </summary>
    Dim RigheAggiunte As Boolean = False

    ''' <summary>
    ''' Builds the grid and restores its state. The order matters: rows must exist before 3.txt
    ''' fills them, and TrattaOggettiRossi must reset colours before LeggiIndice or QA3.txt paint
    ''' rows green.
    ''' </summary>
    Private Sub Trigemino_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IdRiga As String = Nothing
        RidimensionaMaschera()
        DiagnosticState.InitializeTexts()
        If RigheAggiunte = False Then
            ' Adds 113 empty rows (0 to 112). 3.txt must have no more lines than this, or the fill
            ' loop below indexes past the last row.
            For i = 0 To 112
                DGVsintomi.Rows.Add()
            Next i
        End If
        'Così fissa come larghezza del pulsante quella della parola più lunga 
        'e non cambia con la lingua
        '*********************************
        Look.Text = DiagnosticState.LookupLabel
        '*********************************
        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel
        BHide.AutoSize = True
        LblMigraine.Text = "The Primary Headaches: Trigeminal autonomic cephalalgias"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"

        ' Second layout pass, run after the button texts are set, so widths that depend on the
        ' text (BHide is AutoSize) are current when the buttons are chained left to right.
        RidimensionaMaschera()
        DGVsintomi.Left = 20
        Label2.Top = 10
        ' Centres horizontally: for a form 900 wide and a label 500 wide, Left = (900 - 500) \ 2 =
        ' 200. LblMigraine is placed just below Label2.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' LblSfondo frames the grid as a background: 7 px wider on each side, 27 px above its top
        ' and 7 px below its bottom (34 - 27).
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7
        'Dichiara l'oggetto "My computer" in modo da poter chiamare la funzione 
        'FileSystem Object senza scrivere (MY) davanti
        'Lo usa per aprire e leggere un file qualsiasi
        Dim MioComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim TextReader As System.IO.StreamReader
        'Apre il file e aggiunge le informazioni al datagrid (attraverso la lettura riga x riga)
        '******************************************************************************************
        TextReader = MioComputer.FileSystem.OpenTextFileReader("3.txt")
        '******************************************************************************************
        Dim r = 0
        ' Row r gets line r of 3.txt in column 0 and its id in column 2. The id is Hex(r) padded
        ' to two characters, so row 10 gets "0A" and row 25 gets "19". These are the ids the
        ' Chiusura tables list and that TickedCodes stores.
        While TextReader.EndOfStream = False
            DGVsintomi.Rows(r).Cells(0).Value = TextReader.ReadLine()
            IdRiga = Hex(r)
            If IdRiga.Length = 1 Then IdRiga = "0" + IdRiga 'l'indice di riga deve avere due caratteri
            DGVsintomi.Rows(r).Cells(2).Value = IdRiga
            r = r + 1
        End While
        TextReader.Close()

        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Repaints the text colour of every row, so the ticks restored below keep their green.
        TrattaOggettiRossi()
        ' A non-empty TickedCodes holds the ids ticked before this form was last left.
        If DiagnosticState.TickedCodes <> Nothing Then LeggiIndice()


        ' When arriving from a search, each line of QA3.txt is a row index to show as ticked,
        ' whatever the row's colour. The String from LineInput is converted implicitly to Integer,
        ' so a non-numeric line throws.
        If DiagnosticState.FromSearch = True Then
            FileOpen(2, "QA3.txt", OpenMode.Input)
            Dim riga As Integer = 0
            While Not EOF(2)
                riga = LineInput(2)
                DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(riga).Cells(1).Value = Chr(252)
            End While
            FileClose(2)
        Else
            ' Otherwise clears the tick marker on every row still black, so column 1 agrees with
            ' the colours just restored.
            For i As Integer = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(i).Cells(1).Value = Nothing
                End If
            Next i
        End If
        If DiagnosticState.FromSearch = True Then
            ' ResultRow must be a valid row index.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Red rows act as links and all other rows as tick boxes. For a red row, the leading digits
    ''' and dots of its text (at most the first 20 characters) name an RTF file, so "3.1.1
    ''' Episodic..." loads "3.1.1.rtf". A failed load, such as a missing file, lands in the Catch,
    ''' which only makes the form visible again.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then
            'Inserisce un codice per l'apertura diretta del libro
            Try
                Dim Pagina As String = Nothing
                Dim PaginaL As String = Nothing
                For i = 1 To 20
                    PaginaL = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case PaginaL
                        Case "0" To "9"
                            Pagina = Pagina + PaginaL
                        Case "."
                            Pagina = Pagina + PaginaL
                        Case Else
                            Exit For
                    End Select
                Next i
                ' The form hides while the modal reader is open and reappears when it closes; the
                ' cell is deselected so no highlight remains.
                Me.Visible = False
                Dim ZLibro1 As New ZLibro
                ZLibro1.RTBLibro.LoadFile(Pagina + ".rtf")
                ZLibro1.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        Else
            ' Clicks in columns 0 and 1 toggle. An unticked black row with text becomes ticked
            ' (Chr(252) in column 1, green text). An unticked row of any other colour, such as
            ' grey, only beeps. A ticked row goes back to black with column 1 cleared. Clicks in
            ' other columns do nothing.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        'if per escludere gli oggetti senza codice
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                            'Cambia il colore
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
    ''' The six Conta routines differ only in letter and counter. For each ticked row (column 1
    ''' holds Chr(252)) they count the table slots 0 to 90 whose letter matches and whose id equals
    ''' the row's id. Letter A feeds Sintomo1; B, C, D, E and F feed a1 to a5. An id listed twice
    ''' under the same letter counts twice.
    ''' </summary>
    Private Sub ContaSintom1()
        Sintomo1 = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                Dim j As Integer = 0
                Do
                    If Caratteristicadiagnosi(j) = "A" Then
                        If Idcaratteristicadiagnosi(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Sintomo1 += 1
                        End If
                    End If
                    j = j + 1
                Loop Until j > 90
            End If
        Next
    End Sub
    Private Sub Contaa1()
        a1 = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                Dim j As Integer = 0
                Do
                    If Caratteristicadiagnosi(j) = "B" Then
                        If Idcaratteristicadiagnosi(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            a1 += 1
                        End If
                    End If
                    j = j + 1
                Loop Until j > 90
            End If
        Next
    End Sub
    Private Sub Contaa2()
        a2 = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                Dim j As Integer = 0
                Do
                    If Caratteristicadiagnosi(j) = "C" Then
                        If Idcaratteristicadiagnosi(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            a2 += 1
                        End If
                    End If
                    j = j + 1
                Loop Until j > 90
            End If
        Next
    End Sub
    Private Sub Contaa3()
        a3 = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                Dim j As Integer = 0
                Do
                    If Caratteristicadiagnosi(j) = "D" Then
                        If Idcaratteristicadiagnosi(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            a3 += 1
                        End If
                    End If
                    j = j + 1
                Loop Until j > 90
            End If
        Next
    End Sub
    Private Sub Contaa4()
        a4 = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                Dim j As Integer = 0
                Do
                    If Caratteristicadiagnosi(j) = "E" Then
                        If Idcaratteristicadiagnosi(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            a4 += 1
                        End If
                    End If
                    j = j + 1
                Loop Until j > 90
            End If
        Next
    End Sub
    Private Sub Contaa5()
        a5 = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                Dim j As Integer = 0
                Do
                    If Caratteristicadiagnosi(j) = "F" Then
                        If Idcaratteristicadiagnosi(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            a5 += 1
                        End If
                    End If
                    j = j + 1
                Loop Until j > 90
            End If
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Pongo come condizioni principali le diagnosi complesse, Cluster(SxBx) Paroxysmal(SxBx)
        'Short-lasting neuralgiformi(Sx) SUNA(SxBx) SUNCT(SxBx) Hemicrania(BCD) ProbableTACs
        Call VariabiliDiagnosi()
        ' Order matters. Later closures read flags set by earlier ones: A from Chiusura1, ParosHem
        ' from ChiusuraParosHem, Asuncta from Chiusura4, D from Chiusura9, Suna from Chiusura5
        ' and C from Chiusura6. Chiusura16 must stay last, because it only fires when nothing was
        ' recorded before it.
        Call Chiusura1() '3.1 Cluster Headache (SxBx)
        ' Each closure reloads both tables, so the Sintomo1 and a1 to a5 it tests reflect only its
        ' own ids; only the flags carry over between closures.
        Call Chiusura2() 'B e chiusura (Episodic Cluster)
        Call Chiusura3() 'B e chiusura (Chronic Cluster)
        Call ChiusuraParosHem() '3.2 ParoxysmalHemicrania
        Call Chiusura7() 'B e chiusura (EpisodicParoxC)
        Call Chiusura8() 'B e chiusura (Chronic Paroxc)
        Call Chiusura4() 'Short-lasting (SxBx)
        Call Chiusura9()  ' SUNCT (SxBx)
        Call Chiusura10() 'B e chiusura (EpisodicSunct) 
        Call Chiusura11() 'B e chiusura (ChronicSunct)
        Call Chiusura5() 'SUNA (SxBx)
        Call Chiusura12() 'B e chiusura (Episodic Suna)
        Call Chiusura13() 'B e chiusura (Chronic Suna)
        Call Chiusura6() 'Hemicrania (CB)
        Call Chiusura14() 'B e chiusura (HemicraniaRemitting)
        Call Chiusura15() 'B e chiusura (HemicraniaUnremitting)
        Call Chiusura16() 'A senza B e C
        ' DiagnosisCount is 0 when no closure called Ricerca2. The label then tells apart "nothing
        ' ticked" from "ticked but nothing met".
        If DiagnosticState.DiagnosisCount = 0 Then
            ' The label text is set only in this branch; when results were recorded, the dialog is
            ' shown as built.
            Dim DiagnosiT1 As New DiagnosiT
            DiagnosiT1.LblDiagnosi.Text = DiagnosiTrovata()
            DiagnosiT1.ShowDialog()
        Else
            Dim DiagnosiT1 As New DiagnosiT
            DiagnosiT1.ShowDialog()
        End If
    End Sub

    Private Sub BDeseleziona_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        'Qua azzero tutti i quadratini in verde azzerando i codici caratteristica
        For i = 0 To DGVsintomi.Rows.Count - 1
            ' Only green rows are reset, so grey and red rows keep their colour; the hover hint is
            ' hidden after the reset.
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the letter table. It clears slots 0 to 90, then writes one character of AirDati per
    ''' slot, so "AABBBBBCA" puts A in slots 0 and 1, B in 2 to 6, C in 7 and A in 8. A string
    ''' longer than 91 characters would run past the array. It must run before
    ''' IdCaratteristicadiagnosi1, which triggers the counting.
    ''' </summary>
    Private Sub Caratteristicadiagnosi1(ByVal AirDati As String)
        Dim k As Integer = 0
        Do
            Caratteristicadiagnosi(k) = Nothing
            k = k + 1
        Loop Until k > 90
        For i = 0 To AirDati.Length - 1
            'Di seguito funzione STRING DA UNA STRINGA
            'Mid ritorna una specifica parte di una stringa.
            'Mid(stringa, start, [length])
            'Dove la stringa è la stringa dalla quale mi ritorna la parte che gli compete
            'Start identifica la posizione iniziale del carattere dal quale mi prende la sottostringa
            'length definisce la lunghezza della sottostringa che voglio prendere a partire dalla posizione (start)
            Caratteristicadiagnosi(i) = Mid(AirDati, i + 1, 1)
        Next i
    End Sub
    ''' <summary>
    ''' Loads the id table two characters per slot (slot i takes characters 2i+1 and 2i+2) after
    ''' clearing slots 0 to 140, then recounts every group. The loop runs once per character, so
    ''' slots past half the length get empty strings; the matching letter slots are Nothing, so
    ''' those slots are not counted. Example: "1112" gives slot 0 = "11", slot 1 = "12", and slots 2
    ''' and 3 = "".
    ''' </summary>
    Private Sub IdCaratteristicadiagnosi1(ByVal AirDati As String)
        Dim posizione As Integer = 1
        Dim k As Integer = 0
        Do
            Idcaratteristicadiagnosi(k) = Nothing
            k = k + 1
        Loop Until k > 140
        For i = 0 To AirDati.Length - 1
            Idcaratteristicadiagnosi(i) = Mid(AirDati, posizione, 2)
            posizione = posizione + 2
        Next i
        ContaSintom1()
        Contaa1()
        Contaa2()
        Contaa3()
        Contaa4()
        Contaa5()
    End Sub

    ''' <summary>
    ''' Appends a result at DiagnosisCount and advances the count, so results keep the order of the
    ''' calls in Button1_Click; no duplicate check is made.
    ''' </summary>
    Private Sub Ricerca2(ByVal B As String)
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = B
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub

    ''' <summary>
    ''' Stores the ids of the green rows, in row order, as one string: rows 7 and 9 give "0709". It
    ''' then hides this form and opens Indice modally; this handler does not make the form visible
    ''' again.
    ''' </summary>
    Private Sub ApriIndice_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DiagnosticState.TickedCodes = Nothing
        Dim Indice1 As Indice
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
        Next i
        Indice1 = New Indice
        Me.Visible = False
        Indice1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Resets every shared flag so no result from an earlier click leaks into this one.
    ''' </summary>
    Private Sub VariabiliDiagnosi()
        A = False
        B = False
        Suna = False
        C = False
        D = False
        PROBABILE = False
        BBis = False
        Asuncta = False
        Bsuncta = False
        ParosHem = False
        '*****************
        DiagnosticState.DiagnosisCount = 0
        ' Clears slots 0 to 200, so Diagnoses must have at least 201 entries. Resetting
        ' DiagnosisCount makes each Diagnosis click rebuild the list from zero.
        For i As Integer = 0 To 200
            DiagnosticState.Diagnoses(i) = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' 3.1: the A ids are 03, 04 and 0D (rows 3, 4 and 13), the B ids 07 to 0B (rows 7 to 11) and
    ''' the C id 0C (row 12). All three A rows plus any B or C row record 3.1 and set A. All three A
    ''' rows alone, or two A rows with a B or C row, set BBis for 3.5.
    ''' </summary>
    Private Sub Chiusura1()
        Caratteristicadiagnosi1("AABBBBBCA")
        IdCaratteristicadiagnosi1("03040708090A0B0C0D")
        If Sintomo1 = 3 Then
            If a1 >= 1 Or a2 >= 1 Then
                Ricerca2("3.1 Cluster Headache") : A = True
            Else
                BBis = True
            End If
        Else
            If Sintomo1 = 2 And a1 >= 1 Then BBis = True 'B Solo Bis
            If Sintomo1 = 2 And a2 >= 1 Then BBis = True 'B Solo Bis
            If Sintomo1 = 3 And a1 = 0 Then BBis = True ' Bis solo
            If Sintomo1 = 3 And a2 = 0 Then BBis = True ' Bis solo
        End If
    End Sub

    ''' <summary>
    ''' Subtype rule shared by the routines marked "B e chiusura": the parent is met either through
    ''' the parent routine's flag or by ticking the subtype's own A row, and the single B row must
    ''' be ticked. Here the A id is 11 (row 17) and the B id is 12 (row 18).
    ''' </summary>
    Private Sub Chiusura2()
        'restano le condizioni B e C
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("1112")
        If (A = True Or Sintomo1 = 1) And a1 = 1 Then Ricerca2("3.1.1 Episodic Cluster Headache")
    End Sub

    ''' <summary>
    ''' Same rule, with A id 15 (row 21) and B id 16 (row 22).
    ''' </summary>
    Private Sub Chiusura3()
        'restano le condizioni B e C
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("1516")
        If (A = True Or Sintomo1 = 1) And a1 = 1 Then Ricerca2("3.1.2 Chronic Cluster Headache")
    End Sub

    ''' <summary>
    ''' 3.2: the A ids are 19, 1A, 23 and 24, the B ids 1D to 21 and the C id 22. All four A rows
    ''' plus any B or C row record 3.2 and set ParosHem. Three A rows with both a B row and the C
    ''' row set B for 3.5.
    ''' </summary>
    Private Sub ChiusuraParosHem()
        Caratteristicadiagnosi1("AABBBBBCAA")
        IdCaratteristicadiagnosi1("191A1D1E1F2021222324")
        If Sintomo1 = 4 Then 'Il Sintomo1 è solo la condizione "A"
            If a1 >= 1 Or a2 >= 1 Then
                Ricerca2("3.2 Paroxysmal Hemicrania") : ParosHem = True
            End If
        Else
            If Sintomo1 = 3 And (a1 >= 1 And a2 >= 1) Then B = True  'B Solo Bis
            If Sintomo1 = 4 And (a1 = 0 And a2 >= 1) Then B = True 'B Solo Bis
            If Sintomo1 = 4 And (a2 = 0 And a1 >= 1) Then B = True 'B Solo Bis
        End If
    End Sub
    ''' <summary>
    ''' Episodic 3.2: parent through ParosHem or id 28, plus id 29.
    ''' </summary>
    Private Sub Chiusura7()
        'restano le condizioni B e C
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("2829")
        If (ParosHem = True Or Sintomo1 = 1) And a1 = 1 Then Ricerca2("3.2.1 Episodic Paroxysmal Hemicrania")
    End Sub
    ''' <summary>
    ''' Chronic 3.2: parent through ParosHem or id 2C, plus id 2D.
    ''' </summary>
    Private Sub Chiusura8()
        'restano le condizioni B e C
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("2C2D")
        If (ParosHem = True Or Sintomo1 = 1) And a1 = 1 Then Ricerca2("3.2.2 Chronic Paroxysmal Hemicrania")
    End Sub

    ''' <summary>
    ''' 3.3: the A ids are 30, 31 and 38 and the B ids 33 to 37. Two A rows with a B row, or all
    ''' three A rows alone, set Bsuncta for 3.5.
    ''' </summary>
    Private Sub Chiusura4()
        Caratteristicadiagnosi1("AABBBBBA")
        IdCaratteristicadiagnosi1("3031333435363738")
        If Sintomo1 = 3 Then
            ' In a single-line If every statement after Then runs only when the condition holds,
            ' so Asuncta is set only together with the 3.3 result.
            If a1 >= 1 Then Ricerca2("3.3 Short-lasting unilateral neuralgiform headache attacks") : Asuncta = True
        End If
        If Sintomo1 = 2 And a1 >= 1 Then Bsuncta = True
        If Sintomo1 = 3 And a1 = 0 Then Bsuncta = True
    End Sub
    ''' <summary>
    ''' SUNCT needs both B ids 3E and 3F (a1 = 2) plus either id 3C or the 3.3 parent through
    ''' Asuncta. D then unlocks Chiusura10 and Chiusura11.
    ''' </summary>
    Private Sub Chiusura9()
        Caratteristicadiagnosi1("ABB")
        IdCaratteristicadiagnosi1("3C3E3F")
        If (Sintomo1 = 1 Or Asuncta = True) And a1 = 2 Then Ricerca2("3.3.1 SUNCT") : D = True
    End Sub
    ''' <summary>
    ''' Episodic SUNCT: parent through D or id 42, plus id 43.
    ''' </summary>
    Private Sub Chiusura10()
        'restano le condizioni B e C
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("4243")
        If (Sintomo1 = 1 Or D = True) And a1 = 1 Then Ricerca2("3.3.1.1 Episodic SUNCT")
    End Sub
    ''' <summary>
    ''' Chronic SUNCT: parent through D or id 46, plus id 47.
    ''' </summary>
    Private Sub Chiusura11()
        'restano le condizioni B e C
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("4647")
        If (Sintomo1 = 1 Or D = True) And a1 = 1 Then Ricerca2("3.3.1.2 Chronic SUNCT")
    End Sub

    Private Sub Chiusura5()
        Caratteristicadiagnosi1("ABB")
        IdCaratteristicadiagnosi1("4A4C4D")
        ' a1 = 1 means exactly one of 4C and 4D, so ticking both fails. Asuncta comes from
        ' Chiusura4, so this must run after it.
        If (Sintomo1 = 1 Or Asuncta = True) And a1 = 1 Then Ricerca2("3.3.2 SUNA") : Suna = True
    End Sub
    ''' <summary>
    ''' Episodic SUNA: parent through Suna from Chiusura5 or id 50, plus id 51.
    ''' </summary>
    Private Sub Chiusura12()
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("5051")
        If (Sintomo1 = 1 Or Suna = True) And a1 = 1 Then Ricerca2("3.3.2.1 Episodic SUNA")
    End Sub

    Private Sub Chiusura13()
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("5455")
        If (Sintomo1 = 1 Or Suna = True) And a1 = 1 Then Ricerca2("3.3.2.2 Chronic SUNA")
    End Sub


    ''' <summary>
    ''' 3.4: the A id is 59, the B ids 5C to 60, the C id 61 and the D id 62. Row 59 with 62 and any
    ''' B or C row records 3.4, sets C and exits, which skips the PROBABILE checks. Otherwise
    ''' PROBABILE is set when 59 is ticked and 62 is not but a B or C row is, or when 59 is unticked
    ''' and B, C and D rows are all ticked.
    ''' </summary>
    Private Sub Chiusura6()
        'Hemicrania
        Caratteristicadiagnosi1("ABBBBBCD")
        IdCaratteristicadiagnosi1("595C5D5E5F606162")
        If Sintomo1 = 1 Then
            If (a1 >= 1 Or a2 = 1) And a3 = 1 Then Ricerca2("3.4 Hemicrania continua") : C = True : Exit Sub
        End If
        If Sintomo1 = 0 And (a1 >= 1 And a2 = 1) And a3 = 1 Then PROBABILE = True  'B Solo Bis
        If Sintomo1 = 1 And (a1 = 0 And a2 = 1) And a3 = 1 Then PROBABILE = True ' Bis Solo
        If Sintomo1 = 1 And (a1 = 0 And a2 = 1) And a3 = 0 Then PROBABILE = True ' Bis Solo
        If Sintomo1 = 1 And (a1 >= 1 And a2 = 0) And a3 = 1 Then PROBABILE = True ' Bis Solo
        If Sintomo1 = 1 And (a1 >= 1 And a2 = 1) And a3 = 0 Then PROBABILE = True ' Bis Solo
        If Sintomo1 = 1 And (a1 >= 1 And a2 = 0) And a3 = 0 Then PROBABILE = True ' Bis Solo
    End Sub

    ''' <summary>
    ''' Remitting 3.4: parent through C or id 66, plus id 67. Ticking 67 without either sets
    ''' PROBABILE instead.
    ''' </summary>
    Private Sub Chiusura14()
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("6667")
        If (Sintomo1 = 1 Or C = True) And a1 = 1 Then
            Ricerca2("3.4.1 Hemicrania continua, remitting type")
        Else
            If a1 = 1 Then PROBABILE = True
        End If
    End Sub

    ''' <summary>
    ''' Unremitting 3.4: parent through C or id 6A, plus id 6B. Ticking 6B without either sets
    ''' PROBABILE instead.
    ''' </summary>
    Private Sub Chiusura15()
        Caratteristicadiagnosi1("AB")
        IdCaratteristicadiagnosi1("6A6B")
        If (Sintomo1 = 1 Or C = True) And a1 = 1 Then
            Ricerca2("3.4.2 Hemicrania continua, unremitting type")
        Else
            If a1 = 1 Then PROBABILE = True
        End If
    End Sub

    ''' <summary>
    ''' Besides the partial-match flags, ticking id 6E (row 110) on its own also leads to 3.5
    ''' through Sintomo1 = 1.
    ''' </summary>
    Private Sub Chiusura16()
        Caratteristicadiagnosi1("A")
        IdCaratteristicadiagnosi1("6E")
        If (Sintomo1 = 1 Or BBis = True Or B = True Or Bsuncta = True Or PROBABILE = True) And DiagnosticState.DiagnosisCount = 0 Then Ricerca2("3.5 Probable trigeminal autonomic cephalalgia")
    End Sub

    ''' <summary>
    ''' Shows the contact dialog modally with this form hidden, then shows this form again.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim Contatti1 As New Contatti
        Contatti1.LblChairman.Text = "Working group on trigeminal autonomic cephalalgias:" & vbCrLf & "Chairman: M Rossi" & vbCrLf & "[USA]" & vbCrLf & "chairman@tac-group.example"
        Contatti1.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Saves the ticks as ApriIndice_Click does before opening the working-groups page, so
    ''' LeggiIndice can restore them the next time this form loads.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DiagnosticState.TickedCodes = Nothing
        Dim ZLibro1 As ZLibro
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
        Next i
        Me.Visible = False
        ZLibro1 = New ZLibro
        ZLibro1.RTBLibro.LoadFile("Working Groups.rtf")
        ZLibro1.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Same tick saving before opening BTr.rtf in the reader.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        DiagnosticState.TickedCodes = Nothing
        Dim ZLibro1 As ZLibro
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
        Next i
        Me.Visible = False
        ZLibro1 = New ZLibro
        ZLibro1.RTBLibro.LoadFile("BTr.rtf")
        ZLibro1.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Hand cursor over text rows coloured black, red or green, which can be ticked, unticked or
    ''' opened; grey rows and rows without text get the No cursor.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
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
    ''' Chains the bottom buttons left to right, 8 px apart, starting at the grid's left edge:
    ''' Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, Button5, Look. All sit 52 px above
    ''' the form's bottom, and BHide is right-aligned 10 px from the right edge. Each Left depends
    ''' on the previous button's width, so widths must be final before this runs.
    ''' </summary>
    Private Sub RidimensionaMaschera()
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
    ''' Saves the ticks and opens the classification index modally; like ApriIndice_Click, it leaves
    ''' this form hidden afterwards.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing
        Dim Indice1 As Indice
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
        Next i
        Indice1 = New Indice
        Me.Visible = False
        Indice1.ShowDialog()
    End Sub

    Private Sub BHelp0_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BHelp0_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BHelp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.Click
        Me.Visible = False
        Dim ZLibro1 As New ZLibro
        ZLibro1.RTBLibro.LoadFile("3..rtf")
        ZLibro1.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Counts the green rows to pick the hint: a reset prompt in green when any exist, a notice in
    ''' red when none do. The hint is centred over the button: for a 100 px button at Left 200 and a
    ''' 300 px label, Left = 200 - (300 - 100) \ 2 = 100.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        Dim conta As Integer = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then conta = conta + 1
        Next i
        If conta > 0 Then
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

    Private Sub Button1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BDeseleziona_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Recolours every row in three passes: all black on Gainsboro, then rows listed in Z3.txt
    ''' grey, then rows listed in A3.txt red. A3.txt is read last, so a row listed in both files
    ''' ends red, and any earlier green is wiped.
    ''' </summary>
    Private Sub TrattaOggettiRossi()
        Dim riga As Integer = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next i
        FileOpen(1, "Z3.txt", OpenMode.Input)
        While Not EOF(1)
            ' Val turns a non-numeric line into row 0. The A3.txt lines below throw instead.
            riga = Val(LineInput(1))
            DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.DimGray
        End While
        FileClose(1)
        FileOpen(7, "A3.txt", OpenMode.Input)
        While Not EOF(7)
            riga = LineInput(7)
            DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.Red
        End While
        FileClose(7)
    End Sub

    Private Sub LblMigraine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim ZLibro1 As New ZLibro
        ZLibro1.RTBLibro.LoadFile("3..rtf")
        ZLibro1.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub LblMigraine_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub LblMigraine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Firebrick
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Restores ticks in one pass. The pointer into TickedCodes moves two characters only when the
    ''' current row matches, so codes must be in ascending row order, as the saving loops write
    ''' them. Example: "0709" ticks row 7, moves on to "09", then ticks row 9. TickedCodes is
    ''' cleared afterwards.
    ''' </summary>
    Private Sub LeggiIndice() 'Se passo dal main menu non eseguo la ricerca dell'indice in memoria
        Dim posizione As Integer = 1

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If Mid(DiagnosticState.TickedCodes, posizione, 2) = DGVsintomi.Rows(i).Cells(2).Value Then
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                posizione = posizione + 2
            End If
        Next
        DiagnosticState.TickedCodes = Nothing
    End Sub

    ''' <summary>
    ''' Called only when no result was recorded; it counts the green rows to pick between the two
    ''' messages.
    ''' </summary>
    Private Function DiagnosiTrovata() As String
        Dim conta As Integer = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                conta = conta + 1
            End If
        Next i
        If conta = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    Private Sub BHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim H As New Hide
        H.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Mano_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub Mano_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        If DiagnosticState.FromSearch = False Then
            Dim R As New Ricerca
            R.ShowDialog()
        End If
        ' Closes this form either way. The search dialog opens only when FromSearch is False.
        Me.Close()
    End Sub
End Class
