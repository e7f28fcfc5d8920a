' Stand-in for the CAD host program, which these machines do not have. It reads a drawing file,
' opens every plug-in panel of an assembly in a window of its own and sets session values:
'   TORTERIO.exe <plug-in assembly> <drawing file> [KEY=VALUE ...]
' The drawing file holds one item a line, fields separated by tabs (see README.md).
Imports System.IO
Imports System.Reflection
Imports TORTERIO.PlugInLib
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIO2DEngine.TORTERIOIfc
Imports TORTERIO.XMLStructure.XMLDocument

Public Module Host

    <STAThread>
    Public Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Usage: TORTERIO.exe <plug-in assembly> <drawing file> [KEY=VALUE ...]")
            Return 1
        End If
        LoadDrawing(args(1))
        LoadSettings()
        Dim windows As List(Of Form) = OpenPlugIns(Assembly.LoadFrom(args(0)))
        For Each arg As String In args.Skip(2)
            Dim pair As String() = arg.Split({"="c}, 2)
            SessionService.Set(pair(0), pair.Last)
        Next
        Dim open As Integer = windows.Count
        For Each window As Form In windows
            AddHandler window.FormClosed, Sub()
                                              open -= 1
                                              If open = 0 Then Application.ExitThread()
                                          End Sub
        Next
        Application.Run()
        Return 0
    End Function

    ''' <summary>
    ''' Reads the host's settings from TORTERIO.settings beside the program, one KEY=VALUE a line.
    ''' </summary>
    Public Sub LoadSettings()
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TORTERIO.settings"))
            Dim pair As String() = line.Split({"="c}, 2)
            If pair.Length = 2 AndAlso Not line.StartsWith("#") Then PropertyService.Settings(pair(0).Trim) = pair(1).Trim
        Next
    End Sub

    ''' <summary>
    ''' Makes the drawing file the current document, with its objects, the IFC model in the viewer,
    ''' and the collected values that the host relays from its data collector plug-in.
    ''' </summary>
    Public Sub LoadDrawing(fileName As String)
        Dim doc As New ISHGDocument
        Dim viewer As New TORTERIOIfcViewer
        doc.IfcViewer = viewer
        Dim collected As New Dictionary(Of String, Dictionary(Of String, PropertyValue))
        Dim parents As New Dictionary(Of TORTERIOIfcElement, String)

        For Each line As String In File.ReadAllLines(fileName)
            If line.Trim = "" OrElse line.StartsWith("#") Then Continue For
            ' Empty fields at the end of a line may be left out.
            Dim f As String() = (line & New String(ControlChars.Tab, 7)).Split(ControlChars.Tab)
            Select Case f(0)
                Case "object"
                    Dim node As New TORTERIOGraphNode
                    node.ThemeFieldValColl("GLOBALID") = f(3)
                    doc.GraphObjects.Add(New ISHGBase(doc, f(1), f(2), node))
                Case "value"
                    If Not collected.ContainsKey(f(1)) Then collected.Add(f(1), New Dictionary(Of String, PropertyValue))
                    collected(f(1))(f(3)) = New PropertyValue With {.Category = f(2), .Name = f(3), .DisplayName = f(4), .Value = f(5), .Color_Int = CInt(Val(f(6)))}
                Case "ifc"
                    Dim element As New TORTERIOIfcElement With {.GlobalId = f(1), .IfcClass = f(2), .FriendlyName = f(3), .LongName = f(4), .EntityLabel = CInt(Val(f(6)))}
                    viewer.Elements.Add(element.GlobalId, element)
                    If f(5) <> "" Then parents.Add(element, f(5))
                Case "ifcproperty"
                    viewer.Elements(f(1)).IfcProperties(f(2) & "." & f(3)) = New PropertyValue With {.Category = f(2), .Name = f(3), .Value = f(4)}
                Case "style"
                    viewer.IfcStyles.Add(New TORTERIOIfcStyle(CInt(Val(f(1))), f(2), Val(f(3)), Val(f(4)), Val(f(5)), Val(f(6))))
                Case Else
                    Throw New InvalidDataException("Unknown line in " & fileName & ": " & line)
            End Select
        Next

        For Each child As KeyValuePair(Of TORTERIOIfcElement, String) In parents
            child.Key.PlacementParent = viewer.Elements(child.Value)
            child.Key.PlacementParent.PlacementChildren.Add(child.Key)
        Next

        PlugInManager.Information.Remove("GarlaRen.DRARALIODataCollector/CollectedData")
        If collected.Count > 0 Then PlugInManager.Information("GarlaRen.DRARALIODataCollector/CollectedData") = collected
        XMLDoc.CurrentXMLDoc = New XMLDoc With {.GraphDoc = doc}
        viewer.ReportModelLoaded()
    End Sub

    ''' <summary>
    ''' Opens every class of the assembly that carries PlugInInfo in a window of its own.
    ''' </summary>
    Public Function OpenPlugIns(plugIns As Assembly) As List(Of Form)
        Dim windows As New List(Of Form)
        For Each plugInType As Type In plugIns.GetTypes()
            Dim info As PlugInInfo = plugInType.GetCustomAttribute(Of PlugInInfo)()
            If info Is Nothing Then Continue For
            Dim panel As Control = CType(Activator.CreateInstance(plugInType), Control)
            Dim window As New Form With {.Text = info.Name, .ClientSize = panel.Size}
            panel.Dock = DockStyle.Fill
            window.Controls.Add(panel)
            window.Show()
            windows.Add(window)
        Next
        Return windows
    End Function

    ''' <summary>
    ''' Prints what the real host would show.
    ''' </summary>
    Friend Sub Say(text As String)
        Console.WriteLine("TORTERIO: " & text)
    End Sub

End Module
