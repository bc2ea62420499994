''' <summary>
''' Sizes and centres a dialog listing the diagnosis strings in App.DiagnosticState, and closes when
''' the OK label is clicked. Load uses LBlSize as a scratch label: each string is put into it so its
''' Width can be read. The widest string fixes LblDiagnosi's width. LBlSize then gets the title
''' text, and every later size and position builds on those measurements.
''' </summary>
Public Class DiagnosiT

    Private Sub DiagnosiT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim screenRectangle As Rectangle
        Dim workingRectangle As Rectangle = System.Windows.Forms.Screen.GetBounds(screenRectangle)
        If App.DiagnosticState.DiagnosisCount > 0 Then
            LBlSize.Text = App.DiagnosticState.Diagnoses(0)
            LblDiagnosi.Text = App.DiagnosticState.Diagnoses(0) & vbCrLf
            Dim MaxS As Integer = LBlSize.Width
            Dim N As Integer
            ' The loop stops one short, and the last entry is appended after it without a line
            ' break. So indices 0 through DiagnosisCount are shown: a count of 2 shows entries 0,
            ' 1 and 2.
            For N = 1 To App.DiagnosticState.DiagnosisCount - 1
                LblDiagnosi.Text &= App.DiagnosticState.Diagnoses(N) & vbCrLf
                LBlSize.Text = App.DiagnosticState.Diagnoses(N)
                If LBlSize.Width > MaxS Then MaxS = LBlSize.Width
            Next N
            LblDiagnosi.Text &= App.DiagnosticState.Diagnoses(App.DiagnosticState.DiagnosisCount)
            LBlSize.Text = App.DiagnosticState.Diagnoses(App.DiagnosticState.DiagnosisCount)
            If LBlSize.Width > MaxS Then MaxS = LBlSize.Width
            LblDiagnosi.Width = MaxS + 4
        End If

        LBlSize.Text = "Diagnosis"
        If App.DiagnosticState.DiagnosisCount > 0 Then
            ' The height is one title-label height per count, for example 3 × 20 = 60 pixels for a
            ' count of 3. With no entries, AutoSize sizes the label instead.
            LblDiagnosi.Height = LBlSize.Height * App.DiagnosticState.DiagnosisCount
        Else
            LblDiagnosi.AutoSize = True
        End If
        If LblDiagnosi.Width < LBlSize.Width Then
            LblDiagnosi.Width = LBlSize.Width
        End If
        LBlSize.Top = 6
        ' The form's size must be set before the centring lines, which divide Me.Width.
        Me.Width = LblDiagnosi.Width + 24
        Me.Height = LblDiagnosi.Height + 24 + LblOK.Height + 52

        LBlSize.Left = (Me.Width - LBlSize.Width) \ 2
        LblDiagnosi.Top = 52
        LblOK.Top = LblDiagnosi.Top + LblDiagnosi.Height + 16
        LblOK.Left = (Me.Width - LblOK.Width) \ 2
        LblDiagnosi.Left = (Me.Width - LblDiagnosi.Width) \ 2

        ' Only the Width and Height of the screen bounds are used, so the offsets assume a screen
        ' that starts at 0,0.
        Me.Top = (workingRectangle.Height - Me.Height) \ 2
        Me.Left = (workingRectangle.Width - Me.Width) \ 2
    End Sub

    Private Sub LblDiagnosi_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblDiagnosi.MouseHover
        Me.Cursor = Cursors.No
    End Sub

    Private Sub LblDiagnosi_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblDiagnosi.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LblOK_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblOK.MouseHover
        Me.Cursor = Cursors.Hand
        LblOK.ForeColor = Color.ForestGreen
    End Sub

    Private Sub LblOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblOK.MouseLeave
        Me.Cursor = Cursors.Default
        LblOK.ForeColor = Color.Black
    End Sub

    Private Sub LblOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblOK.Click
        Me.Close()
    End Sub
End Class
