' Stand-in for ComponentOne's grid C1.Win.C1FlexGrid, which can't be had here: a grid control that
' holds cell values, columns, rows and merged ranges, with the members the Excel export reads and
' what a host needs to fill it (Rows.Count, Cols.Count, the default indexer) and to merge cells
' (MergedRanges.Add(GetCellRange(...))). It draws nothing.
Namespace Global.C1.Win.C1FlexGrid
    Public Structure CellRange
        Public TopRow, LeftCol, BottomRow, RightCol As Integer

        Public Function Contains(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function
    End Structure

    Public Class CellStyle
        Public Property ForeColor As Color
        Public Property BackColor As Color
    End Class

    Public Class Column
        Public Property Name As String = ""
        Public Property Width As Integer = 100

        Public ReadOnly Property WidthDisplay As Integer
            Get
                Return Width
            End Get
        End Property
    End Class

    Public Class Row
        Public Property Height As Integer = 20

        Public ReadOnly Property HeightDisplay As Integer
            Get
                Return Height
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Rows or columns; setting Count adds or drops them at the end.
    ''' </summary>
    Public Class RowColCollection(Of T As New)
        Private ReadOnly mItems As New List(Of T)

        Public Property Count As Integer
            Get
                Return mItems.Count
            End Get
            Set(ByVal value As Integer)
                While mItems.Count < value
                    mItems.Add(New T)
                End While
                If mItems.Count > value Then mItems.RemoveRange(value, mItems.Count - value)
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return mItems(index)
            End Get
        End Property
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Public ReadOnly Property Rows As New RowColCollection(Of Row)
        Public ReadOnly Property Cols As New RowColCollection(Of Column)
        Public ReadOnly Property MergedRanges As New List(Of CellRange)
        Private ReadOnly mCells As New Dictionary(Of Point, Object)

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Dim value As Object = Nothing
                mCells.TryGetValue(New Point(col, row), value)
                Return value
            End Get
            Set(ByVal value As Object)
                mCells(New Point(col, row)) = value
            End Set
        End Property

        Public Function GetCellRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As CellRange
            Return New CellRange With {.TopRow = Math.Min(r1, r2), .LeftCol = Math.Min(c1, c2), .BottomRow = Math.Max(r1, r2), .RightCol = Math.Max(c1, c2)}
        End Function

        ''' <summary>
        ''' The merged range that holds the cell, or the cell alone.
        ''' </summary>
        Public Function GetMergedRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            For Each rg As CellRange In MergedRanges
                If rg.Contains(row, col) Then Return rg
            Next
            Return GetCellRange(row, col, row, col)
        End Function

        Public Function GetCellStyleDisplay(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Return New CellStyle With {.ForeColor = ForeColor, .BackColor = BackColor}
        End Function
    End Class
End Namespace
