Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's real forms on an STA thread, with the shipped data (copied beside the
''' tests) as working directory. A modal dialog is read and closed from a timer while it is open.
''' </summary>
Module Driver

    ''' <summary>Runs a test body on a new STA thread and closes every form it left open.</summary>
    Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
                                    ' Under Mono a timer started before its thread has a message queue never ticks.
                                    Application.DoEvents()
                                    App.DiagnosticState.FromSearch = False
                                    App.DiagnosticState.TickedCodes = Nothing
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Creates a form and shows it, as a menu entry would, without the menu.</summary>
    Function Open(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Calls opener, waits for a visible form of type T, hands it to inside while it is open,
    ''' then closes it. Returns once it is closed, and fails if it never opened.
    ''' </summary>
    Sub Dialog(Of T As Form)(opener As Action, inside As Action(Of T), Optional seconds As Integer = 20)
        Dim seen As T = Nothing
        Dim failure As Exception = Nothing
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing OrElse seen IsNot Nothing Then Exit Sub
                                   seen = f
                                   timer.Stop()
                                   Try
                                       inside(f)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   f.Close()
                                   f.Dispose()
                               End Sub
        timer.Start()
        opener()
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do While (seen Is Nothing OrElse Not seen.IsDisposed) AndAlso DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        If seen Is Nothing Then Throw New Exception(GetType(T).Name & " did not open " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name & ":" & f.Visible)))
    End Sub

    ''' <summary>
    ''' Opens a form through its main-menu entry (found by the start of its text), as a user does, and
    ''' hands it to inside while it is open. The menu clears the search-result flag first, and shows
    ''' again when the form closes.
    ''' </summary>
    Sub FromMenu(Of T As Form)(entry As String, inside As Action(Of T))
        Dim menu = Open(Of Indice)()
        App.DiagnosticState.FromSearch = True
        Dialog(Of T)(Sub() ClickControl(MenuEntry(menu, entry)),
                     Sub(f)
                         Assert.False(App.DiagnosticState.FromSearch)
                         inside(f)
                     End Sub)
        Assert.True(menu.Visible)
    End Sub

    ''' <summary>
    ''' Leaves a form through its main-menu button and picks an entry (found by the start of its
    ''' text) in the menu that opens, handing the form that this opens to inside.
    ''' </summary>
    Sub ThroughMenu(Of T As Form)(mainMenu As Button, entry As String, inside As Action(Of T))
        Dialog(Of Indice)(Sub() mainMenu.PerformClick(),
                          Sub(menu) Dialog(Of T)(Sub() ClickControl(MenuEntry(menu, entry)), inside))
    End Sub

    ''' <summary>The main-menu entry whose text starts with entry.</summary>
    Function MenuEntry(menu As Indice, entry As String) As Label
        Return menu.Controls.OfType(Of Label).First(Function(l) l.Text.StartsWith(entry))
    End Function

    ''' <summary>The rows that are ticked or green; "!" marks a row that is one and not the other.</summary>
    Function Ticked(grid As DataGridView) As String
        Return String.Join(",", From r In grid.Rows.Cast(Of DataGridViewRow)
                                Let tick = r.Cells(1).Value = Chr(252), green = r.Cells(0).Style.ForeColor = Color.ForestGreen
                                Where tick Or green Select r.Index & If(tick And green, "", "!"))
    End Function

    ''' <summary>Runs body while a shipped data file is missing, then puts the file back.</summary>
    Sub WithoutFile(name As String, body As Action)
        IO.File.Move(name, name & ".missing")
        Try
            body()
        Finally
            IO.File.Move(name & ".missing", name)
        End Try
    End Sub

    ''' <summary>Clicks a cell through the grid's own CellMouseClick.</summary>
    Sub ClickCell(grid As DataGridView, row As Integer, Optional column As Integer = 0)
        Dim args As New DataGridViewCellMouseEventArgs(column, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
    End Sub

    ''' <summary>Clicks a label (or any control) through its own Click event.</summary>
    Sub ClickControl(target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    ''' <summary>Ticks the rows, presses Diagnosis and returns the text that DiagnosiT shows.</summary>
    Function Diagnose(grid As DataGridView, diagnosis As Button, ParamArray rows() As Integer) As String
        For Each r In rows
            ClickCell(grid, r)
        Next
        Dim text As String = Nothing
        Dialog(Of DiagnosiT)(Sub() diagnosis.PerformClick(), Sub(d) text = d.LblDiagnosi.Text)
        Return text
    End Function

    ''' <summary>Clicks a control and returns the text of the ZLibro window that it opens.</summary>
    Function ReadBook(opener As Action) As String
        Dim text As String = Nothing
        Dialog(Of ZLibro)(opener, Sub(z) text = z.RTBLibro.Text)
        Return text
    End Function

End Module
