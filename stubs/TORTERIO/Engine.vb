' Stand-in for the 2D drawing engine of the CAD host program, which these machines do not have:
' the drawing's objects and its selection, which it prints whenever it changes.
Imports TORTERIO.Interfaces
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects

Namespace TORTERIO2DEngine.TORTERIODocuments

    Public Class ISHGDocument
        Public Enum SelectionModeEnum
            ReplaceSelection
            AddToSelection
        End Enum

        Private m_InTransaction As Boolean

        Public ReadOnly Property GraphObjects As New TORTERIOCollections.TORTERIOHashArrayList
        Public ReadOnly Property SelectedObjects As New List(Of ISHGBase)
        Public Property IfcViewer As IIfcViewer
        Public Property SelectionMode As SelectionModeEnum

        Public Sub DeselectObjects()
            SelectedObjects.Clear()
            ReportSelection()
        End Sub

        Public Sub BeginSelectTransaction()
            m_InTransaction = True
        End Sub

        Public Sub EndSelectTransaction()
            m_InTransaction = False
            ReportSelection()
        End Sub

        Friend Sub ReportSelection()
            If Not m_InTransaction Then Say("2D selection: " & String.Join(", ", SelectedObjects.Select(Function(o) o.Name)))
        End Sub
    End Class

    Public Class ExternalDrawObjectsEventArgs
        Inherits EventArgs
    End Class

End Namespace

Namespace TORTERIO2DEngine.TORTERIOGraphObjects

    Public Class ISHGBase
        Private ReadOnly m_Document As ISHGDocument

        Public Sub New(document As ISHGDocument, name As String, rkvId As String, attachedObjects As Object)
            m_Document = document
            Me.Name = name
            Me.RKVId = rkvId
            Me.AttachedObjects = attachedObjects
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property RKVId As String
        Public ReadOnly Property AttachedObjects As Object

        ''' <summary>
        ''' Replaces the document's selection with this object, or adds it in AddToSelection mode.
        ''' </summary>
        Public Sub SelectMe(refresh As Boolean)
            If m_Document.SelectionMode <> ISHGDocument.SelectionModeEnum.AddToSelection Then m_Document.SelectedObjects.Clear()
            If Not m_Document.SelectedObjects.Contains(Me) Then m_Document.SelectedObjects.Add(Me)
            m_Document.ReportSelection()
        End Sub
    End Class

    ''' <summary>
    ''' The attributes attached to a drawing object.
    ''' </summary>
    Public Class TORTERIOGraphNode
        Public ReadOnly Property ThemeFieldValColl As New Dictionary(Of String, String)
    End Class

End Namespace

Namespace TORTERIOCollections

    ''' <summary>
    ''' The drawing's objects in order, keyed by Name.
    ''' </summary>
    Public Class TORTERIOHashArrayList
        Inherits ObjectModel.KeyedCollection(Of String, ISHGBase)

        Public Function ContainsKey(key As String) As Boolean
            Return Contains(key)
        End Function

        Protected Overrides Function GetKeyForItem(item As ISHGBase) As String
            Return item.Name
        End Function
    End Class

End Namespace
