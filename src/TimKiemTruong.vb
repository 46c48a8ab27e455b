''' <summary>
''' Holds one search field of a field group, as ht_TimKiemTruong stores it. Strings start empty and
''' numbers at zero, so a new object never sends Nothing to the insert and update procedures.
''' </summary>
Public Class TimKiemTruong
    ''' <summary>
    ''' FieldGroup and STT are plain integers with no range check. Nothing in this class keeps STT
    ''' unique within a FieldGroup.
    ''' </summary>
    Private mFieldGroup As Integer = 0
    Public Property FieldGroup() As Integer
        Get
            FieldGroup = mFieldGroup
        End Get
        Set(ByVal Value As Integer)
            mFieldGroup = Value
        End Set
    End Property
    Private mSTT As Integer = 0
    Public Property STT() As Integer
        Get
            STT = mSTT
        End Get
        Set(ByVal Value As Integer)
            mSTT = Value
        End Set
    End Property
    Private mFieldName As String = ""
    Public Property FieldName() As String
        Get
            FieldName = mFieldName
        End Get
        Set(ByVal Value As String)
            mFieldName = Value
        End Set
    End Property
    ''' <summary>
    ''' Both Boolean flags start False, so a field is marked only when a caller sets the flag
    ''' explicitly.
    ''' </summary>
    Private mFieldStatistic As Boolean = False
    Public Property FieldStatistic() As Boolean
        Get
            FieldStatistic = mFieldStatistic
        End Get
        Set(ByVal Value As Boolean)
            mFieldStatistic = Value
        End Set
    End Property
    ''' <summary>
    ''' FieldID is a String, unlike the Integer FieldGroup and STT. Any test against it is a string
    ''' comparison, so "7" and "07" count as different IDs.
    ''' </summary>
    Private mFieldID As String = ""
    Public Property FieldID() As String
        Get
            FieldID = mFieldID
        End Get
        Set(ByVal Value As String)
            mFieldID = Value
        End Set
    End Property
    ''' <summary>
    ''' FieldType starts at 0, and nothing here restricts it to particular values.
    ''' </summary>
    Private mFieldType As Integer = 0
    Public Property FieldType() As Integer
        Get
            FieldType = mFieldType
        End Get
        Set(ByVal Value As Integer)
            mFieldType = Value
        End Set
    End Property
    ''' <summary>
    ''' DTable, DFieldID and DFieldName are three independent strings. Setting one of them neither
    ''' fills nor clears the other two.
    ''' </summary>
    Private mDTable As String = ""
    Public Property DTable() As String
        Get
            DTable = mDTable
        End Get
        Set(ByVal Value As String)
            mDTable = Value
        End Set
    End Property
    Private mDFieldID As String = ""
    Public Property DFieldID() As String
        Get
            DFieldID = mDFieldID
        End Get
        Set(ByVal Value As String)
            mDFieldID = Value
        End Set
    End Property
    Private mDFieldName As String = ""
    Public Property DFieldName() As String
        Get
            DFieldName = mDFieldName
        End Get
        Set(ByVal Value As String)
            mDFieldName = Value
        End Set
    End Property
    Private mWTable As String = ""
    Public Property WTable() As String
        Get
            WTable = mWTable
        End Get
        Set(ByVal Value As String)
            mWTable = Value
        End Set
    End Property
    Private mFieldSelect As Boolean = False
    Public Property FieldSelect() As Boolean
        Get
            FieldSelect = mFieldSelect
        End Get
        Set(ByVal Value As Boolean)
            mFieldSelect = Value
        End Set
    End Property
End Class
