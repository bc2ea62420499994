' Runs the tension-type headache diagnosis form, where the user ticks symptom rows and gets
' matching classification labels. Each grid row holds symptom text read from 2.txt, a mark in cell
' 1 and a two-character hex code in cell 2. The colour of cell 0 is the row's state: Black can be
' ticked, ForestGreen is ticked, Red opens a document, and DimGray is refused. For a diagnosis,
' each check loads a letter pattern with SearchSymp and a code list with SearchCode. SearchCode
' recounts the ticked rows per criterion letter, and the check appends its label to
' DiagnosticState. Ticked codes are saved to DiagnosticState.TickedCodes before leaving for other
' windows and are restored on the next load.
Imports App

Public Class Tensive
    ''' <summary>
    ''' ListaSintomi and ListaCodici are read as parallel arrays: slot J pairs a criterion letter
    ''' with the row code that counts toward it. SearchSymp and SearchCode refill both before each
    ''' check.
    ''' </summary>
    Private ListaSintomi(0 To 90) As String
    Private ListaCodici(0 To 140) As String
    ' VARIABILI DI DIAGNOSI:
    Dim CriteriA_C As Integer = 0
    Dim CriteriB_C As Integer = 0
    Dim CriteriC_C As Integer = 0
    Dim CriteriD_C As Integer = 0
    Dim CriteriE_C As Integer = 0
    Dim CriteriF_C As Integer = 0
    ''' <summary>
    ''' InfrequentTension, FrequentTension and ChronicTension record a full match of 2.1, 2.2 or 2.3
    ''' in the current run, and each one lets its two subtype checks treat criterion A as met.
    ''' </summary>
    Dim InfrequentTension As Boolean = False
    Dim FrequentTension As Boolean = False
    Dim ChronicTension As Boolean = False
    ''' <summary>
    ''' The Probabile flags record near misses of 2.1, 2.2 and 2.3, and each one on its own is
    ''' enough for the matching 2.4.x result.
    ''' </summary>
    Dim ProbabileInfreq As Boolean = False
    Dim ProbabileFreq As Boolean = False
    Dim ProbabileChro As Boolean = False
    Dim GrigliaCaricata As Boolean = False
    ' ----------------------------------------------------------FORM_LOAD------------------------------------------------------------------
    Private Sub Tensive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load builds the grid in a fixed order: rows, captions, text and codes from 2.txt,
        ' colours, saved ticks, search marks and then the scroll position. Later steps overwrite
        ' colours set by earlier ones, so reordering them changes what the user sees.
        Dim CodiceRiga As String = Nothing
        Dim I As Integer
        ' Button_Setting runs here and again further down, after the captions are set, because its
        ' positions are chained from widths that the new captions and BHide's AutoSize can change.
        Call Button_Setting()
        ' The texts are initialised before any DiagnosticState label is read below.
        Call DiagnosticState.InitializeTexts()
        If Not GrigliaCaricata Then
            ' These 81 rows (0 to 80) are the fixed capacity. The lines of 2.txt, the indexes in
            ' QA2.txt, Z2.txt and A2.txt, and ResultRow must all fall within it, or indexing the
            ' row throws.
            For R As Integer = 0 To 80
                DGVsintomi.Rows.Add()
            Next
        End If
        ' -------------------btn languague translation
        Look.Text = DiagnosticState.LookupLabel
        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel
        ' With AutoSize on, BHide's width follows its caption, and the second Button_Setting call
        ' uses that width to keep BHide 10 pixels from the right edge.
        BHide.AutoSize = True

        LblMigraine.Text = "The Primary Headaches: Tension-type headache"
        PB1.Text = "The International Classification of Headache Disorders, 3rd edition"
        ' -----------------------------PER CENTRARE LE LABEL AL CENTRO DELLA FINESTRA
        PB1.Left = (Width - PB1.Width) \ 2 ' anche saper dividere x 2 con il "\"
        PB1.Top = 10
        LblMigraine.Left = (Width - LblMigraine.Width) \ 2
        ' The subtitle is centred the same way and sits directly under the title.
        LblMigraine.Top = PB1.Top + PB1.Height
        ' -----------------------------------------------------------------------
        '
        DGVsintomi.Rows(0).Cells(0).Selected = False ' la prima cella viene de-selezionata
        ' ----------------------------------------------------------IMPOSTAZIONI DEL DATAGRIDVIEW  
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7
        ' --------------------------------------------------------LEGGO IL FILE_TXT E CARICO LE RIGHE DEL DGV CON I SINTOMI
        Dim Miofile As System.IO.StreamReader
        Dim MyComputer As Microsoft.VisualBasic.Devices.Computer
        MyComputer = New Microsoft.VisualBasic.Devices.Computer
        ' 2.txt is read line by line from the working directory, so line N becomes the text of row
        ' N, and rows past the last line keep empty cells.
        Miofile = MyComputer.FileSystem.OpenTextFileReader("2.txt")
        I = 0
        Do While Miofile.EndOfStream <> True
            DGVsintomi.Rows(I).Cells(0).Value = Miofile.ReadLine
            ' Each row's code is its index in hexadecimal, padded to two characters: row 11 gives
            ' "B" and then "0B", while row 80 gives "50". The code strings in the Diag_ checks
            ' name rows by these codes.
            CodiceRiga = Hex(I)
            If CodiceRiga.Length = 1 Then CodiceRiga = "0" & CodiceRiga
            DGVsintomi.Rows(I).Cells(2).Value = CodiceRiga
            I = I + 1
        Loop
        Miofile.Close()
        ' -----------------------------------------------------IMPOSTAZIONI "LblSelect"
        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height
        ' ----------------------------------------------------------IMPOSTO LO SPAZIO DI TESTO DEI RECORD DEL DGVsintomi
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Call Button_Setting()
        ' -------------------------------------------------------------------------------------
        Call Colora_Righe()
        ' Visual Basic treats an empty string as equal to Nothing here, so rows are restored only
        ' when at least one code was saved.
        If DiagnosticState.TickedCodes <> Nothing Then Ripristina_Selezione()
        ' MOSTRA I SINTOMI GIA SELEZIONATI, RICAVANDOLI DAL FILE QA2.TXT
        If DiagnosticState.FromSearch Then
            ' QA2.txt holds one row index per line, and each listed row is shown ticked and green.
            ' A blank or non-numeric line throws when it is assigned to the Integer.
            FileOpen(2, "QA2.txt", OpenMode.Input)
            Dim ReadValue As Integer = 0
            Do Until EOF(2)
                ReadValue = LineInput(2)
                DGVsintomi.Rows(ReadValue).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(ReadValue).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Outside a search result, marks left on Black rows are cleared so that a mark only
            ' stays on a coloured row.
            For I = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(I).Cells(1).Value = Nothing
                End If
            Next
        End If
        ' ----------------------------------------------------------------------------------------------
        If DiagnosticState.FromSearch Then
            ' ResultRow must be a valid row index here, or the assignment throws.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If
        ' QUESTA ISTRUZIONE SERVE A COLLOCARE IN "PRIMA POSIZIONE VISIBILE" LA RIGA DEL DGVsintomi CHE CONTIENE L'ULTIMO SINTOMO SELEZIONATO DA MEMORIA
    End Sub
    ' -----------------------------------------------------------MOUSCLICK SU DGVsintomi
    Private Sub DGVsintomi_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        ' A Red row opens a document instead of toggling. Any other row toggles only when column 0
        ' or 1 is clicked, and its colour and its mark always change together.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                ' An empty mark cell means the row is unticked. Only a Black row with text can be
                ' ticked, and any other colour beeps and stays unticked.
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen ' *C O N D I Z I O N E*
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                        End If
                    Else
                        Beep()
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                    End If
                Else
                    ' Clicking a marked row unticks it and returns it to Black.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        Else
            ' -----------------------------------------------------------MOUSCLICK_SU_TESTO_DI_COLORE_ROSSO
            Try
                ' The document name is the leading run of digits and dots in the row text, scanned
                ' up to 20 characters. For example, "2.1.1 Infrequent" gives "2.1.1", so
                ' "2.1.1.rtf" is loaded. Past the end of the text Mid returns an empty string,
                ' which falls to Case Else and ends the scan.
                Dim ScriveLibroDaValoreCella As String = Nothing
                Dim RiconLibro As String = Nothing
                For I = 1 To 20
                    RiconLibro = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, I, 1)
                    Select Case RiconLibro
                        Case "0" To "9"
                            ScriveLibroDaValoreCella = ScriveLibroDaValoreCella & RiconLibro
                        Case "."
                            ScriveLibroDaValoreCella = ScriveLibroDaValoreCella & RiconLibro
                        Case Else
                            Exit For
                    End Select
                Next
                ' This form is hidden while the document window is modal. If the file fails to
                ' load, the Catch only restores visibility and the selection, and no window is
                ' shown.
                Visible = False
                Dim FinestraLibro As New ZLibro
                FinestraLibro.RTBLibro.LoadFile(ScriveLibroDaValoreCella & ".rtf")
                FinestraLibro.ShowDialog()
                Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If

    End Sub
    ' ------------------------------------SUB VARIE
    Private Sub Conta_CriteriA()
        ' registra quanti sintomi di un determinato CriteriA sono stati selezionati:
        CriteriA_C = 0
        ' A row counts when its mark is Chr(252) and its code in cell 2 appears in ListaCodici at
        ' a slot whose ListaSintomi letter is A. Row codes are unique, so a code listed once adds
        ' at most 1, and with the 2.1 lists CriteriA_C ranges from 0 to 2. Only the mark is read
        ' here, not the colour.
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaSintomi(J) = "A" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then
                            CriteriA_C = CriteriA_C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub Conta_CriteriB()
        ' The B to F counters repeat the count with their own letter, and a letter absent from the
        ' current pattern leaves its counter at 0.
        CriteriB_C = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaSintomi(J) = "B" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then
                            CriteriB_C = CriteriB_C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub Conta_CriteriC()
        CriteriC_C = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaSintomi(J) = "C" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then
                            CriteriC_C = CriteriC_C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub Conta_CriteriE()
        CriteriE_C = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaSintomi(J) = "E" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then
                            CriteriE_C = CriteriE_C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub Conta_CriteriF()
        CriteriF_C = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaSintomi(J) = "F" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then
                            CriteriF_C = CriteriF_C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub BDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        ' Only ForestGreen rows are cleared, so Red and DimGray rows keep their colour. The hover
        ' tooltip is hidden as well.
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(I).Cells(1).Value = Nothing
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub
    Private Sub SearchSymp(ByVal Sintomi As String)
        ' Each character takes one slot, so "AABBBBCC" puts A in slots 0 and 1, B in 2 to 5 and C
        ' in 6 and 7. Every slot is cleared first so that letters from a longer earlier pattern
        ' don't linger, and the pattern can be at most 91 characters.
        For I = 0 To 90
            ListaSintomi(I) = Nothing
        Next
        For I = 0 To Sintomi.Length - 1
            ListaSintomi(I) = Mid(Sintomi, I + 1, 1)
        Next
    End Sub
    Private Sub SearchCode(ByVal Codici As String)
        ' Character pairs go into the slots that SearchSymp's letters occupy: "0304060708090B0C"
        ' puts "03" in slot 0 next to A and "0C" in slot 7 next to C. The loop runs once per
        ' character, so slots past the last pair get empty strings, which have no letter and never
        ' count. The list can be at most 141 characters.
        Dim Posizione As Integer = 1
        For I = 0 To 140
            ListaCodici(I) = Nothing
        Next
        For I = 0 To Codici.Length - 1
            ListaCodici(I) = Mid(Codici, Posizione, 2)
            Posizione = Posizione + 2
        Next
        ' All six counters are recomputed on every call, so SearchSymp must be called first, and
        ' the counts always describe the latest pattern and codes.
        Conta_CriteriA()
        Conta_CriteriB()
        Conta_CriteriC()
        Conta_CriteriD()
        Conta_CriteriE()
        Conta_CriteriF()
    End Sub
    Private Sub Conta_CriteriD()
        CriteriD_C = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(1).Value = Chr(252) Then
                For J = 0 To 90
                    If ListaSintomi(J) = "D" Then
                        If ListaCodici(J) = DGVsintomi.Rows(I).Cells(2).Value Then
                            CriteriD_C = CriteriD_C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ' ------------------------------------------------------------------------------------------------------------------------------------
    ' --------------------------VOCE "Working Groups"---------------------------------------------------------------------------------
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The codes of green rows are saved in row order before leaving, in the form
        ' Ripristina_Selezione reads back on the next load.
        DiagnosticState.TickedCodes = Nothing
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(I).Cells(2).Value
            End If
        Next
        Visible = False
        Dim FinestraLibro As New ZLibro
        FinestraLibro.RTBLibro.LoadFile("Working Groups.rtf")
        FinestraLibro.ShowDialog()
        Visible = True
    End Sub
    Private Sub Ripristina_Selezione()
        Dim Posizione As Integer = 1
        For I = 0 To DGVsintomi.Rows.Count - 1
            ' TickedCodes holds the ticked rows' codes joined in row order, so rows 3 and 11
            ' give "030B". One pass over the rows, moving on two characters at each match,
            ' restores them. A code out of row order stops all later matches.
            If Mid(DiagnosticState.TickedCodes, Posizione, 2) = DGVsintomi.Rows(I).Cells(2).Value Then
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(I).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(I).Cells(1).Value = Chr(252)
                Posizione = Posizione + 2
            End If
        Next
        ' TickedCodes is cleared after use so that a later load doesn't apply the same ticks
        ' again.
        DiagnosticState.TickedCodes = Nothing
    End Sub
    ' --------------------------------------------------------------------------------------------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This form is hidden while the contact window is modal and shown again when that window
        ' closes.
        Visible = False
        Dim FinestraChairman As New Contatti
        FinestraChairman.LblChairman.Text = "Working group on tension-type headache:" & vbCrLf & "Chairman: K Marlow" & vbCrLf & "[Denmark]" & vbCrLf & "k.marlow@workgroup.example"
        FinestraChairman.ShowDialog()
        Visible = True
    End Sub
    Private Sub Azzera_Diagnosi()
        ' Clearing the results and all six flags keeps a second diagnosis run from carrying over
        ' the first run's results. Slots 0 to 200 are cleared, so Diagnoses must have at least 201
        ' slots or this loop throws.
        DiagnosticState.DiagnosisCount = 0
        InfrequentTension = False
        ProbabileInfreq = False
        FrequentTension = False
        ProbabileFreq = False
        ChronicTension = False
        ProbabileChro = False
        For I = 0 To 200
            DiagnosticState.Diagnoses(I) = Nothing
        Next
    End Sub
    ' ---------------------------------------------------------------------------------------VOCE "Bibliography"
    Private Sub BibliografiaSintomi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Green row codes are saved as in Button3_Click before the bibliography opens.
        DiagnosticState.TickedCodes = Nothing ' inizializzo la variabile
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(I).Cells(2).Value
            End If
        Next
        Visible = False
        Dim FinestraLibro As New ZLibro
        FinestraLibro.RTBLibro.LoadFile("BT.rtf")
        FinestraLibro.ShowDialog()
        Visible = True
    End Sub
    '----------------------------------------------------------------------------------------------------------------
    '--------------------------------DIAGNOSI-----------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Azzera_Diagnosi()
        ' The order matters. Diag_2_1_Infreq_TenTY, Diag_2_2_Freq_TenTY and
        ' Diag_2_3_Chronic_TenTY set the flags read by their 2.1.x, 2.2.x and 2.3.x subtypes, and
        ' the probable flags read by the 2.4.x checks, so each check must run after the one that
        ' sets its flag.
        Diag_2_1_Infreq_TenTY()
        Diag_2_1_1_Infreq_TenTY_was_assCrani()
        Diag_2_1_2_Infreq_TenTY_was_NOTassCrani()
        Diag_2_2_Freq_TenTY()
        Diag_2_2_1_Freq_TenTY_was_assCrani()
        Diag_2_2_2_Freq_TenTY_was_NOTassCrani()
        Diag_2_3_Chronic_TenTY()
        Diag_2_3_1_Chr_TenTY_was_assCrani()
        Diag_2_3_2_Chr_TenTY_was_NOTassCrani()
        Diag_2_4_1_Prob_InfTensTY()
        Diag_2_4_2_Prob_Freq_TenTY()
        Diag_2_4_3_Prob_Chro_TenTY()
        ' With no result, the label shows a message that separates "nothing ticked" from "ticks
        ' that matched nothing". Otherwise the window opens without a label, and the results stay
        ' in DiagnosticState.Diagnoses and DiagnosisCount. Each of the twelve checks adds at most
        ' one label, so a run gives 0 to 12 results.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim FinestraDiagnosi As New DiagnosiT
            FinestraDiagnosi.LblDiagnosi.Text = NessunaDiagnosi() ' funzione nella QUALE viene detto scritto che non é stata fatta NESSUNA Dx 
            FinestraDiagnosi.ShowDialog()
        Else
            Dim FinestraDiagnosi As New DiagnosiT
            FinestraDiagnosi.ShowDialog()
        End If
    End Sub
    Private Sub Aggiungi_Diagnosi(ByVal ValoreCifraDiagnosi As String)
        ' Results are appended at DiagnosisCount, so DiagnosisCount is both the number of results
        ' and the next free slot.
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = ValoreCifraDiagnosi
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------------------A (aa)
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub Diag_2_1_Infreq_TenTY()
        ' caricamento valore dei sintomi possibili per la diagnosi
        SearchSymp("AABBBBCC")
        ' With these lists, A counts rows "03" and "04" (0 to 2), B counts "06" to "09" (0 to 4),
        ' and C counts "0B" and "0C" (0 to 2).
        SearchCode("0304060708090B0C")
        ' A full match needs both A codes, at least 2 of the 4 B codes and both C codes. A
        ' probable match is set only for A=2, B>=2, C=1, or A=2, B=1, C=2, or A=1, B=2, C=2. The
        ' last case needs B to be exactly 2, so A=1, B=3, C=2 sets nothing.
        If CriteriA_C = 2 Then
            If CriteriB_C >= 2 Then
                If CriteriC_C = 2 Then ' ""2.1 Infrequent episodic tension type headache""
                    Aggiungi_Diagnosi("2.1 Infrequent episodic tension type headache")
                    InfrequentTension = True
                Else
                    If CriteriC_C = 1 Then
                        ProbabileInfreq = True
                    End If
                End If
            Else
                If CriteriC_C = 2 And CriteriB_C = 1 Then
                    ProbabileInfreq = True
                End If

            End If
        Else
            If CriteriC_C = 2 And CriteriA_C = 1 And CriteriB_C = 2 Then
                ProbabileInfreq = True
            End If

        End If
    End Sub
    ' ---------------------------------------------------------------------------------------------------------------------
    '  ------------------------------------------------------------------------------------------------------------------- (ab-2-1-1)
    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub Diag_2_1_1_Infreq_TenTY_was_assCrani()
        SearchSymp("AB")
        SearchCode("1011")
        ' Here A comes from the row coded "10", or from 2.1 being met, and B from the row coded
        ' "11".
        If (CriteriA_C = 1 Or InfrequentTension) And CriteriB_C = 1 Then
            Aggiungi_Diagnosi("2.1.1 Infrequent episodic tension type headache associated with pericranial tenderness")
        End If
    End Sub
    '  ------------------------------------------------------------------------------------------------------------------- (ab-2-1-2)
    Private Sub Diag_2_1_2_Infreq_TenTY_was_NOTassCrani()
        ' caricamento valore dei sintomi possibili per la diagnosi
        SearchSymp("AB")
        ' This has the same shape as 2.1.1 but uses rows "14" and "15". Both subtypes can be added
        ' in one run if both pairs are ticked.
        SearchCode("1415")
        If (CriteriA_C = 1 Or InfrequentTension) And CriteriB_C = 1 Then
            Aggiungi_Diagnosi("2.1.2 Infrequent episodic tension type headache not associated with pericranial tenderness")
        End If
    End Sub
    ' ---------------------------------------------------------------------------------------------------------------------
    ' ------------------------------------------------------------------------------------------------------------------- (aa)
    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub Diag_2_2_Freq_TenTY()
        SearchSymp("AABBBBCC")
        SearchCode("18191B1C1D1E2021")
        ' This follows the pattern of Diag_2_1_Infreq_TenTY, but the full match accepts 2 or more
        ' in each group. The probable cases still need the exact counts shown.
        If CriteriA_C >= 2 Then
            If CriteriB_C >= 2 Then
                If CriteriC_C >= 2 Then
                    Aggiungi_Diagnosi("2.2 Frequent episodic tension type headache")
                    FrequentTension = True
                Else
                    If CriteriC_C = 1 Then
                        ProbabileFreq = True
                    End If
                End If
            Else
                If CriteriC_C = 2 And CriteriB_C = 1 Then
                    ProbabileFreq = True
                End If
            End If
        Else
            If CriteriC_C = 2 And CriteriA_C = 1 And CriteriB_C = 2 Then
                ProbabileFreq = True
            End If
        End If
    End Sub
    ' ---------------------------------------------------------------------------------------------------------------------
    '  ------------------------------------------------------------------------------------------------------------------- (ab-2-2-1)
    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub Diag_2_2_1_Freq_TenTY_was_assCrani()
        SearchSymp("AB")
        SearchCode("2526")
        ' Each group here has a single code, so ">= 1" is met exactly when that row is ticked, the
        ' same test as the "= 1" in the 2.1 subtypes.
        If (CriteriA_C >= 1 Or FrequentTension = True) And CriteriB_C >= 1 Then
            Aggiungi_Diagnosi("2.2.1 Frequent episodic tension type headache associated with pericranial tenderness")
        End If
    End Sub
    '  ------------------------------------------------------------------------------------------------------------------- (ab-2-2-2)
    Private Sub Diag_2_2_2_Freq_TenTY_was_NOTassCrani()
        ' caricamento valore dei sintomi possibili per la diagnosi
        SearchSymp("AB")
        SearchCode("292A")
        If (CriteriA_C >= 1 Or FrequentTension = True) And CriteriB_C >= 1 Then
            Aggiungi_Diagnosi("2.2.2 Frequent episodic tension type headache not associated with pericranial tenderness")
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub Diag_2_3_Chronic_TenTY()
        ' The thresholds are the same as in Diag_2_2_Freq_TenTY but apply to eight codes of its
        ' own. A full match sets ChronicTension for 2.3.1 and 2.3.2, and a near miss sets
        ' ProbabileChro.
        SearchSymp("AABBBBCC")
        SearchCode("2D2E303132333536")
        If CriteriA_C >= 2 Then
            If CriteriB_C >= 2 Then
                If CriteriC_C >= 2 Then
                    Aggiungi_Diagnosi("2.3 Chronic tension-type headache")
                    ChronicTension = True
                Else
                    If CriteriC_C = 1 Then
                        ProbabileChro = True
                    End If
                End If
            Else
                If CriteriC_C = 2 And CriteriB_C = 1 Then
                    ProbabileChro = True
                End If
            End If
        Else
            If CriteriC_C = 2 And CriteriA_C = 1 And CriteriB_C = 2 Then
                ProbabileChro = True
            End If
        End If
    End Sub
    ' ---------------------------------------------------------------------------------------------------------------------
    '  ------------------------------------------------------------------------------------------------------------------- (ab-2-3-1)
    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub Diag_2_3_1_Chr_TenTY_was_assCrani()
        SearchSymp("AB")
        SearchCode("3A3B")
        ' A full 2.3 match earlier in the run satisfies A here even if row "3A" is unticked.
        If (CriteriA_C >= 1 Or ChronicTension = True) And CriteriB_C >= 1 Then
            Aggiungi_Diagnosi("2.3.1 Chronic tension type headache associated with pericranial tenderness")
        End If
    End Sub
    '  ------------------------------------------------------------------------------------------------------------------- (ab-2-3-2)
    Private Sub Diag_2_3_2_Chr_TenTY_was_NOTassCrani()
        SearchSymp("AB")
        SearchCode("3E3F")
        If (CriteriA_C >= 1 Or ChronicTension = True) And CriteriB_C >= 1 Then
            Aggiungi_Diagnosi("2.3.2 Chronic tension type headache not associated with pericranial tenderness")
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------------------------------------------
    '-----------------aa-----------------------------------
    Private Sub Diag_2_4_1_Prob_InfTensTY()
        SearchSymp("A")
        SearchCode("44")
        ' The result comes either from ticking the single code "44" or from a near miss of 2.1.
        ' Diag_2_1_Infreq_TenTY has already run, so ProbabileInfreq is final by this point.
        If CriteriA_C = 1 Or ProbabileInfreq Then
            Aggiungi_Diagnosi("2.4.1 Probable infrequent episodic tension-type headache")
        End If
    End Sub
    '-----------------aa-----------------------------------
    Private Sub Diag_2_4_2_Prob_Freq_TenTY()
        SearchSymp("A")
        SearchCode("49")
        ' This repeats the 2.4.1 logic with code "49" or ProbabileFreq, and 2.4.3 uses "4E" or
        ' ProbabileChro.
        If CriteriA_C = 1 Or ProbabileFreq Then
            Aggiungi_Diagnosi("2.4.2 Probable frequent episodic tension-type headache")
        End If
    End Sub
    Private Sub Diag_2_4_3_Prob_Chro_TenTY()
        SearchSymp("A")
        SearchCode("4E")
        If CriteriA_C = 1 Or ProbabileChro Then
            Aggiungi_Diagnosi("2.4.3 Probable chronic tension-type headache")
        End If
    End Sub
    ' --------------------------------------------------------------------------------GRIGLIA-MOVIMENTI-MOUSE_SU_CELLE-----------------------------------
    Private Sub DGVsintomi_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        ' The cursor shows whether the row reacts to a click: Hand on Black, Red and ForestGreen
        ' rows, and No on rows without text or in any other colour such as DimGray.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
            Cursor = Cursors.No
        Else
            If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then
                Cursor = Cursors.Hand
            Else
                Cursor = Cursors.No
            End If
        End If
    End Sub
    Private Sub DGVsintomi_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Cursor = Cursors.Default
    End Sub
    ' --------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Button_Setting() ' le impostazioni dei pulsanti
        ' Buttons are chained left to right with 8-pixel gaps in the order Button1, BDeseleziona,
        ' Button2, Button3, Button4, BHelp0, Button5, Look, so each position depends on the widths
        ' before it. All of them share a top 52 pixels above the form's bottom edge.
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132
        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        BHelp0.Left = Button4.Left + Button4.Width + 8
        ' -------------------------------------------------------
        Button1.Top = Me.Height - 52
        Button2.Top = Button1.Top
        Button3.Top = Button1.Top
        Button4.Top = Button1.Top
        Button5.Top = Button1.Top
        BHelp0.Top = Button1.Top
        BDeseleziona.Top = Button1.Top
        BHide.Top = Button1.Top
        BHide.Left = Me.Width - BHide.Width - 10
        ' --------------------set latest btn
        Button5.Left = BHelp0.Left + BHelp0.Width + 8
        Look.Left = Button5.Left + Button5.Width + 8
        Look.Top = Button1.Top
    End Sub
    ' --------------------------------------------------MAIN MENU
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim FinestraIndice As Indice
        ' Green row codes are saved as in Button3_Click, and then this form is hidden and the
        ' index window opens. This form isn't made visible again here.
        DiagnosticState.TickedCodes = Nothing
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(I).Cells(2).Value
            End If
        Next
        FinestraIndice = New Indice
        Visible = False
        FinestraIndice.ShowDialog()
    End Sub
    Private Sub Colora_Righe() ' cella colore
        ' Every row starts Black on Gainsboro. Z2.txt then lists rows to turn DimGray and A2.txt
        ' lists rows to turn Red, and because A2.txt is read last, a row listed in both files ends
        ' Red.
        Dim INDEX As Integer = 0
        ' -----------------------------------------------------------------------_____Main
        For I = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(I).Cells(0).Style.BackColor = Color.Gainsboro
        Next
        '--------------------------------------------------------------------grey_flag
        FileOpen(1, "Z2.txt", OpenMode.Input)
        Do Until EOF(1)
            ' Val turns a blank or non-numeric line into 0, so such a line greys row 0. In A2.txt
            ' the same kind of line is converted directly and throws.
            INDEX = Val(LineInput(1))
            DGVsintomi.Rows(INDEX).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)
        ' ----------------------_______________red body
        FileOpen(7, "A2.txt", OpenMode.Input)
        Do Until EOF(7)
            INDEX = LineInput(7)
            DGVsintomi.Rows(INDEX).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    '------------------------------------------HELP-----------------------------------------------------------------
    Private Sub BHelp0_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub BHelp0_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub BHelp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHelp0.Click
        ' This opens the same document as clicking the title label.
        Visible = False
        Dim FinestraLibro As New ZLibro
        FinestraLibro.RTBLibro.LoadFile("2..rtf")
        FinestraLibro.ShowDialog()
        Visible = True
    End Sub
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMigraine.Click
        Visible = False
        Dim FinestraLibro As New ZLibro
        FinestraLibro.RTBLibro.LoadFile("2..rtf")
        FinestraLibro.ShowDialog()
        Visible = True
    End Sub
    Private Sub Label2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub Label2_MouseLeave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Firebrick
        Cursor = Cursors.Default
    End Sub
    Private Function NessunaDiagnosi() As String ' FUNZIONE DEFAULT CHE SERVE AD ELIMINARE LA PARTE DI CODICE RIDONDANTE
        ' Green rows are counted to choose the message: none gives NoCriteriaMessage and any gives
        ' NoDiagnosisMessage. Unlike the criterion counts, this reads colour rather than the mark.
        Dim ContA As Integer = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                ContA = ContA + 1
            End If
        Next
        If ContA = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Visible = False
        Dim FinestraNascondi As New Hide
        FinestraNascondi.ShowDialog()
        Visible = True
    End Sub
    ' -------------------------------------------------------AGGIORNAMENTO---------------------------------------------------------------------------------------------------------
    Private Sub BDeseleziona_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand

        ' The tooltip depends on whether any row is green: it shows ResetTooltip in ForestGreen if
        ' so, or NothingToResetMessage in Red if not.
        Dim ContaProced As Integer = 0
        For I = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                ContaProced = ContaProced + 1
            End If
        Next
        If ContaProced > 0 Then
            LblHelp.Text = DiagnosticState.ResetTooltip
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' The tooltip is centred over the button, so a label 120 wide over a button 80 wide
            ' starts 20 pixels to its left.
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
    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Cursor = Cursors.Default
        ' This hides the tooltip that the hover handler showed.
        LblHelp.Visible = False
    End Sub

    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Visible = False
        ' Opened from a search result, the search window is skipped, and either way this form
        ' then closes.
        If Not DiagnosticState.FromSearch Then
            Dim go_look As New Ricerca
            go_look.ShowDialog()
        End If
        Close()
    End Sub
End Class
