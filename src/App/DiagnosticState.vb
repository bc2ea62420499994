' Holds the program's shared state as module-level fields and provides the entry point. Main hooks
' GridRows.Fit to the application's Idle event only when running on Mono, then shows the
' disclaimer form modally. The text fields hold interface strings and stay empty until
' InitializeTexts fills them. The remaining fields are counters and flags with fixed starting
' values.
Imports Headache
Namespace Global.App
Friend Module DiagnosticState
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this holds 201 slots, indices 0 through 200.
    ''' </summary>
    Public Diagnoses(200) As String
    Public SelectHint As String = Nothing
    Public NoDiagnosisMessage As String = Nothing
    Public NoCriteriaMessage As String = Nothing
    Public DiagnosisLabel As String = Nothing
    Public ClearLabel As String = Nothing
    Public BibliographyLabel As String = Nothing
    Public ResetTooltip As String = Nothing
    Public NothingToResetMessage As String = Nothing
    Public ClassificationTitle As String = Nothing
    Public HideLabel As String = Nothing
    Public ChairmanLabel As String = Nothing
    Public WorkingGroupsLabel As String = Nothing
    Public LookupLabel As String = Nothing
    ''' <summary>
    ''' Unlike the text fields, this has no initializer, though it still starts as Nothing.
    ''' </summary>
    Public TickedCodes As String
    Public DiagnosisCount As Integer = 0
    Public HiddenFromSearch As Boolean = False
    Public FromSearch As Boolean = False
    Public ResultRow As Integer = 0
    <STAThread>
    Sub Main()
        ' Type.GetType returns Nothing unless the Mono runtime type exists, so the Idle handler is
        ' attached only under Mono.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler System.Windows.Forms.Application.Idle, AddressOf GridRows.Fit
        Dim disclaimerForm As New Headache.Disclaimer
        ' ShowDialog blocks, so Main returns only after the disclaimer closes.
        disclaimerForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Every text field stays Nothing until this runs, so call it before any form reads them.
    ''' TickedCodes is not set here.
    ''' </summary>
    Sub InitializeTexts()

        SelectHint = "Please click on black texts to select or unselect the diagnostic criteria."
        NoDiagnosisMessage = "The diagnostic criteria entered do not satisfy any diagnosis."
        NoCriteriaMessage = "You have not entered any diagnostic criteria."
        DiagnosisLabel = "Diagnosis"
        ClearLabel = "Clear"
        BibliographyLabel = "Bibliography"
        ResetTooltip = "Click to reset all diagnostic criteria selected so far"
        NothingToResetMessage = "No diagnostic criteria to reset"
        ClassificationTitle = "ICHD-3 classification"
        HideLabel = "Hide"
        ChairmanLabel = "Chairman"
        WorkingGroupsLabel = "Working groups"
        LookupLabel = "Look for diagnosis"

    End Sub

End Module
End Namespace
