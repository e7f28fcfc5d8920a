Imports System.IO
Imports System.Reflection
Imports TORTERIO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the plug-in panels on a drawing the way the host's start (TORTERIO.exe) does.
''' </summary>
Public Module Start

    ''' <summary>
    ''' Loads the drawing (the sample when none is given), opens every panel in its window and
    ''' returns the panel of type T.
    ''' </summary>
    Public Function Open(Of T As Control)(Optional drawing As String = Nothing) As T
        For Each window As Form In Application.OpenForms.Cast(Of Form).ToList()
            window.Dispose()
        Next
        GarlaRen.Sorter.ColumnIndex = 1 ' shared by the panels: as at the program's start
        Host.LoadDrawing(If(drawing, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.txt")))
        Host.LoadSettings()
        Dim windows As List(Of Form) = Host.OpenPlugIns(GetType(GarlaRen.PropertySearch).Assembly)
        Application.DoEvents()
        Return windows.Select(Function(w) w.Controls(0)).OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Writes a drawing file; fields are given separated by "|".
    ''' </summary>
    Public Function Drawing(ParamArray lines As String()) As String
        Dim fileName As String = Path.GetTempFileName()
        File.WriteAllLines(fileName, lines.Select(Function(l) l.Replace("|", ControlChars.Tab)))
        Return fileName
    End Function

    ''' <summary>
    ''' What the host prints while the action runs.
    ''' </summary>
    Public Function HostOutput(action As Action) As String
        Dim before As TextWriter = Console.Out
        Dim output As New StringWriter
        Console.SetOut(output)
        Try
            action()
        Finally
            Console.SetOut(before)
        End Try
        Return output.ToString()
    End Function

    ''' <summary>
    ''' Runs the action and answers the modal dialog that it opens.
    ''' </summary>
    Public Sub AnswerDialog(action As Action, answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   If dialog IsNot Nothing Then
                                       timer.Stop()
                                       answer(dialog)
                                   End If
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' Clicks a grid cell with the mouse.
    ''' </summary>
    Public Sub ClickCell(grid As DataGridView, column As Integer, row As Integer)
        Dim cell As Rectangle = grid.GetCellDisplayRectangle(column, row, False)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        Raise(grid, "OnMouseDown", args)
        Raise(grid, "OnMouseUp", args)
        Raise(grid, "OnMouseClick", args)
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, as a user's mouse or keyboard would.
    ''' </summary>
    Public Sub Raise(control As Control, method As String, args As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

End Module
