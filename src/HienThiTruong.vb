' A plain data holder for one field's display settings: an identifier, a group, statistic and
' group-by flags, size, type, alignment, an order number, and several table and field names. Each
' property reads and writes its own private backing field and does no checking, so any value is
' accepted. String fields start as "" rather than Nothing, so an object built without setting them
' still sends empty strings to the DAL's SqlParameter constructors.
Imports Microsoft.VisualBasic
Imports System

Public Class HienThiTruong
    ''' <summary>
    ''' Together with FieldGroup this identifies a setting. The automatic fill in the BLL stores a
    ''' view column name here.
    ''' </summary>
    Private mFieldID As String = ""
    Public Property FieldID() As String
        Get
            ' Assigning to the property name sets the getter's return value, a Visual Basic form
            ' of Return. Every getter below uses this form.
            FieldID = mFieldID
        End Get
        Set(ByVal Value As String)
            mFieldID = Value
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer here, but the DAL's existence check and its two-argument delete take the
    ''' group as a String. The BLL passes CStr(FieldGroup) to the check, so group 3 is sent as "3".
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

    Private mColStatistic As Boolean = False
    Public Property ColStatistic() As Boolean
        Get
            ColStatistic = mColStatistic
        End Get
        Set(ByVal Value As Boolean)
            mColStatistic = Value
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

    Private mFieldStatistic As Boolean = False
    Public Property FieldStatistic() As Boolean
        Get
            FieldStatistic = mFieldStatistic
        End Get
        Set(ByVal Value As Boolean)
            mFieldStatistic = Value
        End Set
    End Property

    Private mFieldGroupby As Boolean = False
    Public Property FieldGroupby() As Boolean
        Get
            FieldGroupby = mFieldGroupby
        End Get
        Set(ByVal Value As Boolean)
            mFieldGroupby = Value
        End Set
    End Property

    Private mFieldSize As Double = 0
    Public Property FieldSize() As Double
        Get
            FieldSize = mFieldSize
        End Get
        Set(ByVal Value As Double)
            mFieldSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The automatic fill sets this to 1, and Align to 1 as well.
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

    Private mDTable As String = ""
    Public Property DTable() As String
        Get
            DTable = mDTable
        End Get
        Set(ByVal Value As String)
            mDTable = Value
        End Set
    End Property

    ''' <summary>
    ''' The DAL's insert and update parameter lists include neither this property nor the other L,
    ''' M, M1, R table and field properties that follow. Their values stay only on the object.
    ''' </summary>
    Private mLTable As String = ""
    Public Property LTable() As String
        Get
            LTable = mLTable
        End Get
        Set(ByVal Value As String)
            mLTable = Value
        End Set
    End Property

    Private mMTable As String = ""
    Public Property MTable() As String
        Get
            MTable = mMTable
        End Get
        Set(ByVal Value As String)
            mMTable = Value
        End Set
    End Property

    Private mM1Table As String = ""
    Public Property M1Table() As String
        Get
            M1Table = mM1Table
        End Get
        Set(ByVal Value As String)
            mM1Table = Value
        End Set
    End Property

    Private mRTable As String = ""
    Public Property RTable() As String
        Get
            RTable = mRTable
        End Get
        Set(ByVal Value As String)
            mRTable = Value
        End Set
    End Property

    Private mLField As String = ""
    Public Property LField() As String
        Get
            LField = mLField
        End Get
        Set(ByVal Value As String)
            mLField = Value
        End Set
    End Property

    Private mMField As String = ""
    Public Property MField() As String
        Get
            MField = mMField
        End Get
        Set(ByVal Value As String)
            mMField = Value
        End Set
    End Property

    Private mM1Field As String = ""
    Public Property M1Field() As String
        Get
            M1Field = mM1Field
        End Get
        Set(ByVal Value As String)
            mM1Field = Value
        End Set
    End Property

    Private mM2Field As String = ""
    Public Property M2Field() As String
        Get
            M2Field = mM2Field
        End Get
        Set(ByVal Value As String)
            mM2Field = Value
        End Set
    End Property

    Private mM3Field As String = ""
    Public Property M3Field() As String
        Get
            M3Field = mM3Field
        End Get
        Set(ByVal Value As String)
            mM3Field = Value
        End Set
    End Property

    Private mRField As String = ""
    Public Property RField() As String
        Get
            RField = mRField
        End Get
        Set(ByVal Value As String)
            mRField = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the order number. The automatic fill starts from the last number used and adds one
    ''' for each new row, so from 5 it gives 6, 7 and so on.
    ''' </summary>
    Private mSTT As Integer = 0
    Public Property STT() As Integer
        Get
            STT = mSTT
        End Get
        Set(ByVal Value As Integer)
            mSTT = Value
        End Set
    End Property

    Private mAlign As Integer = 0
    Public Property Align() As Integer
        Get
            Align = mAlign
        End Get
        Set(ByVal Value As Integer)
            mAlign = Value
        End Set
    End Property
End Class
