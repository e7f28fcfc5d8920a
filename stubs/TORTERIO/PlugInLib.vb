' Stand-in for the plug-in interface of the CAD host program, which these machines do not have:
' the attribute that marks a panel, the panel's base class, and the calls a panel makes to the host.
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIOCollections
Imports TORTERIO.XMLStructure.XMLDocument

Namespace PlugInLib

    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfo
        Inherits Attribute

        Public Sub New(name As String, flag As Boolean, description As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
    End Class

    Public MustInherit Class AbstractPlugInUC
        Inherits UserControl

        Public MustOverride Sub XMLDocChanged(CurrXMLDoc As XMLDoc)
        Public MustOverride Sub SelectedGraphElementsChanged(Elements As TORTERIOHashArrayList)
    End Class

    Public Class PlugInManager
        ''' <summary>
        ''' What other plug-ins of the host hand out, keyed by plug-in name and key ("Plug-in/Key").
        ''' </summary>
        Friend Shared ReadOnly Information As New Dictionary(Of String, Object)

        Public Shared Function QueryInformation(key As String, plugInName As String, parameter As Object) As Object
            Dim answer As Object = Nothing
            Information.TryGetValue(plugInName & "/" & key, answer)
            Return answer
        End Function

        Public Shared Sub ZoomOnElement(element As ISHGBase)
            Say("zoom on " & element.Name)
        End Sub

        Public Shared Sub RefreshDWFView()
            Say("drawing redrawn")
        End Sub

        Public Shared Sub ShowHelp(caller As Control, topic As String)
            Say("help: " & topic)
        End Sub
    End Class

End Namespace
