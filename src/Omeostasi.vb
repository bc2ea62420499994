' Runs a checklist of criteria for headaches attributed to disorders of homeostasis. Lines of
' 10.txt fill a grid, each row keyed by its index as a two-character hex code, and the user ticks
' rows to mark criteria as met. Row colour carries the state: Sub_Gestlucedatagrid paints rows
' Black, DimGray (from Z10.txt) or Red (from A10.txt). Black rows tick to ForestGreen, DimGray
' rows only beep, and Red rows open an RTF page. On Button1 each rule routine loads a letter
' string and a code string, which makes Sub_CaricaCodici count ticked rows per letter into
' Contatore_A to Contatore_F, then tests those counts and appends matching names to
' DiagnosticState.Diagnoses. Button3, Button4 and Button5 save the ticked codes in
' DiagnosticState.TickedCodes, and Load restores them.
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.Devices
Imports App
Public Class Omeostasi
    ''' <summary>
    ''' Lettere has slots 0 to 90 and Codici has slots 0 to 140. The counter and reset loops
    ''' are written against these bounds.
    ''' </summary>
    Dim Lettere() As String = New String(90) {}
    Dim Codici() As String = New String(140) {}
    ''' <summary>
    ''' Per-letter counts of ticked rows for the rule being checked. Each is zeroed and refilled by
    ''' its Sub_Cont routine whenever Sub_CaricaCodici runs, so they only hold the tallies of the
    ''' last rule loaded.
    ''' </summary>
    Dim Contatore_A As Integer = 0
    Dim Contatore_B As Integer = 0
    Dim Contatore_C As Integer = 0
    Dim Contatore_D As Integer = 0
    Dim Contatore_E As Integer = 0
    Dim Contatore_F As Integer = 0
    ''' <summary>
    ''' While False, Load adds the 218 grid rows before anything else touches the grid.
    ''' </summary>
    Dim RigheCaricate As Boolean = False

    ''' <summary>
    ''' Builds the grid in a fixed order: rows are added, texts placed, 10.txt read in, colours
    ''' painted, and only then are ticks restored from TickedCodes or QA10.txt. Sub_Gestlucedatagrid
    ''' repaints every row Black, so running it after the restore would wipe the restored ticks.
    ''' </summary>
    Private Sub Omeostasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim CodiceRiga As String = Nothing
        Dim Fila As Integer = 0


        'Arrangement
        Arrangement()
        'Load Text
        DiagnosticState.InitializeTexts()


        'caricamento delle righe
        If RigheCaricate = False Then
            ' Rows 0 to 217. Every row index read from the list files below points into these
            ' rows, so no file may name a row past 217.
            For r As Integer = 0 To 217
                DGVsintomi.Rows.Add()
            Next
        End If


        'Caricamento testo
        LblMigraine.Text = "The Secondary Headaches: Headache attributed to disorder of homeostasis"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"

        'Pulsanti
        Look.Text = DiagnosticState.LookupLabel
        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel
        BHide.AutoSize = True

        'Posizionamento oggetti
        DGVsintomi.Left = (20)
        Label2.Top = 10
        ' Centres the label on the form: with a 1000-pixel form and a 400-pixel label, Left = 600
        ' \ 2 = 300.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        ' Stacks the title directly under Label2, so both labels share the top band above the
        ' grid.
        LblMigraine.Top = Label2.Top + Label2.Height

        'Eliminazione della selezione della prima riga
        DGVsintomi.Rows(0).Cells(0).Selected = False


        'Dimensione e posizionamento datagridview
        LblSfondo.Width = DGVsintomi.Width + 14
        ' LblSfondo frames the grid: 7 pixels wider on each side (14 in all), 27 pixels above it,
        ' and 7 below, since 34 - 27 = 7.
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        'Caricamento elenco
        Dim MioComputer As New Computer
        Dim MioElenco As System.IO.StreamReader
        ' A relative name, so 10.txt is opened from the current directory. Its line order sets the
        ' row order, and so every row code.
        MioElenco = MioComputer.FileSystem.OpenTextFileReader("10.txt")
        Dim c As Integer = 0

        ' Each line fills the next row, so the file may hold at most 218 lines.
        Do Until MioElenco.EndOfStream
            DGVsintomi.Rows(c).Cells(0).Value = MioElenco.ReadLine()
            ' Hex gives the row index in hexadecimal without padding: row 10 gives "A", padded
            ' below to "0A", and row 217 gives "D9". These two-character codes are what the rule
            ' routines list in Codici and what TickedCodes stores.
            CodiceRiga = Hex(c)


            If CodiceRiga.Length = 1 Then
                CodiceRiga = "0" & CodiceRiga
            End If
            DGVsintomi.Rows(c).Cells(2).Value = CodiceRiga
            c = c + 1
        Loop

        MioElenco.Close()

        'caricamento labelselect
        LblSelect.Text = DiagnosticState.SelectHint
        ' Places the hint label on the frame's top band, aligned with the grid's left edge.
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top


        ' Long criterion texts wrap, and the row heights grow to fit them.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True

        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        'posizionamento gioretti

        Arrangement()

        'luce su datagrid
        Sub_Gestlucedatagrid()
        'Elenco Linee MA preselezionate
        If DiagnosticState.TickedCodes <> Nothing Then
            ' Only a non-empty TickedCodes triggers the restore, because VB treats a Nothing
            ' string as equal to an empty one in the test above.
            sub_CaricaPreselezione()
        End If

        If DiagnosticState.FromSearch = True Then

            ' QA10.txt lists row indices marked by a search. They are ticked and coloured green
            ' here, after the repaint, so these marks survive.
            FileOpen(2, "QA10.txt", OpenMode.Input)
            Fila = 0

            Do Until EOF(2)
                Fila = LineInput(2)
                DGVsintomi.Rows(Fila).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Fila).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Outside a search result, any tick mark left on a row that is now Black is removed,
            ' so the mark and the colour stay consistent.
            For c = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(c).Cells(1).Value = Nothing
                End If
            Next
        End If

        'Ripristino della posizione della barra di scorrimento
        If DiagnosticState.FromSearch = True Then
            ' ResultRow must be a valid row index, or setting the scroll position throws.
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    'Selezione e risposta ad eventi della datagridview
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick

        ' Red rows act as links rather than criteria. Every other row goes through the tick logic,
        ' and only clicks in column 0 or 1 change anything.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then

            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                ' An empty tick column means the row is unticked. Only a Black row with text can
                ' be ticked; any other unticked row, such as a DimGray one, gets a beep instead.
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
                    ' Unticking always sets the text Black, even for a row that turned green from
                    ' a search, so that row can be ticked again by hand.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        Else
            'lancio ZLibro
            Try
                Dim NomeFile As String = Nothing
                Dim Indicapunto As String = Nothing
                ' Builds the file name from the row's leading digits and dots, stopping at the
                ' first other character within 20. For "10.3 Headache attributed to arterial
                ' hypertension" the loop keeps "10.3", stops at the space, and 10.3.rtf is loaded.
                For c = 1 To 20
                    Indicapunto = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, c, 1)
                    Select Case Indicapunto
                        Case "0" To "9"
                            NomeFile = NomeFile & Indicapunto
                        Case "."
                            NomeFile = NomeFile & Indicapunto
                        Case Else
                            Exit For
                    End Select
                Next

                ' The form hides while the modal page is open and reappears when it closes.
                Visible = False

                Dim myLibro As New ZLibro
                myLibro.RTBLibro.LoadFile(NomeFile & ".rtf")
                myLibro.ShowDialog()
                Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

            Catch
                ' Any failure, such as an RTF file that cannot be loaded, lands here. The form is
                ' shown again and no message is given.
                Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If

    End Sub

    'Gestione dei contatori
    Private Sub Sub_ContA()

        ' Contatore_A is the number of ticked rows whose code sits in a slot tagged "A". With tags
        ' "ABCC" and codes "04060809", ticking the rows coded 08 and 09 gives Contatore_C = 2.
        ' Only the first 91 slots are scanned, matching the size of Lettere. Sub_ContB to
        ' Sub_ContF repeat this for their letters.
        Contatore_A = 0

        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            ' Only ticked rows carry the mark in column 1, so rows ticked by a search or by the
            ' restore count the same as hand-ticked ones.
            If DGVsintomi.Rows(c).Cells(1).Value = Chr(252) Then
                Dim X As Integer = 0
                Do
                    If Lettere(X) = "A" Then
                        If Codici(X) = DGVsintomi.Rows(c).Cells(2).Value Then
                            Contatore_A = Contatore_A + 1
                        End If
                    End If
                    X = X + 1
                Loop While X < 91
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as Sub_ContA, for tag B. Each row's code is unique, so one ticked row adds one for
    ''' every B slot that holds its code.
    ''' </summary>
    Private Sub Sub_ContB()

        Contatore_B = 0

        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(1).Value = Chr(252) Then
                Dim X As Integer = 0
                Do
                    If Lettere(X) = "B" Then
                        If Codici(X) = DGVsintomi.Rows(c).Cells(2).Value Then
                            Contatore_B = Contatore_B + 1
                        End If
                    End If
                    X = X + 1
                Loop While X < 91
            End If
        Next
    End Sub
    Private Sub Sub_ContC()

        Contatore_C = 0

        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(1).Value = Chr(252) Then
                Dim X As Integer = 0
                Do
                    If Lettere(X) = "C" Then
                        If Codici(X) = DGVsintomi.Rows(c).Cells(2).Value Then
                            Contatore_C = Contatore_C + 1
                        End If
                    End If
                    X = X + 1
                Loop While X < 91
            End If
        Next
    End Sub
    Private Sub Sub_ContD()

        Contatore_D = 0

        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(1).Value = Chr(252) Then
                Dim X As Integer = 0
                Do
                    If Lettere(X) = "D" Then
                        If Codici(X) = DGVsintomi.Rows(c).Cells(2).Value Then
                            Contatore_D = Contatore_D + 1
                        End If
                    End If
                    X = X + 1
                Loop While X < 91
            End If
        Next
    End Sub
    Private Sub Sub_ContE()

        Contatore_E = 0

        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(1).Value = Chr(252) Then
                Dim X As Integer = 0
                Do
                    If Lettere(X) = "E" Then
                        If Codici(X) = DGVsintomi.Rows(c).Cells(2).Value Then
                            Contatore_E = Contatore_E + 1
                        End If
                    End If
                    X = X + 1
                Loop While X < 91
            End If
        Next
    End Sub
    ''' <summary>
    ''' Among the rules below, only Vector_gw2r uses an F tag, so for every other rule Contatore_F
    ''' stays 0.
    ''' </summary>
    Private Sub Sub_ContF()

        Contatore_F = 0

        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(1).Value = Chr(252) Then
                Dim X As Integer = 0
                Do
                    If Lettere(X) = "F" Then
                        If Codici(X) = DGVsintomi.Rows(c).Cells(2).Value Then
                            Contatore_F = Contatore_F + 1
                        End If
                    End If
                    X = X + 1
                Loop While X < 91
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every green row, whether it was ticked by hand, by a search or by the restore, and
    ''' returns it to Black. DimGray and Red rows are left as they are.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click
        Dim c As Integer = 0
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(c).Cells(1).Value = Nothing
                DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub


    'Sequenza X
    Private Sub Sub_CaricaLettere(ByVal ElencoLettere As String)
        ' Letter tags for the next search. Letter i goes with the two-character row code at slot i
        ' set by Sub_CaricaCodici, so both strings must list the same number of entries in the same
        ' order. This must be called before Sub_CaricaCodici, because Sub_CaricaCodici recounts
        ' using whatever tags are here. At most 91 letters fit.
        Dim Num As Integer = 0
        Do
            Lettere(Num) = Nothing
            Num = Num + 1
        Loop While Num < 91
        For Num2 As Integer = 0 To ElencoLettere.Length - 1
            ' Mid is 1-based, so character Num2 + 1 goes to slot Num2: "ABCC" fills slots 0 to 3
            ' with A, B, C, C.
            Lettere(Num2) = Mid(ElencoLettere, Num2 + 1, 1)
        Next
    End Sub
    Private Sub Sub_CaricaCodici(ByVal ElencoCodici As String)
        Dim Posizione As Integer = 1
        Dim Num As Integer = 0
        Do
            Codici(Num) = Nothing
            Num = Num + 1
        Loop While Num < 141
        ' This runs once per character, not once per pair, so slots past the last pair are written
        ' too. Their letter slots in Lettere are cleared, so they never count. The code string
        ' can be at most 141 characters before the index overflows.
        For Num2 As Integer = 0 To ElencoCodici.Length - 1
            ' Pair i starts at character 2i + 1. "04060809" puts "04" in slot 0, "06" in 1, "08"
            ' in 2 and "09" in 3. Past the end Mid returns an empty string, so slots 4 to 7 get
            ' empty strings.
            Codici(Num2) = Mid(ElencoCodici, Posizione, 2)
            Posizione = Posizione + 2
        Next
        ' The counters are rebuilt here against the letters already loaded. Each rule can
        ' therefore test fresh counts right after it calls Sub_CaricaCodici.
        Sub_ContA()
        Sub_ContB()
        Sub_ContC()
        Sub_ContD()
        Sub_ContE()
        Sub_ContF()
    End Sub
    ''' <summary>
    ''' Writes at the current count, then advances it. Sub_VectorVA clears slots 0 to 200 of
    ''' Diagnoses.
    ''' </summary>
    Private Sub Sub_AggVX(ByVal Ricerca_Vx As String)
        ' Button1 calls 16 rule routines, and each appends at most once, so one press adds no more
        ' than 16 names.
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = Ricerca_Vx
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub

    'Gestione Vettore
    Private Sub Sub_VectorVA()
        ' Runs first on Button1, so counting restarts at slot 0 and no earlier result remains in
        ' Diagnoses.
        DiagnosticState.DiagnosisCount = 0
        Dim X As Integer = 0
        Do
            DiagnosticState.Diagnoses(X) = Nothing
            X = X + 1
        Loop While X < 201

    End Sub

    'Arrangemente
    Private Sub Arrangement()

        ' Load calls this both before and after the button texts are set, so the second pass
        ' positions the buttons by their final widths.
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132

        ' Buttons run left to right from the grid's left edge with 8-pixel gaps. Each one is
        ' placed from the previous button's Left plus Width, so widening one button shifts all the
        ' buttons after it.
        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        BHelp0.Left = Button4.Left + Button4.Width + 8
        Button5.Left = BHelp0.Left + BHelp0.Width + 8

        ' All buttons share one row, 52 pixels above the form's bottom edge. BHide sits alone at
        ' the right, 10 pixels in from the edge.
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

    'Gestionelucedatagrid
    Private Sub Sub_Gestlucedatagrid()
        Dim Fila As Integer = 0
        Dim c As Integer = 0
        ' Resets every row to Black on Gainsboro, then marks Z10.txt rows DimGray and A10.txt rows
        ' Red. A10.txt is read second, so a row listed in both files ends up Red.
        For c = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(c).Cells(0).Style.BackColor = Color.Gainsboro
        Next


        ' Each line is a row index. Val tolerates trailing text, while A10.txt
        ' and QA10.txt rely on implicit conversion of the whole line. Any index above 217 throws.
        FileOpen(1, "Z10.txt", OpenMode.Input)
        Do Until EOF(1)
            Fila = Val(LineInput(1))
            DGVsintomi.Rows(Fila).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)

        ' File numbers 1, 2 and 7 are each opened and closed inside one routine, so none stays
        ' held between calls.
        FileOpen(7, "A10.txt", OpenMode.Input)
        Do Until EOF(7)
            Fila = LineInput(7)
            DGVsintomi.Rows(Fila).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub
    'carica preselection
    Private Sub sub_CaricaPreselezione()
        ' c is the 1-based read position in TickedCodes. With "0408", row 4 matches "04" and c
        ' moves to 3, then row 8 matches "08" and c moves to 5.
        Dim c As Integer = 1

        ' TickedCodes is a run of two-character codes. The read position only moves forward on
        ' a match, and rows are scanned once in ascending order. This works because the buttons
        ' below build the string in that same row order. A code out of order would stop all later
        ' matches.
        For n As Integer = 0 To DGVsintomi.Rows.Count - 1
            ' Rows past the end of the file have no code, which the used-up string would match.
            If Mid(DiagnosticState.TickedCodes, c, 2) = DGVsintomi.Rows(n).Cells(2).Value And DGVsintomi.Rows(n).Cells(2).Value <> Nothing Then
                ' Both the text and the tick column turn green, matching what a hand click
                ' produces.
                DGVsintomi.Rows(n).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(n).Cells(1).Style.ForeColor = Color.ForestGreen

                DGVsintomi.Rows(n).Cells(1).Value = Chr(252)
                c = c + 2
            End If
        Next
        ' Cleared after use, so the saved ticks are restored once. Button3, Button4 and Button5
        ' rebuild it before they leave this form.
        DiagnosticState.TickedCodes = Nothing
    End Sub

    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Visible = False
        ' On a search result, the search dialog is skipped and the form simply closes.
        If DiagnosticState.FromSearch = False Then
            Dim myricerca As New Ricerca
            myricerca.ShowDialog()
        End If
        ' Runs once the search dialog returns, or at once when the form was opened from a search
        ' result.
        Me.Close()
    End Sub

    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        ' The Hand cursor marks rows that react to a click: Black and green rows toggle, and Red
        ' rows open a page. Empty rows and DimGray rows get the No cursor.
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

    Private Sub DGVsintomi_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Function VerificaDG() As String
        ' Used only when no diagnosis matched. It counts green rows, including rows made green by
        ' a search, and returns NoCriteriaMessage when there are none, otherwise
        ' NoDiagnosisMessage.
        Dim conta As Integer = 0
        For cc = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(cc).Cells(0).Style.ForeColor = Color.ForestGreen Then
                conta = conta + 1
            End If
        Next
        If conta = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function

    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Visible = False
        Dim MioNascosti As New Hide
        MioNascosti.ShowDialog()
        Visible = True
    End Sub

    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Visible = False
        Dim myLibro As New ZLibro
        ' Opens the chapter page "10..rtf", the same file that LblMigraine_Click loads.
        myLibro.RTBLibro.LoadFile("10..rtf")
        myLibro.ShowDialog()
        Visible = True
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Resets TickedCodes before collecting, so only the current ticks are saved, in ascending
        ' row order.
        DiagnosticState.TickedCodes = Nothing
        'selezione linee preselezionate
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then
                ' Saves the ticked codes in ascending row order, as sub_CaricaPreselezione
                ' expects, so the ticks can be restored when this screen is opened again.
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(c).Cells(2).Value
            End If
        Next


        Dim myIndice As New Indice

        ' The form is hidden before the index dialog opens, and this handler does not show it
        ' again afterwards.
        Visible = False

        myIndice.ShowDialog()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Saves the ticks the same way as Button5, then opens the page BH.rtf.
        DiagnosticState.TickedCodes = Nothing
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(c).Cells(2).Value
            End If
        Next

        Visible = False
        Dim myLibro As New ZLibro
        myLibro.RTBLibro.LoadFile("BH.rtf")
        myLibro.ShowDialog()
        Visible = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Shows the contact dialog with fixed text for the working group. No tick state is saved
        ' on this path.
        Visible = False
        Dim ContattiMie As New Contatti
        ContattiMie.LblChairman.Text = "Working group on headache attributed to disorder of homoeostasis" & vbCrLf & "Chairman: R Moreno" & vbCrLf & "[Spain]" & vbCrLf & "r.moreno@mail.example"

        ContattiMie.ShowDialog()
        Visible = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Saves the ticks the same way as Button5, then opens the page Working Groups.rtf.
        DiagnosticState.TickedCodes = Nothing
        For c = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(c).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(c).Cells(2).Value
            End If
        Next

        Visible = False
        Dim myLibro As New ZLibro
        myLibro.RTBLibro.LoadFile("Working Groups.rtf")
        myLibro.ShowDialog()
        Visible = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each rule reloads Lettere and Codici itself, so no rule depends on another's counts. All
        ' of them must finish before DiagnosisCount is read below.
        Sub_VectorVA()
        Sub_Vectorg1()
        Sub_VectorVg2()
        Vector_VGB()
        Vector_VGR()
        Vector_gw2r()
        Vector_VGw2b()
        vector_vg3()
        vector_vg4()
        vector_VG5()
        VECTOR_vg7()
        Vector_VG8()
        Vector_VG9()
        vector_vg10()
        vector_vg11()
        vector_vg12()
        vector_vg13()


        ' With no match, the label gets its text from VerificaDG. Otherwise DiagnosiT opens with
        ' its label left unchanged.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim myRisultatoDiagnosi As New DiagnosiT
            myRisultatoDiagnosi.LblDiagnosi.Text = VerificaDG()
            myRisultatoDiagnosi.ShowDialog()
        Else
            Dim myRisultatoDiagnosi As New DiagnosiT
            myRisultatoDiagnosi.ShowDialog()
        End If

    End Sub

    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand

        ' Counts green rows to choose which hint to show above the button.
        Dim conta As Integer = 0
        For cc = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(cc).Cells(0).Style.ForeColor = Color.ForestGreen Then
                conta = conta + 1
            End If
        Next

        If conta > 0 Then

            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' Centres the hint over the button: for a 100-pixel button at Left 200 and a 160-pixel
            ' label, Left = 200 - 30 = 170, so both centres sit at 250.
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

    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Cursor = Cursors.Default

        ' Hides the hint shown on hover; BDeseleziona_Click hides it as well.
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Each hover handler turns its control ForestGreen and shows a Hand cursor. The matching
    ''' MouseLeave handler below restores Black and the default cursor.
    ''' </summary>
    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub BHide_MouseHover(sender As Object, e As EventArgs) Handles BHide.MouseHover
        BHide.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button1_MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button2_MouseHover(sender As Object, e As EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button3_MouseHover(sender As Object, e As EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button4_MouseHover(sender As Object, e As EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseHover(sender As Object, e As EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' The title label is clickable: LblMigraine_Click opens the chapter page.
    ''' </summary>
    Private Sub LblMigraine_MouseHover(sender As Object, e As EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Undoes BHelp0_MouseHover; the other leave handlers below do the same for their own controls.
    ''' </summary>
    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub BHide_MouseLeave(sender As Object, e As EventArgs) Handles BHide.MouseLeave
        BHide.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button3_MouseLeave(sender As Object, e As EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button4_MouseLeave(sender As Object, e As EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button5_MouseLeave(sender As Object, e As EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub LblMigraine_MouseLeave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub LblMigraine_Click(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Visible = False
        Dim myLibro As New ZLibro
        ' Same page as BHelp0_Click.
        myLibro.RTBLibro.LoadFile("10..rtf")
        myLibro.ShowDialog()
        Visible = True
    End Sub
    Private Sub Sub_Vectorg1()
        ' Rows 04 (A), 06 (B), 08 and 09 (C). The rule needs row 04 plus either row 06 or one of
        ' rows 08 and 09: ticking 04 and 09 gives A = 1, C = 1, and 10.1 is added.
        Sub_CaricaLettere("ABCC")
        Sub_CaricaCodici("04060809")
        If Contatore_A = 1 And (Contatore_B = 1 Or Contatore_C >= 1) Then
            Sub_AggVX("10.1 Headache attributed to hypoxia and/or hypercapnia")

        End If
    End Sub

    Private Sub Sub_VectorVg2()
        ' Rows 0E (A), 10 (B), 12 and 13 (C), 15 to 17 (D). A is required, together with any two
        ' of: B, at least one C, or at least two D.
        Sub_CaricaLettere("ABCCDDD")
        Sub_CaricaCodici("0E101213151617")

        ' Ticking 0E, 12, 15 and 16 gives A = 1, C = 1, D = 2, which fails this branch for lack of
        ' B but matches the third. The ElseIf chain adds the name at most once.
        If Contatore_A = 1 And Contatore_B = 1 And Contatore_C >= 1 Then
            Sub_AggVX("10.1.1 High altitude headache")
        ElseIf Contatore_A = 1 And Contatore_B = 1 And Contatore_D >= 2 Then
            Sub_AggVX("10.1.1 High altitude headache")
        ElseIf Contatore_A = 1 And Contatore_C >= 1 And Contatore_D >= 2 Then
            Sub_AggVX("10.1.1 High altitude headache")
        End If
    End Sub

    Private Sub Vector_VGB()
        ' Same test as Sub_VectorVg2, on rows 1C (A), 1E (B), 20 and 21 (C), and 23 to 25 (D).
        Sub_CaricaLettere("ABCCDDD")
        Sub_CaricaCodici("1C1E2021232425")

        If Contatore_A = 1 And Contatore_B = 1 And Contatore_C >= 1 Then
            Sub_AggVX("10.1.2 Headache attributed to aeroplane travel")
        ElseIf Contatore_A = 1 And Contatore_B = 1 And Contatore_D >= 2 Then
            Sub_AggVX("10.1.2 Headache attributed to aeroplane travel")
        ElseIf Contatore_A = 1 And Contatore_C >= 1 And Contatore_D >= 2 Then
            Sub_AggVX("10.1.2 Headache attributed to aeroplane travel")
        End If
    End Sub

    Private Sub Vector_VGR()

        ' Rows 2B and 2C are both tagged A, so both must be ticked. Then one more is needed: B
        ' (2E), C (30), a single D (32 or 33), or any E (35 to 39). D must not equal 2, so ticking
        ' 2B, 2C, 32 and 33 adds nothing, even with 2E also ticked.
        Sub_CaricaLettere("AABCDDEEEEE")
        Sub_CaricaCodici("2B2C2E3032333536373839")

        If Contatore_A = 2 Then
            If (Contatore_B = 1 Or Contatore_C = 1 Or Contatore_D = 1 Or _
                Contatore_E >= 1) And Contatore_D <> 2 Then
                Sub_AggVX("10.1.3 Diving headache")
            End If
        End If
    End Sub

    Private Sub Vector_gw2r()
        ' Row 3E (A) is required with any two of B (40), C (42 or 43), D (45), E or F (4A). E
        ' counts only when all three of 47, 48 and 49 are ticked, so 3E, 47 and 48 alone give E =
        ' 2 and no match. The ten branches below cover every pair of these five groups.
        Sub_CaricaLettere("ABCCDEEEF")
        Sub_CaricaCodici("3E404243454748494A")

        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then      'sapnea sonno

                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_B = 1 And Contatore_D = 1 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_B = 1 And Contatore_E = 3 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_B = 1 And Contatore_F = 1 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_C >= 1 And Contatore_E = 3 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_C >= 1 And Contatore_D = 1 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_C >= 1 And Contatore_F = 1 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_E = 3 And Contatore_F = 1 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_F = 1 And Contatore_D = 1 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")

            ElseIf Contatore_D = 1 And Contatore_E = 3 Then
                Sub_AggVX("10.1.4 Sleep apnoea headache")
            End If
        End If
    End Sub

    Private Sub Vector_VGw2b()
        ' Row 4F (A) plus any two of B (51), C (53 or 54) and D (55).
        Sub_CaricaLettere("ABCCD")
        Sub_CaricaCodici("4F51535455")
        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX("10.2 Dialysis headache")

            ElseIf Contatore_B = 1 And Contatore_D = 1 Then
                Sub_AggVX("10.2 Dialysis headache")

            ElseIf Contatore_C >= 1 And Contatore_D = 1 Then
                Sub_AggVX("10.2 Dialysis headache")
            End If
        End If
    End Sub

    Private Sub vector_vg3()
        'ARTERIAIPERTENSIONE


        Sub_CaricaLettere("ABCC")
        ' Row 5A (A) plus row 5C, or either of rows 5E and 5F.
        Sub_CaricaCodici("5A5C5E5F")
        If Contatore_A = 1 Then
            If Contatore_B = 1 Or Contatore_C >= 1 Then
                Sub_AggVX("10.3 Headache attributed to arterial hypertension")

            End If
        End If
    End Sub


    'arterial hypertension

    Private Sub vector_vg4()
        ' Row 64 (A) plus any two of B (66), C (68 or 69), D (6B to 6E) and E (6F). All six pairs
        ' are tested below.
        Sub_CaricaLettere("ABCCDDDDE")
        Sub_CaricaCodici("646668696B6C6D6E6F")
        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX("10.3.1 Headache attributed to phaeochromocytoma")

            ElseIf Contatore_B = 1 And Contatore_D >= 1 Then
                Sub_AggVX("10.3.1 Headache attributed to phaeochromocytoma")

            ElseIf Contatore_B = 1 And Contatore_E = 1 Then
                Sub_AggVX("10.3.1 Headache attributed to phaeochromocytoma")

            ElseIf Contatore_C >= 1 And Contatore_D >= 1 Then
                Sub_AggVX("10.3.1 Headache attributed to phaeochromocytoma")

            ElseIf Contatore_C >= 1 And Contatore_E = 1 Then
                Sub_AggVX("10.3.1 Headache attributed to phaeochromocytoma")

            ElseIf Contatore_D >= 1 And Contatore_E = 1 Then
                Sub_AggVX("10.3.1 Headache attributed to phaeochromocytoma")

            End If
        End If
    End Sub

    Private Sub vector_VG5()

        Dim Ricerca_VectAGG As String = Nothing

        Ricerca_VectAGG = "10.3.2 Headache attributed to hypertensive crisis without hypertensive encephalopathy"

        ' Rows 75 and 76 are both A and must both be ticked. Then any two of B (78), C (7A or 7B)
        ' and D (7D to 7F) are needed, where a single D is enough, unlike in VECTOR_vg7.
        Sub_CaricaLettere("AABCCDDD")
        Sub_CaricaCodici("7576787A7B7D7E7F")

        If Contatore_A = 2 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)


            ElseIf Contatore_B = 1 And Contatore_D >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_C >= 1 And Contatore_D >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)
            End If
        End If

    End Sub

    Private Sub VECTOR_vg7()
        Dim Ricerca_VectAGG As String = Nothing

        Ricerca_VectAGG = "10.3.3 Headache attributed to hypertensive encephalopathy"

        ' Row 84 (A) plus any two of B (86), C (88 or 89) and D. D counts only with at least two
        ' of 8B, 8C and 8D ticked.
        Sub_CaricaLettere("ABCCDDD")
        Sub_CaricaCodici("848688898B8C8D")

        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)


            ElseIf Contatore_B = 1 And Contatore_D >= 2 Then
                Sub_AggVX(Ricerca_VectAGG)


            ElseIf Contatore_C >= 1 And Contatore_D >= 2 Then
                Sub_AggVX(Ricerca_VectAGG)

            End If
        End If
    End Sub

    Private Sub Vector_VG8()
        Dim Ricerca_VectAGG As String = Nothing

        Ricerca_VectAGG = "10.3.4 Headache attributed to pre-eclampsia or eclampsia"

        ' Rows 91 and 92 (A) must both be ticked. Then any two of B (94), C (96 or 97) and at
        ' least two D (99, 9A, 9B) are needed.
        Sub_CaricaLettere("AABCCDDD")
        Sub_CaricaCodici("9192949697999A9B")

        If Contatore_A = 2 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_B = 1 And Contatore_D >= 2 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_C >= 1 And Contatore_D >= 2 Then
                Sub_AggVX(Ricerca_VectAGG)
            End If
        End If
    End Sub

    Private Sub Vector_VG9()
        Dim Ricerca_VectAGG As String = Nothing

        Ricerca_VectAGG = "10.3.5 Headache attributed to autonomic dysreflexia"
        ' Row A0 (A) plus any two of B (A2), C (A4 or A5) and at least two D (A7 to AA).
        Sub_CaricaLettere("ABCCDDDD")
        Sub_CaricaCodici("A0A2A4A5A7A8A9AA")

        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_B = 1 And Contatore_D >= 2 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_C >= 1 And Contatore_D >= 2 Then
                Sub_AggVX(Ricerca_VectAGG)
            End If
        End If
    End Sub

    Private Sub vector_vg10()

        'Hypothyroidismo

        Dim Ricerca_VectAGG As String = Nothing

        Ricerca_VectAGG = "10.4 Headache attributed to hypothyroidism"
        ' Row AF (A) plus any two of B (B1), C (B3 or B4) and D (B6 or B7).
        Sub_CaricaLettere("ABCCDD")
        Sub_CaricaCodici("AFB1B3B4B6B7")

        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)


            ElseIf Contatore_B = 1 And Contatore_D >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_C >= 1 And Contatore_D >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            End If
        End If
    End Sub

    Private Sub vector_vg11()
        'jejunio

        Sub_CaricaLettere("AABB")
        ' All four rows BB, BC, BE and BF must be ticked, since both letters must count 2.
        Sub_CaricaCodici("BBBCBEBF")
        If Contatore_A = 2 And Contatore_B = 2 Then
            Sub_AggVX("10.5 Headache attributed to fasting")
        End If
    End Sub

    Private Sub vector_vg12()
        'Cephalalgiacardio
        Dim Ricerca_VectAGG As String = Nothing

        Ricerca_VectAGG = "10.6 Cardiac cephalalgia"
        ' The same structure as vector_vg4, on rows C4 (A), C6 (B), C8 and C9 (C), CB to CE (D),
        ' and CF (E).
        Sub_CaricaLettere("ABCCDDDDE")
        Sub_CaricaCodici("C4C6C8C9CBCCCDCECF")

        If Contatore_A = 1 Then
            If Contatore_B = 1 And Contatore_C >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_B = 1 And Contatore_D >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_B = 1 And Contatore_E = 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_C >= 1 And Contatore_D >= 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_C >= 1 And Contatore_E = 1 Then
                Sub_AggVX(Ricerca_VectAGG)

            ElseIf Contatore_D >= 1 And Contatore_E = 1 Then
                Sub_AggVX(Ricerca_VectAGG)
            End If
        End If
    End Sub

    Private Sub vector_vg13()
        'Diversaomeostasidisorder

        Sub_CaricaLettere("ABBB")
        ' Row D4 (A) plus at least one of D6, D7 and D8. D8 is row 216, the highest code any rule
        ' uses, just inside the 218 grid rows.
        Sub_CaricaCodici("D4D6D7D8")
        If Contatore_A = 1 And Contatore_B >= 1 Then
            Sub_AggVX("10.7 Headache attributed to other disorder of homeostasis")

        End If
    End Sub
End Class
