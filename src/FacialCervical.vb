' Lets the user tick diagnostic criteria in a grid and matches the ticks against fixed rules to
' list headache diagnoses. On load, criterion texts are read from 11.txt into a grid of 172 rows,
' each keyed by a two-digit hex code of its index, and text files colour rows black (selectable),
' DimGray or red (opens a reference document). Clicking a black row ticks it green, and clicking a
' ticked row clears it. The diagnosis button runs each rule routine in turn: each loads group
' letters with CarA and codes with CarB, which recounts ticked rows per group into NA to NF, and
' any match is appended to the shared DiagnosticState. Ticked codes are saved to
' DiagnosticState.TickedCodes before other windows open and are restored on the next load.
Imports App

Public Class FacialCervical
    ''' <summary>
    ''' Group letter for each of the 91 slots, filled by CarA; slot i pairs with Codici(i), and
    ''' slots past the rule string hold Nothing so they never equal a letter.
    ''' </summary>
    Dim Gruppi(90) As String
    ''' <summary>
    ''' Two-character row codes filled by CarB, in the same slot order as Gruppi, so Codici(i)
    ''' belongs to group Gruppi(i).
    ''' </summary>
    Dim Codici(140) As String
    ''' <summary>
    ''' NA to NF hold the number of ticked rows in groups A to F of the rule being tested, written
    ''' by DeseleI to DeseleVI in that order.
    ''' </summary>
    Dim NA As Integer = 0
    Dim NB As Integer = 0
    Dim NC As Integer = 0
    Dim ND As Integer = 0
    Dim NE As Integer = 0
    Dim NF As Integer = 0
    ''' <summary>
    ''' While this is False, Load adds the 172 grid rows.
    ''' </summary>
    Dim PrimoAvvio As Boolean = False

    Private Sub FacialCervical_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim Codice As String = Nothing
        Dim i, Riga As Integer
        ' Called ahead of every DiagnosticState text read below.
        DiagnosticState.InitializeTexts()
        ImpostaCoordinate()
        If PrimoAvvio = False Then
            ' Rows 0 to 171 give 172 rows; each line of 11.txt goes to Rows(Riga) with no bound
            ' check, so the file must not have more lines than that, and any rows left over keep
            ' empty text.
            For i = 0 To 171
                DGVsintomi.Rows.Add()
            Next
        End If

        LblMigraine.Text = "The Secondary Headaches: Headache or facial pain attributed to disorder of the cranium, neck," _
                           & vbCrLf & "eyes, ears, nose, sinuses, teeth, mouth or other facial or cervical structure"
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
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height

        ' LblSfondo frames the grid with 7 pixels on each side and 27 above, leaving room for
        ' LblSelect, placed 4 pixels below the frame top.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7
        Dim MyComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim Reader As System.IO.StreamReader
        ' The path is relative to the current directory; each line becomes the text of the next
        ' row, starting at row 0.
        Reader = MyComputer.FileSystem.OpenTextFileReader("11.txt")

        Riga = 0

        Do While Not Reader.EndOfStream
            DGVsintomi.Rows(Riga).Cells(0).Value = Reader.ReadLine()
            ' Column 2 holds the row index as two uppercase hex digits. These are the codes that
            ' CarB, TickedCodes and the Desele routines compare against. For example, row 10
            ' gives "A", which is padded to "0A", and row 171 gives "AB".
            Codice = Hex(Riga)
            If Codice.Length = 1 Then Codice = "0" + Codice
            DGVsintomi.Rows(Riga).Cells(2).Value = Codice
            Riga = Riga + 1
        Loop

        Reader.Close()
        LblSelect.Text = DiagnosticState.SelectHint

        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top + 4

        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        ' Runs again now that the button texts and BHide.AutoSize are set, so the widths used to
        ' chain the button positions are current.
        ImpostaCoordinate()
        ' Recolours every row from Z11.txt and A11.txt before saved ticks are restored.
        VerificaSelezione()
        ' This must run after VerificaSelezione, because that routine resets the text colours
        ' this step sets.
        If DiagnosticState.TickedCodes <> Nothing Then ImpostaIndicatorePersonali()
        ' Clears the default selection of the first cell so no row opens highlighted.
        DGVsintomi.Rows(0).Cells(0).Selected = False

        If DiagnosticState.FromSearch = True Then
            ' QA11.txt holds one row index per line; each listed row is shown ticked green,
            ' overriding the colour set above.
            FileOpen(2, "QA11.txt", OpenMode.Input)
            Riga = 0
            Do Until EOF(2)
                ' LineInput returns text that is converted to the row number here, so each line
                ' must be a plain integer within the grid.
                Riga = LineInput(2)
                DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(Riga).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Without a search, black rows lose any tick left in column 1; rows restored green
            ' keep theirs.
            For Riga = 0 To (DGVsintomi.Rows.Count - 1)
                If DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.Black Then DGVsintomi.Rows(Riga).Cells(1).Value = Nothing
            Next
        End If

        ' On a search result, the grid scrolls back to the row stored in ResultRow.
        If DiagnosticState.FromSearch = True Then
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Column 0's colour is the row's state: black rows turn ticked green, ticked rows go back to
    ''' black, rows of other colours beep, and red rows open their reference document instead. Only
    ''' clicks in columns 0 and 1 toggle a tick.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        ' Rows past the end of 11.txt have no text and cannot be ticked.
                        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252)
                            DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                            DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                        End If
                    Else
                        ' Reached for DimGray rows and for any other non-black row with an empty
                        ' tick cell.
                        Beep()
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                    End If
                Else
                    ' A ticked row returns to black whatever colour it had before.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        Else
            Try
                Dim Cifre As String
                Dim Carattere As String = Nothing
                Dim i As Integer
                ' Collects the leading digits and dots from the first 20 characters, stopping at
                ' the first other character; a row whose text starts "11.2.1 " gives "11.2.1" and
                ' loads "11.2.1.rtf".
                For i = 1 To 20
                    Carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case Carattere
                        Case "0" To "9"
                            Cifre = Cifre + Carattere
                        Case "."
                            Cifre = Cifre + Carattere
                        Case Else
                            Exit For
                    End Select
                Next i

                Me.Visible = False
                Dim Libro As New ZLibro
                Libro.RTBLibro.LoadFile(Cifre + ".rtf")
                Libro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch

                ' Any failure, such as a document that cannot be loaded, ends here, and the form
                ' is made visible again so it does not stay hidden.
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets NA to the number of ticked rows whose column-2 code sits in a group A slot. Every
    ''' ticked row is compared with all 91 slots, so a code listed twice in one rule would count
    ''' twice. The other Desele routines differ only in the letter and the counter.
    ''' </summary>
    Private Sub DeseleI()
        Dim N As Integer
        NA = 0
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(1).Value = Chr(252) Then
                Dim Indice As Integer = 0
                Do
                    If Gruppi(Indice) = "A" Then
                        If Codici(Indice) = DGVsintomi.Rows(N).Cells(2).Value Then NA += 1
                    End If
                    Indice = Indice + 1
                Loop Until Indice > 90
            End If
        Next N

    End Sub
    ''' <summary>
    ''' Same count as DeseleI, for group B into NB.
    ''' </summary>
    Private Sub DeseleII()
        Dim N As Integer
        NB = 0
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(1).Value = Chr(252) Then
                Dim Indice As Integer = 0
                Do
                    If Gruppi(Indice) = "B" Then
                        If Codici(Indice) = DGVsintomi.Rows(N).Cells(2).Value Then NB += 1

                    End If
                    Indice = Indice + 1
                Loop Until Indice > 90
            End If
        Next N
    End Sub
    ''' <summary>
    ''' Same count as DeseleI, for group C into NC.
    ''' </summary>
    Private Sub DeseleIII()
        Dim N As Integer
        NC = 0
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(1).Value = Chr(252) Then
                Dim Indice As Integer = 0
                Do
                    If Gruppi(Indice) = "C" Then
                        If Codici(Indice) = DGVsintomi.Rows(N).Cells(2).Value Then NC += 1

                    End If
                    Indice = Indice + 1
                Loop Until Indice > 90
            End If
        Next N
    End Sub
    ''' <summary>
    ''' Same count as DeseleI, for group E into NE.
    ''' </summary>
    Private Sub DeseleV()
        Dim N As Integer
        NE = 0
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(1).Value = Chr(252) Then
                Dim Indice As Integer = 0
                Do
                    If Gruppi(Indice) = "E" Then
                        If Codici(Indice) = DGVsintomi.Rows(N).Cells(2).Value Then NE += 1
                    End If
                    Indice = Indice + 1
                Loop Until Indice > 90
            End If
        Next N
    End Sub
    ''' <summary>
    ''' Same count as DeseleI, for group F into NF.
    ''' </summary>
    Private Sub DeseleVI()
        Dim N As Integer
        NF = 0
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(1).Value = Chr(252) Then
                Dim Indice As Integer = 0
                Do
                    If Gruppi(Indice) = "F" Then
                        If Codici(Indice) = DGVsintomi.Rows(N).Cells(2).Value Then NF += 1
                    End If
                    Indice = Indice + 1
                Loop Until Indice > 90
            End If
        Next N
    End Sub
    ''' <summary>
    ''' Clears only ticked green rows; red and DimGray rows keep their colours. LblHelp is hidden
    ''' because its hover text no longer fits the new state.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click
        Dim N As Integer
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(N).Cells(1).Value = Nothing
                DGVsintomi.Rows(N).Cells(0).Style.ForeColor = Color.Black
            End If
        Next N
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Clears all 91 slots, then stores one letter per slot, so "ABCCDD" puts A in slot 0, B in 1,
    ''' C in 2 and 3 and D in 4 and 5. P must be at most 91 characters.
    ''' </summary>
    Private Sub CarA(ByVal P As String)
        Dim Indice As Integer = 0
        Do
            Gruppi(Indice) = Nothing
            Indice = Indice + 1
        Loop Until Indice > 90
        For Indice = 0 To P.Length - 1
            Gruppi(Indice) = Mid(P, Indice + 1, 1)
        Next
    End Sub
    ''' <summary>
    ''' Splits P into two-character codes slot by slot, then recounts NA to NF, so CarA must already
    ''' have loaded the rule's letters. After CarA("ABCCDD"), the string "040608090A0B" makes row 4
    ''' group A, row 6 group B, rows 8 and 9 group C and rows 10 and 11 group D.
    ''' </summary>
    Private Sub CarB(ByVal P As String)
        Dim Inizio As Integer = 1
        For Indice = 0 To 140
            Codici(Indice) = Nothing
        Next
        ' Runs once per character rather than once per code; the extra slots get empty strings
        ' from Mid, and in the rules here they pair with Nothing in Gruppi, so they never count.
        For Indice = 0 To P.Length - 1
            Codici(Indice) = Mid(P, Inizio, 2)
            Inizio = Inizio + 2
        Next
        DeseleI()
        DeseleII()
        DeseleIII()
        DeseleIV()
        DeseleV()
        DeseleVI()
    End Sub
    ''' <summary>
    ''' Same count as DeseleI, for group D into ND.
    ''' </summary>
    Private Sub DeseleIV()
        Dim N As Integer
        ND = 0
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(N).Cells(1).Value = Chr(252) Then
                Dim Indice As Integer = 0
                Do
                    If Gruppi(Indice) = "D" Then
                        If Codici(Indice) = DGVsintomi.Rows(N).Cells(2).Value Then ND += 1
                    End If
                    Indice = Indice + 1
                Loop Until Indice > 90
            End If
        Next N
    End Sub

    ''' <summary>
    ''' TickedCodes is a run of two-character codes. The read position moves on only after a
    ''' match, so the codes must be in ascending row order, as the Button3, Button4 and Button5
    ''' handlers write them. For example, "0A1C" ticks rows 10 and 28.
    ''' </summary>
    Private Sub ImpostaIndicatorePersonali()
        ' Inizio is the 1-based position of the next code in TickedCodes, two characters per code.
        Dim Inizio As Integer = 1
        Dim N As Integer
        For N = 0 To (DGVsintomi.Rows.Count - 1)
            ' Rows past the end of the file have no code, which the used-up string would match.
            If Mid(DiagnosticState.TickedCodes, Inizio, 2) = DGVsintomi.Rows(N).Cells(2).Value And DGVsintomi.Rows(N).Cells(2).Value <> Nothing Then
                DGVsintomi.Rows(N).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(N).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(N).Cells(1).Value = Chr(252)
                Inizio = Inizio + 2
            End If
        Next N
        ' Cleared so the saved ticks are applied only once; the handlers that open other windows
        ' write them again.
        DiagnosticState.TickedCodes = Nothing
    End Sub

    ''' <summary>
    ''' Diagnoses must have at least 201 slots. AggiungiSelezione has no bound check of its
    ''' own, and the rules below can add at most 15 entries.
    ''' </summary>
    Private Sub AzzeraSelezione()
        ' Resetting the count makes AggiungiSelezione start again at slot 0.
        DiagnosticState.DiagnosisCount = 0
        Dim i As Integer
        For i = 0 To 200
            DiagnosticState.Diagnoses(i) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Appends at DiagnosisCount and advances it, so entries keep the order in which the rules run.
    ''' </summary>
    Private Sub AggiungiSelezione(ByVal Testo As String)
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = Testo
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub

    ''' <summary>
    ''' Lays the buttons out left to right along the bottom, 8 pixels apart, each placed from the
    ''' previous one's width: Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, Button5,
    ''' then Look. BHide sits alone, 10 pixels from the right edge.
    ''' </summary>
    Private Sub ImpostaCoordinate()
        DGVsintomi.Left = 20
        DGVsintomi.Top = 146

        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8
        BHelp0.Left = Button4.Left + Button4.Width + 8
        Button5.Left = BHelp0.Left + BHelp0.Width + 8

        ' Measured from the form's outer height, so the row sits 52 pixels above its bottom edge.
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
    ''' Resets every row to black on Gainsboro, then marks the rows listed in Z11.txt DimGray and
    ''' those in A11.txt red. Red is applied last, so a row in both files ends up red. Each file
    ''' holds one row index per line, within the 172 rows.
    ''' </summary>
    Private Sub VerificaSelezione()
        Dim Riga As Integer = 0

        For N = 0 To (DGVsintomi.Rows.Count - 1)
            DGVsintomi.Rows(N).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(N).Cells(0).Style.BackColor = Color.Gainsboro
        Next
        FileOpen(1, "Z11.txt", OpenMode.Input)
        Do Until EOF(1)
            ' Val reads the line's leading number; a line without one gives row 0.
            Riga = Val(LineInput(1))
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)

        FileOpen(7, "A11.txt", OpenMode.Input)
        Do Until EOF(7)
            Riga = LineInput(7)
            DGVsintomi.Rows(Riga).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)

    End Sub

    ''' <summary>
    ''' Saves ticked codes in row order, the ascending order ImpostaIndicatorePersonali needs, then
    ''' hides this form and opens Indice modally.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim i As Integer
        DiagnosticState.TickedCodes = Nothing
        For i = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Dim IndiceLibri As New Indice
        Me.Visible = False
        IndiceLibri.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves ticked codes as Button5 does, then shows the working-groups document modally and shows
    ''' this form again.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i As Integer
        DiagnosticState.TickedCodes = Nothing
        For i = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("Working Groups" + ".rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Loads "11..rtf", the name the red-row lookup would build from the prefix "11."; BHelp0 opens
    ''' the same document.
    ''' </summary>
    Private Sub LblMigraine_Click(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("11..rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("11..rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' This form stays hidden while the Hide window is open modally.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False
        Dim FinestraNascondi As New Hide
        FinestraNascondi.ShowDialog()
        Me.Visible = True


    End Sub

    ''' <summary>
    ''' Builds the contact text from two fixed lines and shows it in a Contatti window while this
    ''' form is hidden.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Riga1 As String = Nothing
        Dim Riga2 As String = Nothing
        Riga1 = "Working group on headache or facial pain attributed to disorder of the cranium, neck, eyes, ears, " & _
                "nose, sinuses, teeth, mouth or other facial or cervical structure"
        Riga2 = "Chairman"
        Me.Visible = False
        Dim Chairmen As New Contatti
        Chairmen.LblChairman.Text = Riga1 & vbCrLf & Riga2 & ": J Doe" & vbCrLf & "[USA]" & vbCrLf & "j.doe@mail.example"
        Chairmen.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Called only when no rule matched: it returns NoCriteriaMessage if no row is ticked green,
    ''' and NoDiagnosisMessage otherwise.
    ''' </summary>
    Private Function Diagnosi() As String
        Dim i As Integer
        Dim CriteriSelezionati As Integer = 0
        For i = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                CriteriSelezionati += 1
            End If
        Next
        If CriteriSelezionati = 0 Then
            Diagnosi = DiagnosticState.NoCriteriaMessage
        Else
            Diagnosi = DiagnosticState.NoDiagnosisMessage
        End If
    End Function


    ''' <summary>
    ''' Counts the green rows to choose the help text: a green reset prompt if any are ticked, a red
    ''' notice if none are. LblHelp is centred over the button, so a 200-pixel label over an
    ''' 80-pixel button starts 60 pixels to its left.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        Dim i As Integer
        Dim Presente As Integer = 0

        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
        For i = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                Presente += 1
            End If
        Next i
        If Presente > 0 Then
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
    ''' Undoes the hover look and hides the help text.
    ''' </summary>
    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Each hover handler turns its control green and shows a hand cursor; the matching MouseLeave
    ''' handlers below restore black and the default cursor.
    ''' </summary>
    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub BHide_MouseHover(sender As Object, e As EventArgs) Handles BHide.MouseHover
        BHide.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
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

    Private Sub LblMigraine_MouseHover(sender As Object, e As EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Undoes the hover colour and cursor set above.
    ''' </summary>
    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BHide_MouseLeave(sender As Object, e As EventArgs) Handles BHide.MouseLeave
        BHide.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button3_MouseLeave(sender As Object, e As EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button4_MouseLeave(sender As Object, e As EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button5_MouseLeave(sender As Object, e As EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LblMigraine_MouseLeave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        LblMigraine.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' The cursor shows whether a click does anything: the no cursor on empty rows past the file
    ''' end and on DimGray rows, and a hand on black, red and green rows.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
            Me.Cursor = Cursors.No
        Else
            If (DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Or DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen) Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.No
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the cursor so the no cursor does not linger after the pointer leaves a cell.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Saves ticked codes as Button3 and Button5 do, then shows the BF document modally.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        DiagnosticState.TickedCodes = Nothing
        Dim i As Integer
        For i = 0 To (DGVsintomi.Rows.Count - 1)
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes += DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        Dim Libro As New ZLibro
        Libro.RTBLibro.LoadFile("BF" + ".rtf")
        Libro.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Runs on Button1 despite its name. AzzeraSelezione empties the list, then every rule runs in
    ''' a fixed order and appends any match, so the list follows the call order below.
    ''' </summary>
    Private Sub BDeseleziona_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        AzzeraSelezione()
        CarA11()
        CarA11_2_1()
        CarA11_2_2()
        CarA11_2_3()
        CarA11_3_1()
        CarA11_3_2()
        CarA11_3_3()
        CarA11_3_4()
        CarA11_4()
        CarA11_5_1()
        CarA11_5_2()
        CarA11_6()
        CarA11_7()
        CarA11_8()
        CarA11_9()
        ' When nothing matched, the window's label gets the text from Diagnosi; otherwise the
        ' window is shown without setting it, and the matches stay in DiagnosticState.Diagnoses.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim FinestraDiagnosi As New DiagnosiT
            FinestraDiagnosi.LblDiagnosi.Text = Diagnosi()
            FinestraDiagnosi.ShowDialog()
        Else
            Dim FinestraDiagnosi As New DiagnosiT
            FinestraDiagnosi.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The single group A row must be ticked, plus at least two of groups B, C and D. VB's And
    ''' binds tighter than Or, so the test reads (B and C) or (B and D) or (C and D). Ticking rows
    ''' 4, 6 and 8 gives NA=1, NB=1 and NC=1, which matches.
    ''' </summary>
    Private Sub CarA11()
        CarA("ABCCDD")
        CarB("040608090A0B")
        If NA = 1 Then
            If NB = 1 And NC >= 1 Or NB = 1 And ND >= 1 Or NC >= 1 And ND >= 1 Then
                AggiungiSelezione("11.1 Headache attributed to disorder of cranial bone")

            End If
        End If
    End Sub
    ''' <summary>
    ''' Pattern for the ABBBB rules: the one group A row plus any two of the four group B rows. A
    ''' with only one B gives NB=1 and no match.
    ''' </summary>
    Private Sub CarA11_2_1()
        CarA("ABBBB")
        CarB("1214151617")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.2.1 Cervicogenic headache")
        End If

    End Sub
    ''' <summary>
    ''' Like CarA11, but ND = 2 adds a case: both group D rows on their own, without B or C, also
    ''' match.
    ''' </summary>
    Private Sub CarA11_2_2()
        CarA("ABCCDD")
        CarB("1C1E20212223")
        If NA = 1 Then
            If NB = 1 And NC >= 1 Or NB = 1 And ND >= 1 Or NC >= 1 And ND >= 1 Or ND = 2 Then AggiungiSelezione("11.2.2 Headache attributed to retropharyngeal tendonitis")
        End If
    End Sub

    Private Sub CarA11_2_3()
        CarA("ABBBB")
        CarB("282A2B2C2D")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.2.3 Headache attributed to craniocervical dystonia")
        End If

    End Sub

    Private Sub CarA11_3_1()
        CarA("ABBBB")
        CarB("3436373839")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.3.1 Headache attributed to acute angle-closure glaucoma")
        End If

    End Sub
    Private Sub CarA11_3_2()
        CarA("ABBBB")
        CarB("3E40414243")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.3.2 Headache attributed to refractive error")
        End If

    End Sub
    ''' <summary>
    ''' Adds one group E row: when no two of B, C and D are ticked, E plus any one of them still
    ''' matches. Ticking rows 72, 74 and 81 (codes 48, 4A and 51) gives NA=1, NB=1 and NE=1, which
    ''' fails the first test and passes the second.
    ''' </summary>
    Private Sub CarA11_3_3()
        Dim NomeDiagnosi As String = Nothing
        NomeDiagnosi = "11.3.3 Headache attributed to ocular inflammatory disorder"
        CarA("ABCCDDE")
        CarB("484A4C4D4F5051")
        If NA = 1 Then
            If NB = 1 And NC >= 1 Or NB = 1 And ND >= 1 Or
                NC >= 1 And ND >= 1 Then
                AggiungiSelezione(NomeDiagnosi)
            Else
                If NB = 1 And NE = 1 Or NC >= 1 And NE = 1 Or
                    ND >= 1 And NE = 1 Then
                    AggiungiSelezione(NomeDiagnosi)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same ABBBB pattern: group A plus two of four group B rows.
    ''' </summary>
    Private Sub CarA11_3_4()
        CarA("ABBBB")
        CarB("5658595A5B")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.3.4 Trochlear headache")
        End If
    End Sub
    ''' <summary>
    ''' Same rule shape as CarA11_2_2, including the case of both group D rows alone.
    ''' </summary>
    Private Sub CarA11_4()
        CarA("ABCCDD")
        CarB("606264656667")
        If NA = 1 Then
            If NB = 1 And NC >= 1 Or NB = 1 And ND >= 1 Or NC >= 1 And ND >= 1 Or
                    ND = 2 _
                Then AggiungiSelezione("11.4 Headache attributed to disorder of ears")
        End If

    End Sub
    ''' <summary>
    ''' Same rule shape as CarA11, without the two-D case.
    ''' </summary>
    Private Sub CarA11_5_1()
        CarA("ABCCDD")
        CarB("6E7072737475")
        If NA = 1 Then
            If NB = 1 And NC >= 1 Or NB = 1 And ND >= 1 Or NC >= 1 And ND >= 1 Then
                AggiungiSelezione("11.5.1 Headache attributed to  acute rhinosinusitis")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same ABBBB pattern as CarA11_2_1.
    ''' </summary>
    Private Sub CarA11_5_2()
        CarA("ABBBB")
        CarB("7A7C7D7E7F")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.5.2 Headache attributed to chronic or recurring rhinosinusitis")
        End If
    End Sub
    ''' <summary>
    ''' Group B has five rows here, and two of them are still enough.
    ''' </summary>
    Private Sub CarA11_6()
        CarA("ABBBBB")
        CarB("848688898A8B")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.6 Headache attributed to disorder of the teeth")
        End If
    End Sub
    ''' <summary>
    ''' Group B has only three rows, and two of them are needed.
    ''' </summary>
    Private Sub CarA11_7()
        CarA("ABBB")
        CarB("90929394")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.7 Headache attributed to temporomandibular disorder (TMD)")
        End If
    End Sub
    ''' <summary>
    ''' Same ABBBB pattern as CarA11_2_1.
    ''' </summary>
    Private Sub CarA11_8()
        CarA("ABBBB")
        CarB("999B9C9D9E")
        If NA = 1 And NB >= 2 Then
            AggiungiSelezione("11.8 Headache or facial pain attributed to inflammation of the stylohyoid ligament")
        End If
    End Sub
    ''' <summary>
    ''' Same rule shape as CarA11_2_2 and CarA11_4.
    ''' </summary>
    Private Sub CarA11_9()
        CarA("ABCCDD")
        CarB("A3A5A7A8A9AA")
        If NA = 1 Then
            If NB = 1 And NC >= 1 Or NB = 1 And ND >= 1 Or NC >= 1 And ND >= 1 Or
            ND = 2 _
            Then AggiungiSelezione("11.9 Headache or facial pain attributed to other disorder of cranium, neck, eyes," _
                                   & " ears, nose, sinuses, teeth, mouth or other facial or cervical structure")
        End If
    End Sub

    ''' <summary>
    ''' Opens the search window only when this form was not itself reached from a search, then
    ''' closes this form in either case.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        If DiagnosticState.FromSearch = False Then
            Dim Search As New Ricerca
            Search.ShowDialog()
        End If
        Me.Close()
    End Sub
End Class
