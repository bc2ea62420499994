Namespace Global.App
''' <summary>
''' Mono gives a grid row no more than the bare height of its text, and its text cells then clip
''' 12-point text away; nor does it repaint a cell whose colour changes. On Mono the rows of the
''' open forms' grids and their column headers get the height that shows their wrapped text, as
''' .NET gives them, and a row whose values change is repainted with its new colours.
''' </summary>
Friend Module GridRows
    Dim Seen As New List(Of DataGridView)

    Sub Fit(sender As Object, e As EventArgs)
        Seen.RemoveAll(Function(g) g.IsDisposed)
        For Each f As Form In Application.OpenForms
            For Each g In f.Controls.OfType(Of DataGridView)()
                If Not Seen.Contains(g) Then
                    Seen.Add(g)
                    AddHandler g.CellValueChanged, Sub(s, a) FitRow(g, a.RowIndex)
                    For R = 0 To g.Rows.Count - 1
                        FitRow(g, R)
                    Next R
                    For Each c As DataGridViewColumn In g.Columns
                        If g.ColumnHeadersVisible AndAlso c.Visible Then
                            Dim Size = TextRenderer.MeasureText(c.HeaderText, g.ColumnHeadersDefaultCellStyle.Font, New Size(c.Width - 4, 0), TextFormatFlags.WordBreak)
                            g.ColumnHeadersHeight = Math.Max(g.ColumnHeadersHeight, Size.Height + 8)
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    Sub FitRow(g As DataGridView, R As Integer)
        If R < 0 Then Exit Sub
        Dim H As Integer = g.RowTemplate.Height
        For Each c As DataGridViewCell In g.Rows(R).Cells
            If c.Visible AndAlso c.Value IsNot Nothing Then
                Dim Size = TextRenderer.MeasureText(c.Value.ToString, c.InheritedStyle.Font, New Size(c.OwningColumn.Width - 4, 0), TextFormatFlags.WordBreak)
                H = Math.Max(H, Size.Height + 6)
            End If
        Next
        If g.Rows(R).Height < H Then g.Rows(R).Height = H
        g.InvalidateRow(R)
    End Sub
End Module
End Namespace
