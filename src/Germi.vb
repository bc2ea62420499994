' Runs a checklist form for the criteria of headache attributed to infection. Load fills a 160-row
' grid from 9.txt, gives each row a two-digit hex id, colours rows listed in Z9.txt and A9.txt,
' and restores ticks carried in DiagnosticState. A row's text colour is its state, and every other
' method reads it: black is unticked, forest green is ticked, dim grey cannot be ticked, and red
' opens a document. The diagnosis button clears old results and then runs the Diagnosi routines in
' a fixed order. Each routine loads a letter pattern and an id list through Inizializer and
' Inizializer2, whose counters tally ticked ids per letter into Q_A to Q_F, and records each match
' through Memorize. Buttons that open other forms first pack the ticked ids into TickedCodes, so
' Evid1 can restore them on the next Load.
Imports App

Public Class Germi
    ''' <summary>
    ''' Holds one criterion letter per slot (0 to 90), filled by Inizializer. Slot j pairs with
    ''' Risposte(j), so a letter string and its id string must line up position by position.
    ''' </summary>
    Dim Quesiti(90) As String
    ''' <summary>
    ''' Holds two-character row ids split out by Inizializer2. Only slots 0 to 90 are ever compared
    ''' by the counters.
    ''' </summary>
    Dim Risposte(140) As String

    ''' <summary>
    ''' Q_A to Q_F count, for each letter, the ticked rows whose id is listed under that letter in
    ''' the current pattern. Each counter rebuilds its value from zero, so the values reflect only
    ''' the last Inizializer2 call.
    ''' </summary>
    Dim Q_A As Integer = 0 '0
    Dim Q_B As Integer = 0 '1
    Dim Q_C As Integer = 0
    Dim Q_D As Integer = 0
    Dim Q_E As Integer = 0
    Dim Q_F As Integer = 0
    ''' <summary>
    ''' A parent diagnosis routine sets its flag when it matches, and its subtype routines accept
    ''' the flag in place of their own A criterion. CancElenco resets all six flags before each run.
    ''' </summary>
    Dim D_9_1_2B As Boolean = False
    Dim D_9_1_1B As Boolean = False
    Dim D_9_1_3B As Boolean = False
    Dim D_9_2_1B As Boolean = False
    Dim D_9_2_2B As Boolean = False
    Dim D_9_2_3B As Boolean = False
    Dim RigheAggiunte As Boolean = False

#Region "Evento Load"
    Private Sub Germi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' First layout pass, made before the button texts are set.
        DesignAndPositions_ButDescrizioni()
        DiagnosticState.InitializeTexts()
        If RigheAggiunte = False Then
            Dim i As Integer = Nothing
            ' Adds 160 rows, indices 0 to 159, so ids run from "00" to "9F". Every id used by the
            ' Diagnosi routines falls in that range.
            For i = 0 To 159
                DGVsintomi.Rows.Add()
            Next
        End If
        LblMigraine.Text = "The Secondary Headaches: Headache attributed to infection"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        Button1.Text = DiagnosticState.DiagnosisLabel
        Button2.Text = DiagnosticState.ChairmanLabel
        Look.Text = DiagnosticState.LookupLabel
        Button3.Text = DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = DiagnosticState.ClearLabel
        Button4.Text = DiagnosticState.BibliographyLabel
        Button5.Text = DiagnosticState.ClassificationTitle
        BHide.Text = DiagnosticState.HideLabel
        BHide.AutoSize = True
        DGVsintomi.Left = 20
        Label2.Top = 10
        ' Centres the title with integer division. On a 900-wide form, a 500-wide label gets Left
        ' = 200.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        ' Clears the cell the grid selects on its own, so no row looks highlighted at start.
        DGVsintomi.Rows(0).Cells(0).Selected = False
        ' LblSfondo frames the grid with 7 px on each side (14 in all). It leaves 27 px above for
        ' LblSelect and 7 px below (34 minus 27).
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 34
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7
        'LOAD TESTO

        Dim myComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim oFile As System.IO.StreamReader
        ' Each line of 9.txt becomes one row's text, in order. More than 160 lines would index
        ' past the rows added above. The relative name is resolved against the current directory.
        oFile = myComputer.FileSystem.OpenTextFileReader("9.txt")

        Dim z As Integer = 0
        Dim num As String = Nothing

        Do While Not oFile.EndOfStream
            DGVsintomi.Rows(z).Cells(0).Value = oFile.ReadLine()
            ' Hex adds no leading zero, so single digits are padded: row 10 gives "A" and then
            ' "0A". Ids must be exactly two characters, because Evid1 and Inizializer2 step
            ' through their strings two characters at a time.
            num = Hex(z)
            If num.Length = 1 Then
                num = "0" & num
            End If
            DGVsintomi.Rows(z).Cells(2).Value = num
            z = z + 1
        Loop

        oFile.Close()

        LblSelect.Text = DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = LblSfondo.Top
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        ' Second layout pass, run after the new texts and BHide.AutoSize have changed the button
        ' widths, so the buttons sit side by side at their final widths.
        DesignAndPositions_ButDescrizioni()
        ' DGVDesign resets every row to black before colouring it. It must therefore run before
        ' Evid1 and the ForestGreen restore below, or it would paint over their ticks.
        DGVDesign()
        ' Restores ticks that a button packed into TickedCodes before it opened another form.
        If Not DiagnosticState.TickedCodes = Nothing Then
            Evid1()
        End If

        ' QA9.txt lists row indices to show as ticked, one per line. The scroll position comes
        ' from ResultRow, which must be a valid row.
        If DiagnosticState.FromSearch = True Then
            FileOpen(2, "QA9.txt", OpenMode.Input)
            Dim riga As Integer = Nothing
            Do While Not EOF(2)
                riga = LineInput(2)
                ' Marks each listed row with green text and the Chr(252) marker, so the counters
                ' and the colour checks treat it as ticked.
                DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(riga).Cells(1).Value = Chr(252)
            Loop
            FileClose(2)
        Else
            ' Without a search, every black row loses its marker, so column 1 agrees with the
            ' colour. Rows restored by Evid1 are green and keep their markers.
            For j = 0 To DGVsintomi.Rows.Count - 1
                If DGVsintomi.Rows(j).Cells(0).Style.ForeColor = Color.Black Then
                    DGVsintomi.Rows(j).Cells(1).Value = Nothing
                End If
            Next
        End If
        If DiagnosticState.FromSearch = True Then
            DGVsintomi.FirstDisplayedScrollingRowIndex = DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub
#End Region

#Region "Botton search res"
    Private Sub DGVsintomi_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick
        ' Red rows come from A9.txt. Clicking one opens a document instead of toggling a tick.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red Then
            Try
                Dim numbers, check As String
                Dim libro As ZLibro
                check = Nothing
                numbers = Nothing
                ' Collects the leading digits and dots of the row text, up to 20 characters, and
                ' stops at the first other character. A row reading "9.2 Something" gives "9.2",
                ' so the file loaded is "9.2.rtf".
                For i = 1 To 20
                    check = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case check
                        Case "0" To "9"
                            numbers = numbers & check
                        Case "."
                            numbers = numbers & check
                        Case Else
                            Exit For
                    End Select
                Next
                ' The form is hidden while the modal viewer is open and shown again when the
                ' viewer closes.
                Me.Visible = False
                libro = New ZLibro
                libro.RTBLibro.LoadFile(numbers + ".rtf")
                libro.ShowDialog()
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch ex As Exception
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        Else
            ' Only clicks on the text column and the marker column toggle a row. Clicks in other
            ' columns do nothing.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                If DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing Then
                    ' Only black rows with text can be ticked. A grey row from Z9.txt, or a row of
                    ' any other colour, beeps instead.
                    If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black Then
                        If Not DGVsintomi.Rows(e.RowIndex).Cells(0).Value = Nothing Then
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
                    ' A ticked row goes back to black with no marker, which is the state the
                    ' counters and colour checks treat as unticked.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If
            End If
        End If
    End Sub
#End Region

#Region "Contatore"
    ''' <summary>
    ''' Counts the ticked rows (those with the marker in column 1) whose id equals a Risposte entry
    ''' paired with the letter A. For example, with Quesiti "ABB" and Risposte "15", "16", "17",
    ''' ticking the rows with ids 15 and 16 gives Q_A = 1 and Q_B = 1.
    ''' </summary>
    Private Sub Counter9A()
        Q_A = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If Quesiti(j) = "A" Then
                        If Risposte(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Q_A += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same scan as Counter9A. The six counters differ only in the letter they match and the field
    ''' they write.
    ''' </summary>
    Private Sub Counter9B()
        Q_B = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If Quesiti(j) = "B" Then
                        If Risposte(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Q_B += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Counter9C()
        Q_C = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If Quesiti(j) = "C" Then
                        If Risposte(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Q_C += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Counter9D()
        Q_D = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If Quesiti(j) = "D" Then
                        If Risposte(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Q_D += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Counter9E()
        Q_E = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If Quesiti(j) = "E" Then
                        If Risposte(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Q_E += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Counter9F()
        Q_F = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j = 0 To 90
                    If Quesiti(j) = "F" Then
                        If Risposte(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            Q_F += 1
                        End If
                    End If
                Next
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Unticks every green row and hides the help label, which the hover handler may have left
    ''' showing. Dim grey and red rows are not touched.
    ''' </summary>
    Private Sub BDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            End If
        Next
        LblHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Clears all 91 slots first, so letters from a longer earlier pattern cannot linger. It then
    ''' stores one letter per slot. A pattern longer than 91 characters would overflow the array.
    ''' </summary>
    Private Sub Inizializer(ByVal testoinput1 As String)
        Dim i As Integer = Nothing

        For i = 0 To 90
            Quesiti(i) = Nothing
        Next

        For i = 0 To testoinput1.Length - 1
            Quesiti(i) = Mid(testoinput1, i + 1, 1)
        Next
    End Sub
    ''' <summary>
    ''' Splits the string into two-character ids, so "0608090A" gives "06", "08", "09", "0A". The
    ''' loop runs once per character, not once per pair. Slots past the last pair therefore hold
    ''' empty strings, but their Quesiti slots carry no letter, so no counter counts them.
    ''' </summary>
    Private Sub Inizializer2(ByVal testoinput2 As String)
        Dim posizione As Integer = 1
        Dim i As Integer = 0
        For i = 0 To 140
            Risposte(i) = Nothing
        Next
        For i = 0 To testoinput2.Length - 1
            Risposte(i) = Mid(testoinput2, posizione, 2)
            posizione = posizione + 2
        Next

        ' Counting happens here, so Inizializer must be called first: the counters read Quesiti as
        ' it stands at this point.
        Counter9A()
        Counter9B()
        Counter9C()
        Counter9D()
        Counter9E()
        Counter9F()
    End Sub


    ''' <summary>
    ''' Pattern "ABBBCC" over "0608090A0C0D" makes 06 the A id, 08/09/0A the B ids and 0C/0D the C
    ''' ids. A match needs A plus either two B ids, or one B id and a C id. Ticking 06, 08 and 0C
    ''' gives Q_A=1, Q_B=1, Q_C=1, so the second branch matches.
    ''' </summary>
    Private Sub Diagnosi911()
        Inizializer("ABBBCC")
        Inizializer2("0608090A0C0D")
        If Q_A = 1 And Q_B >= 2 Then
            Memorize("9.1.1 Headache attributed to bacterial meningitis or meningoencephalitis")
            D_9_1_1B = True
        Else
            If Q_A = 1 And Q_B = 1 And Q_C >= 1 Then
                Memorize("9.1.1 Headache attributed to bacterial meningitis or meningoencephalitis")
                D_9_1_1B = True
            End If
        End If
    End Sub

#Region "Diagnosi Criteri A B"

    ''' <summary>
    ''' The order matters. CancElenco clears the parent flags first. Each parent check then runs
    ''' before its subtypes, so the subtypes can read D_9_1_1B, D_9_1_2B, D_9_1_3B, D_9_2_1B,
    ''' D_9_2_2B and D_9_2_3B. If a parent is moved after its children, the children see only their
    ''' own A criterion.
    ''' </summary>
    Private Sub Diagnosi_Esecutore(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        CancElenco()
        Diagnosi911()
        Diagnosi9111()
        Diagnosi9112()
        Diagnosi9113()
        Diagnosi912()
        Diagnosi9121()
        Diagnosi9122()
        Diagnosi913()
        Diagnosi9131()
        Diagnosi9132()
        Diagnosi914()
        Diagnosi921()
        Diagnosi9211()
        Diagnosi9212()
        Diagnosi922()
        Diagnosi9221()
        Diagnosi9222()
        Diagnosi923()
        Diagnosi9231()
        Diagnosi9232()
        ' With no match, TestoDD picks the message to show. Otherwise DiagnosiT is shown without
        ' its label being set here.
        If DiagnosticState.DiagnosisCount = 0 Then
            Dim x As New DiagnosiT
            x.LblDiagnosi.Text = TestoDD()
            x.ShowDialog()
        Else
            Dim x As New DiagnosiT
            x.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Counts green rows to tell "nothing ticked" apart from "ticked, but no diagnosis matched".
    ''' </summary>
    Private Function TestoDD() As String
        Dim i As Integer = 0
        Dim x As Integer = 0
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                x = x + 1
            End If
        Next
        If x = 0 Then
            Return DiagnosticState.NoCriteriaMessage
        Else
            Return DiagnosticState.NoDiagnosisMessage
        End If
    End Function
#End Region

    Private Sub Elenco_Siefrna(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        ' Packs the ids of green rows in row order, which is the ascending order Evid1 expects, so
        ' the ticks come back on the next Load.
        DiagnosticState.TickedCodes = Nothing
        Dim bibliog As ZLibro
        Dim i As Integer = Nothing
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        bibliog = New ZLibro
        bibliog.RTBLibro.LoadFile("BI.rtf")
        bibliog.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' TickedCodes is a run of two-character row ids in ascending row order, as built by the
    ''' button handlers. The pointer k moves on only after a match, so ids out of row order are
    ''' skipped. For example, "0608" ticks rows 6 and 8.
    ''' </summary>
    Private Sub Evid1()
        Dim i As Integer = 0
        Dim k As Integer = 1
        For i = 0 To DGVsintomi.Rows.Count - 1
            If Mid(DiagnosticState.TickedCodes, k, 2) = DGVsintomi.Rows(i).Cells(2).Value Then
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                k = k + 2
            End If
        Next
        ' Cleared after use, so a later Load does not tick the same rows again.
        DiagnosticState.TickedCodes = Nothing

    End Sub
    Private Sub Contatto_Esecutore(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' The form stays hidden while the contact dialog is open.
        Me.Visible = False
        Dim contatto As New Contatti
        contatto.LblChairman.Text = "Working group on headache attributed to infection: " & vbCrLf & "Chairman: M Ferraro" & vbCrLf & "[Italy]" & vbCrLf & "m.ferraro@clinic.example"
        contatto.ShowDialog()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' RigheAggiunte is not cleared here. It only decides whether Load adds the 160 rows.
    ''' </summary>
    Private Sub CancElenco()
        DiagnosticState.DiagnosisCount = Nothing
        D_9_1_2B = False
        D_9_1_1B = False
        D_9_2_1B = False
        D_9_2_2B = False
        D_9_2_3B = False
        D_9_1_3B = False
        Dim i As Integer = Nothing
        ' Clears slots 0 to 200, so entries from the previous run cannot show up among the new
        ' results.
        For i = 0 To 200
            DiagnosticState.Diagnoses(i) = Nothing
        Next
    End Sub
    Private Sub BIB_Esecutore(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' Same packing as the bibliography button, done before the working groups document opens.
        DiagnosticState.TickedCodes = Nothing
        Dim gruppi As ZLibro
        Dim i As Integer = Nothing
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Me.Visible = False
        gruppi = New ZLibro
        gruppi.RTBLibro.LoadFile("Working Groups.rtf")
        gruppi.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Memorize(ByVal testo1 As String)
        ' DiagnosisCount is the next free slot. CancElenco clears slots 0 to 200, so
        ' Diagnoses needs at least 201 entries.
        DiagnosticState.Diagnoses(DiagnosticState.DiagnosisCount) = testo1
        DiagnosticState.DiagnosisCount = DiagnosticState.DiagnosisCount + 1
    End Sub

    Private Sub DesignAndPositions_ButDescrizioni()

        ' Lays the buttons in one row 52 px above the form's bottom edge, each 8 px right of the
        ' one before: Button1, BDeseleziona, Button2, Button3, Button4, BHelp0, Button5, Look.
        ' BHide sits 10 px from the right edge. Each Left reads the previous button's Width, so
        ' the widths must be final for the layout to be right.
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
    ''' Resets every row to black on Gainsboro, then recolours the listed rows. A9.txt is applied
    ''' after Z9.txt, so a row listed in both ends up red. Each line must hold a row index from 0 to
    ''' 159.
    ''' </summary>
    Private Sub DGVDesign()
        Dim i As Integer = Nothing
        Dim riga As Integer = Nothing
        For i = 0 To DGVsintomi.Rows.Count - 1
            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next
        FileOpen(1, "Z9.txt", OpenMode.Input)
        Do While Not EOF(1)
            riga = Val(LineInput(1))
            DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.DimGray
        Loop
        FileClose(1)
        FileOpen(7, "A9.txt", OpenMode.Input)
        Do While Not EOF(7)
            riga = LineInput(7)
            DGVsintomi.Rows(riga).Cells(0).Style.ForeColor = Color.Red
        Loop
        FileClose(7)

    End Sub

    Private Sub Indice_Esecutore(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Dim i As Integer = Nothing
        ' Same packing as the other buttons. The form is not made visible again here, so it stays
        ' hidden after the index dialog closes.
        DiagnosticState.TickedCodes = Nothing
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                DiagnosticState.TickedCodes = DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next
        Dim queloolà As Indice
        queloolà = New Indice
        Me.Visible = False
        queloolà.ShowDialog()
    End Sub

    Private Sub BHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHide.Click
        Me.Visible = False
        ' The form is hidden while the Hide dialog is open.
        Dim x As New Hide
        x.ShowDialog()
        Me.Visible = True
    End Sub

#Region "HelpResetButton"
    ''' <summary>
    ''' Counts green rows to choose between the reset hint in green and the nothing-to-reset hint in
    ''' red.
    ''' </summary>
    Private Sub BDeseleziona_MouseHover(sender As Object, e As EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
        Dim i As Integer = Nothing
        Dim x As Integer = Nothing
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                x = x + 1
            End If
        Next
        If x > 0 Then
            LblHelp.Text = "Click to reset all diagnostic criteria selected so far"
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' Centres LblHelp over the button. A 200-wide label over a 100-wide button gets Left =
            ' button Left - 50.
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
        Exit Sub
    End Sub

    Private Sub BDeseleziona_MouseLeave(sender As Object, e As EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
        ' Hides the hint that the hover handler showed.
        LblHelp.Visible = False
    End Sub
#End Region

#Region "HelpOverButton"
    ''' <summary>
    ''' Each hover/leave pair works the same way: green text and a hand cursor on hover, then black
    ''' text and the default cursor on leave.
    ''' </summary>
    Private Sub BHelp0_MouseHover(sender As Object, e As EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub BHelp0_MouseLeave(sender As Object, e As EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub BHide_MouseHover(sender As Object, e As EventArgs) Handles BHide.MouseHover
        BHide.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub BHide_MouseLeave(sender As Object, e As EventArgs) Handles BHide.MouseLeave
        BHide.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button1_MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button2_MouseHover(sender As Object, e As EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button3_MouseHover(sender As Object, e As EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button3_MouseLeave(sender As Object, e As EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button4_MouseHover(sender As Object, e As EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button4_MouseLeave(sender As Object, e As EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub

    Private Sub Button5_MouseHover(sender As Object, e As EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub Button5_MouseLeave(sender As Object, e As EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
#End Region

#Region "Mouse Over Migraine"
    Private Sub LblMigraine_MouseHover(sender As Object, e As EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub LblMigraine_MouseLeave(sender As Object, e As EventArgs) Handles LblMigraine.MouseLeave
        ' Leaving sets the label back to Firebrick rather than black.
        LblMigraine.ForeColor = Color.Firebrick
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The help button and the title label both open the same document.
    ''' </summary>
    Private Sub BHelp0_Click(sender As Object, e As EventArgs) Handles BHelp0.Click
        Me.Visible = False
        Dim x As New ZLibro
        x.RTBLibro.LoadFile("9..rtf")
        x.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub LblMigraine_Click(sender As Object, e As EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim x As New ZLibro
        x.RTBLibro.LoadFile("9..rtf")
        x.ShowDialog()
        Me.Visible = True
    End Sub
#End Region

    ''' <summary>
    ''' Pattern "AB" over "1112" makes 11 the A id and 12 the B id. With 11 ticked, or with 9.1.1
    ''' already matched, ticking 12 records 9.1.1.1.
    ''' </summary>
    Private Sub Diagnosi9111()
        Inizializer("AB")
        Inizializer2("1112")
        If Q_B = 1 And (Q_A = 1 Or D_9_1_1B) Then
            Memorize("9.1.1.1 Acute headache attributed to bacterial meningitis or meningoencephalitis")
        End If
    End Sub

    ''' <summary>
    ''' B must be exactly 2, so both 16 and 17 must be ticked, together with 15 or the 9.1.1 flag.
    ''' </summary>
    Private Sub Diagnosi9112()
        Inizializer("ABB")
        Inizializer2("151617")
        If Q_B = 2 And (Q_A = 1 Or D_9_1_1B) Then
            Memorize("9.1.1.2 Chronic headache attributed to bacterial meningitis or meningoencephalitis")
        End If
    End Sub

    Private Sub Diagnosi9113()
        Inizializer("ABB")
        Inizializer2("1A1B1C")
        If Q_B = 2 And (Q_A = 1 Or D_9_1_1B) Then
            Memorize("9.1.1.3 Persistent headache attributed to bacterial meningitis or meningoencephalitis")
        End If
    End Sub

    ''' <summary>
    ''' Same rule as Diagnosi911, with A as 21, B as 23/24/25 and C as 27/28. A match sets the flag
    ''' read by Diagnosi9121 and Diagnosi9122.
    ''' </summary>
    Private Sub Diagnosi912()
        Inizializer("ABBBCC")
        Inizializer2("212324252728")
        If Q_A = 1 And Q_B >= 2 Then
            Memorize("9.1.2 Headache attributed to viral meningitis or meningoencephalitis")
            D_9_1_2B = True
        Else
            If Q_A = 1 And Q_B = 1 And Q_C >= 1 Then
                Memorize("9.1.2 Headache attributed to viral meningitis or meningoencephalitis")
                D_9_1_2B = True
            End If
        End If
    End Sub
    Private Sub Diagnosi9121()
        Inizializer("AB")
        Inizializer2("2C2D")
        If (Q_A = 1 Or D_9_1_2B) And Q_B = 1 Then
            Memorize("9.1.2.1 Headache attributed to viral meningitis")
        End If
    End Sub
    Private Sub Diagnosi9122()
        Inizializer("ABCCC")
        Inizializer2("3032343536")
        ' A is 30, B is 32, and C is any of 34, 35 or 36. Either B or any C is enough, together
        ' with A or the 9.1.2 flag.
        If (Q_A = 1 Or D_9_1_2B) And (Q_B = 1 Or Q_C >= 1) Then
            Memorize("9.1.2.2 Headache attributed to viral encephalitis")
        End If
    End Sub
    Private Sub Diagnosi913()
        Inizializer("ABBBCC")
        Inizializer2("3A3C3D3E4041")
        ' A is 3A, B is 3C/3D/3E and C is 40/41. Unlike Diagnosi911, the one-B branch needs
        ' exactly one C. Ticking 3A, 3C, 40 and 41 gives Q_B=1 and Q_C=2, so neither branch
        ' matches.
        If Q_A = 1 And ((Q_B = 1 And Q_C = 1) Or Q_B >= 2) Then
            Memorize("9.1.3 Headache attributed to intracranial fungal or other parasitic infection")
            D_9_1_3B = True
        End If
    End Sub

    Private Sub Diagnosi9131()
        Inizializer("AB")
        Inizializer2("4546")
        If (Q_A = 1 Or D_9_1_3B) And Q_B = 1 Then
            Memorize("9.1.3.1 Acute headache attributed to intracranial fungal or other parasitic infection")
        End If
    End Sub

    Private Sub Diagnosi9132()
        Inizializer("AB")
        Inizializer2("494A")
        If (Q_A = 1 Or D_9_1_3B) And Q_B = 1 Then
            Memorize("9.1.3.2 Chronic headache attributed to intracranial fungal or other parasitic infection")
        End If
    End Sub

    Private Sub Diagnosi914()
        Inizializer("ABCCDEEEE")
        Inizializer2("4E5052535456575859")
        ' A is 4E, B is 50, C is 52/53, D is 54, and E is 56 to 59. Ticking 4E, 52 and 57 gives
        ' Q_B=0 and Q_D=0, so the first two tests fail and the third matches. This code sets no
        ' flag and has no subtype routine.
        If Q_A = 1 And Q_B = 1 And (Q_C = 1 Or Q_D = 1 Or Q_E >= 1) Then
            Memorize("9.1.4 Headache attributed to localized brain infection")
        Else
            If Q_A = 1 And Q_D = 1 And (Q_C = 1 Or Q_E >= 1) Then
                Memorize("9.1.4 Headache attributed to localized brain infection")
            Else
                If Q_A = 1 And Q_C = 1 And Q_E >= 1 Then
                    Memorize("9.1.4 Headache attributed to localized brain infection")
                End If
            End If
        End If
    End Sub

    Private Sub Diagnosi921()
        Inizializer("AABBBCC")
        Inizializer2("61626465666869")
        ' Both A ids, 61 and 62, are needed. And binds tighter than Or, so the test reads Q_B >= 2
        ' Or (Q_B = 1 And Q_C >= 1).
        If Q_A = 2 And (Q_B >= 2 Or Q_B = 1 And Q_C >= 1) Then
            Memorize("9.2.1 Headache attributed to systemic bacterial infection")
            D_9_2_1B = True
        End If
    End Sub

    Private Sub Diagnosi9211()
        Inizializer("AB")
        Inizializer2("6D6E")
        If (Q_A = 1 Or D_9_2_1B) And Q_B = 1 Then
            Memorize("9.2.1.1 Acute headache attributed to bacterial systemic infection")
        End If
    End Sub

    Private Sub Diagnosi9212()
        Inizializer("AB")
        Inizializer2("7172")
        If (Q_A = 1 Or D_9_2_1B) And Q_B = 1 Then
            Memorize("9.2.1.2 Chronic headache attributed to bacterial systemic infection")
        End If
    End Sub

    Private Sub Diagnosi922()
        Inizializer("AABBBCC")
        Inizializer2("77787A7B7C7E7F")
        ' Q_B >= 1 in the second half gives the same result as Q_B = 1 in Diagnosi921, because Q_B
        ' >= 2 already covers every count above 1.
        If Q_A = 2 And (Q_B >= 2 Or Q_B >= 1 And Q_C >= 1) Then
            Memorize("9.2.2 Headache attributed to systemic viral infection")
            D_9_2_2B = True
        End If
    End Sub

    Private Sub Diagnosi9221()
        Inizializer("AB")
        Inizializer2("8384")
        If (Q_A = 1 Or D_9_2_2B) And Q_B = 1 Then
            Memorize("9.2.2.1 Acute headache attributed to viral systemic infection")
        End If
    End Sub

    Private Sub Diagnosi9222()
        Inizializer("ABB")
        Inizializer2("878889")
        ' B must be exactly 2, so both 88 and 89 must be ticked.
        If (Q_A = 1 Or D_9_2_2B) And Q_B = 2 Then
            Memorize("9.2.2.2 Chronic headache attributed to viral systemic infection")
        End If
    End Sub

    Private Sub Diagnosi923()
        Inizializer("AABBBCC")
        Inizializer2("8E8F9192939596")
        ' Needs both 8E and 8F, then the same B and C test as Diagnosi922. A match sets the flag
        ' read by Diagnosi9231 and Diagnosi9232.
        If Q_A = 2 And (Q_B >= 2 Or Q_B >= 1 And Q_C >= 1) Then
            Memorize("9.2.3 Headache attributed to other systemic infection")
            D_9_2_3B = True
        End If
    End Sub

    Private Sub Diagnosi9231()
        Inizializer("AB")
        Inizializer2("9A9B")
        If (Q_A = 1 Or D_9_2_3B) And Q_B = 1 Then
            Memorize("9.2.3.1 Acute headache attributed to other systemic infection")
        End If
    End Sub
    Private Sub Diagnosi9232()
        Inizializer("AB")
        Inizializer2("9E9F")
        If (Q_A = 1 Or D_9_2_3B) And Q_B = 1 Then
            Memorize("9.2.3.2 Chronic headache attributed to other systemic infection")
        End If
    End Sub

#Region "MouseHover"
    Private Sub DGVsintomi_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        ' Rows without text show the No cursor. Black, red and green rows show a hand. Any other
        ' colour, which means the dim grey rows from Z9.txt, shows No.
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

    Private Sub DGVsintomi_CellMouseLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Cursor = Cursors.Default
    End Sub

#Region "Button-Function"
    ''' <summary>
    ''' The form closes after the search, or at once when it shows a search result.
    ''' </summary>
    Private Sub Look_Click(sender As Object, e As EventArgs) Handles Look.Click
        Me.Visible = False
        If DiagnosticState.FromSearch = False Then
            Dim x As New Ricerca
            x.ShowDialog()
        End If
        Me.Close()
    End Sub
#End Region


#End Region

End Class
