''' <summary>
''' Shows a small form whose one label reads one of two captions, chosen by a shared search flag
''' that each load then resets. The form is sized around the label and placed at the top right of
''' the screen, clicking the label closes it, and hovering highlights it.
''' </summary>
Public Class Hide
    ' Klasse -----------------------------------------------------------
    Private Sub hide_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim workArea As Rectangle = Nothing
        Dim scrn As Rectangle

        If Not Global.App.DiagnosticState.HiddenFromSearch Then
            LblVisible.Text = "Back to classification"
        Else
            LblVisible.Text = "Back to look for diagnosis"
        End If

        ' Kept hidden while it is resized and moved, so it first appears in its final place.
        Me.Visible = False
        LblVisible.Top = 8
        LblVisible.Left = 8
        ' This gives an 8-pixel margin on each side, so a 120-pixel label makes a 136-pixel form.
        Me.Width = LblVisible.Width + 16
        Me.Height = LblVisible.Height + 16
        scrn = Screen.GetBounds(workArea)
        Me.Top = scrn.Top
        ' With a 1920-pixel screen and a 136-pixel form, Left becomes 1784, so the form sits flush
        ' against the right edge.
        Me.Left = scrn.Width - Me.Width
        Me.Visible = True
        ' Cleared only after the text is chosen, so the next load shows the classification text
        ' unless the search sets it again.
        Global.App.DiagnosticState.HiddenFromSearch = False
    End Sub

    Private Sub LblVisible_Click(sender As Object, e As EventArgs) Handles LblVisible.Click
        Me.Close()
    End Sub

    Private Sub LblVisible_MouseHover(sender As Object, e As EventArgs) Handles LblVisible.MouseHover
        LblVisible.ForeColor = System.Drawing.Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub LblVisible_MouseLeave(sender As Object, e As EventArgs) Handles LblVisible.MouseLeave
        ' White is the colour the label returns to after the green hover highlight.
        LblVisible.ForeColor = System.Drawing.Color.White
        Me.Cursor = Cursors.Default
    End Sub

End Class
