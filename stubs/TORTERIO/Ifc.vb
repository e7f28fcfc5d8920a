' Stand-in for the 3D IFC viewer of the CAD host program, which these machines do not have: it
' holds the loaded IFC model and the view state, draws nothing, and prints one line for each
' change that the real viewer would show.
Imports System.Reflection
Imports System.Reflection.Emit
Imports TORTERIO.Interfaces
Imports TORTERIO.TORTERIO2DEngine.TORTERIOIfc

Namespace Interfaces

    Public Interface IIfcViewer
        ''' <summary>The model's elements by GlobalId.</summary>
        ReadOnly Property Elements As Dictionary(Of String, TORTERIOIfcElement)
        ReadOnly Property SelectedElements As List(Of TORTERIOIfcElement)
        ReadOnly Property IfcStyles As List(Of TORTERIOIfcStyle)
        ''' <summary>One type for each IFC class name of the model.</summary>
        ReadOnly Property IfcClassTypes As Dictionary(Of String, Type)
        ReadOnly Property ExcludedIfcClasses As List(Of Type)
        ''' <summary>Styles that colour single elements, by entity label.</summary>
        ReadOnly Property ElementIfcStyles As Dictionary(Of Integer, TORTERIOIfcStyle)
        Property SyncSelection As Boolean
        Property ShowSpaces As Boolean
        Property GlobalAlphaOverride As Single
        Event SelectionChanged As EventHandler
        Event ModelLoaded As EventHandler
        Sub SelectElement(element As TORTERIOIfcElement, addToSelection As Boolean)
        Sub HideElement(element As TORTERIOIfcElement)
        Sub UnHideElement(element As TORTERIOIfcElement)
        Sub HideElements(items As IEnumerable(Of TORTERIOIfcElement))
        Sub UnHideElements(items As IEnumerable(Of TORTERIOIfcElement))
        Sub SetCameraModeInspect()
        Sub RefreshModelView()
    End Interface

End Namespace

Namespace TORTERIO2DEngine.TORTERIOIfc

    Public Class TORTERIOIfcElement
        Public Property GlobalId As String
        Public Property IfcClass As String
        Public Property FriendlyName As String
        Public Property LongName As String
        Public Property EntityLabel As Integer
        Public Property IsHidden As Boolean
        Public Property PlacementParent As TORTERIOIfcElement
        Public ReadOnly Property PlacementChildren As New List(Of TORTERIOIfcElement)
        Public ReadOnly Property IfcProperties As New Dictionary(Of String, PropertyValue)
    End Class

    Public Class TORTERIOIfcStyle

        ''' <summary>
        ''' A colour with components from 0 to 1.
        ''' </summary>
        Public Structure ColorRGBA
            Public Sub New(r As Single, g As Single, b As Single, Optional a As Single = 1)
                Me.R = r
                Me.G = g
                Me.B = b
                Me.A = a
            End Sub

            Public Sub New(c As System.Drawing.Color)
                Me.New(c.R / 255.0F, c.G / 255.0F, c.B / 255.0F, c.A / 255.0F)
            End Sub

            Public Property R As Single
            Public Property G As Single
            Public Property B As Single
            Public Property A As Single

            Public Function ToRgbByteString() As String
                Return CInt(R * 255) & "," & CInt(G * 255) & "," & CInt(B * 255)
            End Function

            Public Function ToDrawingColor(ignoreAlpha As Boolean) As System.Drawing.Color
                Return System.Drawing.Color.FromArgb(If(ignoreAlpha, 255, CInt(A * 255)), CInt(R * 255), CInt(G * 255), CInt(B * 255))
            End Function
        End Structure

        Public Sub New(id As Integer, name As String, r As Single, g As Single, b As Single, a As Single)
            IfcEntityId = id
            Me.Name = name
            Color = New ColorRGBA(r, g, b, a)
        End Sub

        Public Property IfcEntityId As Integer
        Public Property Name As String
        Public Property Color As ColorRGBA
        Public Property ColorOverride As ColorRGBA?
    End Class

    Public Class TORTERIOIfcViewer
        Implements IIfcViewer

        ' The viewer keeps class exclusions by type: each class name gets one type, made at run time.
        Private Shared ReadOnly ClassTypes As New Dictionary(Of String, Type)
        Private Shared ReadOnly ClassModule As ModuleBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("IfcClasses"), AssemblyBuilderAccess.Run).DefineDynamicModule("IfcClasses")
        Private m_ShowSpaces As Boolean
        Private m_GlobalAlphaOverride As Single

        Public Event SelectionChanged As EventHandler Implements IIfcViewer.SelectionChanged
        Public Event ModelLoaded As EventHandler Implements IIfcViewer.ModelLoaded

        Public ReadOnly Property Elements As New Dictionary(Of String, TORTERIOIfcElement) Implements IIfcViewer.Elements
        Public ReadOnly Property SelectedElements As New List(Of TORTERIOIfcElement) Implements IIfcViewer.SelectedElements
        Public ReadOnly Property IfcStyles As New List(Of TORTERIOIfcStyle) Implements IIfcViewer.IfcStyles
        Public ReadOnly Property IfcClassTypes As New Dictionary(Of String, Type) Implements IIfcViewer.IfcClassTypes
        Public ReadOnly Property ExcludedIfcClasses As New List(Of Type) Implements IIfcViewer.ExcludedIfcClasses
        Public ReadOnly Property ElementIfcStyles As New Dictionary(Of Integer, TORTERIOIfcStyle) Implements IIfcViewer.ElementIfcStyles
        Public Property SyncSelection As Boolean Implements IIfcViewer.SyncSelection

        Public Property ShowSpaces As Boolean Implements IIfcViewer.ShowSpaces
            Get
                Return m_ShowSpaces
            End Get
            Set(value As Boolean)
                m_ShowSpaces = value
                Say("3D view: spaces " & If(value, "shown", "hidden"))
            End Set
        End Property

        Public Property GlobalAlphaOverride As Single Implements IIfcViewer.GlobalAlphaOverride
            Get
                Return m_GlobalAlphaOverride
            End Get
            Set(value As Single)
                m_GlobalAlphaOverride = value
                Say("3D view: transparency " & value)
            End Set
        End Property

        ''' <summary>
        ''' Called by the host once a model is in Elements: lists the model's classes and tells the panels.
        ''' </summary>
        Public Sub ReportModelLoaded()
            For Each name As String In Elements.Values.Select(Function(e) e.IfcClass).Distinct().OrderBy(Function(n) n)
                If Not ClassTypes.ContainsKey(name) Then ClassTypes.Add(name, ClassModule.DefineType(name).CreateType())
                IfcClassTypes(name) = ClassTypes(name)
            Next
            Say("3D view: model loaded, " & Elements.Count & " elements")
            RaiseEvent ModelLoaded(Me, EventArgs.Empty)
        End Sub

        Public Sub SelectElement(element As TORTERIOIfcElement, addToSelection As Boolean) Implements IIfcViewer.SelectElement
            If Not addToSelection Then SelectedElements.Clear()
            SelectedElements.Add(element)
            Say("3D selection: " & String.Join(", ", SelectedElements.Select(Function(e) e.GlobalId)))
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub HideElement(element As TORTERIOIfcElement) Implements IIfcViewer.HideElement
            HideElements({element})
        End Sub

        Public Sub UnHideElement(element As TORTERIOIfcElement) Implements IIfcViewer.UnHideElement
            UnHideElements({element})
        End Sub

        Public Sub HideElements(items As IEnumerable(Of TORTERIOIfcElement)) Implements IIfcViewer.HideElements
            SetHidden(items, True)
        End Sub

        Public Sub UnHideElements(items As IEnumerable(Of TORTERIOIfcElement)) Implements IIfcViewer.UnHideElements
            SetHidden(items, False)
        End Sub

        Private Sub SetHidden(items As IEnumerable(Of TORTERIOIfcElement), hidden As Boolean)
            For Each element As TORTERIOIfcElement In items
                element.IsHidden = hidden
            Next
            Say("3D view: " & If(hidden, "hidden ", "shown ") & String.Join(", ", items.Select(Function(e) e.GlobalId)))
        End Sub

        Public Sub SetCameraModeInspect() Implements IIfcViewer.SetCameraModeInspect
            Say("3D view: camera mode inspect")
        End Sub

        Public Sub RefreshModelView() Implements IIfcViewer.RefreshModelView
            Say("3D view redrawn: excluded classes [" & String.Join(", ", ExcludedIfcClasses.Select(Function(t) t.Name)) &
                "], element colours [" & String.Join(", ", ElementIfcStyles.Select(Function(p) p.Key & "=" & p.Value.Color.ToRgbByteString())) &
                "], style overrides [" & String.Join(", ", IfcStyles.Where(Function(s) s.ColorOverride.HasValue).Select(Function(s) s.IfcEntityId & "=" & s.ColorOverride.Value.ToRgbByteString())) &
                "], transparency " & GlobalAlphaOverride & ", spaces " & If(ShowSpaces, "shown", "hidden"))
        End Sub
    End Class

End Namespace
