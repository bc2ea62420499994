' Runs a checklist of diagnostic criteria for the trigeminal-autonomic cephalalgia appendix. Load
' fills a 66-row grid from Y3.txt, greys out the rows listed in ZA3.txt and turns the rows listed
' in AA3.txt red. It then re-ticks codes saved in DiagnosticState.TickedCodes, or the rows listed
' in QAY3.txt after a search. Clicking a black row ticks it and turns it green, while clicking a
' red row opens the matching appendix text. The Diagnosis button clears DiagnosticState.Diagnoses
' and runs four rules; each loads a letter pattern and a code string, counts the ticked rows per
' letter in the shared Conta fields, and appends a diagnosis when the counts match. Navigation
' buttons save the green rows' codes to TickedCodes before opening another window.
Imports App

Public Class TacAppendixForm

    ''' <summary>
    ''' One letter per slot, set by CaricaVetCriteri; slot X pairs with vetfilter(X), so the letter
    ''' at position X names the criterion group of the X-th two-digit code.
    ''' </summary>
    Dim VetCriteri(90) As String
    ''' <summary>
    ''' Two-digit row codes set by CaricaFiltro, indexed in step with VetCriteri; slots after the
    ''' loaded codes hold empty strings or Nothing.
    ''' </summary>
    Dim vetfilter(140) As String
    ''' <summary>
    ''' Per-letter counts of ticked rows whose code sits under that letter in the current pattern.
    ''' Each ContaCriteri routine resets and recomputes its own counter, and the ArrayCriterio rules
    ''' read them right after CaricaFiltro.
    ''' </summary>
    Dim ContaA As Integer = 0
    Dim ContaB As Integer = 0
    Dim ContaC As Integer = 0
    Dim ContaE As Integer = 0
    Dim ContaF As Integer = 0
    Dim ContaD As Integer = 0

    ''' <summary>
    ''' Load adds the 66 grid rows while this flag is False.
    ''' </summary>
    Dim GrigliaCaricata As Boolean = False


    Private Sub TacAppendixForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call DiagnosticState.InitializeTexts()
        Call PosizionaControlli()

        Dim rigacitata As String = Nothing

        If GrigliaCaricata = False Then


            ' Rows 0 to 65 give the 66 rows that every code, data file and loop below indexes
            ' into; lines in the text files name rows by these indices.
            For d = 0 To 65
                DGVsintomi.Rows.Add()
            Next

        End If
        LblMigraine.Text = "Appendix - A3. Trigeminal-autonomic cephalalgias (TACs)"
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

        ' Centres each title with integer division, e.g. a 1000-wide form and a 600-wide label
        ' give Left = 400.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2


        LblMigraine.Top = Label2.Top + Label2.Height

        ' LblSfondo frames the grid: 7 pixels of margin on the left and on the right (14 in all),
        ' 27 above to leave room for LblSelect, and 7 below.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        Dim computer As New Microsoft.VisualBasic.Devices.Computer

        ' Each line of Y3.txt becomes the text of the next row, in order; rows after the last line
        ' keep no text and no code, and the click and cursor handlers treat them as empty.
        Dim reader As System.IO.StreamReader = computer.FileSystem.OpenTextFileReader("Y3.txt")
        Dim j As Integer = 0

        Do Until reader.EndOfStream = True
            DGVsintomi.Rows(j).Cells(0).Value = reader.ReadLine()

            ' The code is the row index padded to two digits, for example 7 -> "07" and 42 ->
            ' "42". Filters and TickedCodes are built from these fixed-width codes, and only 66
            ' rows exist, so it never reaches three digits.
            rigacitata = j.ToString
            If rigacitata.Length = 1 Then
                rigacitata = "0" & rigacitata
            End If
            DGVsintomi.Rows(j).Cells(2).Value = rigacitata


            j = j + 1

        Loop


        reader.Close()
        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left

        LblSelect.Top = LblSfondo.Top + 4

        ' Wrapping plus automatic row heights let long criterion texts span several lines.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        ' Run again so the button row is laid out from the buttons' widths now that their texts
        ' are set.
        Call PosizionaControlli()

        ' AggiornaCriteri resets every row to black, so it must run before
        ' CriteriSelezionatiVisible; in the other order, restored ticks would lose their green
        ' colour.
        Call AggiornaCriteri()
        ' String comparison with Nothing treats it as an empty string, so both Nothing and an
        ' empty string skip the restore.
        If DiagnosticState.TickedCodes <> Nothing Then

            Call CriteriSelezionatiVisible()
        End If


        DGVsintomi.Rows(0).Cells(0).Selected = False
        If DiagnosticState.FromSearch Then

            ' Each line is a row index. A non-numeric line throws, and so does an index past the
            ' last row.
            FileOpen(2, "QAY3.txt", OpenMode.Input, OpenAccess.Default, OpenShare.Default)

            Dim r As Integer = 0
            ' Rows from the search are marked green like user ticks, so the navigation handlers
            ' save them into TickedCodes.
            While Not EOF(2)
                rigacitata = LineInput(2)
                r = rigacitata
                DGVsintomi.Rows(r).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(r).Cells(1).Value = Chr(252)
            End While
            FileClose(2)

        Else
            ' Outside a search, every black row loses its tick value, so only green rows stay
            ' ticked.
            For i1 = 0 To DGVsintomi.Rows.Count - 1

                If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(i1).Cells(1).Value = Nothing
                End If

            Next
        End If


        ' After a search the grid scrolls to the row in DiagnosticState.ResultRow; otherwise it
        ' scrolls to the top.
        If DiagnosticState.FromSearch Then
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else

            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Red rows act as links, black and green rows act as check boxes, and DimGray rows refuse with
    ''' a beep.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then
            Try
                Dim nomelibro As String = Nothing
                Dim carattere As String = Nothing
                ' Builds a file name from the row text: from the second character on, digits and
                ' dots are kept until any other character. A text "A3.1 Cluster headache" yields
                ' "3.1", then the file "A3.1.rtf".
                For i2 As Integer = 2 To 20
                    carattere = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i2, 1)

                    Select Case carattere
                        Case "0" To "9"
                            nomelibro = nomelibro & carattere
                        Case "."
                            nomelibro = nomelibro & carattere
                        Case Else
                            Exit For
                    End Select

                Next

                nomelibro = "A" & nomelibro
                Me.Visible = False

                Dim f As New ZLibro
                f.RTBLibro.LoadFile(nomelibro & ".rtf")
                f.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
            ' Red rows never toggle a tick.
            Exit Sub
        End If


        ' Only clicks in the text or tick column toggle; the code column is ignored.
        If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then

            If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then

                ' Only black rows can be ticked; the DimGray rows listed in ZA3.txt beep instead.
                If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then

                    ' Empty rows after the end of Y3.txt are ignored silently.
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
                        DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Chr(252) 'set checkbox
                        DGVsintomi.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
                        DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen


                        DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False

                    End If
                Else
                    Beep()

                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If

            Else
                ' Unticking returns the row to black, so it can be ticked again.
                DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing

                DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End If


        End If
    End Sub
    ''' <summary>
    ''' Counts ticked rows (value Chr(252) in column 1) whose code appears under letter A in the
    ''' current pattern. With the A3.1 codes loaded and rows 03 and 04 ticked, ContaA is 2. A code
    ''' listed twice under A would count twice.
    ''' </summary>
    Private Sub ContaCriteriA()
        ContaA = 0
        For I1 As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I1).Cells(1).Value = Chr(252) Then


                For X As Integer = 0 To 90

                    If VetCriteri(X) = "A" Then
                        If vetfilter(X) = DGVsintomi.Rows(I1).Cells(2).Value Then
                            'Se Il criterio è presente
                            ContaA += 1

                        End If


                    End If
                Next


            End If
        Next

    End Sub
    ''' <summary>
    ''' Same scan for letter B; several B codes can be ticked at once, so the rules test ContaB
    ''' &gt;= 1 rather than an exact count.
    ''' </summary>
    Private Sub ContaCriteriB()
        ContaB = 0
        For I1 As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I1).Cells(1).Value = Chr(252) Then


                For X As Integer = 0 To 90

                    If VetCriteri(X) = "B" Then
                        If vetfilter(X) = DGVsintomi.Rows(I1).Cells(2).Value Then
                            'Se Il criterio è presente
                            ContaB += 1

                        End If


                    End If
                Next


            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan for letter C; each pattern in use holds a single C slot, so ContaC is 0 or 1.
    ''' </summary>
    Private Sub ContaCriteriC()
        ContaC = 0
        For I1 As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I1).Cells(1).Value = Chr(252) Then


                For X As Integer = 0 To 90

                    If VetCriteri(X) = "C" Then
                        If vetfilter(X) = DGVsintomi.Rows(I1).Cells(2).Value Then
                            'Se Il criterio è presente
                            ContaC += 1

                        End If


                    End If
                Next


            End If
        Next
    End Sub

    Private Sub ContaCriteriE()
        ContaE = 0
        For I1 As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I1).Cells(1).Value = Chr(252) Then


                For X As Integer = 0 To 90

                    ' ContaE counts the "E" letter. None of the patterns loaded on this form
                    ' contains "E", so ContaE stays 0.
                    If VetCriteri(X) = "E" Then
                        If vetfilter(X) = DGVsintomi.Rows(I1).Cells(2).Value Then
                            'Se Il criterio è presente
                            ContaE += 1

                        End If


                    End If
                Next


            End If
        Next
    End Sub
    Private Sub ContaCriteriF()
        ContaF = 0
        For I1 As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I1).Cells(1).Value = Chr(252) Then


                For X As Integer = 0 To 90

                    ' ContaF counts the "F" letter. None of the patterns loaded on this form
                    ' contains "F", so ContaF stays 0.
                    If VetCriteri(X) = "F" Then
                        If vetfilter(X) = DGVsintomi.Rows(I1).Cells(2).Value Then
                            'Se Il criterio è presente
                            ContaF += 1

                        End If


                    End If
                Next


            End If
        Next
    End Sub

    Private Sub ContaCriteriD()
        ContaD = 0
        For I1 As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(I1).Cells(1).Value = Chr(252) Then


                For X As Integer = 0 To 90

                    ' ContaD counts the "D" letter. The diagnosis rules compare it with 1
                    ' or 2.
                    If VetCriteri(X) = "D" Then
                        If vetfilter(X) = DGVsintomi.Rows(I1).Cells(2).Value Then
                            'Se Il criterio è presente
                            ContaD += 1

                        End If


                    End If
                Next


            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears only green rows, leaving DimGray and red rows as AggiornaCriteri set them.
    ''' </summary>
    Private Sub BDeseleziona_Click(sender As Object, e As EventArgs) Handles BDeseleziona.Click
        For i1 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i1).Cells(1).Value = Nothing

                DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.Black

            End If
        Next

        LblHelp.Visible = False
    End Sub

    Private Sub InserisciCriterio(ByVal cr As String)
        ' Appends at DiagnosisCount and then advances it. Entries stay in the order the rules ran.
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = cr
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub


    ''' <summary>
    ''' Clears all 91 slots first so that letters from a longer earlier pattern cannot linger. Slot
    ''' i then gets character i+1, e.g. "AABBBBBBBCD" puts A in slots 0 and 1 and D in slot 10.
    ''' Patterns may hold up to 91 letters.
    ''' </summary>
    Private Sub CaricaVetCriteri(criteri As String)

        For i1 = 0 To 90
            VetCriteri(i1) = Nothing
        Next


        For ixx = 0 To criteri.Length - 1

            VetCriteri(ixx) = Mid$(criteri, ixx + 1, 1)

        Next

    End Sub

    ''' <summary>
    ''' Splits the code string into two-character codes, slot i getting characters 2i+1 and 2i+2, so
    ''' "0304..." puts "03" in slot 0 and "04" in slot 1.
    ''' </summary>
    Private Sub CaricaFiltro(filtro As String)

        Dim posizione As Integer = 1

        For i1 = 0 To 140
            vetfilter(i1) = Nothing
        Next


        ' The loop runs once per character, so the slots after the last code receive empty strings
        ' from Mid$; every ticked row has a two-digit code, so these slots never match.
        For i1 = 0 To filtro.Length - 1

            vetfilter(i1) = Mid$(filtro, posizione, 2)
            posizione = posizione + 2

        Next

        ' Counting runs here, so CaricaVetCriteri must have loaded the matching letters before
        ' CaricaFiltro is called.
        Call ContaCriteriA()
        Call ContaCriteriB()
        Call ContaCriteriC()
        Call ContaCriteriD()
        Call ContaCriteriE()
        Call ContaCriteriF()

    End Sub
    ''' <summary>
    ''' Hides this form while the contact dialog is open, then shows it again; the ticks stay in the
    ''' grid meanwhile.
    ''' </summary>
    Private Sub Contatti_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Visible = False

        Dim f As New Contatti
        f.LblChairman.Text = "Working group for Appendix disorders and criteria:" & vbCrLf & "Chairman: J. Doe" & vbCrLf & "[The Netherlands]" & vbCrLf & "j.doe@clinic.example"
        f.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Saves the green rows' codes into TickedCodes in row order, e.g. rows 03 and 15 give "0315",
    ''' which CriteriSelezionatiVisible reads back when this form next loads.
    ''' </summary>
    Private Sub WorkingGroups_Click(sender As Object, e As EventArgs) Handles Button3.Click

        DiagnosticState.TickedCodes = Nothing

        For i1 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen Then

                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i1).Cells(2).Value
            End If

        Next
        Me.Visible = False
        Dim f As New ZLibro
        f.RTBLibro.LoadFile("Working Groups.rtf")
        f.ShowDialog()
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Walks the rows and TickedCodes together, with cont as a 1-based character position. With
    ''' "0315", row 03 matches "03" and moves cont to 3, row 15 matches "15" and moves it to 5, and
    ''' from there Mid returns an empty string.
    ''' </summary>
    Private Sub CriteriSelezionatiVisible()
        Dim cont As Integer = 1


        For i1 = 0 To DGVsintomi.Rows.Count - 1
            ' TickedCodes holds codes in ascending row order, as built by the navigation
            ' handlers. The pointer advances only on a match, so codes out of row order would be
            ' skipped.
            ' Rows past the end of the file have no code, which the used-up string would match.
            If Mid(DiagnosticState.TickedCodes, cont, 2) = DGVsintomi.Rows(i1).Cells(2).Value And DGVsintomi.Rows(i1).Cells(2).Value <> Nothing Then
                DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i1).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i1).Cells(1).Value = Chr(252)

                cont = cont + 2

            End If

        Next
        ' Clearing the saved codes means they are restored only once; the navigation handlers
        ' rebuild them before the next window opens.
        DiagnosticState.TickedCodes = Nothing

    End Sub

    ''' <summary>
    ''' Saves the codes as WorkingGroups_Click does, then shows the bibliography text modally.
    ''' </summary>
    Private Sub BibliografiaA3_Click(sender As Object, e As EventArgs) Handles Button4.Click

        DiagnosticState.TickedCodes = Nothing

        For i1 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen Then

                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i1).Cells(2).Value
            End If

        Next

        Me.Visible = False

        Dim f As New ZLibro
        f.RTBLibro.LoadFile("BA3.rtf")
        f.ShowDialog()
        Me.Visible = True


    End Sub

    ''' <summary>
    ''' Resetting DiagnosisCount makes InserisciCriterio write from slot 0 again.
    ''' </summary>
    Private Sub AzzeraArray()
        DiagnosticState.DiagnosisCount = 0

        ' Clears slots 0 to 200, so Diagnoses must have at least 201 entries.
        For i1 = 0 To 200
            DiagnosticState.Diagnoses(i1) = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Shows a hand over rows that react to a click (black, red or green) and the No cursor over
    ''' empty and DimGray rows.
    ''' </summary>
    Private Sub DGVsintomi_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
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

    Private Sub DGVsintomi_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lays the buttons out left to right from Button1, each starting 8 pixels after the previous
    ''' one's right edge, so a wider text pushes all later buttons right. The row sits 52 pixels
    ''' above the form's bottom edge, and BHide is right-aligned 10 pixels from the right edge.
    ''' </summary>
    Private Sub PosizionaControlli()


        DGVsintomi.Left = 20
        DGVsintomi.Top = 132

        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8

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
    ''' Saves the ticked codes like the other navigation handlers, then opens the index; this form
    ''' stays hidden after that dialog closes.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        DiagnosticState.TickedCodes = Nothing

        For i1 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen Then

                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i1).Cells(2).Value
            End If

        Next


        Dim f As New Indice
        Me.Visible = False
        f.ShowDialog()


    End Sub

    ''' <summary>
    ''' Sets the colour state the other handlers read: black means tickable, DimGray (ZA3.txt) means
    ''' not tickable, and red (AA3.txt) means the row opens a text. Each line in both files is a row
    ''' index.
    ''' </summary>
    Private Sub AggiornaCriteri()


        Dim rigacitata As String = Nothing
        Dim i As Integer = 0

        For i1 = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i1).Cells(0).Style.BackColor = Color.Gainsboro

        Next

        FileOpen(1, "ZA3.txt", OpenMode.Input, OpenAccess.Default, OpenShare.Default)

        While Not EOF(1)

            rigacitata = LineInput(1)

            ' Val reads a leading number and gives 0 for text without one, so such a line greys
            ' row 0.
            i = Val(rigacitata)
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.DimGray
        End While
        FileClose(1)


        ' Red is applied after grey, so a row listed in both files ends up red.
        FileOpen(7, "AA3.txt", OpenMode.Input, OpenAccess.Default, OpenShare.Default)

        While Not EOF(7)

            rigacitata = LineInput(7)

            ' Here the line is converted directly, so a non-numeric line throws.
            i = rigacitata
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Red
        End While
        FileClose(7)

    End Sub


    ''' <summary>
    ''' Counts green rows to choose the hint. The label is centred over the button, e.g. a 100-wide
    ''' button at Left 200 and a 160-wide label give Left 170.
    ''' </summary>
    Private Sub LblDeselect_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand

        Dim cont As Integer = 0
        For i1 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen Then

                cont = cont + 1
            End If
        Next
        If cont > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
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

    ''' <summary>
    ''' Hover handlers turn a button's text green and show a hand cursor; the matching MouseLeave
    ''' handlers restore black and the default cursor.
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
    ''' Also hides the hint shown on hover.
    ''' </summary>
    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        LblHelp.Visible = False

    End Sub

    ''' <summary>
    ''' Called only when no rule matched, so it returns one of two fixed messages: NoCriteriaMessage
    ''' when no row is green, NoDiagnosisMessage otherwise. It never names a diagnosis.
    ''' </summary>
    Private Function GetDiagnosis() As String
        Dim cont As Integer = 0

        For i1 = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i1).Cells(0).Style.ForeColor = Color.ForestGreen Then
                cont = cont + 1
            End If

        Next
        If cont = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        End If

        Return DiagnosticState.NoDiagnosisMessage
    End Function

    ''' <summary>
    ''' Hides this form while the Hide dialog runs modally, then shows it again.
    ''' </summary>
    Private Sub BHide_Click(sender As Object, e As EventArgs) Handles BHide.Click
        Me.Visible = False

        Dim f As New Hide
        f.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Diagnosis_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Diagnoses is cleared first, because each matching rule appends to it through
        ' InserisciCriterio.
        Call AzzeraArray()

        ' ArrayCriterioA3_3 reuses the letters loaded by ArrayCriterioA3_2, so these calls must
        ' stay in this order.
        Call ArrayCriterioA3_1()
        Call ArrayCriterioA3_2()
        Call ArrayCriterioA3_3()
        Call ArrayCriterioA3_4()


        ' When nothing matched, the dialog gets the fallback message; otherwise it opens without a
        ' label, and the matches stay in DiagnosticState.Diagnoses.
        If DiagnosticState.DiagnosisCount = 0 Then

            Dim f As New DiagnosiT
            f.LblDiagnosi.Text = GetDiagnosis()
            f.ShowDialog()


        Else

            Dim f As New DiagnosiT
            f.ShowDialog()


        End If


    End Sub

    Private Sub ArrayCriterioA3_1()

        Call CaricaVetCriteri("AABBBBBBBCD")
        ' A = 03, 04; B = 07 to 13; C = 14; D = 15. Ticking 03, 04, 09 and 15 gives ContaA 2,
        ' ContaB 1 and ContaD 1, so the entry is added; ticking only 03, 04 and 15 fails for lack
        ' of a B or C row.
        Call CaricaFiltro("0304070809101112131415")

        If ContaA = 2 And (ContaB >= 1 Or ContaC = 1) And ContaD = 1 Then
            Call InserisciCriterio("A3.1 Cluster headache (alternative criteria)")
        End If

    End Sub

    Private Sub ArrayCriterioA3_2()

        Call CaricaVetCriteri("AABBBBBBBCDD")
        ' A = 19, 20; B = 23 to 29; C = 30; D = 31, 32. Both D rows must be ticked (ContaD = 2).
        Call CaricaFiltro("192023242526272829303132")

        If ContaA = 2 And (ContaB >= 1 Or ContaC = 1) And ContaD = 2 Then
            Call InserisciCriterio("A3.2 Paroxysmal hemicrania (alternative criteria)")
        End If

    End Sub

    Private Sub ArrayCriterioA3_3()

        ' Letters are not reloaded here, so this pass pairs its codes with the "AABBBBBBBCDD"
        ' pattern left by ArrayCriterioA3_2. That gives A = 36, 37; B = 39 to 45; C = 46. It must
        ' therefore run after ArrayCriterioA3_2. The rule does not test ContaD.
        Call CaricaFiltro("36373940414243444546")

        If ContaA = 2 And (ContaB >= 1 Or ContaC = 1) Then
            Call InserisciCriterio("A.3.3 Short-lasting unilateral neuralgiform headache attacks (alternative criteria)")
        End If

    End Sub

    Private Sub ArrayCriterioA3_4()

        Call CaricaVetCriteri("AABBBBBBBCD")
        ' A = 50, 51; B = 54 to 60; C = 61; D = 62, with the same test as A3.1.
        Call CaricaFiltro("5051545556575859606162")

        If ContaA = 2 And (ContaB >= 1 Or ContaC = 1) And ContaD = 1 Then
            Call InserisciCriterio("A3.4 Hemicrania continua (alternative criteria)")
        End If

    End Sub
    ''' <summary>
    ''' Hides and then closes this form; outside a search, the search dialog runs modally in
    ''' between.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        ' The search dialog is skipped while FromSearch is set. The form closes in both cases.
        If Not DiagnosticState.FromSearch Then
            Dim f As New Ricerca
            f.ShowDialog()
        End If

        Me.Close()

    End Sub


End Class
