''' <summary>
''' Holds the settings of a ThongKeBieuMau and of its groups as plain properties over private
''' fields. Numbers start at 0, strings start empty and the DataTables stay Nothing until set, and
''' no setter checks its value. ThongKeBieuMau carries the category settings, and
''' ThongKeBieuMauGroups carries one group's settings. ThongKeBieuMauGroups also keeps its own
''' ArrayList of further ThongKeBieuMauGroups, so one instance can act both as a group and as a list
''' of groups. That list is separate from the instance's own fields, and each instance added to it
''' starts with an empty list of its own.
''' </summary>
Public Class ThongKeBieuMau
    Private mID_thong_ke_bieu_mau As Integer = 0
    Private mTen_thong_ke_bieu_mau As String = ""
    Private mCategoryTable As String = ""
    Private mCategoryFieldID As String = ""
    Private mCategoryFieldName As String = ""
    Private mCategoryLabel As String = ""
    Private mTieu_de_bieu_mau As String = ""
    Private mCategoryViewName As String = ""
    Private mCategoryFieldWidth As Integer = 0
    ''' <summary>
    ''' Left Nothing until a caller assigns a table, so readers of dtCategoryTable must allow for
    ''' Nothing.
    ''' </summary>
    Private mdtCategoryTable As DataTable

    Public Property ID_thong_ke_bieu_mau() As Integer
        Get
            Return mID_thong_ke_bieu_mau
        End Get
        Set(value As Integer)
            mID_thong_ke_bieu_mau = value
        End Set
    End Property

    Public Property Ten_thong_ke_bieu_mau() As String
        Get
            Return mTen_thong_ke_bieu_mau
        End Get
        Set(value As String)
            mTen_thong_ke_bieu_mau = value
        End Set
    End Property

    Public Property CategoryTable() As String
        Get
            Return mCategoryTable
        End Get
        Set(value As String)
            mCategoryTable = value
        End Set
    End Property

    Public Property CategoryFieldID() As String
        Get
            Return mCategoryFieldID
        End Get
        Set(value As String)
            mCategoryFieldID = value
        End Set
    End Property

    Public Property CategoryFieldName() As String
        Get
            Return mCategoryFieldName
        End Get
        Set(value As String)
            mCategoryFieldName = value
        End Set
    End Property
    Public Property CategoryFieldWidth() As Integer
        Get
            Return mCategoryFieldWidth
        End Get
        Set(value As Integer)
            mCategoryFieldWidth = value
        End Set
    End Property

    Public Property CategoryLabel() As String
        Get
            Return mCategoryLabel
        End Get
        Set(value As String)
            mCategoryLabel = value
        End Set
    End Property

    Public Property Tieu_de_bieu_mau() As String
        Get
            Return mTieu_de_bieu_mau
        End Get
        Set(value As String)
            mTieu_de_bieu_mau = value
        End Set
    End Property

    Public Property CategoryViewName() As String
        Get
            Return mCategoryViewName
        End Get
        Set(value As String)
            mCategoryViewName = value
        End Set
    End Property

    Public Property dtCategoryTable() As DataTable
        Get
            Return mdtCategoryTable
        End Get
        Set(value As DataTable)
            mdtCategoryTable = value
        End Set
    End Property


End Class


Public Class ThongKeBieuMauGroups
    Private mID_thong_ke_bieu_mau As Integer = 0
    Private mGroupTable As String = ""
    Private mGroupFieldStatistic As String = ""
    Private mGroupFieldID As String = ""
    Private mGroupFieldName As String = ""
    Private mGroupFieldWidth As Integer = 0
    Private mGroupName As String = ""
    Private mGroupViewName As String = ""
    Private mdtGroupTable As DataTable

    ''' <summary>
    ''' The list is an untyped ArrayList, but Add and the Item setter only accept
    ''' ThongKeBieuMauGroups, so the CType in the getter always finds that type.
    ''' </summary>
    Dim mGroups As New ArrayList
    Sub Add(group As ThongKeBieuMauGroups)
        mGroups.Add(group)
    End Sub
    ''' <summary>
    ''' RemoveAt shifts later entries down by one: after Add(a), Add(b) and Remove(0), Item(0) is b.
    ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Sub Remove(idx As Integer)
        mGroups.RemoveAt(idx)
    End Sub
    ReadOnly Property Count As Integer
        Get
            Return mGroups.Count
        End Get
    End Property
    ''' <summary>
    ''' As the default property, Item lets callers write groups(i) instead of groups.Item(i).
    ''' </summary>
    Default Property Item(idx As Integer) As ThongKeBieuMauGroups
        Get
            Return CType(mGroups(idx), ThongKeBieuMauGroups)
        End Get
        Set(value As ThongKeBieuMauGroups)
            mGroups(idx) = value
        End Set
    End Property

    Public Property ID_thong_ke_bieu_mau() As Integer
        Get
            Return mID_thong_ke_bieu_mau
        End Get
        Set(value As Integer)
            mID_thong_ke_bieu_mau = value
        End Set
    End Property

    Public Property GroupTable() As String
        Get
            Return mGroupTable
        End Get
        Set(value As String)
            mGroupTable = value
        End Set
    End Property

    Public Property GroupFieldID() As String
        Get
            Return mGroupFieldID
        End Get
        Set(value As String)
            mGroupFieldID = value
        End Set
    End Property

    Public Property GroupFieldName() As String
        Get
            Return mGroupFieldName
        End Get
        Set(value As String)
            mGroupFieldName = value
        End Set
    End Property

    ''' <summary>
    ''' Update_ThongKeBieuMauGroups in ThongKeBieuMauGroups_DAL also leaves this value out, so it is
    ''' only read and written in memory in the shown code.
    ''' </summary>
    Public Property GroupFieldStatistic() As String
        Get
            Return mGroupFieldStatistic
        End Get
        Set(value As String)
            mGroupFieldStatistic = value
        End Set
    End Property
    Public Property GroupFieldWidth() As Integer
        Get
            Return mGroupFieldWidth
        End Get
        Set(value As Integer)
            mGroupFieldWidth = value
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return mGroupName
        End Get
        Set(value As String)
            mGroupName = value
        End Set
    End Property

    Public Property GroupViewName() As String
        Get
            Return mGroupViewName
        End Get
        Set(value As String)
            mGroupViewName = value
        End Set
    End Property

    Public Property dtGroupTable() As DataTable
        Get
            Return mdtGroupTable
        End Get
        Set(value As DataTable)
            mdtGroupTable = value
        End Set
    End Property


End Class
