''' <summary>
''' Holds shared state and English interface text as public module variables. Main shows the
''' Disclaimer form modally. Setting assigns the text fields, which stay Nothing until it runs, so
''' anything that reads them earlier gets Nothing.
''' </summary>
Module Module1
Public Restituisci As String
Public Ancora As Integer = 0
''' <summary>
''' VB array bounds are upper limits, so this holds 201 entries, indices 0 through 200.
''' </summary>
Public Diagnosi(200) As String
Public SelectR As String = Nothing
Public Nessuna As String = Nothing
Public Zero As String = Nothing
Public WDiagnosi As String = Nothing
Public Pulisci As String = Nothing
Public Bibliografia As String = Nothing
Public YesReset As String = Nothing
Public NoReset As String = Nothing
Public MainMenu As String = Nothing
Public Nascondi As String = Nothing
Public Chairman As String = Nothing
Public WorkingG As String = Nothing
Public Cerca As String = Nothing
Public RitornaLook As Boolean = False
Public ScriviVerde As Boolean = False
Public PrimaRiga As Integer = 0

''' <summary>
''' Windows Forms dialogs need a single-threaded apartment on the UI thread.
''' </summary>
<STAThread()>
Sub Main()
    Dim Disclaimer As New Disclaimer()
    ' ShowDialog blocks until the form closes, after which Main returns.
    Disclaimer.ShowDialog()

End Sub

Sub Setting()
    SelectR = "Please click on black texts to select or unselect the diagnostic criteria."
    Nessuna = "The diagnostic criteria entered do not satisfy any diagnosis."
    Zero = "You have not entered any diagnostic criteria."
    WDiagnosi = "Diagnosis"
    Pulisci = "Clear"
    Bibliografia = "Bibliography"
    YesReset = "Click to reset all diagnostic criteria selected so far"
    NoReset = "No diagnostic criteria to reset"
    MainMenu = "ICHD-3 classification"
    Nascondi = "Hide"
    Chairman = "Chairman"
    WorkingG = "Working groups"
    Cerca = "Look for diagnosis"
End Sub

End Module
