''' <summary>
''' A small window that closes when Button1 is clicked, with hover feedback on Button1 and
''' LblChairman set through the form-wide cursor and the button's text colour. Load is empty, so the
''' layout comes only from the designer.
''' </summary>
Public Class Contatti
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        Button1.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        ' Leaving the button sets the No cursor rather than Default. The form keeps that cursor
        ' until another hover changes it.
        Button1.ForeColor = Color.Black
        Me.Cursor = Cursors.No
    End Sub

    Private Sub LblChairman_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblChairman.MouseLeave
        Me.Cursor = Cursors.No
    End Sub

    Private Sub LblChairman_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblChairman.MouseHover
        Me.Cursor = Cursors.No
    End Sub

    Private Sub Contatti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub
End Class
