Imports App

''' <summary>
''' The main menu: one entry for each chapter and appendix form. The entries are built from Voci,
''' and the position of an entry in Voci picks the form that it opens.
''' </summary>
Public Class Indice
    Dim Voci() As String = {
        "1. Migraine",
        "2. Tension-type headache",
        "3. Trigeminal autonomic cephalalgias",
        "4. Other primary headache disorders",
        "5. Headache attributed to trauma or injury to the head and/or neck",
        "6. Headache attributed to cranial and/or cervical vascular disorder",
        "7. Headache attributed to non-vascular intracranial disorder",
        "8. Headache attributed to a substance or its withdrawal",
        "9. Headache attributed to infection",
        "10. Headache attributed to disorder of homoeostasis",
        "11. Headache or facial pain attributed to disorder of the cranium, neck, eyes, ears, nose, sinuses, teeth, mouth or other facial or cervical structure",
        "13. Painful lesions of the cranial nerves and other facial pain",
        "Appendix - A1. Migraine",
        "Appendix - A3. Trigeminal autonomic cephalalgias",
        "Appendix - A5. Headache attributed to trauma or injury to the head and/or neck",
        "Appendix - A10. Headache attributed to disorder of homoeostasis",
        "Appendix - A11. Headache or facial pain attributed to disorder of the cranium, neck, eyes, ears, nose, sinuses, teeth, mouth or other facial or cervical structure",
        "Appendix - A12. Headache attributed to psychiatric disorder"}
    ' The form that opened this menu. The ticks that its Main menu button saved in TickedCodes
    ' are codes of its own rows, so only a form of its kind gets them back.
    Dim Chiamante As Form

    Private Sub Indice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Chiamante = Application.OpenForms.Cast(Of Form).TakeWhile(Function(f) f IsNot Me).LastOrDefault()
        Label2.Left = (Me.Width - Label2.Width) \ 2
        LblMigraine.Left = (Me.Width - LblMigraine.Width) \ 2
        LblMigraine.Top = Label2.Top + Label2.Height
        For I = 0 To Voci.Length - 1
            Dim Voce As New Label
            Voce.AutoSize = True
            Voce.Font = LblEsci.Font
            Voce.Text = Voci(I)
            Voce.Tag = I
            Voce.Left = LblEsci.Left
            Voce.Top = 130 + I * 47
            If I >= 12 Then Voce.Top += 20
            AddHandler Voce.Click, AddressOf Voce_Click
            AddHandler Voce.MouseHover, AddressOf Voce_MouseHover
            AddHandler Voce.MouseLeave, AddressOf Voce_MouseLeave
            Controls.Add(Voce)
        Next I
    End Sub

    Private Sub Voce_Click(sender As Object, e As EventArgs)
        Dim nuovo As Form = Nothing
        Select Case sender.Tag
            Case 0 : nuovo = New Classificazione
            Case 1 : nuovo = New Tensive
            Case 2 : nuovo = New Trigemino
            Case 3 : nuovo = New Varie
            Case 4 : nuovo = New TraumaHead
            Case 5 : nuovo = New Vessel
            Case 6 : nuovo = New NonVessel
            Case 7 : nuovo = New Withdrawal
            Case 8 : nuovo = New Germi
            Case 9 : nuovo = New Omeostasi
            Case 10 : nuovo = New FacialCervical
            Case 11 : nuovo = New Nervi
            Case 12 : nuovo = New A1
            Case 13 : nuovo = New TacAppendixForm
            Case 14 : nuovo = New A5
            Case 15 : nuovo = New AppendixA10Form
            Case 16 : nuovo = New AppendixElevenForm
            Case 17 : nuovo = New AppendixTwelveForm
        End Select
        ' True would make the form tick the rows of the last search and scroll to its result.
        DiagnosticState.FromSearch = False
        If Chiamante Is Nothing OrElse Chiamante.GetType() IsNot nuovo.GetType() Then DiagnosticState.TickedCodes = Nothing
        Me.Visible = False
        nuovo.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub Voce_MouseHover(sender As Object, e As EventArgs) Handles LblEsci.MouseHover
        sender.ForeColor = Color.ForestGreen
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Voce_MouseLeave(sender As Object, e As EventArgs) Handles LblEsci.MouseLeave
        sender.ForeColor = Color.Black
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' End, as the forms below this one wait in their modal dialogs.
    ''' </summary>
    Private Sub LblEsci_Click(sender As Object, e As EventArgs) Handles LblEsci.Click
        End
    End Sub

End Class
