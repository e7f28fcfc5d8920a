' Stand-in for the services of the CAD host program, which these machines do not have: property
' values, settings, session values, the error log, the grid filter box, the help provider and the
' current document. Where the real host would show something, it prints one line (see Host.Say).
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments

Public Class PropertyValue
    Public Property Category As String
    Public Property Name As String
    Public Property DisplayName As String
    Public Property Value As String
    Public Property Color_Int As Integer
End Class

''' <summary>
''' The host's settings, filled by the host from its configuration file.
''' </summary>
Public Class PropertyService
    Friend Shared ReadOnly Settings As New Dictionary(Of String, String)

    Public Shared Function [Get](Of T)(key As String, defaultValue As T) As T
        Dim value As String = Nothing
        If Not Settings.TryGetValue(key, value) Then Return defaultValue
        Return CType(Convert.ChangeType(value, GetType(T), CultureInfo.InvariantCulture), T)
    End Function
End Class

''' <summary>
''' Values that plug-ins hand each other while the host runs.
''' </summary>
Public Class SessionService
    Private Shared ReadOnly Values As New Dictionary(Of String, Object)

    Public Shared Event SessionValueChanged As EventHandler(Of SessionValueChangedEventArgs)

    Public Shared Function [Get](key As String) As Object
        Dim value As Object = Nothing
        Values.TryGetValue(key, value)
        Return value
    End Function

    Public Shared Sub [Set](key As String, value As Object)
        Values(key) = value
        RaiseEvent SessionValueChanged(Nothing, New SessionValueChangedEventArgs With {.Key = key, .NewValue = value})
    End Sub
End Class

Public Class SessionValueChangedEventArgs
    Inherits EventArgs
    Public Property Key As String
    Public Property NewValue As Object
End Class

Public Class LogHandler
    Public Shared Sub ShowError(source As Type, message As String, ex As Exception)
        Say("error in " & source.Name & ": " & message & " (" & ex.Message & ")")
    End Sub
End Class

''' <summary>
''' A text box placed over a grid: it keeps the rows of the grid's bound table whose shown columns
''' contain the typed text, ignoring case.
''' </summary>
Public Class DataGridFilterBox
    Inherits TextBox

    Private m_Datagrid As DataGridView

    Public Property Datagrid As DataGridView
        Get
            Return m_Datagrid
        End Get
        Set(value As DataGridView)
            m_Datagrid = value
            AddHandler value.DataSourceChanged, Sub() ApplyFilter()
        End Set
    End Property

    Public Property ExcludeColumns As String() = {}
    Public Property FilterDelay As Integer
    Public Property FilterLabel As Label
    Public Property FilterPrefix As String
    Public Property FilterPrefixOr As Boolean
    Public Property ManualFilter As String
    Public Property ManualFilterOr As Boolean

    Public Property SetFiltertext As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        ApplyFilter()
    End Sub

    Private Sub ApplyFilter()
        Dim view As DataView = If(TryCast(m_Datagrid?.DataSource, DataView), TryCast(m_Datagrid?.DataSource, DataTable)?.DefaultView)
        If view Is Nothing Then Return
        ' Quotes are doubled and the wildcards and brackets of LIKE are bracketed, so they match themselves.
        Dim pattern As String = Regex.Replace(Text, "[\[\]*%]", "[$0]").Replace("'", "''")
        Dim columns = From c As DataGridViewColumn In m_Datagrid.Columns
                      Where c.Visible AndAlso c.DataPropertyName <> "" AndAlso Not ExcludeColumns.Contains(c.DataPropertyName) AndAlso view.Table.Columns.Contains(c.DataPropertyName)
                      Select "CONVERT([" & c.DataPropertyName & "], 'System.String') LIKE '%" & pattern & "%'"
        Dim filter As String = If(Text = "", "", String.Join(" OR ", columns))
        If view.RowFilter <> filter Then view.RowFilter = filter
    End Sub
End Class

Namespace BLL
    Public Class TORTERIOHelpProvider
        Inherits HelpProvider

        ''' <summary>
        ''' The help file is the one beside the type's assembly, with the ending .chm.
        ''' </summary>
        Public Sub InitializeHelpNamespaceFromType(type As Type)
            HelpNamespace = IO.Path.ChangeExtension(type.Assembly.Location, ".chm")
        End Sub
    End Class
End Namespace

Namespace XMLStructure.XMLDocument
    Public Class XMLDoc
        Public Shared Property CurrentXMLDoc As XMLDoc
        Public Property GraphDoc As ISHGDocument
    End Class
End Namespace
