''' <summary>
''' Lets the user tick migraine appendix criteria in a 92-row grid, then matches the ticked set
''' against fixed criterion patterns to build a list of diagnoses. On load the grid is filled from
''' Y1.txt and each row gets a two-character hex code. Rows are then colored from ZA1.txt (gray, not
''' tickable) and AA1.txt (red, opens a page file when clicked). Earlier ticks come back from
''' App.DiagnosticState.TickedCodes, and from QAY1.txt when FromSearch is set. The diagnosis button
''' clears earlier results and runs each test: Sequenziador loads its letter groups and Sintomiatore
''' its row codes, and Sintomiatore recounts the ticked rows per letter into contA to contF. A
''' diagnosis is appended to App.DiagnosticState.Diagnoses when those counts fit the test.
''' </summary>
Public Class A1

    ''' <summary>
    ''' lettere and sintomi are parallel: slot n of lettere holds the criterion letter for the
    ''' two-character row code in slot n of sintomi, and both are refilled for every test.
    ''' </summary>
    Dim lettere(90) As String, sintomi(140) As String
    ''' <summary>
    ''' After Sintomiatore each counter holds how many ticked rows match a code tagged with its
    ''' letter; the next test overwrites them.
    ''' </summary>
    Dim contA As Integer = 0, contB As Integer = 0, contC As Integer = 0, contD As Integer = 0, contE As Integer = 0, contF As Integer = 0
    ''' <summary>
    ''' IdoneoAlternativo is set when the alternative chronic test passes and is read by the two
    ''' A1.3.x tests; CaricaTestiElaborati clears it at the start of every diagnosis run.
    ''' </summary>
    Dim inizializzata As Boolean = False, IdoneoAlternativo As Boolean = False


    Private Sub A1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim buffer As String = Nothing
        ' Called before any caption below reads its text from App.DiagnosticState.
        App.DiagnosticState.InitializeTexts()
        ' First layout pass, made before the captions are assigned; the pass is repeated later in
        ' this handler, once the captions have set the button widths.
        CaricaPosizioneControlli()
        'crea le 92 righe nella griglia dei sintomi
        If Not inizializzata Then
            ' 0 To 91 adds 92 rows, so Y1.txt must have at most 92 lines, and every row index read
            ' from the other files must lie in 0..91, which is hex "00" to "5B".
            For i As Integer = 0 To 91
                DGVsintomi.Rows.Add()
            Next
        End If

        LblMigraine.Text = "Appendix - A1. Migraine"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        Look.Text = App.DiagnosticState.LookupLabel
        Button1.Text = App.DiagnosticState.DiagnosisLabel
        Button2.Text = App.DiagnosticState.ChairmanLabel
        Button3.Text = App.DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = App.DiagnosticState.ClearLabel
        Button4.Text = App.DiagnosticState.BibliographyLabel
        Button5.Text = App.DiagnosticState.ClassificationTitle
        BHide.Text = App.DiagnosticState.HideLabel
        BHide.AutoSize = True
        DGVsintomi.Left = 20
        Label2.Top = 10
        ' Centers with integer division: a form 1000 wide and a label 400 wide give Left 300.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        ' LblSfondo is a frame behind the grid with a 7-pixel margin left, right and below, and 27
        ' pixels above it to leave room for LblSelect.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        'crea la lista numerica dei sintomi
        Dim computer As New Microsoft.VisualBasic.Devices.Computer()
        ' The relative path is resolved against the current working directory; lines fill the rows
        ' in file order, one line per row.
        Dim reader As IO.StreamReader = computer.FileSystem.OpenTextFileReader("Y1.txt")
        Dim posizione As Integer = 0
        Do While Not reader.EndOfStream
            ' Column 0 holds the criterion text, column 1 the Chr(252) tick mark and column 2 the
            ' row's hex code.
            DGVsintomi.Rows(posizione).Cells(0).Value = reader.ReadLine()
            ' The row index becomes an uppercase two-character hex code. For example, row 10 gives
            ' "A", padded to "0A", and row 31 gives "1F". The code strings in Sintomiatore and
            ' TickedCodes must use this form.
            buffer = Hex(posizione)
            If buffer.Length = 1 Then buffer = "0" & buffer
            DGVsintomi.Rows(posizione).Cells(2).Value = buffer
            posizione += 1
        Loop
        reader.Close()

        'etichetta che riporta i sintomi già selezionati
        LblSelect.Text = App.DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top + 4

        ' Wrapping together with row autosizing lets long criterion text make its row taller
        ' instead of being cut off.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Second layout pass: the captions are now set, so positions computed from button widths
        ' use the final widths.
        CaricaPosizioneControlli()
        ' Coloring must come before restoring ticks, because SequenzializzaTesti turns every row
        ' black and would erase any green set earlier.
        SequenzializzaTesti()
        ' VB compares a String with Nothing as with an empty string, so an empty TickedCodes also
        ' skips the restore.
        If App.DiagnosticState.TickedCodes <> Nothing Then SelezionaSintomiElaborati()

        'azzera il colore attribuito alla prima cella, ripristinando nero
        DGVsintomi.Rows(0).Cells(0).Selected = False

        'se diagnosi parziale
        If App.DiagnosticState.FromSearch Then
            'legge quali sono i check e i sintomi già inizializzati nel modulo Start
            FileOpen(2, "QAY1.txt", OpenMode.Input)
            Dim posizione2 As Integer = 0
            Do While Not EOF(2)
                ' Each line of QAY1.txt must be a row index; text that is not numeric
                ' throws.
                posizione2 = LineInput(2)
                ' Listed rows turn green and get the mark whatever color SequenzializzaTesti gave
                ' them, so a gray or red row named in QAY1.txt also shows as ticked.
                DGVsintomi.Rows(posizione2).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(posizione2).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            'se diagnosi totale deseleziona tutte le caselle
            For i As Integer = 0 To DGVsintomi.Rows.Count - 1
                ' Only rows still black lose their mark; rows made green by the restore keep
                ' theirs.
                If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(i).Cells(1).Value = Nothing
                End If
            Next
        End If

        If App.DiagnosticState.FromSearch Then
            ' ResultRow must be a valid row index, or setting the scroll position throws.
            DGVsintomi.FirstDisplayedScrollingRowIndex = App.DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0

        End If

    End Sub
#Region "MouseClick in DataGridView (sbarra verde o apertura nuova form)"

    ''' <summary>
    ''' Behavior depends on the color of column 0: red rows open a page, black rows with text get
    ''' ticked, marked rows are unticked, and other unmarked rows beep.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        'se la gradazione della linea è diversa da rosso procedi
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then
            'se selezioni cella 0 o 1 procedi
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                'se la seconda cella è vuota (mark)
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    'se la linea è nera (non spuntata) procedi
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        'se prima cella non vuota(sintomo presente)procedi
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                            'inserisci una sbarra verde nella seconda cella e colora di verde la linea
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                        End If
                    Else
                        'la linea non è selezionabile
                        Beep()
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                    End If
                Else 'rimuovi la sbarra 
                    ' Unticking does not check the color, so any non-red row that has a mark is
                    ' cleared and turned black.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    'colora di nero la prima cella
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        Else
            Try

                'restituisci il numero di pagina cui corrisponde il criterio specifico
                Dim pagina As String = Nothing, carattere As String = Nothing
                ' Builds the page name from character 2 onward, taking digits and dots until
                ' another character appears, for at most 19 characters; "A1.3.1 Chronic" gives
                ' "1.3.1", so the page becomes "A1.3.1.rtf".
                For I As Integer = 2 To 20
                    carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, I, 1)
                    Select Case carattere
                        Case "0" To "9"
                            pagina = pagina & carattere
                        Case "."
                            pagina = pagina & carattere
                        Case Else
                            Exit For
                    End Select
                Next

                pagina = "A" & pagina
                ' The form is hidden while the modal page dialog is open and shown again when it
                ' closes.
                Me.Visible = False
                Dim formLibro As New ZLibro()
                formLibro.RTBLibro.LoadFile(pagina & ".rtf")
                formLibro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If
    End Sub

#End Region

#Region "Proceduredi conteggio sintomi che soddisfa i criteri"
    ''' <summary>
    ''' Counts ticked rows, found by their mark rather than their color, whose code sits in a slot
    ''' tagged "A". With "AB" and "2829", a tick on row 40 (code "28") alone gives contA = 1. A code
    ''' listed twice under the same letter would be counted twice.
    ''' </summary>
    Private Sub ContaA()
        contA = 0
        For riga As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(riga).Cells(1).Value = Chr(252) Then
                Dim p As Integer = 0
                Do
                    If lettere(p) = "A" Then
                        If sintomi(p) = DGVsintomi.Rows(riga).Cells(2).Value Then contA += 1
                    End If
                    p += 1
                Loop Until p > 90
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContaA, counting slots tagged "B".
    ''' </summary>
    Private Sub ContaB()
        contB = 0
        For riga As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(riga).Cells(1).Value = Chr(252) Then
                Dim p As Integer = 0
                Do
                    If lettere(p) = "B" Then
                        If sintomi(p) = DGVsintomi.Rows(riga).Cells(2).Value Then contB += 1
                    End If
                    p += 1
                Loop Until p > 90
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContaA, counting slots tagged "C".
    ''' </summary>
    Private Sub ContaC()
        contC = 0
        For riga As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(riga).Cells(1).Value = Chr(252) Then
                Dim p As Integer = 0
                Do
                    If lettere(p) = "C" Then
                        If sintomi(p) = DGVsintomi.Rows(riga).Cells(2).Value Then contC += 1
                    End If
                    p += 1
                Loop Until p > 90
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContaA, counting slots tagged "E"; no test shown uses this letter.
    ''' </summary>
    Private Sub ContaE()
        contE = 0
        For riga As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(riga).Cells(1).Value = Chr(252) Then
                Dim p As Integer = 0
                Do
                    If lettere(p) = "E" Then
                        If sintomi(p) = DGVsintomi.Rows(riga).Cells(2).Value Then contE += 1
                    End If
                    p += 1
                Loop Until p > 90
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContaA, counting slots tagged "F"; no test shown uses this letter.
    ''' </summary>
    Private Sub ContaF()
        contF = 0
        For riga As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(riga).Cells(1).Value = Chr(252) Then
                Dim p As Integer = 0
                Do
                    If lettere(p) = "F" Then
                        If sintomi(p) = DGVsintomi.Rows(riga).Cells(2).Value Then contF += 1
                    End If
                    p += 1
                Loop Until p > 90
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as ContaA, counting slots tagged "D"; no test shown uses this letter.
    ''' </summary>
    Private Sub ContaD()
        contD = 0
        For riga As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(riga).Cells(1).Value = Chr(252) Then
                Dim p As Integer = 0
                Do
                    If lettere(p) = "D" Then
                        If sintomi(p) = DGVsintomi.Rows(riga).Cells(2).Value Then contD += 1
                    End If
                    p += 1
                Loop Until p > 90
            End If
        Next
    End Sub
#End Region


#Region "Bottoni Deseleziona, Indietro e Chiudi (usciti dal contesto)"

    ''' <summary>
    ''' Rows are cleared by their green color, so ticks restored from QAY1.txt or TickedCodes are
    ''' cleared too; the hover help label is hidden as well.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click
        'deseleziona tutti i check verdi
        For I As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(I).Cells(1).Value = Nothing
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        Me.LblHelp.Visible = False
    End Sub
    ''' <summary>
    ''' Appends at the current count; CaricaTestiElaborati clears 201 slots, and a single run can
    ''' append at most 14 entries.
    ''' </summary>
    Private Sub CaricaIndietro(diagnosi As String)
        App.DiagnosticState.Diagnoses(App.DiagnosticState.DiagnosisCount) = diagnosi
        App.DiagnosticState.DiagnosisCount += 1
    End Sub
#End Region

    ''' <summary>
    ''' Every slot is reset first so letters from a longer earlier pattern do not remain; a pattern
    ''' longer than 91 characters would overrun lettere.
    ''' </summary>
    Private Sub Sequenziador(criteri As String)
        'inserisci ogni criterio nell'array testi
        For n As Integer = 0 To 90
            lettere(n) = Nothing
        Next
        For n As Integer = 0 To criteri.Length - 1
            lettere(n) = Mid(criteri, n + 1, 1)
        Next
    End Sub

    ''' <summary>
    ''' Splits codes into two-character pieces. The loop runs once per character, not per pair, so
    ''' "0506" gives slots "05", "06", "", "", and an empty string matches no row code. All six
    ''' counters are then recounted, so Sequenziador must have been called first for the same test.
    ''' </summary>
    Private Sub Sintomiatore(codici As String)
        'inserisci ogni sintomo nell'array sintomi
        Dim segue As Integer = 1
        For n As Integer = 0 To 140
            sintomi(n) = Nothing
        Next
        For n As Integer = 0 To codici.Length - 1
            sintomi(n) = Mid(codici, segue, 2)
            segue += 2
        Next
        ContaA()
        ContaB()
        ContaC()
        ContaD()
        ContaE()
        ContaF()
    End Sub

#Region "Appendix"
    ''' <summary>
    ''' Shows the working-group chair contact dialog; unlike the other navigation buttons, it does
    ''' not save the ticks.
    ''' </summary>
    Private Sub BAppendix_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Visible = False
        Dim contatti As New Contatti
        contatti.LblChairman.Text = "Working group for Appendix disorders and criteria:" & vbNewLine &
            "Chairman: JD Sample" & vbNewLine & "[The Netherlands]" & vbNewLine & "chair@workgroup.example"
        contatti.ShowDialog()
        Me.Visible = True
    End Sub

#End Region

#Region "Working Groups"
    Private Sub BWorkingGrp_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Cleared first so codes from an earlier save do not pile up. Codes are appended in row
        ' order, so ticks on rows 5 and 10 give "050A"; SelezionaSintomiElaborati depends on that
        ' order.
        App.DiagnosticState.TickedCodes = Nothing
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                App.DiagnosticState.TickedCodes += DGVsintomi.Rows(i).Cells(2).Value 'contiene la serie dei numeri in esadecimale dei sintomi
            End If
        Next
        Me.Visible = False
        Dim rtf As New ZLibro
        rtf.RTBLibro.LoadFile("Working Groups.rtf")
        rtf.ShowDialog()
        Me.Visible = True
    End Sub
#End Region
#Region "parzializzazione (Part) con inserimento sbarra verde su sintomi citati nella stringa"

    Private Sub SelezionaSintomiElaborati()
        Dim posizione As Integer = 1 'posizione a partire dalla quale leggere il codice hex
        'funzione di parzializzatore
        For I As Integer = 0 To DGVsintomi.Rows.Count - 1
            If Mid(App.DiagnosticState.TickedCodes, posizione, 2) = DGVsintomi.Rows(I).Cells(2).Value Then
                DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(I).Cells(1).Style.ForeColor = Color.ForestGreen

                DGVsintomi.Rows(I).Cells(1).Value = Chr(252)
                posizione += 2
            End If
        Next
        ' The saved codes are used up, so a later load does not apply them again.
        App.DiagnosticState.TickedCodes = Nothing
    End Sub

    ''' <summary>
    ''' Handles Button4, which carries the bibliography caption: it saves the ticked codes, then
    ''' shows BA1.rtf in a modal dialog.
    ''' </summary>
    Private Sub Part_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'memorizza i codici dei sintomi selezionati
        App.DiagnosticState.TickedCodes = Nothing
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                App.DiagnosticState.TickedCodes += DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim rtf As New ZLibro
        rtf.RTBLibro.LoadFile("BA1.rtf")
        rtf.ShowDialog()
        Me.Visible = True
    End Sub
#End Region

    ''' <summary>
    ''' Resets the state of one diagnosis run: the result count, the alternative-chronic flag and
    ''' slots 0 to 200 of Diagnoses.
    ''' </summary>
    Private Sub CaricaTestiElaborati()
        App.DiagnosticState.DiagnosisCount = 0
        IdoneoAlternativo = False
        For I As Integer = 0 To 200
            App.DiagnosticState.Diagnoses(I) = Nothing
        Next
    End Sub

#Region "Codice di legenda del comando mouse per dataGrid.Mouse Move, Leave, DoubleClick"

    ''' <summary>
    ''' The cursor is a hand over black, red and green rows, where a click does something, and "No"
    ''' over empty rows or rows of any other color, such as DimGray.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
            Me.Cursor = Cursors.No
        Else
            If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Or
                DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.No
            End If
        End If
    End Sub
    Private Sub DGVsintomi_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub
#End Region
#Region "Procedure di coordinamento dello schermo"
    ''' <summary>
    ''' Lays out the bottom button row left to right from Button1 with 8-pixel gaps. Each Left
    ''' depends on the Width of the button before it, so the captions must be final. BHide is
    ''' aligned 10 pixels from the right edge, and Look sits 220 pixels right of Button5's left
    ''' edge.
    ''' </summary>
    Private Sub CaricaPosizioneControlli()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132

        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8

        ' Height includes the window border, so the buttons sit 52 pixels above the outer bottom
        ' edge.
        Button1.Top = Me.Height - 52
        Button2.Top = Button1.Top
        Button3.Top = Button1.Top
        Button4.Top = Button1.Top
        Button5.Top = Button1.Top
        BDeseleziona.Top = Button1.Top
        BHide.Top = Button1.Top
        BHide.Left = Me.Width - BHide.Width - 10

        Button5.Left = Button4.Left + Button4.Width + 8

        Look.Top = Button1.Top
        Look.Left = Button5.Left + 220
    End Sub

#End Region

#Region "Menu principale"
    ''' <summary>
    ''' Saves the ticked codes the same way as the other navigation buttons; after Indice closes,
    ''' this form stays hidden.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        App.DiagnosticState.TickedCodes = Nothing
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                App.DiagnosticState.TickedCodes += DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Dim formIndice As New Indice
        Me.Visible = False
        formIndice.ShowDialog()
    End Sub
#End Region

#Region "Lettura e conteggio dei codici presenti nella diagnosi is fin tot"
    ''' <summary>
    ''' Each row becomes black (tickable), DimGray if listed in ZA1.txt (not tickable) or red if
    ''' listed in AA1.txt (page link). AA1.txt is applied last, so a row listed in both files ends
    ''' up red.
    ''' </summary>
    Private Sub SequenzializzaTesti()
        Dim riga As Integer = 0
        'cicla tutte e righe e mette il colore di default per tutti i criteri
        For I As Integer = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(I).Cells(0).Style.BackColor = Color.Gainsboro
        Next
        'per ogni riga nella colonna 0 imposta il testo con il colore della cella (grigio)
        FileOpen(1, "ZA1.txt", OpenMode.Input) 'scrive i titoli delle colonne
        Do While Not EOF(1)
            ' Val accepts a line with trailing text or an empty line, which becomes 0. The AA1.txt
            ' loop below converts the line directly, which throws on such lines.
            riga = Val(LineInput(1))
            ' An empty or non-numeric line yields 0, so row 0 is the one grayed.
            DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)
        'accede al file e annota tutti i testi contrassegnati come elementi possibili
        FileOpen(7, "AA1.txt", OpenMode.Input)
        Do While Not EOF(7)
            riga = LineInput(7)
            DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)
    End Sub

