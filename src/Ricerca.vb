' Runs a search screen that finds headache entries by diagnostic criteria. On load it lays out
' three grids and 26 letter buttons, and it reads WL.txt into Criteri. A letter button fills
' DGVLista with the criteria that start with that letter, sorted through the helper grid DGVS.
' Clicking "+" copies a criterion into DGVSelezionati, up to 20, and NSelezionati counts how many
' rows are filled. GO! scans 18 groups of three text files and lists each entry whose lines
' contain a selected criterion in DGVCefalee, with a percentage. Clicking a result's marker opens
' a chapter form, and App.DiagnosticState passes the result to that form.
Imports System.ComponentModel
Public Class Ricerca

    ''' <summary>
    ''' While False, FormResize adds the first 34 rows to each of the four grids before it adds the
    ''' extra rows.
    ''' </summary>
    Dim RigheCreate As Boolean = False
    ''' <summary>
    ''' Holds the number of filled rows in DGVSelezionati, from 0 to 20. It is also the index of the
    ''' next free row, because additions go to row NSelezionati and removals shift the later rows
    ''' up. Each header text shows 20 minus this value.
    ''' </summary>
    Dim NSelezionati As Integer = 0
    ''' <summary>
    ''' FormResize fills this from WL.txt with the text before the first "#" of each line.
    ''' CGetCriteriS scans only indexes 0 to 500, and slots past the end of the file stay Nothing.
    ''' </summary>
    Dim Criteri(599) As String
    ''' <summary>
    ''' Keeps each whole line of WL.txt, "#" part included, at the same index as its Criteri entry.
    ''' With indexes 0 to 500, WL.txt can hold at most 501 lines before the load loop raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim CriteriCompleti(500) As String
    Dim IntestazioneSelezionati As String = Nothing

    ''' <summary>
    ''' Handles the form's Load event despite its name, so it runs once before any button or grid
    ''' event. It positions the controls, creates the rows that every other handler indexes into,
    ''' and loads the criteria list.
    ''' </summary>
    Private Sub FormResize(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Adds the widths of the three grids to the 5-pixel and 6-pixel gaps used below, rounded
        ' up to 12. Lx then centres that block on a 1920-pixel width. For example, grids 600, 500
        ' and 700 wide give 1812, and Lx = (1920 - 1812) \ 2 = 54.
        Dim LarghezzaGriglie As Integer = DGVLista.Width + DGVSelezionati.Width + DGVCefalee.Width + 12
        Dim Lx As Integer = (1920 - LarghezzaGriglie) \ 2
        Dim Riga As String = Nothing
        Dim Start As Integer, Count As Integer = 0

        DGVLista.Left = Lx
        DGVSelezionati.Left = Lx + DGVLista.Width + 5
        DGVCefalee.Left = DGVSelezionati.Left + DGVSelezionati.Width + 6
        ' The bottom row of buttons sits 20 pixels under the criteria grid. BMenu is left-aligned
        ' with it, and BHide is right-aligned with DGVCefalee.
        BMenu.Top = DGVLista.Top + DGVLista.Height + 20
        BMenu.Left = DGVLista.Left
        ' AutoSize is turned on before BReset.Width is read, so BReset's placement uses the sized
        ' width.
        BReset.AutoSize = True
        BReset.Top = BMenu.Top
        BHide.Top = BMenu.Top
        BHide.Left = DGVCefalee.Left + DGVCefalee.Width - BHide.Width
        BReset.Left = BHide.Left - BReset.Width - 5
        BNota.Text = Chr(175)
        ' Each of the four grids gets 34 rows here. Handlers that address rows by index, such as
        ' DGVSelezionati.Rows(NSelezionati), depend on these rows existing.
        If RigheCreate = False Then
            For I As Integer = 1 To 34
                DGVLista.Rows.Add()
                DGVSelezionati.Rows.Add()
                DGVCefalee.Rows.Add()
                DGVS.Rows.Add()
            Next I
        End If
        ' Numbering continues from 35, so DGVCefalee ends with 311 rows. That limits how many
        ' matching entries Button1_Click can list across all file groups.
        For I As Integer = 35 To 311
            DGVCefalee.Rows.Add()
        Next I
        ' DGVS reaches 200 rows. It is only a staging grid that CGetCriteriS fills and sorts.
        For I As Integer = 35 To 200
            DGVS.Rows.Add()
        Next I
        ' DGVLista gets one extra row, 35 in all, so at most 35 criteria for one letter can be
        ' shown.
        DGVLista.Rows.Add()
        DGVLista.Columns(0).HeaderText = "Diagnostic criterium [a]"
        ' NSelezionati is 0 at load, so the header shows 20 free places.
        DGVSelezionati.Columns(0).HeaderText = "Selected diagnostic criterium[a] [Max: 20] [" + (20 - NSelezionati).ToString + "]"
        DGVCefalee.Columns(0).HeaderText = "Headaches with selected diagnostic criterium[a]"
        LblMigraine.Text = "Look for headache"
        Label2.Text = "The International Classification of Headache Disorders, 3rd edition"
        BMenu.Text = "ICHD-3 classification"
        Button1.Text = "GO!"
        BHide.Text = "Hide"
        IntestazioneSelezionati = DGVSelezionati.Columns(0).HeaderText
        Label2.Top = 20
        ' Centres the title label on the form's width with integer division. LblMigraine is then
        ' placed just under it.
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        ' The 26 letter buttons are spaced 69 pixels apart, starting at the criteria grid's left
        ' edge, so BZ starts 25 × 69 = 1725 pixels right of BA.
        BA.Left = DGVLista.Left
        BB.Left = BA.Left + 69
        BC.Left = BB.Left + 69
        BD.Left = BC.Left + 69
        BE.Left = BD.Left + 69
        BF.Left = BE.Left + 69
        BG.Left = BF.Left + 69
        BH.Left = BG.Left + 69
        BI.Left = BH.Left + 69
        BJ.Left = BI.Left + 69
        BK.Left = BJ.Left + 69
        BL.Left = BK.Left + 69
        BM.Left = BL.Left + 69
        BN.Left = BM.Left + 69
        BO.Left = BN.Left + 69
        BP.Left = BO.Left + 69
        BQ.Left = BP.Left + 69
        BR.Left = BQ.Left + 69
        BS.Left = BR.Left + 69
        BT.Left = BS.Left + 69
        BU.Left = BT.Left + 69
        BV.Left = BU.Left + 69
        BW.Left = BV.Left + 69
        BX.Left = BW.Left + 69
        BY.Left = BX.Left + 69
        BZ.Left = BY.Left + 69
        Button1.Top = BMenu.Top
        ' Button1 is centred on the form on the same row as BMenu.
        Button1.Left = (Me.Width - Button1.Width) \ 2
        BNota.Left = BMenu.Left + BMenu.Width + 5
        BNota.Top = BMenu.Top

        Dim MioComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim F As System.IO.StreamReader

        ' The relative path resolves against the process's current directory.
        F = MioComputer.FileSystem.OpenTextFileReader("WL.txt")
        Do While F.EndOfStream = False
            Riga = F.ReadLine
            ' Each line must contain "#". InStr returns 0 when it is missing, and Left with a
            ' length of -1 raises ArgumentException. For "Abc#def", Start is 4 and Left takes 3
            ' characters, giving "Abc".
            Start = InStr(Riga, "#", CompareMethod.Binary)
            Criteri(Count) = Microsoft.VisualBasic.Left(Riga, Start - 1)
            CriteriCompleti(Count) = Riga
            Count = Count + 1
        Loop
        F.Close()
    End Sub
    ''' <summary>
    ''' Shows the criteria whose first character, upper-cased, equals X. First it clears the list.
    ''' Next it copies matches into DGVS, sorts them there, and compacts them into CriteriOrdinati.
    ''' It then writes them to DGVLista with a "+" in column 1 and turns that "+" red for any
    ''' criterion already selected.
    ''' </summary>
    Private Sub CGetCriteriS(X As String)
        ' 61 slots. If more than 61 criteria share a first letter, the compaction loop raises
        ' IndexOutOfRangeException.
        Dim CriteriOrdinati(60) As String
        Dim Count As Integer = 0

        ' Resets both cells of each row to black, so the red marks from an earlier letter do not
        ' carry over to new rows.
        For I As Integer = 0 To DGVLista.Rows.Count - 1 ' This part clear all possible left searching
            DGVLista.Rows(I).Cells(0).Value = Nothing
            DGVLista.Rows(I).Cells(1).Value = Nothing
            DGVLista.Rows(I).Cells(0).Style.ForeColor = Color.Black
            DGVLista.Rows(I).Cells(1).Style.ForeColor = Color.Black
        Next
        ' This text stays only when no criterion matches, because a match overwrites row 0. Its
        ' column 1 is left empty, so DGVListaMouseClick beeps on it instead of selecting it.
        DGVLista.Rows(0).Cells(0).Value = "No diagnostic criterium found"
        ' DGVS must be emptied before refilling, or the criteria from the previous letter would
        ' sort in with the new ones.
        For I As Integer = 0 To DGVS.Rows.Count - 1 ' This part clear all possible left searching
            DGVS.Rows(I).Cells(0).Value = Nothing
        Next
        For I As Integer = 0 To 500
            ' Only the first character is compared, so "abc" matches "A". Slots past the end of
            ' WL.txt are Nothing, and Left turns them into "", which never matches.
            If UCase(Microsoft.VisualBasic.Left(Criteri(I), 1)) = X Then
                DGVS.Rows(Count).Cells(0).Value = Criteri(I)
                Count = Count + 1
            End If
        Next
        Count = 0
        ' The empty cells of the 200 rows are sorted together with the filled ones. The next loop
        ' skips empty cells, so the sorted criteria end up packed from index 0 wherever the blanks
        ' fall.
        DGVS.Sort(DGVS.Columns(0), ListSortDirection.Ascending)
        For I As Integer = 0 To DGVS.Rows.Count - 1
            If DGVS.Rows(I).Cells(0).Value <> Nothing Then
                CriteriOrdinati(Count) = DGVS.Rows(I).Cells(0).Value
                Count = Count + 1
            End If
        Next
        For I As Integer = 0 To DGVLista.Rows.Count - 1
            If CriteriOrdinati(I) <> Nothing Then
                DGVLista.Rows(I).Cells(0).Value = CriteriOrdinati(I)
                DGVLista.Rows(I).Cells(1).Value = "+"
            End If
        Next
        ' Stops at the first empty selected row. This relies on DGVSelezionati being packed from
        ' row 0, which DGVSelezionatiMouseClick keeps by shifting rows up after a removal.
        For J As Integer = 0 To DGVSelezionati.Rows.Count - 1
            If DGVSelezionati.Rows(J).Cells(0).Value = Nothing Then Exit Sub
            For K As Integer = 0 To DGVLista.Rows.Count - 1
                If DGVSelezionati.Rows(J).Cells(0).Value = DGVLista.Rows(K).Cells(0).Value Then
                    ' A red "+" means already selected. DGVListamousemove then refuses the hover
                    ' highlight because the ForeColor is no longer black.
                    DGVLista.Rows(K).Cells(1).Style.ForeColor = Color.Red
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Each of the 26 letter buttons, BA to BZ, passes its own capital letter to CGetCriteriS.
    ''' </summary>
    Private Sub CA_Click(sender As Object, e As EventArgs) Handles BA.Click
        CGetCriteriS("A")
    End Sub
    Private Sub CB_Click(sender As Object, e As EventArgs) Handles BB.Click
        CGetCriteriS("B")
    End Sub
    Private Sub CC_Click(sender As Object, e As EventArgs) Handles BC.Click
        CGetCriteriS("C")
    End Sub
    Private Sub CD_Click(sender As Object, e As EventArgs) Handles BD.Click
        CGetCriteriS("D")
    End Sub
    Private Sub CE_Click(sender As Object, e As EventArgs) Handles BE.Click
        CGetCriteriS("E")
    End Sub
    Private Sub CF_Click(sender As Object, e As EventArgs) Handles BF.Click
        CGetCriteriS("F")
    End Sub
    Private Sub CG_Click(sender As Object, e As EventArgs) Handles BG.Click
        CGetCriteriS("G")
    End Sub
    Private Sub CH_Click(sender As Object, e As EventArgs) Handles BH.Click
        CGetCriteriS("H")
    End Sub
    Private Sub CI_Click(sender As Object, e As EventArgs) Handles BI.Click
        CGetCriteriS("I")
    End Sub
    Private Sub CJ_Click(sender As Object, e As EventArgs) Handles BJ.Click
        CGetCriteriS("J")
    End Sub
    Private Sub CK_Click(sender As Object, e As EventArgs) Handles BK.Click
        CGetCriteriS("K")
    End Sub
    Private Sub CL_Click(sender As Object, e As EventArgs) Handles BL.Click
        CGetCriteriS("L")
    End Sub
    Private Sub CM_Click(sender As Object, e As EventArgs) Handles BM.Click
        CGetCriteriS("M")
    End Sub
    Private Sub CN_Click(sender As Object, e As EventArgs) Handles BN.Click
        CGetCriteriS("N")
    End Sub
    Private Sub CO_Click(sender As Object, e As EventArgs) Handles BO.Click
        CGetCriteriS("O")
    End Sub
    Private Sub CP_Click(sender As Object, e As EventArgs) Handles BP.Click
        CGetCriteriS("P")
    End Sub
    Private Sub CQ_Click(sender As Object, e As EventArgs) Handles BQ.Click
        CGetCriteriS("Q")
    End Sub
    Private Sub CR_Click(sender As Object, e As EventArgs) Handles BR.Click
        CGetCriteriS("R")
    End Sub
    Private Sub CS_Click(sender As Object, e As EventArgs) Handles BS.Click
        CGetCriteriS("S")
    End Sub
    Private Sub CT_Click(sender As Object, e As EventArgs) Handles BT.Click
        CGetCriteriS("T")
    End Sub
    Private Sub CU_Click(sender As Object, e As EventArgs) Handles BU.Click
        CGetCriteriS("U")
    End Sub
    Private Sub CV_Click(sender As Object, e As EventArgs) Handles BV.Click
        CGetCriteriS("V")
    End Sub
    Private Sub CW_Click(sender As Object, e As EventArgs) Handles BW.Click
        CGetCriteriS("W")
    End Sub
    Private Sub CX_Click(sender As Object, e As EventArgs) Handles BX.Click
        CGetCriteriS("X")
    End Sub
    Private Sub CY_Click(sender As Object, e As EventArgs) Handles BY.Click
        CGetCriteriS("Y")
    End Sub
    Private Sub CZ_Click(sender As Object, e As EventArgs) Handles BZ.Click
        CGetCriteriS("Z")
    End Sub
    ''' <summary>
    ''' Adds the clicked criterion to DGVSelezionati. It beeps instead when 20 are already chosen,
    ''' the row is empty, the criterion is already selected, or the row has no "+". A click counts
    ''' only on column 1. A click on column 0 of a valid row also sets the No cursor.
    ''' </summary>
    Private Sub DGVListaMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVLista.CellMouseClick
        ' This check runs first, so at the limit even header clicks only beep.
        If NSelezionati = 20 Then
            Beep()
            Exit Sub
        End If
        Dim GiaSelezionato As Boolean = False

        If e.RowIndex >= 0 Then
            ' The "No diagnostic criterium found" row passes this check because it is not empty.
            ' It is then refused at the "+" test.
            If Me.DGVLista.Rows(e.RowIndex).Cells(0).Value = Nothing Then
                Beep()
                Exit Sub
            End If
            ' Compares against every selected row, empty ones included. The clicked cell is not
            ' empty, so an empty row cannot give a false match.
            For X As Integer = 0 To DGVSelezionati.Rows.Count - 1
                If DGVSelezionati.Rows(X).Cells(0).Value = DGVLista.Rows(e.RowIndex).Cells(0).Value Then
                    GiaSelezionato = True
                    Exit For
                End If
            Next
            If GiaSelezionato = False Then
                If DGVLista.Rows(e.RowIndex).Cells(1).Value = "+" Then
                    If e.ColumnIndex = 1 Then
                        ' Writes into row NSelezionati, the first free row, while the rows above
                        ' stay packed.
                        DGVSelezionati.Rows(NSelezionati).Cells(0).Value = DGVLista.Rows(e.RowIndex).Cells(0).Value
                        ' The double-quote character in column 1 acts as the remove control that
                        ' DGVSelezionatiMouseClick responds to.
                        DGVSelezionati.Rows(NSelezionati).Cells(1).Value = """"c
                        ' The header uses 19 - NSelezionati because the count is increased only
                        ' afterwards. With 3 selected, row 3 is filled, the header shows 16 and
                        ' the count becomes 4.
                        DGVSelezionati.Columns(0).HeaderText = "Selected diagnostic criterium[a] [Max: 20] [" + (19 - NSelezionati).ToString + "]"
                        ' Red on the "+" marks the criterion as taken for both hover and
                        ' re-listing.
                        DGVLista.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.Red
                        DGVLista.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Red
                        DGVLista.Rows(e.RowIndex).Cells(1).Selected = False
                        DGVLista.Rows(e.RowIndex).Cells(0).Selected = False
                        NSelezionati += 1
                    Else
                        Cursor = Cursors.No
                        Beep()
                    End If
                Else
                    Beep()
                End If
            Else
                Beep()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click on column 1 removes that criterion. It also clears every result in DGVCefalee,
    ''' because those results no longer match the selection.
    ''' </summary>
    Private Sub DGVSelezionatiMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVSelezionati.CellMouseClick
        Dim Rimosso As String = Nothing

        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 1 Then
            Rimosso = DGVSelezionati.Rows(e.RowIndex).Cells(0).Value
            DGVSelezionati.Rows(e.RowIndex).Cells(0).Value = Nothing
            DGVSelezionati.Rows(e.RowIndex).Cells(1).Value = Nothing
            For I As Integer = 0 To DGVLista.Rows.Count - 1
                ' Returns the list's "+" to black, so DGVListamousemove treats the row as
                ' selectable again.
                If Rimosso = DGVLista.Rows(I).Cells(0).Value Then
                    DGVLista.Rows(I).Cells(1).Style.ForeColor = Color.Black
                End If
            Next
            For I As Integer = 0 To DGVCefalee.Rows.Count - 1
                DGVCefalee.Rows(I).Cells(0).Value = Nothing
                DGVCefalee.Rows(I).Cells(1).Value = Nothing
                DGVCefalee.Rows(I).Cells(2).Value = Nothing
            Next
            ' Shifts every later row up by one to keep the selected criteria packed from row 0.
            ' The last row keeps its own values, which are empty because at most 20 of the 34 rows
            ' are filled.
            For I As Integer = e.RowIndex To DGVSelezionati.Rows.Count - 2
                DGVSelezionati.Rows(I).Cells(0).Value = DGVSelezionati.Rows(I + 1).Cells(0).Value
                DGVSelezionati.Rows(I).Cells(1).Value = DGVSelezionati.Rows(I + 1).Cells(1).Value
            Next
            ' A click on column 1 of an empty row also reaches here; it removes nothing, so the
            ' count stays. The floor keeps the count from going below zero.
            If Rimosso <> Nothing Then NSelezionati -= 1
            If NSelezionati < 0 Then NSelezionati = 0
            DGVSelezionati.Columns(0).HeaderText = "Selected diagnostic criterium[a] [Max: 20] [" + (20 - NSelezionati).ToString + "]"
        End If
    End Sub

    ''' <summary>
    ''' Hides this form, shows Indice modally, and closes this form once Indice returns.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles BMenu.Click
        Me.Visible = False
        Dim F As New Indice
        F.ShowDialog()
        Close()
    End Sub

    ''' <summary>
    ''' Empties all three grids, sets the count to zero and clears FromSearch. The header then shows
    ''' 20 free places again.
    ''' </summary>
    Private Sub BReset_Click(sender As Object, e As EventArgs) Handles BReset.Click
        For I As Integer = 0 To DGVLista.Rows.Count - 1
            DGVLista.Rows(I).Cells(0).Value = Nothing
            DGVLista.Rows(I).Cells(1).Value = Nothing
        Next
        For I As Integer = 0 To DGVSelezionati.Rows.Count - 1
            DGVSelezionati.Rows(I).Cells(0).Value = Nothing
            DGVSelezionati.Rows(I).Cells(1).Value = Nothing
        Next
        For I As Integer = 0 To DGVCefalee.Rows.Count - 1
            DGVCefalee.Rows(I).Cells(0).Value = Nothing
            DGVCefalee.Rows(I).Cells(1).Value = Nothing
            DGVCefalee.Rows(I).Cells(2).Value = Nothing
        Next
        NSelezionati = 0
        App.DiagnosticState.FromSearch = False
        DGVSelezionati.Columns(0).HeaderText = "Selected diagnostic criterium[a] [Max: 20] [" + (20 - NSelezionati).ToString + "]"
    End Sub

    Private Sub CAMouseHover(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub CAMouseLeave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Each hover handler turns its button's text ForestGreen with a hand cursor, and its leave
    ''' handler sets black text and the default cursor.
    ''' </summary>
    Private Sub BMENUMouseHover(sender As Object, e As EventArgs) Handles BMenu.MouseHover
        BMenu.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BMENUMouseLeave(sender As Object, e As EventArgs) Handles BMenu.MouseLeave
        BMenu.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BResetMouseHover(sender As Object, e As EventArgs) Handles BReset.MouseHover
        BReset.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BResetMouseLeave(sender As Object, e As EventArgs) Handles BReset.MouseLeave
        BReset.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The letter buttons BA to BZ each have their own hover handler in this pair, with their leave
    ''' handlers further down. BB's leave handler sits among the GO! handlers.
    ''' </summary>
    Private Sub BAMouseHover(sender As Object, e As EventArgs) Handles BA.MouseHover
        BA.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BBMouseHover(sender As Object, e As EventArgs) Handles BB.MouseHover
        BB.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BCMouseHover(sender As Object, e As EventArgs) Handles BC.MouseHover
        BC.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BDMouseHover(sender As Object, e As EventArgs) Handles BD.MouseHover
        BD.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BEMouseHover(sender As Object, e As EventArgs) Handles BE.MouseHover
        BE.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BFMouseHover(sender As Object, e As EventArgs) Handles BF.MouseHover
        BF.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BGMouseHover(sender As Object, e As EventArgs) Handles BG.MouseHover
        BG.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BHMouseHover(sender As Object, e As EventArgs) Handles BH.MouseHover
        BH.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BIMouseHover(sender As Object, e As EventArgs) Handles BI.MouseHover
        BI.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BJMouseHover(sender As Object, e As EventArgs) Handles BJ.MouseHover
        BJ.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BKMouseHover(sender As Object, e As EventArgs) Handles BK.MouseHover
        BK.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BLMouseHover(sender As Object, e As EventArgs) Handles BL.MouseHover
        BL.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BMMouseHover(sender As Object, e As EventArgs) Handles BM.MouseHover
        BM.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BNMouseHover(sender As Object, e As EventArgs) Handles BN.MouseHover
        BN.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BOMouseHover(sender As Object, e As EventArgs) Handles BO.MouseHover
        BO.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BPMouseHover(sender As Object, e As EventArgs) Handles BP.MouseHover
        BP.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BRMouseHover(sender As Object, e As EventArgs) Handles BR.MouseHover
        BR.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BSMouseHover(sender As Object, e As EventArgs) Handles BS.MouseHover
        BS.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BTMouseHover(sender As Object, e As EventArgs) Handles BT.MouseHover
        BT.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BUMouseHover(sender As Object, e As EventArgs) Handles BU.MouseHover
        BU.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BVMouseHover(sender As Object, e As EventArgs) Handles BV.MouseHover
        BV.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BWMouseHover(sender As Object, e As EventArgs) Handles BW.MouseHover
        BW.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BXMouseHover(sender As Object, e As EventArgs) Handles BX.MouseHover
        BX.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BYMouseHover(sender As Object, e As EventArgs) Handles BY.MouseHover
        BY.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BZMouseHover(sender As Object, e As EventArgs) Handles BZ.MouseHover
        BZ.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BQMouseHover(sender As Object, e As EventArgs) Handles BQ.MouseHover
        BQ.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub BAMouseLeave(sender As Object, e As EventArgs) Handles BA.MouseLeave
        BA.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BCMouseLeave(sender As Object, e As EventArgs) Handles BC.MouseLeave
        BC.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BDMouseLeave(sender As Object, e As EventArgs) Handles BD.MouseLeave
        BD.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BEMouseLeave(sender As Object, e As EventArgs) Handles BE.MouseLeave
        BE.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BFMouseLeave(sender As Object, e As EventArgs) Handles BF.MouseLeave
        BF.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BGMouseLeave(sender As Object, e As EventArgs) Handles BG.MouseLeave
        BG.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BHMouseLeave(sender As Object, e As EventArgs) Handles BH.MouseLeave
        BH.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BIMouseLeave(sender As Object, e As EventArgs) Handles BI.MouseLeave
        BI.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BJMouseLeave(sender As Object, e As EventArgs) Handles BJ.MouseLeave
        BJ.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BKMouseLeave(sender As Object, e As EventArgs) Handles BK.MouseLeave
        BK.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BLMouseLeave(sender As Object, e As EventArgs) Handles BL.MouseLeave
        BL.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BMMouseLeave(sender As Object, e As EventArgs) Handles BM.MouseLeave
        BM.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BNMouseLeave(sender As Object, e As EventArgs) Handles BN.MouseLeave
        BN.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BOMouseLeave(sender As Object, e As EventArgs) Handles BO.MouseLeave
        BO.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BPMouseLeave(sender As Object, e As EventArgs) Handles BP.MouseLeave
        BP.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BQMouseLeave(sender As Object, e As EventArgs) Handles BQ.MouseLeave
        BQ.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BRMouseLeave(sender As Object, e As EventArgs) Handles BR.MouseLeave
        BR.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BSMouseLeave(sender As Object, e As EventArgs) Handles BS.MouseLeave
        BS.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BTMouseLeave(sender As Object, e As EventArgs) Handles BT.MouseLeave
        BT.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BUMouseLeave(sender As Object, e As EventArgs) Handles BU.MouseLeave
        BU.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BVMouseLeave(sender As Object, e As EventArgs) Handles BV.MouseLeave
        BV.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BWMouseLeave(sender As Object, e As EventArgs) Handles BW.MouseLeave
        BW.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BXMouseLeave(sender As Object, e As EventArgs) Handles BX.MouseLeave
        BX.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BYMouseLeave(sender As Object, e As EventArgs) Handles BY.MouseLeave
        BY.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BZMouseLeave(sender As Object, e As EventArgs) Handles BZ.MouseLeave
        BZ.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows a hand and turns the remove mark green only over column 1 of a filled row. Everywhere
    ''' else in this grid it shows the No cursor.
    ''' </summary>
    Private Sub DGVSelezionatiMousemove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVSelezionati.CellMouseMove
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 1 And Me.DGVSelezionati.Rows(e.RowIndex).Cells(0).Value <> Nothing Then
            Cursor = Cursors.Hand
            Me.DGVSelezionati.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.ForestGreen
        Else
            Cursor = Cursors.No
            Me.DGVSelezionati.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Leaving a cell restores the default cursor and the black remove mark.
    ''' </summary>
    Private Sub DGVSelezionatileave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVSelezionati.CellMouseLeave
        If e.RowIndex < 0 Then Exit Sub
        Cursor = Cursors.Default
        Me.DGVSelezionati.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Highlights a row only when its "+" is black, that is, listed but not yet selected. A red "+"
    ''' or any other cell gets the No cursor.
    ''' </summary>
    Private Sub DGVListamousemove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVLista.CellMouseMove
        If e.RowIndex < 0 Then Exit Sub
        If Me.DGVLista.Rows(e.RowIndex).Cells(1).Value = "+" Then
            If e.ColumnIndex = 1 Then
                If Me.DGVLista.Rows(e.RowIndex).Cells(1).Style.ForeColor = Color.Black Then
                    Cursor = Cursors.Hand
                    Me.DGVLista.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen
                    Me.DGVLista.Rows(e.RowIndex).Cells(1).Style.BackColor = Color.ForestGreen
                Else
                    Cursor = Cursors.No
                    Me.DGVLista.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
                    Me.DGVLista.Rows(e.RowIndex).Cells(1).Style.BackColor = Color.White
                End If
            Else
                Cursor = Cursors.No
            End If
        Else
            Cursor = Cursors.No
        End If
    End Sub
    ''' <summary>
    ''' Ends the hover highlight that DGVListamousemove set. It resets the "+" background to white
    ''' and turns a green name back to black.
    ''' </summary>
    Private Sub DGVListaLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVLista.CellMouseLeave
        If e.RowIndex < 0 Then Exit Sub
        Me.DGVLista.Rows(e.RowIndex).Cells(1).Style.BackColor = Color.White
        If Me.DGVLista.Rows(e.RowIndex).Cells(1).Style.BackColor = Color.ForestGreen Then
            Me.DGVLista.Rows(e.RowIndex).Cells(1).Style.BackColor = Color.Black
            Me.DGVLista.Rows(e.RowIndex).Cells(1).Selected = False
        End If
        If Me.DGVLista.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.ForestGreen Then Me.DGVLista.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' The hand cursor marks column 2 cells that hold the result marker, which are the cells
    ''' DGVCefaleeClick acts on.
    ''' </summary>
    Private Sub DGVCefaleemousemove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVCefalee.CellMouseMove
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 2 And Me.DGVCefalee.Rows(e.RowIndex).Cells(2).Value <> Nothing Then
            Cursor = Cursors.Hand
        Else
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then Cursor = Cursors.Default
        End If
    End Sub
    Private Sub DGVCefaleeleave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVCefalee.CellMouseLeave
        If e.RowIndex < 0 Then Exit Sub
        Cursor = Cursors.Default
        Me.DGVCefalee.Rows(e.RowIndex).Cells(0).Style.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Runs the search over 18 groups of files. For each group it loads the text lines and a
    ''' line-aligned tag file, then walks the start/end ranges in the third file. Within a range it
    ''' counts the lines tagged "Ne" and those that contain any selected criterion. Each range with
    ''' a match adds a row to DGVCefalee with its title, percentage, marker and start line.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' RigheCapitolo allows 450 lines per text file and DiagnosiN 500 tag lines. Longer files
        ' raise IndexOutOfRangeException.
        Dim Scelti(300) As String
        Dim RigheCapitolo(449) As String
        Dim DiagnosiN(499) As String
        Dim DiagnosiC(310) As Integer
        Dim NScelti As Integer = 0
        Dim NVe As Integer = 0
        Dim DiagnosiS As Integer = 0
        Dim DiagnosiF As Integer = 0
        Dim NRigheNe As Integer = 0
        Dim Titolo As String = Nothing
        Dim Inizio As Integer = 0
        Dim Fine As Integer = 0
        Dim FileDiag(17) As String
        Dim FileDiagN(17) As String
        Dim FileDiagT(17) As String
        Dim ANumero As Integer = 0

        ' Scrolls the results grid to the top, so new results are seen from their first row.
        DGVCefalee.FirstDisplayedScrollingRowIndex = 0
        ' The three arrays are parallel. Index i names a group's text file, its tag file and its
        ' range file, and all three are opened in the same pass of the Filei loop.
        FileDiag(0) = "1.txt"
        FileDiag(1) = "2.txt"
        FileDiag(2) = "3.txt"
        FileDiag(3) = "4.txt"
        FileDiag(4) = "5.txt"
        FileDiag(5) = "6.txt"
        FileDiag(6) = "7.txt"
        FileDiag(7) = "8.txt"
        FileDiag(8) = "9.txt"
        FileDiag(9) = "10.txt"
        FileDiag(10) = "11.txt"
        FileDiag(11) = "13.txt"
        FileDiag(12) = "Y1.txt"
        FileDiag(13) = "Y3.txt"
        FileDiag(14) = "Y5.txt"
        FileDiag(15) = "Y10.txt"
        FileDiag(16) = "Y11.txt"
        FileDiag(17) = "Y12.txt"

        FileDiagN(0) = "NN1.txt"
        FileDiagN(1) = "NN2.txt"
        FileDiagN(2) = "NN3.txt"
        FileDiagN(3) = "NN4.txt"
        FileDiagN(4) = "NN5.txt"
        FileDiagN(5) = "NN6.txt"
        FileDiagN(6) = "NN7.txt"
        FileDiagN(7) = "NN8.txt"
        FileDiagN(8) = "NN9.txt"
        FileDiagN(9) = "NN10.txt"
        FileDiagN(10) = "NN11.txt"
        FileDiagN(11) = "NN13.txt"
        FileDiagN(12) = "NY1.txt"
        FileDiagN(13) = "NY3.txt"
        FileDiagN(14) = "NY5.txt"
        FileDiagN(15) = "NY10.txt"
        FileDiagN(16) = "NY11.txt"
        FileDiagN(17) = "NY12.txt"

        FileDiagT(0) = "Diff1.txt"
        FileDiagT(1) = "Diff2.txt"
        FileDiagT(2) = "Diff3.txt"
        FileDiagT(3) = "Diff4.txt"
        FileDiagT(4) = "Diff5.txt"
        FileDiagT(5) = "Diff6.txt"
        FileDiagT(6) = "Diff7.txt"
        FileDiagT(7) = "Diff8.txt"
        FileDiagT(8) = "Diff9.txt"
        FileDiagT(9) = "Diff10.txt"
        FileDiagT(10) = "Diff11.txt"
        FileDiagT(11) = "Diff13.txt"
        FileDiagT(12) = "DiffA1.txt"
        FileDiagT(13) = "DiffA3.txt"
        FileDiagT(14) = "DiffA5.txt"
        FileDiagT(15) = "DiffA10.txt"
        FileDiagT(16) = "DiffA11.txt"
        FileDiagT(17) = "DiffA12.txt"

        ' With nothing selected, DiagnosiT shows the no-criteria message and the search stops
        ' before FromSearch is set.
        If NSelezionati = 0 Then
            Dim FDiag As New DiagnosiT

            App.DiagnosticState.InitializeTexts()
            ' DiagnosiT lists the criteria of a chapter's last diagnosis while any are counted.
            App.DiagnosticState.DiagnosisCount = 0
            FDiag.LblDiagnosi.Text = App.DiagnosticState.NoCriteriaMessage
            FDiag.ShowDialog()
            Exit Sub
        End If
        ' Clears all four result columns, the hidden start-line column included.
        App.DiagnosticState.FromSearch = True
        For I As Integer = 0 To DGVCefalee.Rows.Count - 1
            DGVCefalee.Rows(I).Cells(0).Value = Nothing
            DGVCefalee.Rows(I).Cells(1).Value = Nothing
            DGVCefalee.Rows(I).Cells(2).Value = Nothing
            DGVCefalee.Rows(I).Cells(3).Value = Nothing
        Next

        ' Copies the selected criteria until the first empty row, leaving their count in NScelti. At
        ' most 20 of the 34 rows are filled, so an empty row is always reached.
        For K As Integer = 0 To 80
            ' Scelti gets the selected criteria in grid order.
            If DGVSelezionati.Rows(K).Cells(0).Value <> Nothing Then
                Scelti(K) = DGVSelezionati.Rows(K).Cells(0).Value
            Else
                NScelti = K
                Exit For
            End If
        Next
        Dim MioComputer As New Microsoft.VisualBasic.Devices.Computer
        Dim F As System.IO.StreamReader
        ' DiagnosiS counts lines while each file is read, and is reset to 0 after each one. It is
        ' then reused as the next free index into DiagnosiC.
        For Filei As Integer = 0 To 17
            F = MioComputer.FileSystem.OpenTextFileReader(FileDiag(Filei))
            Do While F.EndOfStream = False
                RigheCapitolo(DiagnosiS) = F.ReadLine
                DiagnosiS = DiagnosiS + 1
            Loop
            F.Close()
            DiagnosiS = 0

            ' DiagnosiN(X) is read at the same index as RigheCapitolo(X), so line X of the tag
            ' file describes line X of the text file.
            F = MioComputer.FileSystem.OpenTextFileReader(FileDiagN(Filei))
            Do While F.EndOfStream = False
                DiagnosiN(DiagnosiS) = F.ReadLine
                DiagnosiS = DiagnosiS + 1
            Loop
            F.Close()
            DiagnosiS = 0

            F = MioComputer.FileSystem.OpenTextFileReader(FileDiagT(Filei))
            Do While F.EndOfStream = False
                ' Each entry takes two lines of this file, start then end. Both become 0-based
                ' indexes into RigheCapitolo and DiagnosiN, so the file must hold an even number of
                ' lines.
                Inizio = CInt(F.ReadLine) - 1
                Fine = CInt(F.ReadLine) - 1
                ' The first line of a range is its title. DGVCefaleeClick later reads the chapter
                ' code from the start of that title.
                Titolo = RigheCapitolo(Inizio)
                For X As Integer = Inizio To Fine
                    ' Matched lines are changed from "Ne" to "Ve" in memory. A line that falls in
                    ' an overlapping range later in the same group is then neither counted nor
                    ' matched again.
                    If DiagnosiN(X) = "Ne" Then
                        NRigheNe = NRigheNe + 1
                        For Z As Integer = 0 To NScelti - 1
                            ' Upper-casing both sides makes the substring test case-insensitive.
                            ' For example, the criterion "def" is found in "ABC DEF" at position
                            ' 5, so DiagnosiF > 0.
                            DiagnosiF = InStr(1, UCase(RigheCapitolo(X)), UCase(Scelti(Z)))
                            ' The "Ve" check stops a line that matches several criteria from being
                            ' counted more than once.
                            If DiagnosiF > 0 And DiagnosiN(X) <> ("Ve") Then
                                DiagnosiN(X) = "Ve"
                                ' Records the 0-based index of each matched line for the whole
                                ' group. These indexes are written to the QA file after the
                                ' group's ranges are done.
                                DiagnosiC(DiagnosiS) = X
                                NVe = NVe + 1
                                DiagnosiS = DiagnosiS + 1
                            End If
                        Next Z
                    End If
                Next X
                If NVe > 0 Then
                    ' ANumero continues across all 18 groups, so every listed result shares the
                    ' 311 rows of DGVCefalee.
                    DGVCefalee.Rows(ANumero).Cells(0).Value = Titolo
                    ' NVe only grows inside the "Ne" branch, so NRigheNe is at least NVe here.
                    ' There is no division by zero and the value never exceeds 100%. Math.Round
                    ' rounds halves to even: 5 of 8 lines gives 62.5, shown as "62%", while 3 of 8
                    ' gives 37.5, shown as "38%".
                    DGVCefalee.Rows(ANumero).Cells(1).Value = (Math.Round((NVe * 100) / NRigheNe, 0)).ToString + "%"
                    ' Column 2 gets the marker character. DGVCefaleemousemove and DGVCefaleeClick
                    ' both look for a filled column 2 cell.
                    DGVCefalee.Rows(ANumero).Cells(2).Value = Chr(240)
                    ' The 0-based start line goes in the hidden fourth column. DGVCefaleeClick
                    ' copies it to ResultRow.
                    DGVCefalee.Rows(ANumero).Cells(3).Value = Inizio.ToString
                    ANumero = ANumero + 1
                End If
                ' Both counters restart for each range, so each percentage covers only its own
                ' entry.
                NRigheNe = 0
                NVe = 0
            Loop
            DiagnosiS = 0
            F.Close()

            ' Writes the matched line indexes to "QA" plus the text file's name, for example
            ' "QA1.txt". Output mode replaces any earlier file. Entries equal to 0, the Integer
            ' value of Nothing, are skipped, and each written index ends with vbCrLf.
            FileOpen(4, "QA" + FileDiag(Filei), OpenMode.Output)
            For I As Integer = 0 To 299
                If DiagnosiC(I) <> Nothing Then Print(4, DiagnosiC(I).ToString & vbCrLf)
            Next
            FileClose(4)
            ' Clears DiagnosiC, so the next group's indexes start from an empty array. Only slots
            ' 0 to 299 are written and cleared.
            For I As Integer = 0 To 299
                DiagnosiC(I) = Nothing
            Next
        Next Filei
    End Sub
    Private Sub Button1MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub BBMouseLeave(sender As Object, e As EventArgs) Handles BB.MouseLeave
        BB.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub Button1MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button1.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    Private Sub BHideMouseHover(sender As Object, e As EventArgs) Handles BHide.MouseHover
        BHide.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub BHideMouseLeave(sender As Object, e As EventArgs) Handles BHide.MouseLeave
        BHide.ForeColor = Color.Black
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets HiddenFromSearch before hiding this form and showing Hide modally. This form reappears
    ''' when Hide closes.
    ''' </summary>
    Private Sub BHideMouseClick(sender As Object, e As EventArgs) Handles BHide.Click
        App.DiagnosticState.HiddenFromSearch = True
        Me.Visible = False
        Dim F As New Hide
        F.ShowDialog()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' A click on a result's marker column reads a chapter code from its title and opens the
    ''' matching form with FromSearch set. Uppercase "A" and digits are collected from the first ten
    ''' characters until the first "." is reached. "A10.1 x" gives "A10" and "13.2 x" gives "13".
    ''' Any other character is skipped without ending the scan.
    ''' </summary>
    Private Sub DGVCefaleeClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVCefalee.CellMouseClick
        If e.RowIndex < 0 Then Exit Sub
        Dim Capitolo As String = Nothing
        If e.ColumnIndex = 2 Then
            For I As Integer = 1 To 10
                Dim C As String = Mid(Me.DGVCefalee.Rows(e.RowIndex).Cells(0).Value, I, 1)
                ' An uppercase A in a word before the first dot is also collected, and a code that
                ' matches no Case opens no form.
                If C = "A" Then
                    Capitolo = Capitolo + Mid(Me.DGVCefalee.Rows(e.RowIndex).Cells(0).Value, I, 1)
                ElseIf C >= "0" And C <= "9" Then
                    Capitolo = Capitolo + Mid(Me.DGVCefalee.Rows(e.RowIndex).Cells(0).Value, I, 1)
                ElseIf C = "." Then
                    Exit For
                End If
            Next I
            ' ResultRow is set before any chapter form is shown.
            App.DiagnosticState.ResultRow = Me.DGVCefalee.Rows(e.RowIndex).Cells(3).Value
            ' The result's form shows only the rows that the search matched, not the ticks that a form
            ' left before the search saved in TickedCodes.
            App.DiagnosticState.TickedCodes = Nothing
            ' Each case hides this form, sets FromSearch, shows its chapter's form modally, and
            ' makes this form visible again when that form closes.
            Select Case Capitolo
                Case "1"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Classificazione
                    K.ShowDialog()
                    Visible = True
                Case "2"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Tensive
                    K.ShowDialog()
                    Visible = True
                Case "3"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Trigemino
                    K.ShowDialog()
                    Visible = True
                Case "4"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Varie
                    K.ShowDialog()
                    Visible = True
                Case "5"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New TraumaHead
                    K.ShowDialog()
                    Visible = True
                Case "6"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Vessel
                    K.ShowDialog()
                    Visible = True
                Case "7"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New NonVessel
                    K.ShowDialog()
                    Visible = True
                Case "8"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Withdrawal
                    K.ShowDialog()
                    Visible = True
                Case "9"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Germi
                    K.ShowDialog()
                    Visible = True
                Case "10"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Omeostasi
                    K.ShowDialog()
                    Visible = True
                Case "11"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New FacialCervical
                    K.ShowDialog()
                    Visible = True
                Case "13"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New Nervi
                    K.ShowDialog()
                    Visible = True
                Case "A1"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New A1
                    K.ShowDialog()
                    Visible = True
                Case "A3"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New TacAppendixForm
                    K.ShowDialog()
                    Visible = True
                Case "A5"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New A5
                    K.ShowDialog()
                    Visible = True
                Case "A10"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New AppendixA10Form
                    K.ShowDialog()
                    Visible = True
                Case "A11"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New AppendixElevenForm
                    K.ShowDialog()
                    Visible = True
                Case "A12"
                    Visible = False
                    App.DiagnosticState.FromSearch = True
                    Dim K As New AppendixTwelveForm
                    K.ShowDialog()
                    Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Loads Considerazioni.rtf from a path relative to the current directory into ZLibro's rich
    ''' text box. It then shows ZLibro modally while this form is hidden.
    ''' </summary>
    Private Sub BNota_Click(sender As Object, e As EventArgs) Handles BNota.Click
        Me.Visible = False
        Dim K As New ZLibro
        K.RTBLibro.LoadFile("Considerazioni.rtf")
        K.ShowDialog()
        Me.Visible = True
    End Sub

End Class
