''' <summary>
''' A clickable form that, when clicked, hides itself and opens Indice as a modal dialog. Its label
''' opens a web address through Process.Start and keeps the form hidden until that process exits.
''' Hover handlers switch the cursor to a hand, and the label's colour changes on hover and reverts
''' on leave.
''' </summary>
Public Class ZZalritia
    Private Sub ZZalritia_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Visible = False
        Dim IndiceF As New Indice()
        ' ShowDialog blocks until Indice closes, and this form stays hidden afterwards.
        IndiceF.ShowDialog()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Me.Visible = False
        Dim ZalritiaUrl As Process
        ZalritiaUrl = Process.Start("https://www.author-site.example")
        ' Process.Start returns Nothing when no new process is started, and in that case the form
        ' reappears at once.
        If ZalritiaUrl IsNot Nothing Then
            Do While ZalritiaUrl.HasExited = False
            Loop
        End If
        Me.Visible = True
    End Sub

    Private Sub Label1_MouseHover(sender As Object, e As EventArgs) Handles Label1.MouseHover
        Me.Cursor = Cursors.Hand
        Label1.ForeColor = Drawing.Color.ForestGreen
    End Sub

    Private Sub Label1_MouseLeave(sender As Object, e As EventArgs) Handles Label1.MouseLeave
        Me.Cursor = Cursors.Default
        Label1.ForeColor = Drawing.Color.White
    End Sub

    Private Sub ZZalritia_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

End Class
