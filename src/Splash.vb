' Shows a splash image, then on the first timer tick hides itself and opens Indice modally only if
' the screen is at least 1920 by 1080 pixels; otherwise it ends the program.
Imports System.Windows.Forms

Public Class Splash

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

            Dim ind As New Indice()

            Me.Visible = False
            ' Stopping the timer first keeps later ticks from firing while Indice is open.
            Timer1.Enabled = False

            If icontrolloSO() = True Then
                ind.ShowDialog()
            Else
                End
            End If


    End Sub

    Private Function icontrolloSO() As Boolean

        Dim rec As Rectangle

        Dim sText As String = Nothing
        Dim sText2 As String = Nothing
        Dim sText3 As String = Nothing
        Dim sTitle As String = Nothing

        icontrolloSO = True

        Timer1.Enabled = False

        ' Rec is still empty, so these are the full bounds of the screen at the origin, not a
        ' working area.
        rec = System.Windows.Forms.Screen.GetBounds(rec)

        sText = "...because your screen working area is insufficient!"
        sText2 = "The current working area (in pixels) is: " + Chr(13) + Chr(10) + "Width: " + CStr(rec.Width) + "  -  Height: " + CStr(rec.Height)
        sText3 = "The required one has to be at least: 1920 x 1080 pixels."
        sTitle = "Sorry, but I can't continue..."

        ' Either side falling short fails the check, e.g. 1920 x 1050.
        If rec.Height < 1080 Or rec.Width < 1920 Then
            MsgBox(sText + Chr(13) + Chr(10) + sText2 + Chr(13) + Chr(10) + sText3, MsgBoxStyle.Critical, sTitle)
            icontrolloSO = False
        End If

        Return icontrolloSO

    End Function

    Private Sub Splash_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The relative path is resolved against the current working directory.
        PB1.Image = Image.FromFile("Splash.png")

    End Sub
End Class
