''' <summary>
''' Hides and closes this form when its close label is clicked.
''' </summary>
Public Class ZLibro
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.Visible = False
        Me.Close()
    End Sub
End Class
