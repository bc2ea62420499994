''' <summary>
''' Shows a disclaimer and records acceptance in DS.txt in the working directory. On load it reads
''' the file's first line. If that line equals a fixed marker string, the form hides itself and
''' opens Splash modally, so the disclaimer is skipped. Clicking Label2 writes that marker and then
''' does the same, while clicking Label3 ends the program. The hover handlers recolour the two
''' clickable labels and swap the cursor, and the text label Lbl1 shows a No cursor and beeps when
''' clicked.
''' </summary>
Public Class Disclaimer
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        ' OpenMode.Output creates or overwrites DS.txt, so afterwards it holds only the marker;
        ' the file number 7 matches the one Disclaimer_Load uses.
        FileOpen(7, "DS.txt", OpenMode.Output)
        ' Print adds no line ending, but LineInput still returns the text up to end of file, so
        ' the check on load matches it.
        Print(7, "195319211906")
        FileClose(7)
        Dim splashForm As New Splash
        ' The form is hidden rather than closed, and the modal Splash then blocks this handler
        ' until it closes.
        Me.Visible = False
        splashForm.ShowDialog()
    End Sub

    Private Sub Disclaimer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lbl1.Text = "Although every care and attention has been taken in the development of this software, the author cannot guarantee that it is completely free from errors, imperfections, or inaccuracies. Therefore, he cannot be held responsible for possible problems arising from its use and invites the user to refer to the original manual and any qualified sources of medical literature in addition to his own medical competence."
        Label2.ForeColor = Color.White
        Label3.ForeColor = Color.White
        ' If the file is missing or unreadable, the exception is swallowed, the file is closed and
        ' the disclaimer stays shown.
        Try
            FileOpen(7, "DS.txt", OpenMode.Input)

            ' Only the first line is compared, against the same marker that Label2_Click writes.
            If LineInput(7) = "195319211906" Then
                FileClose(7)
                ' Hiding the form inside Load and then calling ShowDialog keeps Load from
                ' returning until Splash closes.
                Me.Visible = False
                Dim splashForm As New Splash
                splashForm.ShowDialog()
            Else
                FileClose(7)
            End If
        Catch
            FileClose(7)
        End Try
    End Sub

    Private Sub Label2_MouseHover(sender As Object, e As EventArgs) Handles Label2.MouseHover
        Label2.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub Label2_MouseLeave(sender As Object, e As EventArgs) Handles Label2.MouseLeave
        Label2.ForeColor = Color.White
        Cursor = Cursors.Default
    End Sub
    Private Sub Label3_MouseHover(sender As Object, e As EventArgs) Handles Label3.MouseHover
        Label3.ForeColor = Color.ForestGreen
        Cursor = Cursors.Hand
    End Sub
    Private Sub Label3_MouseLeave(sender As Object, e As EventArgs) Handles Label3.MouseLeave
        Label3.ForeColor = Color.White
        Cursor = Cursors.Default
    End Sub
    Private Sub Lbl1_MouseHover(sender As Object, e As EventArgs) Handles Lbl1.MouseHover
        Cursor = Cursors.No
    End Sub
    Private Sub Lbl1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl1.MouseLeave
        Cursor = Cursors.Default
    End Sub
    Private Sub Lbl1_Click(sender As Object, e As EventArgs) Handles Lbl1.Click
        Beep()
    End Sub

    ''' <summary>
    ''' End stops the whole process at once, without running any further form events.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        End
    End Sub
End Class
