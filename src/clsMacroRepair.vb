Namespace Repair
''' <summary>
''' Holds one keyboard macro: its name, shortcut, key code, modifier flags, the text and ids it
''' applies, and the connection names it carries.
''' </summary>
Public Class clsMacroRepair
#Region "Member Variables"
    Private m_ConnectionName As String
    Private m_ConnectionDB As String
    Private m_MacroName As String
    Private m_ShortCut As String
    Private m_RefDesignator As String
    Private m_Remark As String
    Private m_PartID As Integer
    Private m_DefectId As Integer
    Private m_ReworkId As Integer
    Private m_KeyCode As Integer
    ''' <summary>
    ''' Modifier flags are stored as Integer; the Boolean properties below convert in both
    ''' directions.
    ''' </summary>
    Private m_Shift As Integer
    Private m_Control As Integer
    Private m_Alt As Integer
    Private m_Position As Integer

#End Region

#Region "Public Properties"
    'object type is a string
    Friend Property ConnectionName() As String
        Get
            Return m_ConnectionName
        End Get
        Set(ByVal Value As String)
            m_ConnectionName = Value
        End Set
    End Property

    'object type is a string
    Friend Property ConnectionDB() As String
        Get
            Return m_ConnectionDB
        End Get
        Set(ByVal Value As String)
            m_ConnectionDB = Value
        End Set
    End Property

    'object type is a string
    Friend Property MacroName() As String
        Get
            Return m_MacroName
        End Get
        Set(ByVal Value As String)
            m_MacroName = Value
        End Set
    End Property

    'object type is a string
    Friend Property ShortCut() As String
        Get
            Return m_ShortCut
        End Get
        Set(ByVal Value As String)
            m_ShortCut = Value
        End Set
    End Property

    'object type is a string
    Friend Property RefDesignator() As String
        Get
            Return m_RefDesignator
        End Get
        Set(ByVal Value As String)
            m_RefDesignator = Value
        End Set
    End Property

    'object type is a string
    Friend Property Remark() As String
        Get
            Return m_Remark
        End Get
        Set(ByVal Value As String)
            m_Remark = Value
        End Set
    End Property

    'object type is a integer
    Friend Property PartID() As Integer
        Get
            Return m_PartID
        End Get
        Set(ByVal Value As Integer)
            m_PartID = Value
        End Set
    End Property

    'object type is a integer
    Friend Property DefectId() As Integer
        Get
            Return m_DefectId
        End Get
        Set(ByVal Value As Integer)
            m_DefectId = Value
        End Set
    End Property

    'object type is a integer
    Friend Property ReworkId() As Integer
        Get
            Return m_ReworkId
        End Get
        Set(ByVal Value As Integer)
            m_ReworkId = Value
        End Set
    End Property

    'object type is a integer
    Friend Property KeyCode() As Integer
        Get
            Return m_KeyCode
        End Get
        Set(ByVal Value As Integer)
            m_KeyCode = Value
        End Set
    End Property

    'object type is a integer
    Friend Property Position() As Integer
        Get
            Return m_Position
        End Get
        Set(ByVal Value As Integer)
            m_Position = Value
        End Set
    End Property

    'object type is a boolean
    Friend Property Shift() As Boolean
        Get
            Return m_Shift <> 0
        End Get
        Set(ByVal Value As Boolean)
            m_Shift = CInt(Value)
        End Set
    End Property

    'object type is a boolean
    Friend Property Control() As Boolean
        Get
            Return m_Control <> 0
        End Get
        Set(ByVal Value As Boolean)
            ' Same -1/0 storage as Shift.
            m_Control = CInt(Value)
        End Set
    End Property

    'object type is a boolean
    Friend Property Alt() As Boolean
        Get
            Return m_Alt <> 0
        End Get
        Set(ByVal Value As Boolean)
            m_Alt = CInt(Value)
        End Set
    End Property

#End Region

End Class 'clsMacroRepair class

#Region "Collection Class"
<Serializable()>
Public Class clsMacroRepairCollection
    Inherits FFSystem.ffCollectionBase
End Class 'clsMacroRepair collection class
#End Region

End Namespace
