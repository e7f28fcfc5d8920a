' Holds one search result as an immutable value: a graph object, its root property value and one
' or two strings, set only through the constructors and read back through read-only properties.
Imports TORTERIO.TORTERIO2DEngine

''' <summary>
''' A default instance, as from New FoundObject(), has every field Nothing.
''' </summary>
Public Structure FoundObject
    Private m_Base As TORTERIOGraphObjects.ISHGBase
    Private m_Value As String
    Private m_Value2 As String
    Private m_RootVal As TORTERIO.PropertyValue
    ''' <summary>
    ''' Leaves Value2 as Nothing, so readers of Value2 must allow for an unset second string.
    ''' </summary>
    Public Sub New(ByVal tBase As TORTERIOGraphObjects.ISHGBase, ByVal RootVal As TORTERIO.PropertyValue, ByVal tValue As String)
        m_Base = tBase
        m_Value = tValue
        m_RootVal = RootVal
    End Sub
    Public Sub New(ByVal tBase As TORTERIOGraphObjects.ISHGBase, ByVal RootVal As TORTERIO.PropertyValue, ByVal tValue As String, ByVal Value2 As String)
        m_Base = tBase
        m_RootVal = RootVal
        m_Value = tValue
        m_Value2 = Value2
    End Sub
    Public ReadOnly Property Base As TORTERIOGraphObjects.ISHGBase
        Get
            Return m_Base
        End Get
    End Property
    Public ReadOnly Property Value As String
        Get
            Return m_Value
        End Get
    End Property
    Public ReadOnly Property Value2 As String
        Get
            Return m_Value2
        End Get
    End Property
    Public ReadOnly Property RootValue As TORTERIO.PropertyValue
        Get
            Return m_RootVal
        End Get
    End Property
End Structure