#End Region

#Region "Bottone DESELEZIONA"
    ''' <summary>
    ''' Counts green rows only to choose which help message to show.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand

        'conta i criteri selezionati e mostra il suggerimento adatto
        Dim selezionati As Integer = 0

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                selezionati += 1
            End If
        Next
        If selezionati > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' Centers the label over the button: a button 100 wide at Left 200 with a label 160
            ' wide gives 200 - 30 = 170.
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

#End Region

#Region "Bottoni MouseHover e MouseLeave"

    Private Sub btnMainmenus_MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub btnScopos_MouseHover(sender As Object, e As EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub btn3_MouseHover(sender As Object, e As EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub btn4_MouseHover(sender As Object, e As EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
 

    Private Sub btn5_MouseHover(sender As Object, e As EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub btn5_MouseLeave(sender As Object, e As EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btn4_MouseLeave(sender As Object, e As EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btn3_MouseLeave(sender As Object, e As EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btn2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btn1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

#End Region

#Region "Bottone diagnosi"
    ''' <summary>
    ''' Gives the message for a run with no diagnosis: one text when nothing is ticked, another when
    ''' ticks exist but no pattern fits.
    ''' </summary>
    Private Function TestoApparso() As String
        Dim selezionati As Integer = 0
        For I As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I).Cells(0).Style.ForeColor = Color.ForestGreen Then selezionati += 1
        Next
        If selezionati = 0 Then
            Return App.DiagnosticState.NoCriteriaMessage
        Else
            Return App.DiagnosticState.NoDiagnosisMessage
        End If
    End Function

#End Region

    ''' <summary>
    ''' Opens the Hide dialog modally, with this form hidden meanwhile.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim formHide As New Hide
        formHide.ShowDialog()
        Me.Visible = True

    End Sub

#Region "Coordinamento dei codici alfa numerici con i testi delle diagnosi"

    ''' <summary>
    ''' Clears the results, then runs all 14 tests in a fixed order; each test appends its diagnosis
    ''' when its counts fit.
    ''' </summary>
    Private Sub buttonresult_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'inizializza
        CaricaTestiElaborati()

        'controlla tutti i criteri
        testoA1PureMenstrual()
        testoA1Menstrual()
        testoA1NonMenstrual()
        testoA1PureMenstrualAura()
        testoA1MenstrualAura()
        testoA1NonMenstrualAura()
        ' Must run before the two A1.3.x tests, which read the IdoneoAlternativo flag it sets.
        testoA1Cronica_ALTERNATIVO()
        testoA131CronicaPause()
        testoA132CronicaContinuum()
        testoA1ValutatoAura()
        testoA1neve()
        ' VB names are case-insensitive, so this call reaches testoA1coliche.
        testoA1Coliche()
        testoA1Hemiplegic()
        testoA1Vestibular()

        ' With no result, DiagnosiT shows TestoApparso's message; otherwise it is shown without
        ' its label being set here.
        If App.DiagnosticState.DiagnosisCount = 0 Then
            Dim diagnosi As New DiagnosiT
            diagnosi.LblDiagnosi.Text = TestoApparso()
            diagnosi.ShowDialog()
        Else
            Dim diagnosi As New DiagnosiT
            diagnosi.ShowDialog()
        End If

    End Sub

    'A criteria: codifica alfanumerica con testo che la riguarda.
    Private Sub testoA1PureMenstrual()
        ' Letters pair with codes by position: "AA" with "0506" means rows 5 and 6 must both be
        ' ticked, giving contA = 2.
        Sequenziador("AA")
        Sintomiatore("0506")
        If contA = 2 Then
            CaricaIndietro("A1.1.1 Pure menstrual migraine without aura")
        End If
    End Sub

    Private Sub testoA1Menstrual()
        ' Needs rows 9 and 10 (codes "09", "0A") both ticked.
        Sequenziador("AA")
        Sintomiatore("090A")
        If contA = 2 Then
            CaricaIndietro("A1.1.2 Menstrually realted migraine without aura")
        End If
    End Sub

    Private Sub testoA1NonMenstrual()
        ' Needs rows 13 and 14 (codes "0D", "0E") both ticked.
        Sequenziador("AA")
        Sintomiatore("0D0E")
        If contA = 2 Then
            CaricaIndietro("A1.1.3 Non-menstrual migraine without aura")
        End If
    End Sub

    Private Sub testoA1PureMenstrualAura()
        ' Needs rows 19 and 20 (codes "13", "14") both ticked.
        Sequenziador("AA")
        Sintomiatore("1314")
        If contA = 2 Then
            CaricaIndietro("A1.2.0.1 Pure menstrual migraine with aura")
        End If
    End Sub

    Private Sub testoA1MenstrualAura()
        ' Needs rows 23 and 24 (codes "17", "18") both ticked.
        Sequenziador("AA")
        Sintomiatore("1718")
        If contA = 2 Then
            CaricaIndietro("A1.2.0.2 Menstrually realted migraine with aura")
        End If
    End Sub

    Private Sub testoA1NonMenstrualAura()
        ' Needs rows 27 and 28 (codes "1B", "1C") both ticked.
        Sequenziador("AA")
        Sintomiatore("1B1C")
        If contA = 2 Then
            CaricaIndietro("A1.2.0.3 Non-menstrual migraine with aura")
        End If
    End Sub
    Private Sub testoA1Cronica_ALTERNATIVO()
        ' Rows 31 to 33 are A and all three are required; rows 34 to 36 are B and exactly one is
        ' required, so ticking two B rows fails the test.
        Sequenziador("AAABBB")
        Sintomiatore("1F2021222324")
        If contA = 3 And contB = 1 Then
            CaricaIndietro("A1.3 Chronic migraine (alternative criteria)")
            IdoneoAlternativo = True
        End If
    End Sub

    Private Sub testoA131CronicaPause()
        ' Row 40 is A and row 41 is B; the flag from the alternative chronic test can stand in for
        ' A, but B must still be ticked.
        Sequenziador("AB")
        Sintomiatore("2829")
        If (contA = 1 Or IdoneoAlternativo = True) And contB = 1 Then
            CaricaIndietro("A1.3.1 Chronic migraine with pain-free periods")
        End If
    End Sub

    Private Sub testoA132CronicaContinuum()
        Sequenziador("AB")
        Sintomiatore("2C2D")
        If (contA = 1 Or IdoneoAlternativo = True) And contB = 1 Then
            CaricaIndietro("A1.3.2 Chronic migraine with continuous pain")
        End If
    End Sub

    Private Sub testoA1ValutatoAura()
        ' Needs rows 50 and 51 (codes "32", "33") both ticked.
        Sequenziador("AA")
        Sintomiatore("3233")
        If contA = 2 Then
            CaricaIndietro("A1.4.5 Migraine aura status")
        End If
    End Sub

    Private Sub testoA1neve()
        ' Row 54 is A, rows 56 to 59 are B with at least two required, and row 60 is C.
        Sequenziador("ABBBBC")
        Sintomiatore("3638393A3B3C")
        If contA = 1 And contB >= 2 And contC = 1 Then
            CaricaIndietro("A1.4.6 Visual snow")
        End If
    End Sub

    Private Sub testoA1coliche()
        ' Row 66 is A; rows 68 and 69 are B and both are required.
        Sequenziador("ABB")
        Sintomiatore("424445")
        If contA = 1 And contB = 2 Then
            CaricaIndietro("A1.6.4 Infantile colic")
        End If
    End Sub

    Private Sub testoA1Hemiplegic()
        ' Rows 73 to 76 (codes "49" to "4C") must all be ticked.
        Sequenziador("AAAA")
        Sintomiatore("494A4B4C")
        If contA = 4 Then
            CaricaIndietro("A1.6.5 Alternating hemiplegia of childhood")
        End If
    End Sub

    Private Sub testoA1Vestibular()
        ' Rows 80 to 83 are A and all are required; they pass with at least two B rows among 85 to
        ' 88, or at least one C row among 89 and 90.
        Sequenziador("AAAABBBBCC")
        Sintomiatore("5051525355565758595A")
        If contA = 4 And (contB >= 2 Or contC >= 1) Then
            CaricaIndietro("A1.6.6 Vestibular migraine")
        End If
    End Sub


#End Region

#Region "Bottone Guarda la diagnosi compilata"
    Private Sub LookButton_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        ' When FromSearch is set, the search form is skipped and this form simply closes.
        If Not App.DiagnosticState.FromSearch Then
            Dim formRicerca As New Ricerca
            formRicerca.ShowDialog()
        End If
        Me.Close()
    End Sub

    Private Sub LookButton_MouseHover(sender As Object, e As EventArgs) Handles Look.MouseHover
        Look.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub LookButton_MouseLeave(sender As Object, e As EventArgs) Handles Look.MouseLeave
        Look.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Codice di legenda del comando mouse hover per Label1"

    Private Sub Label1_MouseMove(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label1_MouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
