' Shows the migraine criteria as a grid, lets rows be ticked, and turns the ticked rows into a
' list of classification diagnoses. Load fills the rows from 1.txt, gives each row a two-char hex
' code, colours rows from Z1.txt and A1.txt, and restores earlier ticks from TickedCodes or
' QA1.txt. The diagnosis button resets the flags and the list, then runs a fixed chain of checks.
' Each check loads its letter labels with Caratteri and its row codes with Numeri, which recount
' NumeroA to NumeroF; it then adds entries through Aggiungi_diagnosi and sets flags that later
' checks read. Other buttons open rtf files or other forms modally, hiding this form meanwhile,
' and some first save the ticked codes into the shared App.DiagnosticState.
Imports System.IO
''' <summary>
''' A row's state lives in its colours and cells: column 0 holds the text, column 1 holds the
''' Chr(252) mark when ticked, and column 2 holds the row code. Text colour Black means tickable,
''' ForestGreen means ticked, DimGray (set from Z1.txt) is refused by clicks, and Red (set from
''' A1.txt) opens a document. Diagnosis checks read only the column 1 mark and the code, while the
''' buttons that save ticks read only the green colour.
''' </summary>
Public Class Classificazione
    ''' <summary>
    ''' Lettere holds one criterion letter per slot and Codici the row code for the same slot. Every
    ''' check reloads both through Caratteri and Numeri.
    ''' </summary>
    Dim Lettere As String() = New String(90) {}
    Dim Codici As String() = New String(140) {}
    ''' <summary>
    ''' After each Numeri call, NumeroA to NumeroF hold how many ticked rows match a slot labelled
    ''' with that letter. Every check reads them right after its own Caratteri and Numeri pair, so
    ''' their values always belong to the last check that ran.
    ''' </summary>
    Dim NumeroA As Integer = 0
    Dim NumeroB As Integer = 0
    Dim NumeroC As Integer = 0
    Dim NumeroD As Integer = 0
    Dim NumeroE As Integer = 0
    Dim NumeroF As Integer = 0
    ''' <summary>
    ''' Set when a with-aura check misses by one criterion, for example 1.2 with its A row, some B
    ''' rows and only two C rows. Classificazione_diagnosi1101 and Classificazione_diagnosi41 read
    ''' it to offer a probable diagnosis.
    ''' </summary>
    Dim Bem1_2 As Boolean = False
    ''' <summary>
    ''' Set by Classificazione_diagnosi when exactly one of its three criteria falls short, as with
    ''' A = 2, B = 1, C = 1. Classificazione_diagnosi1205 and Classificazione_diagnosi41 read it.
    ''' </summary>
    Dim FT1_1 As Boolean = False
    ''' <summary>
    ''' Set together with FTA1_2_1_1 when 1.1 is added; AzzeraDiagnosi clears it.
    ''' </summary>
    Dim P1_2 As Boolean = False
    Dim Figlio As Boolean = False
    Dim FTA1_2_1 As Boolean = False
    Dim FigliAuraTp As Boolean = False
    ''' <summary>
    ''' Set by 1.1, by every 1.2.x, 1.3 and 1.4.x check that adds an entry, and by 1.5.1. It is not
    ''' set by 1.2 itself or by the 1.6 group. While set, it blocks the FT1_1 branch of 1.5.1 and
    ''' 1.5.
    ''' </summary>
    Dim FTA1_2_1_1 As Boolean = False
    ''' <summary>
    ''' Set when 1.2 or 1.5.2 is added. It blocks the Bem1_2 branch of 1.5.2 and 1.5, so a probable
    ''' with-aura entry is not added next to them.
    ''' </summary>
    Dim FigliAuraSn As Boolean = False
    ''' <summary>
    ''' Set when 1.2 is added; it stands in for criterion A of 1.2.1, 1.2.2, 1.2.3 and 1.2.4.
    ''' </summary>
    Dim FigliAuraRt As Boolean = False
    ''' <summary>
    ''' Load adds the grid rows only while this is False.
    ''' </summary>
    Dim Primavolta As Boolean = False

    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the grid at 20, 132 and lines the buttons up along the bottom before any button
        ' text is assigned below.
        SpostamentoPulsanti()
        ' InitializeTexts runs before the buttons and labels below read their texts from
        ' DiagnosticState.
        App.DiagnosticState.InitializeTexts()
        Button1.Text = App.DiagnosticState.DiagnosisLabel
        Button2.Text = App.DiagnosticState.ChairmanLabel
        Button3.Text = App.DiagnosticState.WorkingGroupsLabel
        BDeseleziona.Text = App.DiagnosticState.ClearLabel
        Button4.Text = App.DiagnosticState.BibliographyLabel
        Button5.Text = App.DiagnosticState.ClassificationTitle
        BHide.Text = App.DiagnosticState.HideLabel
        BHide.AutoSize = True
        Look.Text = App.DiagnosticState.LookupLabel
        LblMigraine.Text = "The Primary Headaches: Migraine"
        TitleLabel.Text = "The International Classification of Headache Disorders, 3rd edition"
        Dim Num As String = Nothing

        Dim i As Integer = 0
        Dim Ts As StreamReader
        Dim MyComputer As Microsoft.VisualBasic.Devices.Computer

        If Primavolta = False Then
            Dim r As Integer = 0

            Do
                ' 208 rows give the codes 00 to CF, so every code fits in two chars, as the
                ' pairing in Numeri and TickedCodes requires. 1.txt must not have more lines
                ' than there are rows.
                DGVsintomi.Rows.Add()
                r = r + 1
            Loop While r < 208

        End If


        ' Centres the title with integer division, so a 600 px form and a 400 px title give Left =
        ' 100. The migraine label is centred the same way and sits directly under the title.
        TitleLabel.Left = (Me.Width - TitleLabel.Width) \ 2
        TitleLabel.Top = 10
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = TitleLabel.Top + TitleLabel.Height

        ' Clears the selection the grid gives its first cell, so no row looks picked when the form
        ' opens.
        DGVsintomi.Rows(0).Cells(0).Selected = False

        ' Frames the grid with LblSfondo: 7 px wider on each side, 27 px above and 10 px below,
        ' since 37 - 27 = 10.
        LblSfondo.Width = DGVsintomi.Width + 14
        LblSfondo.Height = DGVsintomi.Height + 37
        LblSfondo.Top = DGVsintomi.Top - 27
        LblSfondo.Left = DGVsintomi.Left - 7

        MyComputer = New Microsoft.VisualBasic.Devices.Computer
        ' Each line of 1.txt becomes the text of the row at the same index. Rows past the last
        ' line keep no text, and both the click handler and the mouse-move handler treat those
        ' rows as empty.
        Ts = MyComputer.FileSystem.OpenTextFileReader("1.txt")

        i = 0
        Do While Not Ts.EndOfStream

            DGVsintomi.Rows(i).Cells(0).Value = Ts.ReadLine
            ' The row code is the row index in upper-case hex, padded to two chars, so row 11
            ' gives "0B". Diagnosis checks and TickedCodes refer to rows only through this
            ' code.
            Num = Hex(i)
            If Num.Length = 1 Then Num = "0" & Num
            DGVsintomi.Rows(i).Cells(2).Value = Num
            i = i + 1
        Loop

        Ts.Close()
        ' The selection hint sits directly above the grid, aligned with its left edge.
        LblSelect.Text = App.DiagnosticState.SelectHint
        LblSelect.Left = DGVsintomi.Left
        LblSelect.Top = DGVsintomi.Top - LblSelect.Height


        ' Wrapping together with row auto-size lets long criterion texts grow their rows instead
        ' of being cut off.
        DGVsintomi.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGVsintomi.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        ' LeggiZ resets every row's text to Black before colouring, so it must run before ticks
        ' are restored below, or it would turn restored rows Black again.
        LeggiZ()
        ' Load passes a non-empty TickedCodes, as saved by the buttons that leave this form, to
        ' SelezioneAutomatica, which clears it.
        If App.DiagnosticState.TickedCodes <> Nothing Then SelezioneAutomatica()


        ' When the search form is the source, each line of QA1.txt is a row index, and that row is
        ' shown green and ticked.
        If App.DiagnosticState.FromSearch = True Then
            Dim i2 As Integer
            FileOpen(2, "QA1.txt", OpenMode.Input)

            i2 = 0
            Do Until EOF(2)
                ' The line read as a string is converted implicitly to the integer row index, so
                ' every line must be a valid index.
                i2 = LineInput(2)

                DGVsintomi.Rows(i2).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i2).Cells(1).Value = Chr(252)
            Loop

            FileClose(2)
        Else
            Dim i2 As Integer

            ' Outside a search return, any row whose text is still Black loses its mark, so only
            ' green rows keep a tick.
            For i2 = 0 To DGVsintomi.Rows.Count - 1

                If DGVsintomi.Rows(i2).Cells(0).Style.ForeColor = Color.Black Then DGVsintomi.Rows(i2).Cells(1).Value = Nothing

            Next i2

        End If

        If App.DiagnosticState.FromSearch = True Then
            ' ResultRow must be a valid row index.
            DGVsintomi.FirstDisplayedScrollingRowIndex = App.DiagnosticState.ResultRow
        Else
            DGVsintomi.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub DGVsintomi_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseClick

        ' A Red row opens a document instead of toggling. Any other row toggles its tick when
        ' column 0 or 1 is clicked.
        If DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor <> Color.Red Then

            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then

                ' An unticked row is ticked only when its text is Black and not empty. Any other
                ' colour, such as DimGray from Z1.txt, beeps instead.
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
                    ' A ticked row of any colour loses its mark and goes back to Black.
                    DGVsintomi.Rows(e.RowIndex).Cells(1).Value = Nothing
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
                End If

            End If

        Else
            Try
                Dim NomeLibro As String = Nothing
                Dim CarattereDaControllare As String = Nothing

                ' Takes the leading digits and dots of the row text, up to 20 chars, as a file
                ' name. A text starting "1.2 Migraine" stops at the space and loads 1.2.rtf.
                For i As Integer = 1 To 20
                    CarattereDaControllare = Mid(DGVsintomi.Rows(e.RowIndex).Cells(0).Value, i, 1)
                    Select Case CarattereDaControllare
                        Case "0" To "9"
                            NomeLibro = NomeLibro & CarattereDaControllare
                        Case "."
                            NomeLibro = NomeLibro & CarattereDaControllare
                        Case Else
                            Exit For
                    End Select
                Next
                ' Hides this form while ZLibro is open modally and shows it again afterwards. If
                ' loading throws, the Catch makes the form visible again and clears the selection.
                Me.Visible = False
                Dim F As New ZLibro
                F.RTBLibro.LoadFile(NomeLibro & ".rtf")
                F.ShowDialog()
                Me.Visible = True

                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            Catch
                Me.Visible = True
                DGVsintomi.Rows(e.RowIndex).Cells(0).Selected = False
            End Try
        End If

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Azzera_punteggio_A()
        ' Counts ticked rows whose code equals a Codici slot labelled "A". A code listed twice in
        ' Numeri counts twice. The result is zero when nothing is ticked.
        NumeroA = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Lettere(j) = "A" Then
                        ' Codes are compared as strings, so Codici entries must match the two-char
                        ' upper-case hex written by Load.
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            NumeroA += 1
                        End If
                    End If
                Next

            End If

        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Azzera_punteggio_B()
        ' Same count as Azzera_punteggio_A, for slots labelled B.
        NumeroB = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Lettere(j) = "B" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            NumeroB += 1
                        End If
                    End If
                Next

            End If

        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Azzera_punteggio_C()
        ' Same count as Azzera_punteggio_A, for slots labelled C.
        NumeroC = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Lettere(j) = "C" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            NumeroC += 1
                        End If
                    End If
                Next

            End If

        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Azzera_punteggio_E()
        ' Same count as Azzera_punteggio_A, for slots labelled E.
        NumeroE = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Lettere(j) = "E" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            NumeroE += 1
                        End If
                    End If
                Next

            End If

        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Azzera_punteggio_F()
        ' Same count as Azzera_punteggio_A, for slots labelled F.
        NumeroF = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Lettere(j) = "F" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            NumeroF += 1
                        End If
                    End If
                Next

            End If

        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Diagnosi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AzzeraDiagnosi()
        Classificazione_diagnosi()
        Classificazione_diagnosi2()
        Classificazione_diagnosi510()
        Classificazione_diagnosi610610()
        Classificazione_diagnosi620621()
        Classificazione_diagnosi7710()
        Classificazione_diagnosi817()
        Classificazione_diagnosi121218()
        Classificazione_diagnosi1218121801()
        Classificazione_diagnosi1218121802()
        Classificazione_diagnosi1218121803()
        Classificazione_diagnosi12181804()
        Classificazione_diagnosi1822()
        Classificazione_diagnosi23()
        Classificazione_diagnosi26()
        Classificazione_diagnosi33()
        Classificazione_diagnosi34()
        Classificazione_diagnosi36()
        Classificazione_diagnosi37()
        Classificazione_diagnosi49()
        Classificazione_diagnosi50()
        Classificazione_diagnosi5106501()
        Classificazione_diagnosi54()
        Classificazione_diagnosi55()
        ' The probable checks come last because they read FT1_1, Bem1_2 and the flags set by every
        ' definite diagnosis above, and they test DiagnosisCount = 0.
        Classificazione_diagnosi1205()
        ' 1.5.1 has already run at this point. If it added an entry, DiagnosisCount is no longer 0
        ' and FTA1_2_1_1 is set, so the flag branches here cannot fire. 1.5.2 then sets
        ' FigliAuraSn, which keeps 1.5 from taking its Bem1_2 branch.
        Classificazione_diagnosi1101()
        Classificazione_diagnosi41()

        ' With an empty list, ControlloDiagnosi picks the message shown in the dialog. Otherwise
        ' the dialog opens without any text being set here.
        If App.DiagnosticState.DiagnosisCount = 0 Then
            Dim D As New DiagnosiT
            D.LblDiagnosi.Text = ControlloDiagnosi()
            D.ShowDialog()
        Else
            Dim D As New DiagnosiT
            D.ShowDialog()
        End If
    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub DGVsintomi_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.Click
        ' Unticks only green rows; DimGray and Red rows keep the colour LeggiZ gave them. The
        ' hover tooltip is hidden, since nothing is left to reset.
        Dim i As Integer

        For i = 0 To DGVsintomi.Rows.Count - 1

            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then

                DGVsintomi.Rows(i).Cells(1).Value = Nothing
                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black

            End If

        Next

        LblHelp.Visible = False

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi()
        ' The slot pairing gives A = rows 03 and 04, B = rows 06 to 09, and C = rows 0B and 0C.
        ' Ticking rows 03, 04, 06, 07 and 0B gives A = 2, B = 2 and C = 1, which adds 1.1.
        Caratteri("AABBBBCC")
        Numeri("0304060708090B0C")

        If NumeroB >= 2 And NumeroC >= 1 And NumeroA = 2 Then
            P1_2 = True
            FTA1_2_1_1 = True
            Aggiungi_diagnosi("1.1 Migraine without aura")
        End If

        ' The three checks below set FT1_1 when exactly one criterion falls short: no C row, only
        ' one B row, or only one A row. A = 0 never sets it.
        If NumeroC = 0 And NumeroA = 2 And NumeroB >= 2 Then
            FT1_1 = True
        End If
        If NumeroB = 1 And NumeroC >= 1 And NumeroA = 2 Then
            FT1_1 = True
        End If

        If NumeroB = 2 And NumeroC >= 1 And NumeroA = 1 Then
            FT1_1 = True

        End If

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Function Classificazione_diagnosi_s() As Boolean
        ' Same test as Classificazione_diagnosi without setting flags or adding a diagnosis, but
        ' it still reloads Lettere, Codici and the counts.
        Caratteri("AABBBBCC")
        Numeri("0304060708090B0C")

        If NumeroB >= 2 And NumeroC >= 1 And NumeroA = 2 Then Return True

        Return False


    End Function
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi2()
        ' The slots give A = row 10, B = rows 12 to 17, and C = rows 19 to 1E. Adding 1.2 needs
        ' the A row, at least one B row and at least three C rows.
        Caratteri("ABBBBBBCCCCCC")
        Numeri("10121314151617191A1B1C1D1E")

        If NumeroB >= 1 And NumeroC >= 3 And NumeroA = 1 Then
            FigliAuraRt = True
            FigliAuraSn = True
            Aggiungi_diagnosi("1.2 Migraine with aura")
        End If

        ' Bem1_2 marks a near miss: exactly two C rows with A and B met, or at least three C rows
        ' with either A or B missing.
        If NumeroC = 2 And NumeroA = 1 And NumeroB >= 1 Then
            Bem1_2 = True
        End If
        If NumeroC >= 3 And NumeroA >= 1 And NumeroB = 0 Then
            Bem1_2 = True
        End If
        If NumeroC >= 3 And NumeroA = 0 And NumeroB >= 1 Then
            Bem1_2 = True
        End If

    End Sub
    '____________________________

    Private Function Classificazione_diagnosi2_s() As Boolean
        Caratteri("ABBBBBBCCCCCC")
        Numeri("10121314151617191A1B1C1D1E")

        If NumeroB >= 1 And NumeroC >= 3 And NumeroA = 1 Then Return True

        Return False
    End Function
    '____________________________________________________________________________________________________________________________

    Private Sub Aggiungi_diagnosi(ByVal Add As String)

        ' Writes at DiagnosisCount and then increments, so DiagnosisCount always equals the number
        ' of entries. One run adds at most 27.
        App.DiagnosticState.Diagnoses(App.DiagnosticState.DiagnosisCount) = Add
        App.DiagnosticState.DiagnosisCount += 1

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Caratteri(ByVal ElencoLettere As String)

        ' Letter k labels slot k, and slot k pairs with the k-th two-char code passed to Numeri.
        ' Lettere holds at most 91 letters. Slots past the string stay Nothing and match no letter.
        ' Only Lettere is written here.
        Dim S As Integer

        'PULISCI I CARATTERI------------------
        For S = 0 To 90
            Lettere(S) = Nothing
        Next

        'AGGIUNGI I CARATTERI-----------------
        For S = 0 To ElencoLettere.Length - 1
            Lettere(S) = Mid(ElencoLettere, S + 1, 1)
        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Numeri(ByVal ElencoCodici As String)
        ' Splits ElencoCodici into two-char codes, so "0304060708090B0C" gives Codici(0) = "03",
        ' Codici(1) = "04" up to Codici(7) = "0C". Must be called after Caratteri, because it
        ' recounts NumeroA to NumeroF against the letters now in Lettere. Only slots 0 to 90 are
        ' counted.
        Dim n As Integer = 1
        Dim i As Integer
        'PULISCI I NUMERI--------------------

        For i = 0 To 140
            Codici(i) = Nothing
        Next

        'AGGIUNGI I NUMERI------------------

        For i = 0 To ElencoCodici.Length - 1
            ' n steps by 2 while i steps by 1, so the loop runs once per character. Slots after
            ' the last pair get whatever Mid reads past the string, but their Lettere slots are
            ' Nothing, so they never count.
            Codici(i) = Mid(ElencoCodici, n, 2)
            n = n + 2
        Next

        ' All six counts are recomputed on every call, and each one walks every row against slots
        ' 0 to 90.
        Azzera_punteggio_A()
        Azzera_punteggio_B()
        Azzera_punteggio_C()
        Azzera_punteggio_D()
        Azzera_punteggio_E()
        Azzera_punteggio_F()

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi510()
        ' The slots give A = row 22 and B = rows 24 and 25. An earlier 1.2 (FigliAuraRt) also
        ' meets criterion A, so after 1.2, ticking only rows 24 and 25 adds 1.2.1.
        Caratteri("ABB")
        Numeri("222425")
        If (FigliAuraRt = True Or NumeroA = 1) And NumeroB = 2 Then
            Aggiungi_diagnosi("1.2.1 Migraine with typical aura")
            FTA1_2_1 = True
            FTA1_2_1_1 = True
        End If
        ' Near misses set Bem1_2: both B rows without A, or A with only one B row.
        If NumeroB = 2 And NumeroA = 0 Then Bem1_2 = True
        If NumeroB = 1 And NumeroA = 1 Then Bem1_2 = True
    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi610610()
        ' The slots give A = row 28 and B = row 29. An earlier 1.2.1 meets criterion A through
        ' FTA1_2_1.
        Caratteri("AB")
        Numeri("2829")
        If (FTA1_2_1 = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.1.1 Typical aura with headache")
            FTA1_2_1_1 = True
        End If
        ' Exactly one of the two rows ticked sets Bem1_2.
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroB = 0 And NumeroA = 1 Then Bem1_2 = True

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi620621()
        ' Same pattern as Classificazione_diagnosi610610, with rows 2C and 2D.
        Caratteri("AB")
        Numeri("2C2D")
        If (FTA1_2_1 = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.1.2 Typical aura without headache")
            FTA1_2_1_1 = True
        End If
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroB = 0 And NumeroA = 1 Then Bem1_2 = True
    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi7710()
        ' The slots give A = row 30, B = rows 33 to 39, and C = row 3A. Adding 1.2.2 needs
        ' criterion A (or an earlier 1.2), at least two B rows and the C row.
        Caratteri("ABBBBBBBC")
        Numeri("30333435363738393A")
        If (FigliAuraRt = True Or NumeroA = 1) And NumeroB >= 2 And NumeroC = 1 Then
            Aggiungi_diagnosi("1.2.2 Migraine with brainstem aura")
            FTA1_2_1_1 = True
        End If
        ' Each near miss leaves exactly one criterion unmet: A missing, fewer than two B rows, or
        ' C missing.
        If NumeroB >= 2 And NumeroA = 0 And NumeroC = 1 Then Bem1_2 = True
        If NumeroB < 2 And NumeroA = 1 And NumeroC = 1 Then Bem1_2 = True
        If NumeroB >= 2 And NumeroA = 1 And NumeroC = 0 Then Bem1_2 = True

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Azzera_punteggio_D()
        NumeroD = 0
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(1).Value = Chr(252) Then
                For j As Integer = 0 To 90
                    If Lettere(j) = "D" Then
                        If Codici(j) = DGVsintomi.Rows(i).Cells(2).Value Then
                            NumeroD += 1
                        End If
                    End If
                Next

            End If

        Next

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi817()
        ' The slots give A = row 3D and B = rows 3F and 40. Adding 1.2.3 sets Figlio for the
        ' hemiplegic checks that follow.
        Caratteri("ABB")
        Numeri("3D3F40")
        If (FigliAuraRt = True Or NumeroA = 1) And NumeroB = 2 Then
            Aggiungi_diagnosi("1.2.3 Hemiplegic migraine")
            Figlio = True
            FTA1_2_1_1 = True
        End If
        ' With A missing, two B rows set Bem1_2; otherwise, one B row with A does.
        If NumeroB >= 2 And NumeroA = 0 Then
            Bem1_2 = True
        Else
            If NumeroB = 1 And NumeroA = 1 Then
                Bem1_2 = True
            End If
        End If

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi121218()
        ' The slots give A = row 43 and B = row 44. An earlier 1.2.3 stands in for A through
        ' Figlio.
        Caratteri("AB")
        Numeri("4344")
        If (Figlio = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.3.1 Familial hemiplegic migraine (FHM)")
            FigliAuraTp = True
            FTA1_2_1_1 = True
        End If
        ' Only the B row, without A, sets Bem1_2.
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroA = 0 And NumeroB = 1 Then Bem1_2 = True
    End Sub
    '__________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi1218121801()
        Caratteri("AB")
        Numeri("4748")
        If (FigliAuraTp = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.3.1.1 Familial hemiplegic migraine type 1 (FHM1)")
            FTA1_2_1_1 = True
        End If
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroA = 0 And NumeroB = 1 Then Bem1_2 = True


    End Sub
    '__________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi1218121802()
        ' Same pattern as Classificazione_diagnosi1218121801, with rows 4B and 4C.
        Caratteri("AB")
        Numeri("4B4C")
        If (FigliAuraTp = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.3.1.2 Familial hemiplegic migraine type 2 (FHM2)")
            FTA1_2_1_1 = True
        End If
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroA = 0 And NumeroB = 1 Then Bem1_2 = True

    End Sub
    '__________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi1218121803()
        ' Same pattern as Classificazione_diagnosi1218121801, with rows 4F and 50.
        Caratteri("AB")
        Numeri("4F50")
        If (FigliAuraTp = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.3.1.3 Familial hemiplegic migraine type 3 (FHM3)")
            FTA1_2_1_1 = True
        End If
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroA = 0 And NumeroB = 1 Then Bem1_2 = True

    End Sub
    '__________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi12181804()
        ' Same pattern as Classificazione_diagnosi1218121801, with rows 53 and 54.
        Caratteri("AB")
        Numeri("5354")
        If (FigliAuraTp = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.3.1.4 Familial hemiplegic migraine, other loci")
            FTA1_2_1_1 = True
        End If
        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroA = 0 And NumeroB = 1 Then Bem1_2 = True

    End Sub
    '_____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi1822()
        Caratteri("AB")
        Numeri("5758")
        If (Figlio = True Or NumeroA = 1) And NumeroB = 1 Then
            Aggiungi_diagnosi("1.2.3.2 Sporadic hemiplegic migraine (SHM)")
            FTA1_2_1_1 = True
        End If

        If NumeroB = 1 And NumeroA = 0 Then Bem1_2 = True
        If NumeroA = 0 And NumeroB = 1 Then Bem1_2 = True
    End Sub
    '_____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi23()
        ' The slots give A = row 5B, B = row 5D, C = rows 5E and 5F, and D = rows 61 to 63. This
        ' is the only letter string with D, so it is the only check that gives NumeroD a non-zero
        ' count.
        Caratteri("ABCCDDD")
        Numeri("5B5D5E5F616263")
        If (FigliAuraRt = True Or NumeroA = 1) And NumeroB = 1 And NumeroC >= 1 And NumeroD >= 2 Then
            Aggiungi_diagnosi("1.2.4 Retinal migraine")
            FTA1_2_1_1 = True
        Else

            ' Near misses are checked only when 1.2.4 was not added. Each sets Bem1_2 when exactly
            ' one of the four criteria falls short, where a short D means exactly one D row.
            If ((NumeroA = 1 And NumeroB = 1 And NumeroC >= 1 And NumeroD = 1)) Then
                Bem1_2 = True

            End If
            If ((NumeroA = 1 And NumeroB = 1 And NumeroC = 0 And NumeroD >= 2)) Then
                Bem1_2 = True

            End If
            If ((NumeroA = 1 And NumeroB = 0 And NumeroC >= 1 And NumeroD >= 2)) Then
                Bem1_2 = True

            End If
            If ((NumeroA = 0 And NumeroB = 1 And NumeroC >= 1 And NumeroD >= 2)) Then
                Bem1_2 = True

            End If

        End If
    End Sub
    '_____________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi26()
        ' Letters pair with codes by position, not by letter order: A = row 67, C = row 68, and B
        ' = rows 6A to 6C.
        Caratteri("ACBBB")
        Numeri("67686A6B6C")

        If NumeroA = 1 And NumeroB >= 1 And NumeroC = 1 Then
            Aggiungi_diagnosi("1.3 Chronic migraine")
            FTA1_2_1_1 = True
        End If

        ' Each of the three near misses leaves exactly one criterion unmet.
        If (NumeroA = 1 And NumeroC = 1 And NumeroB = 0) Then
            Bem1_2 = True
        End If
        If (NumeroA = 1 And NumeroC = 0 And NumeroB = 1) Then
            Bem1_2 = True
        End If
        If (NumeroA = 0 And NumeroC = 1 And NumeroB >= 1) Then
            Bem1_2 = True
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi33()
        ' The slots give A = row 73 and B = rows 75 and 76. Unlike the 1.2 children, no earlier
        ' diagnosis stands in for A here.
        Caratteri("ABB")
        Numeri("737576")
        If (NumeroA = 1 And NumeroB = 2) Then
            Aggiungi_diagnosi("1.4.1 Status migrainosus")
            FTA1_2_1_1 = True
        End If
        ' A with one B row, or both B rows without A, sets Bem1_2.
        If (NumeroA = 1 And NumeroB = 1) Then
            Bem1_2 = True
        End If
        If (NumeroA = 0 And NumeroB = 2) Then
            Bem1_2 = True
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi34()
        ' The slots give A = row 7B and B = row 7C; exactly one of the two rows ticked sets
        ' Bem1_2.
        Caratteri("AB")
        Numeri("7B7C")
        If (NumeroA = 1 And NumeroB = 1) Then
            Aggiungi_diagnosi("1.4.2 Persistent aura without infarction")
            FTA1_2_1_1 = True
        End If
        If (NumeroA = 1 And NumeroB = 0) Then
            Bem1_2 = True
        End If
        If (NumeroA = 0 And NumeroB = 1) Then
            Bem1_2 = True
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi36()
        ' Same pattern as Classificazione_diagnosi34, with rows 81 and 82.
        Caratteri("AB")
        Numeri("8182")
        If (NumeroA = 1 And NumeroB = 1) Then
            Aggiungi_diagnosi("1.4.3 Migrainous infarction")
            FTA1_2_1_1 = True
        End If
        If (NumeroA = 1 And NumeroB = 0) Then
            Bem1_2 = True
        End If
        If (NumeroA = 0 And NumeroB = 1) Then
            Bem1_2 = True
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi37()
        ' Same pattern as Classificazione_diagnosi34, with rows 86 and 87.
        Caratteri("AB")
        Numeri("8687")
        If (NumeroA = 1 And NumeroB = 1) Then
            Aggiungi_diagnosi("1.4.4 Migraine aura-triggered seizure")
            FTA1_2_1_1 = True
        End If
        If (NumeroA = 0 And NumeroB = 1) Then
            Bem1_2 = True
        End If
        If (NumeroA = 1 And NumeroB = 0) Then
            Bem1_2 = True
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi41()
        Caratteri("A")
        Numeri("8B")

        ' And binds tighter than Or, so a ticked 0x8B row adds 1.5 even when other diagnoses were
        ' added. DiagnosisCount = 0 gates only the flag branch. Because that branch needs an empty
        ' list, it can add 1.5 only when nothing else was added, 1.5.1 and 1.5.2 included.
        If NumeroA = 1 Or ((FT1_1 And Not FTA1_2_1_1) Or (Bem1_2 And Not FigliAuraSn)) And App.DiagnosticState.DiagnosisCount = 0 Then
            Aggiungi_diagnosi("1.5 Probable migraine")
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi1101()
        ' Row 95 alone adds 1.5.2, whatever else was found. Because And binds tighter than Or, the
        ' Bem1_2 branch also needs an empty list.
        Caratteri("A")
        Numeri("95")
        If NumeroA = 1 Or (Bem1_2 And Not FigliAuraSn) And App.DiagnosticState.DiagnosisCount = 0 Then
            Aggiungi_diagnosi("1.5.2 Probable migraine with aura")
            FigliAuraSn = True
        End If
    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi1205()
        ' Row 90 alone adds 1.5.1. Otherwise, an entry needs FT1_1 with FTA1_2_1_1 unset and an
        ' empty list. Setting FTA1_2_1_1 afterwards stops 1.5 from taking its FT1_1 branch.
        Caratteri("A")
        Numeri("90")
        If NumeroA = 1 Or (FT1_1 And Not FTA1_2_1_1) And App.DiagnosticState.DiagnosisCount = 0 Then
            Aggiungi_diagnosi("1.5.1 Probable migraine without aura")
            FTA1_2_1_1 = True
        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi49()
        ' Both rows 9C and 9D must be ticked.
        Caratteri("AA")
        Numeri("9C9D")

        If NumeroA >= 2 Then
            Aggiungi_diagnosi("1.6.1 Recurrent gastrointestinal disturbance")

        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi50()
        ' All six rows A1, A2, A4, A5, A6 and A7 must be ticked.
        Caratteri("AAAAAA")
        Numeri("A1A2A4A5A6A7")

        If NumeroA = 6 Then
            Aggiungi_diagnosi("1.6.1.1 Cyclic vomiting syndrome")

        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi5106501()
        Caratteri("ABBBCCCCAA")
        Numeri("ABADAEAFB1B2B3B4B5B6")
        If NumeroA >= 3 And NumeroB >= 2 And NumeroC >= 2 Then
            Aggiungi_diagnosi("1.6.1.2 Abdominal migraine")

        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi54()
        ' The slots give A = rows BA, BB and C2, and B = rows BD to C1. All three A rows plus one
        ' B row add 1.6.2.
        Caratteri("AABBBBBA")
        Numeri("BABBBDBEBFC0C1C2")

        If NumeroA >= 3 And NumeroB >= 1 Then
            Aggiungi_diagnosi("1.6.2 Benign paroxysmal vertigo")

        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Classificazione_diagnosi55()
        ' The slots give A = rows C6, C7 and CE, and B = rows C9 to CD. All three A rows plus one
        ' B row add 1.6.3.
        Caratteri("AABBBBBA")
        Numeri("C6C7C9CACBCCCDCE")

        If NumeroA >= 3 And NumeroB >= 1 Then
            Aggiungi_diagnosi("1.6.3 Benign paroxysmal torticollis")

        End If

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub DGVsintomi_MouseClick2(ByVal sender As Object, ByVal e As System.EventArgs) Handles BHelp0.Click
        ' Opens 1..rtf in ZLibro with this form hidden. If loading throws, the Catch only makes
        ' the form visible again.
        Try
            Me.Visible = False
            Dim F As New ZLibro
            F.RTBLibro.LoadFile("1..rtf")
            F.ShowDialog()
            Me.Visible = True

        Catch
            Me.Visible = True
        End Try

    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub ChiudiPopup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Hides this form while the contact dialog is open modally and shows it again when the
        ' dialog closes.
        Me.Visible = False
        Dim FinestraChairman As New Contatti
        FinestraChairman.LblChairman.Text = "Working group on migraine" & vbCrLf & "Chairman: Erik Sample" & vbCrLf & "[Denmark]" & vbCrLf & "chairman@migraine-group.example"
        FinestraChairman.ShowDialog()
        Me.Visible = True
    End Sub
    '____________________________________________________________________________________________________________________________

    Private Sub ChiudiPopup2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Builds TickedCodes from the green rows in row order, so rows 03 and 0B give "030B".
        ' SelezioneAutomatica relies on that order when a later Load restores the ticks.
        Dim i As Integer
        App.DiagnosticState.TickedCodes = Nothing
        Dim F As ZLibro
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                App.DiagnosticState.TickedCodes = App.DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next

        ' Hides this form while Working Groups.rtf is open in ZLibro and shows it again when the
        ' dialog closes.
        Me.Visible = False
        F = New ZLibro
        F.RTBLibro.LoadFile("Working Groups.rtf")
        F.ShowDialog()
        Me.Visible = True

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub SelezioneAutomatica()

        ' Walks the rows once and advances h only on a match, so the codes must come in ascending
        ' row order, as the saving buttons write them. With "030B", row 03 matches and h becomes
        ' 3, then row 0B matches the second pair. A code out of order is passed over and never
        ' ticked.
        Dim i As Integer
        Dim h As Integer = 1

        For i = 0 To DGVsintomi.Rows.Count - 1

            If Mid(App.DiagnosticState.TickedCodes, h, 2) = DGVsintomi.Rows(i).Cells(2).Value Then

                DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Style.ForeColor = Color.ForestGreen
                DGVsintomi.Rows(i).Cells(1).Value = Chr(252)
                h = h + 2

            End If

        Next

        ' Once TickedCodes is cleared, the next Load restores nothing unless a button saves codes
        ' again.
        App.DiagnosticState.TickedCodes = Nothing

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub Bibliografia(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Saves the green row codes the same way as ChiudiPopup2 before opening BM.rtf with this
        ' form hidden.
        Dim i As Integer
        App.DiagnosticState.TickedCodes = Nothing
        Dim F As ZLibro
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                App.DiagnosticState.TickedCodes = App.DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value
            End If
        Next

        Me.Visible = False
        F = New ZLibro
        F.RTBLibro.LoadFile("BM.rtf")
        F.ShowDialog()
        Me.Visible = True

    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub AzzeraDiagnosi()
        ' Resets every diagnosis flag, so results from an earlier click cannot stand in for
        ' criteria now.
        FT1_1 = False
        Bem1_2 = False
        FTA1_2_1 = False
        FTA1_2_1_1 = False
        FigliAuraSn = False
        App.DiagnosticState.DiagnosisCount = 0
        P1_2 = False
        FigliAuraRt = False
        FigliAuraTp = False
        Figlio = False

        ' Clears slots 0 to 200, so Diagnoses needs at least 201 entries.
        For i As Integer = 0 To 200
            App.DiagnosticState.Diagnoses(i) = Nothing
        Next
    End Sub
    '_________________________________________________________________________________________________________________________________

    Private Sub DGVsintomi_MouseRelease(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseHover
        BDeseleziona.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand

        ' Counts green rows to choose the tooltip: the reset hint in green when any row is ticked,
        ' and the nothing-to-reset message in red otherwise.
        Dim i As Integer
        Dim q As Integer = 0

        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then q += 1
        Next

        If q > 0 Then

            LblHelp.Text = App.DiagnosticState.ResetTooltip
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            ' Centres LblHelp over BDeseleziona, so a 120 px label over an 80 px button starts 20
            ' px to the left of the button.
            LblHelp.Left = BDeseleziona.Left - ((LblHelp.Width - BDeseleziona.Width) \ 2)

            LblHelp.ForeColor = Color.ForestGreen

            LblHelp.Visible = True
        Else

            LblHelp.Text = App.DiagnosticState.NothingToResetMessage
            LblHelp.Top = BDeseleziona.Top - LblHelp.Height
            LblHelp.Left = BDeseleziona.Left - ((LblHelp.Width - BDeseleziona.Width) \ 2)

            LblHelp.ForeColor = Color.Red

            LblHelp.Visible = True
        End If
    End Sub
    '_________________________________________________________________________________________________________________________________
#Region "COLORI"
    ''' <summary>
    ''' Each hover handler turns its control ForestGreen and shows the hand cursor; the matching
    ''' MouseLeave handlers below restore Black and the default cursor.
    ''' </summary>
    Private Sub COLORI_BUTTON(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub

    Private Sub COLORI_BUTTON2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.MouseHover
        Button2.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub COLORI_BUTTON3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseHover
        Button3.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub COLORI_BUTTON4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.MouseHover
        Button4.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub COLORI_BUTTON5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.MouseHover
        Button5.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub COLORI_BHELP(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHelp0.MouseHover
        BHelp0.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub COLORI_BHELPN(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHelp0.MouseLeave
        BHelp0.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub COLORI_BUTTON5N(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.MouseLeave
        Button5.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub COLORI_BUTTON4N(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.MouseLeave
        Button4.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub COLORI_BUTTON3N(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub COLORI_BUTTON2N(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.MouseLeave
        Button2.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub COLORI_BUTTON1N(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Leaving BDeseleziona also hides the tooltip that its hover handler shows.
    ''' </summary>
    Private Sub COLORI_BUTTON0N(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDeseleziona.MouseLeave
        BDeseleziona.ForeColor = Color.Black
        Cursor = Cursors.Default
        LblHelp.Visible = False
    End Sub
#End Region
    '__________________________________________________________

#Region "DOPPIO CLICK INTESTAZIONI"
    ''' <summary>
    ''' Clicking the migraine heading opens 1..rtf, the same file as BHelp0, with this form hidden.
    ''' </summary>
    Private Sub CliccaIntestazione(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMigraine.Click
        Me.Visible = False
        Dim F As New ZLibro
        F.RTBLibro.LoadFile("1..rtf")
        F.ShowDialog()
        Me.Visible = True
    End Sub
    Private Sub CliccaIntestazione2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseHover
        LblMigraine.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub CliccaIntestazione3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMigraine.MouseLeave
        ' The heading returns to Firebrick rather than Black when the pointer leaves.
        LblMigraine.ForeColor = Color.Firebrick
        Cursor = Cursors.Default
    End Sub
#End Region
    '_____________________________________________________________
    Private Function ControlloDiagnosi() As String
        Dim Q As Integer = 0
        Dim i As Integer
        ' Counts green rows: none returns NoCriteriaMessage, and any ticked row returns
        ' NoDiagnosisMessage.
        For i = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then Q = Q + 1
        Next

        If Q = 0 Then
            Return App.DiagnosticState.NoCriteriaMessage
        Else
            Return App.DiagnosticState.NoDiagnosisMessage
        End If

    End Function
    '_____________________________________________________________

    Private Sub NascondiClicca(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHide.Click
        ' Hides this form while the Hide dialog is open modally and shows it again afterwards.
        Me.Visible = False
        Dim F As New Hide
        F.ShowDialog()
        Me.Visible = True
    End Sub
    '_____________________________________________________________
#Region "COLORI SECONDO E RELATIVI"

    Private Sub MuoviSopraQui(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor = Cursors.Hand
    End Sub
    Private Sub MuoviSopraQuii(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor = Cursors.Default
    End Sub
#End Region
    '______________________________________________________________

    Private Sub SalvaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Look.Click
        Me.Visible = False
        ' The search form is skipped while FromSearch is set. This form closes either way.
        If Not App.DiagnosticState.FromSearch Then
            Dim F As New Ricerca
            F.ShowDialog()
        End If
        Me.Close()

    End Sub

    Private Sub ApriLibro(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVsintomi.CellMouseMove
        ' The cursor shows whether a click does anything: No for rows without text, Hand for
        ' Black, Red or green rows, and No for any other colour such as DimGray.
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

    Private Sub DGVsintomi_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVsintomi.CellMouseLeave
        Cursor = Cursors.Default
    End Sub
    '______________________________________________________________
    Private Sub SpostamentoPulsanti()
        ' Lays the buttons out left to right with 8 px gaps, in the order Button1, BDeseleziona,
        ' Button2, Button3, Button4, BHelp0, Button5, Look. Each Left depends on the width of the
        ' button before it, so the order of these lines matters.
        DGVsintomi.Left = 20
        DGVsintomi.Top = 132
        Button1.Left = DGVsintomi.Left
        BDeseleziona.Left = Button1.Left + Button1.Width + 8
        Button2.Left = BDeseleziona.Left + BDeseleziona.Width + 8
        Button3.Left = Button2.Left + Button2.Width + 8
        Button4.Left = Button3.Left + Button3.Width + 8

        BHelp0.Left = Button4.Left + Button4.Width + 8
        ' All buttons share one row 52 px above the form's bottom edge; BHide alone is
        ' right-aligned with a 10 px margin.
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

    Private Sub MenuPrincipale(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Saves the green row codes the same way as ChiudiPopup2, then hides this form and shows
        ' Indice modally.
        App.DiagnosticState.TickedCodes = Nothing
        Dim ind As Indice

        For i As Integer = 0 To DGVsintomi.Rows.Count - 1
            If DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.ForestGreen Then
                App.DiagnosticState.TickedCodes = App.DiagnosticState.TickedCodes + DGVsintomi.Rows(i).Cells(2).Value

            End If
        Next
        ind = New Indice
        Visible = False
        ind.ShowDialog()
    End Sub

    Private Sub LeggiZ()

        Dim y As Integer = 0
        Dim z As Integer = 0

        ' Every row starts with Black text on Gainsboro; the two files below then override the
        ' text colour.
        For i As Integer = 0 To DGVsintomi.Rows.Count - 1

            DGVsintomi.Rows(i).Cells(0).Style.ForeColor = Color.Black
            DGVsintomi.Rows(i).Cells(0).Style.BackColor = Color.Gainsboro
        Next


        Dim valore As String
        ' Each line of Z1.txt is a row index read with Val, and that row turns DimGray, which the
        ' click handler refuses to tick.
        FileOpen(1, "Z1.txt", OpenMode.Input)
        Do Until EOF(1)
            valore = LineInput(1)

            y = Val(valore)
            DGVsintomi.Rows(y).Cells(0).Style.ForeColor = Color.DimGray


        Loop

        FileClose(1)


        ' Each line of A1.txt is a row index, and that row turns Red and opens a document on
        ' click. A1.txt is read after Z1.txt, so a row listed in both ends up Red.
        FileOpen(7, "A1.txt", OpenMode.Input)
        Do Until EOF(7)
            z = LineInput(7)
            DGVsintomi.Rows(z).Cells(0).Style.ForeColor = Color.Red


        Loop

        FileClose(7)


    End Sub

End Class
