' Shows a grid of diagnostic criteria read from 4.txt, lets the user tick them, and checks the
' ticks against 21 fixed diagnostic paths. On load, Z4.txt and A4.txt set each row's colour, which
' decides how it reacts to clicks. Ticks are restored from DiagnosticState.TickedCodes or, after a
' search, from QA4.txt. Each path first loads criterion letters into QA and two-character row
' codes into code, which recounts the ticks per letter into A to F. A path whose counts match adds
' its name to DiagnosticState.Diagnoses.
Imports App

Public Class Varie
    ''' <summary>
    ''' Criterion letter for each slot of the current path, aligned by index with code; slots 0 to
    ''' 90 are scanned by the counting routines.
    ''' </summary>
    Dim QA As String()
    ''' <summary>
    ''' Two-character row codes of the current path, such as "0B" for grid row 11, matched against
    ''' column 2 of ticked rows.
    ''' </summary>
    Dim code As String()
    ''' <summary>
    ''' A to F and CritE hold how many ticked rows match the path codes tagged with that letter;
    ''' they are rebuilt each time InizializzaPercorsoCODE runs.
    ''' </summary>
    Dim A As Integer = 0
    Dim B As Integer = 0
    Dim C As Integer = 0
    Dim D As Integer = 0
    Dim CritE As Integer = 0
    Dim F As Integer = 0
    Dim RigheCreate As Boolean = False
    Sub New()
        ' The bounds are inclusive, so these arrays hold 91 and 141 slots, matching the 0 To 90
        ' and 0 To 140 loops below.
        QA = New String(90) {}
        code = New String(140) {}
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Private Sub Varie_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim CodiceRiga As String

        ' Layout runs before the texts are set and again after row sizing, near the end of load.
        Call Correggi_Dimensioni()

        Call DiagnosticState.InitializeTexts()

        Look.Text = DiagnosticState.LookupLabel

        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel


        BHide.AutoSize = True
        LblMigraine.Text = "The Primary Headaches: Other primary headache disorders"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"

        ' RigheCreate is only ever False in this form, so the rows are added once, on load.
        If RigheCreate = False Then
            ' 173 rows (0 to 172), so every two-character hex code up to "AC" has a row; 4.txt
            ' lines beyond that would have no row to fill.
            For i As Integer = 0 To 172
                DGVsintomi.Rows.Add()
                DGVsintomi.Rows.Item(i).Height = 25
            Next
        End If

        DGVsintomi.Left = 20

        Label2.Top = 10
        ' Integer division centres the title; for a form 800 wide and a label 500 wide, Left
        ' becomes 150.
        Label2.Left = (Me.Width - Label2.Width) \ 2

        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height

        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' The background label frames the grid with 7 pixels on each side and below, and 27 pixels
        ' above for the hint label.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        Dim MioComputer As Microsoft.VisualBasic.Devices.Computer = New Microsoft.VisualBasic.Devices.Computer()
        Dim Leggi As IO.StreamReader

        ' Each line of 4.txt becomes the text of the row with the same index, starting at row 0.
        Leggi = MioComputer.FileSystem.OpenTextFileReader("4.txt")

        Dim J As Integer = 0
        Do Until Leggi.EndOfStream = True


            DGVsintomi.Rows(J).Cells(0).Value = Leggi.ReadLine
            ' The row's code is its index in hex, padded to two characters, so row 5 gives "05"
            ' and row 20 gives "14"; the path strings in the N procedures use these codes.
            CodiceRiga = Hex(J)

            If CodiceRiga.Length = 1 Then
                CodiceRiga = "0" + CodiceRiga
            End If

            DGVsintomi.Rows(J).Cells(2).Value = CodiceRiga

            J = J + 1
        Loop
        Leggi.Close()

        LblSelect.Text = DiagnosticState.SelectHint

        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height

        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True

        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        Call Correggi_Dimensioni()
        ' CodeVerify resets every row to Black before applying Z4.txt and A4.txt, so it must run
        ' before the ticks are restored, or the restored green would be lost.
        Call CodeVerify()
        ' When a String is compared with Nothing, VB treats an empty string as Nothing too, so an
        ' empty TickedCodes also skips the restore.
        If DiagnosticState.TickedCodes <> Nothing Then
            Call CodeSelect()
        End If

        ' When FromSearch is set, the ticks are rebuilt from QA4.txt, which holds row indices,
        ' and the grid scrolls to ResultRow. Otherwise any tick on a Black row is removed.
        If DiagnosticState.FromSearch = True Then


            ' QA4.txt holds one row index per line; each listed row is turned green and given the
            ' tick mark in column 1.
            FileOpen(2, "QA4.txt", OpenMode.Input)

            Do Until EOF(2) = True
                J = LineInput(2)
                DGVsintomi.Rows(J).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(J).Cells(1).Value = Chr(252)
            Loop

            FileClose(2)
        Else

            ' The tick column is cleared only on rows still Black, which leaves green, grey and
            ' red rows untouched.
            For J = 0 To DGVsintomi.Rows.Count - 1

                If DGVsintomi.Rows(J).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(J).Cells(1).Value = Nothing

                End If

            Next

        End If

        If DiagnosticState.FromSearch = True Then
            ' ResultRow must be a valid row index, or the grid raises an error when scrolling.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow

        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If


    End Sub

    ''' <summary>
    ''' Ticks the rows whose codes appear in TickedCodes. K moves forward only on a match, so the
    ''' codes must be in ascending row order, as the Button3, Button4 and Button5 handlers write
    ''' them. For example, "0304" ticks rows 3 and 4.
    ''' </summary>
    Private Sub CodeSelect()

        Dim K As Integer
        K = 1

        For IND = 0 To DGVsintomi.Rows.Count - 1


            ' Mid returns an empty string once K passes the end of TickedCodes, so no later row
            ' matches after the last code.
            If (Mid(DiagnosticState.TickedCodes, K, 2) = DGVsintomi.Rows(IND).Cells(2).Value) Then

                DGVsintomi.Rows(IND).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(IND).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)
                K = K + 2

            End If


        Next IND

        ' The codes are consumed here, so a later load of the form does not tick them again unless
        ' a button writes them anew.
        DiagnosticState.TickedCodes = Nothing

    End Sub

    ''' <summary>
    ''' Row colour selects the action: Black rows with text get ticked, green rows get unticked,
    ''' DimGray rows beep, and Red rows open a text document.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick

        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then

            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then

                ' An empty tick cell means the row is not ticked yet; a filled one means this
                ' click removes the tick and returns the row to Black.
                If (DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing) Then

                    ' Only Black rows accept a tick; DimGray rows reach the Beep below.
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then

                        ' Rows with no text stay unticked, so blank rows below the file's lines
                        ' cannot be selected.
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

        ElseIf DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then

            Try

                Dim NomeFile As String = Nothing
                Dim Carattere As String = Nothing
                Dim n As Integer = 1

                ' Builds the file name from the leading digits and dots of the row text, stopping
                ' at the first other character or after 20 characters; "4.1 Primary cough
                ' headache" gives "4.1", so "4.1.rtf" is loaded.
                Do

                    Carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, n, 1)

                    Select Case Carattere
                        Case "0" To "9"
                            NomeFile = NomeFile + Carattere
                        Case "."
                            NomeFile = NomeFile + Carattere
                        Case Else
                            Exit Do
                    End Select
                    n = n + 1
                Loop Until n > 20

                Me.Visible = False

                Dim Libro As New ZLibro
                ' If the row text starts with no digit, NomeFile stays Nothing and the name
                ' becomes ".rtf"; a load failure lands in the Catch, which shows the form again.
                Libro.RTBLibro.LoadFile(NomeFile + ".rtf")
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
    ''' Counts, for every ticked row, each slot tagged "A" whose code equals the row's code; with
    ''' distinct codes in a path the count is the number of ticked "A" criteria. B01 to F01 below
    ''' repeat this for their own letter and counter.
    ''' </summary>
    Private Sub A01() ' verifica se il paziente ha soddisfatto il criterio A
        A = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If (DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)) Then
                ' Slots beyond the path length hold Nothing in QA, so they never match a letter.
                For IND2 = 0 To 90
                    If (QA(IND2) = "A") Then
                        If DGVsintomi.Rows(IND).Cells(2).Value = code(IND2) Then
                            A = A + 1
                        End If
                    End If
                Next
            End If
        Next

    End Sub
    Private Sub B01() ' verifica se il paziente ha soddisfatto il criterio B
        B = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If (DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)) Then
                For IND2 = 0 To 90
                    If (QA(IND2) = "B") Then
                        If DGVsintomi.Rows(IND).Cells(2).Value = code(IND2) Then
                            B = B + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub C01() ' verifica se il paziente ha soddisfatto il criterio C
        C = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If (DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)) Then
                For IND2 = 0 To 90
                    If (QA(IND2) = "C") Then
                        If DGVsintomi.Rows(IND).Cells(2).Value = code(IND2) Then
                            C = C + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub D01() ' verifica se il paziente ha soddisfatto il criterio D
        D = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If (DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)) Then
                For IND2 = 0 To 90
                    If (QA(IND2) = "D") Then
                        If DGVsintomi.Rows(IND).Cells(2).Value = code(IND2) Then
                            D = D + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub E01() ' verifica se il paziente ha soddisfatto il criterio E
        CritE = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If (DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)) Then
                For IND2 = 0 To 90
                    If (QA(IND2) = "E") Then
                        If DGVsintomi.Rows(IND).Cells(2).Value = code(IND2) Then
                            CritE = CritE + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub F01() ' verifica se il paziente ha soddisfatto il criterio F
        F = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If (DGVsintomi.Rows(IND).Cells(1).Value = Chr(252)) Then
                For IND2 = 0 To 90
                    If (QA(IND2) = "F") Then
                        If DGVsintomi.Rows(IND).Cells(2).Value = code(IND2) Then
                            F = F + 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears all 91 slots first, so letters from a longer earlier path do not stay behind; then
    ''' slot N takes the N-th letter of PERCORSO.
    ''' </summary>
    Private Sub InizializzaPercorsoQA(ByVal PERCORSO As String)
        Dim N As Integer

        For N = 0 To 90
            QA(N) = Nothing
        Next

        For N = 0 To PERCORSO.Length - 1
            QA(N) = Mid(PERCORSO, N + 1, 1)
        Next

    End Sub
    ''' <summary>
    ''' Splits CODEPERCORSO into two-character codes and then recounts every criterion, so
    ''' InizializzaPercorsoQA must be called first for the counts to use the right letters.
    ''' </summary>
    Private Sub InizializzaPercorsoCODE(ByVal CODEPERCORSO As String)
        Dim N As Integer
        Dim M As Integer

        M = 1

        For N = 0 To 140
            code(N) = Nothing
        Next
        ' The loop runs once per character, so after the pairs run out the remaining slots up to
        ' that length receive empty strings from Mid; rows with no tick are not counted, so these
        ' do not match.
        For N = 0 To CODEPERCORSO.Length - 1

            code(N) = Mid(CODEPERCORSO, M, 2)
            M = M + 2

        Next

        ' All six counters are rebuilt here, so each N procedure reads counts that belong only to
        ' its own path.
        Call A01()
        Call B01()
        Call C01()
        Call D01()
        Call E01()
        Call F01()


    End Sub
    ''' <summary>
    ''' Appends at DiagnosisCount. AzzeraDatabase clears slots 0 to 200, which is well above the 21
    ''' paths that can add a result.
    ''' </summary>
    Private Sub MostraPercorso_Cefalea(ByVal Cefalea As String)


        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = Cefalea
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1

    End Sub
    ''' <summary>
    ''' Resets the count and blanks slots 0 to 200 before a new run, so results from an earlier
    ''' click do not remain.
    ''' </summary>
    Private Sub AzzeraDatabase()
        DiagnosticState.DiagnosisCount = 0
        For IND = 0 To 200
            DiagnosticState.Diagnoses(IND) = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Removes every tick by turning green rows back to Black; red and grey rows keep their colour.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click

        For IND2 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(IND2).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(IND2).Cells(1).Value = Nothing
                DGVsintomi.Rows(IND2).Cells(0).Style.ForeColor = Color.Black

            End If

        Next
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Resets the results, then runs each path in turn; each path overwrites QA, code and the
    ''' counters, so their order affects only the order of the names in Diagnoses.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click ' PERCORSI DIAGNOSTICI
        Call AzzeraDatabase()
        Call N41()
        Call N411()
        Call N42()
        Call N421()
        Call N43()
        Call N431()
        Call N44()
        Call N451()
        Call N452()
        Call N453()
        Call N461()
        Call N462()
        Call N463()
        Call N47()
        Call N471()
        Call N48()
        Call N481()
        Call N49()
        Call N491()
        Call N410()
        Call N4101()

        ' With no path matched, the dialog gets a message chosen by whether anything was ticked;
        ' otherwise it opens without its label set here, and the matches stay in
        ' DiagnosticState.Diagnoses.
        If DiagnosticState.DiagnosisCount = 0 Then

            Dim V As New DiagnosiT
            V.LblDiagnosi.Text = Diagnosi()
            V.ShowDialog()

        Else
            Dim V As New DiagnosiT
            V.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Codes 03 to 06 are all criterion A; the path matches only when all four rows are ticked.
    ''' </summary>
    Private Sub N41()
        Call InizializzaPercorsoQA("AAAA")
        Call InizializzaPercorsoCODE("03040506") 'CRITERIO A
        If A = 4 Then

            Call MostraPercorso_Cefalea("4.1 Primary cough headache")

        End If
    End Sub
    Private Sub N411()

        ' Slots 0 and 1 are B (codes 0B, 0C) and slots 2 to 4 are A (0D, 0E, 0F): all three A rows
        ' and exactly one B row must be ticked.
        Call InizializzaPercorsoQA("BBAAA")
        Call InizializzaPercorsoCODE("0B0C0D0E0F") 'CRITERIO A
        If A = 3 Then
            If B = 1 Then
                Call MostraPercorso_Cefalea("4.1.1 Probable primary cough headache")
            End If
        End If
    End Sub
    Private Sub N42()

        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("141516") 'CRITERIO A
        If A = 3 Then

            Call MostraPercorso_Cefalea("4.2 Primary exercise headache")

        End If
    End Sub
    Private Sub N421()

        Call InizializzaPercorsoQA("AABB")
        Call InizializzaPercorsoCODE("1B1C1D1E1F") 'CRITERIO A
        If A = 1 Then
            If B = 2 Then
                Call MostraPercorso_Cefalea("4.2.1 Probable primary exercise headache")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the ticked codes in ascending row order, which CodeSelect needs, before opening the
    ''' document; the same pattern is used by Button4 and Button5.
    ''' </summary>
    Private Sub LblIndice_Click(sender As Object, e As EventArgs) Handles Button3.Click

        DiagnosticState.TickedCodes = Nothing
        Dim K As Integer

        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(0).Style.ForeColor = Color.ForestGreen Then
                ' Concatenating onto Nothing starts from an empty string, so two ticked rows 3 and
                ' 4 give "0304".
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(K).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("Working Groups.rtf")
        Libro.ShowDialog()
        Me.Visible = True

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Visible = False
        Dim Lista As New Contatti
        ' The contact text is fixed here and passed to the dialog's label before it opens.
        Lista.LblChairman.Text = "Working group on other primary headache disorders:" + vbCrLf + "Chairman: J. Doe" + vbCrLf + "[Taiwan]" + vbCrLf + "chairman@workgroup.example"
        Lista.ShowDialog()
        Me.Visible = True

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        DiagnosticState.TickedCodes = Nothing
        Dim K As Integer

        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(K).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("BOt.rtf")
        Libro.ShowDialog()
        Me.Visible = True

    End Sub

    Private Sub N43()

        ' Codes 23 and 24 are A, 26 and 27 are B, and 28 is A again: all three A rows and at least
        ' one B row must be ticked.
        Call InizializzaPercorsoQA("AABBA")
        Call InizializzaPercorsoCODE("2324262728") 'CRITERIO A
        If A = 3 Then
            If B > 0 Then
                Call MostraPercorso_Cefalea("4.3 Primary Headache associated with sexual activity")
            End If
        End If
    End Sub
    Private Sub N431()
        ' Letters map slot by slot: 2D and 2E are A, 2F is B, 31 and 32 are C, 33 is D; the path
        ' needs one A, one B, at least one C and the D row.
        Call InizializzaPercorsoQA("AABCCD")
        Call InizializzaPercorsoCODE("2D2E2F313233") 'CRITERIO A
        If A = 1 Then
            If B = 1 Then
                If C > 0 Then
                    If D = 1 Then
                        Call MostraPercorso_Cefalea("4.3.1 Probable Primary Headache associated with sexual activity")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub N44()
        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("38393A") 'CRITERIO A
        If A = 3 Then
            Call MostraPercorso_Cefalea("4.4 Primary thunderclap headache")
        End If
    End Sub

    Private Sub N451()

        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("404142") 'CRITERIO A
        If A = 3 Then
            Call MostraPercorso_Cefalea("4.5.1 Headache attributed to external application of a cold stimulus")
        End If
    End Sub
    Private Sub N452()

        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("464748") 'CRITERIO A
        If A = 3 Then
            Call MostraPercorso_Cefalea("4.5.2 Headache attributed to ingestion or inhalation of a cold stimulus")
        End If
    End Sub

    Private Sub N453()

        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("4C4D4E") 'CRITERIO A
        If A = 3 Then
            Call MostraPercorso_Cefalea("4.5.3 Probable cold stimulus headache")
        End If
    End Sub
    Private Sub N461()


        Call InizializzaPercorsoQA("AAAA")
        Call InizializzaPercorsoCODE("55565758") 'CRITERIO A
        If A = 4 Then

            Call MostraPercorso_Cefalea("4.6.1 External compression headache")

        End If
    End Sub
    Private Sub N462()

        Call InizializzaPercorsoQA("AAAA")
        Call InizializzaPercorsoCODE("5C5D5E5F") 'CRITERIO A
        If A = 4 Then

            Call MostraPercorso_Cefalea("4.6.2 External traction headache")

        End If
    End Sub
    Private Sub N463()

        Call InizializzaPercorsoQA("AABBB")
        Call InizializzaPercorsoCODE("6465666768") 'CRITERIO A
        If A = 1 Then
            If B = 3 Then
                Call MostraPercorso_Cefalea("4.6.3 Probable external pressure headache")
            End If
        End If
    End Sub
    Private Sub N47()
        Call InizializzaPercorsoQA("AAAA")
        Call InizializzaPercorsoCODE("6D6E6F70") 'CRITERIO A
        If A = 4 Then

            Call MostraPercorso_Cefalea("4.7 Primary stabbing headache")

        End If
    End Sub
    Private Sub N471()

        ' Code 74 is A and 76 to 78 are B: the A row and exactly two of the three B rows must be
        ' ticked.
        Call InizializzaPercorsoQA("ABBB")
        Call InizializzaPercorsoCODE("74767778") 'CRITERIO A
        If A = 1 Then
            If B = 2 Then
                Call MostraPercorso_Cefalea("4.7.1 Probable primary stabbing headache")
            End If
        End If
    End Sub
    Private Sub N48()

        Call InizializzaPercorsoQA("AAAAAA")
        Call InizializzaPercorsoCODE("7D7E7F808182") 'CRITERIO A
        If A = 6 Then
            Call MostraPercorso_Cefalea("4.8 Nummular Headache")
        End If
    End Sub
    Private Sub N481()

        ' Codes 86 and 87 are A and 88 to 8B are B: both A rows and exactly three of the four B
        ' rows must be ticked.
        Call InizializzaPercorsoQA("AABBBB")
        Call InizializzaPercorsoCODE("868788898A8B") 'CRITERIO A
        If A = 2 Then
            If B = 3 Then
                Call MostraPercorso_Cefalea("4.8.1 Probable Nummular Headache")
            End If
        End If
    End Sub
    Private Sub N49()

        Call InizializzaPercorsoQA("AAAAA")
        Call InizializzaPercorsoCODE("9091929394") 'CRITERIO A
        If A = 5 Then
            Call MostraPercorso_Cefalea("4.9 Hypnic Headache")
        End If
    End Sub
    Private Sub N491()

        Call InizializzaPercorsoQA("AABBB")
        Call InizializzaPercorsoCODE("98999B9C9D") 'CRITERIO A
        If A = 2 Then
            If B = 2 Then
                Call MostraPercorso_Cefalea("4.9.1 Probable Hypnic Headache")
            End If
        End If
    End Sub
    Private Sub N410()


        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("A2A3A4") 'CRITERIO A
        If A = 3 Then

            Call MostraPercorso_Cefalea("4.10 New daily persistent headache")

        End If
    End Sub
    Private Sub N4101()

        Call InizializzaPercorsoQA("AAA")
        Call InizializzaPercorsoCODE("A8A9AA") 'CRITERIO A
        If A = 3 Then
            Call MostraPercorso_Cefalea("4.10.1 Probable New daily persistent headache")
        End If
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over rows whose colour makes them clickable (Black, Red or green) and a
    ''' No cursor over rows with no text or a grey colour.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove

        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then

            Me.Cursor = Cursors.No

        Else

            If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black _
            Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red _
            Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then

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
    ''' Places the grid at a fixed position and lines the buttons up left to right with 8-pixel
    ''' gaps, all 52 pixels above the form's bottom edge; BHide is aligned to the right edge
    ''' instead.
    ''' </summary>
    Private Sub Correggi_Dimensioni()

        DGVsintomi.Left = 20
        DGVsintomi.Top = 132


        Button1.Left = DGVsintomi.Left
        ' Each Left depends on the control before it, so these lines must keep this order:
        ' Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, then Button5 and Look below.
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
    ''' Saves the ticks like Button3, then hides this form and opens the index dialog; this form is
    ''' not shown again here.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing
        Dim K As Integer

        For K = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(K).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(K).Cells(2).Value
            End If
        Next

        Dim FinestraIndice As New Indice
        Me.Visible = False
        FinestraIndice.ShowDialog()

    End Sub

    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click

        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("4..rtf")
        Libro.ShowDialog()
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Counts green rows to decide which hint to show, and centres the hint above the button.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover

        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        Dim NSelezionati As Integer = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(IND).Cells(0).Style.ForeColor = Color.ForestGreen Then
                NSelezionati = NSelezionati + 1
            End If
        Next
        If NSelezionati > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' Centres the hint over the button: a button 100 wide at Left 200 with a hint 160 wide
            ' puts the hint at 200 - 30 = 170.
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

    ''' <summary>
    ''' Sets each row's colour class: Black by default, DimGray for rows listed in Z4.txt, Red for
    ''' rows listed in A4.txt.
    ''' </summary>
    Private Sub CodeVerify()

        Dim K As Integer
        For K = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(K).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(K).Cells(0).Style.BackColor = Color.Gainsboro
        Next

        Dim Riga As Integer = 0
        ' Val turns each line into a row index; a line with no leading number gives 0, which greys
        ' row 0.
        FileOpen(1, "Z4.txt", OpenMode.Input)

        Do Until EOF(1) = True
            Riga = Val(LineInput(1))
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.DimGray

        Loop
        FileClose(1)

        ' A4.txt is read after Z4.txt, so a row listed in both ends up Red.
        FileOpen(7, "A4.txt", OpenMode.Input)

        Do Until EOF(7) = True
            Riga = LineInput(7)
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.Red

        Loop

        FileClose(7)

    End Sub

    Private Sub LblMigraine_Click(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("4..rtf")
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

    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        Me.Cursor = Cursors.Default
        BDeseleziona.ForeColor = Color.Black
        LblHelp.Visible = False

    End Sub


    ''' <summary>
    ''' Green rows are the ticked ones, so the message says either that nothing was ticked or that
    ''' the ticks matched no path.
    ''' </summary>
    Private Function Diagnosi() As String
        Dim NSelezionati As Integer = 0
        For IND = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(IND).Cells(0).Style.ForeColor = Color.ForestGreen Then
                NSelezionati = NSelezionati + 1
            End If
        Next
        If NSelezionati = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    ''' <summary>
    ''' Hides this form while the dialog is open and shows it again once the dialog closes.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim HideInfo As New Hide
        HideInfo.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub BHide_MouseHover(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BHide_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The search dialog opens only when this form shows no search result. In both cases this form closes
    ''' afterwards.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        If DiagnosticState.FromSearch = False Then
            Dim FinestraRicerca As New Ricerca
            FinestraRicerca.ShowDialog()
        End If
        Me.Close()
    End Sub

End Class
