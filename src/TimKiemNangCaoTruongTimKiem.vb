''' <summary>
''' One advanced-search condition: a search field with its joins, the operator, the values and the
''' AND/OR that links it to the one before. Like ThongKeBieuMauGroups, an instance can also hold an
''' indexed list of conditions.
''' </summary>
Public Class TimKiemNangCaoTruongTimKiem
    Inherits TimKiemTruong
    ''' <summary>
    ''' Add accepts only TimKiemNangCaoTruongTimKiem, and so does Item's setter, so the cast in
    ''' Item's getter succeeds for everything stored in this untyped list. Nothing rejects
    ''' duplicates: the same instance can be added twice and then sits at two indexes.
    ''' </summary>
    Dim mFields As New ArrayList
    ''' <summary>
    ''' Add appends at the end, so the new condition's index is the Count from before the call. For
    ''' example, the first Add gives index 0 and the third gives index 2.
    ''' </summary>
    Sub Add(field As TimKiemNangCaoTruongTimKiem)
        mFields.Add(field)
    End Sub
    ReadOnly Property Count As Integer
        Get
            Return mFields.Count
        End Get
    End Property
    ''' <summary>
    ''' Indexes run from 0 to Count - 1, and any other index makes the ArrayList throw. The setter
    ''' only replaces an existing entry and cannot append: after two Adds, Item(1) is the second
    ''' condition and Item(2) throws.
    ''' </summary>
    Default Property Item(idx As Integer) As TimKiemNangCaoTruongTimKiem
        Get
            Return CType(mFields(idx), TimKiemNangCaoTruongTimKiem)
        End Get
        Set(value As TimKiemNangCaoTruongTimKiem)
            mFields(idx) = value
        End Set
    End Property
    Private mID As Integer = 0
    Public Property ID() As Integer
        Get
            ID = mID
        End Get
        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property
    ''' <summary>
    ''' The table and field names below are kept exactly as given. Nothing in this class checks them
    ''' against each other or against the inherited FieldID, and setting one never clears another.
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
    ''' Both values stay strings whatever the inherited FieldType is, and this class converts or
    ''' validates neither of them.
    ''' </summary>
    Private mValue1 As String = ""
    Public Property Value1() As String
        Get
            Value1 = mValue1
        End Get
        Set(ByVal Value As String)
            mValue1 = Value
        End Set
    End Property
    Private mValue2 As String = ""
    Public Property Value2() As String
        Get
            Value2 = mValue2
        End Get
        Set(ByVal Value As String)
            mValue2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Neither operator string is checked against a list here, so any text, including an empty one,
    ''' is stored as it is.
    ''' </summary>
    Private mFieldOperator As String = ""
    Public Property FieldOperator() As String
        Get
            FieldOperator = mFieldOperator
        End Get
        Set(ByVal Value As String)
            mFieldOperator = Value
        End Set
    End Property
    Private mFieldOperatorB As String = ""
    Public Property FieldOperatorB() As String
        Get
            FieldOperatorB = mFieldOperatorB
        End Get
        Set(ByVal Value As String)
            mFieldOperatorB = Value
        End Set
    End Property
End Class
