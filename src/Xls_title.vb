' Holds one title entry: a cell range given by its first and last cell references, plus a value, a
' font and a color. The properties only read and write the backing fields, and nothing checks the
' cell references.
Imports System.Data.SqlClient
Imports System.Drawing

Public Class Xls_title
    ''' <summary>
    ''' Both references default to "A1", so a default instance covers a single cell.
    ''' </summary>
    Private _first As String = "A1"
    Private _last As String = "A1"
    Private _value As Object = Nothing
    ''' <summary>
    ''' Default font is Arial 10 regular, and it is used until a font is set.
    ''' </summary>
    Private _font As Font = New Font("Arial", 10, FontStyle.Regular)
    ''' <summary>
    ''' Left unset, this stays the default Color value, Color.Empty, until a constructor argument or
    ''' the color property sets it.
    ''' </summary>
    Private _color As Color

    Public Sub New()
    End Sub

    ''' <summary>
    ''' This constructor replaces every default, including the font, with the given arguments.
    ''' </summary>
    Public Sub New(ByVal First As String, ByVal Last As String, ByVal value As Object, ByVal your_font As Font, ByVal color As Color)
        _first = First
        _last = Last
        _value = value
        _font = your_font
        _color = color
    End Sub

    Public Property First() As String
        Get
            Return _first
        End Get
        Set(ByVal value As String)
            _first = value
        End Set
    End Property

    Public Property Last() As String
        Get
            Return _last
        End Get
        Set(ByVal value As String)
            _last = value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return _value
        End Get
        Set(ByVal value As Object)
            _value = value
        End Set
    End Property

    Public Property font() As Font
        Get
            Return _font
        End Get
        Set(ByVal value As Font)
            _font = value
        End Set
    End Property

    Public Property color() As Color
        Get
            Return _color
        End Get
        Set(ByVal value As Color)
            _color = value
        End Set
    End Property


End Class
