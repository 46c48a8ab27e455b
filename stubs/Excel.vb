' Stand-in for Excel's object model (namespace Excel, as the code writes it), a host program that
' can't be had here. It keeps what is written: each sheet's cell values, its merged ranges and every
' range handed out with the formats set on it. When the application's Visible turns True it shows the
' workbooks the only way here: each sheet is written as a text file BookN_SheetName.txt in the current
' folder (a row a line, cells separated by tabs, then the merged ranges), and its path is printed on
' standard output. Cells show as Excel shows them: a leading apostrophe, which marks text, is not
' shown, and a date takes the number format of its cell. CreateObject("Excel.Application") makes an ApplicationClass through its ProgId.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Global.Excel
    Public Enum Constants
        xlRight = -4152
        xlLeft = -4131
        xlCenter = -4108
    End Enum

    Public Enum XlBorderWeight
        xlMedium = -4138
        xlHairline = 1
        xlThin = 2
        xlThick = 4
    End Enum

    Public Enum XlColorIndex
        xlColorIndexNone = -4142
        xlColorIndexAutomatic = -4105
    End Enum

    Public Enum XlWBATemplate
        xlWBATWorksheet = -4167
    End Enum

    <ProgId("Excel.Application")>
    Public Class ApplicationClass
        Public ReadOnly Property Workbooks As New Workbooks
        Private mVisible As Boolean

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Not mVisible Then
                    For Each wb As _Workbook In Workbooks.Items
                        For Each ws As _Worksheet In wb.Worksheets.Items
                            Dim file As String = Path.Combine(Directory.GetCurrentDirectory(), "Book" & wb.Number & "_" & ws.Name & ".txt")
                            IO.File.WriteAllText(file, ws.ToText())
                            Console.WriteLine(file)
                        Next
                    Next
                End If
                mVisible = value
            End Set
        End Property
    End Class

    Public Class Workbooks
        Private Shared mCount As Integer
        Friend ReadOnly Items As New List(Of _Workbook)

        ''' <summary>
        ''' A new workbook with one sheet.
        ''' </summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As _Workbook
            mCount += 1
            Dim wb As New _Workbook(mCount)
            Items.Add(wb)
            Return wb
        End Function
    End Class

    Public Class _Workbook
        Public ReadOnly Property Number As Integer
        Public ReadOnly Property Worksheets As New Sheets

        Friend Sub New(ByVal number As Integer)
            Me.Number = number
            Worksheets.Add()
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of _Worksheet)

        ''' <summary>
        ''' As Excel does, the new sheet goes before the first one.
        ''' </summary>
        Public Function Add() As _Worksheet
            Dim ws As New _Worksheet("Sheet" & (Items.Count + 1))
            Items.Insert(0, ws)
            Return ws
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As _Worksheet
            Get
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class _Worksheet
        Public ReadOnly Property Name As String
        Public ReadOnly Property PageSetup As New PageSetup
        ''' <summary>
        ''' Every range handed out, in order, with what was set on it.
        ''' </summary>
        Public ReadOnly Ranges As New List(Of Range)
        Public ReadOnly MergedRanges As New List(Of Range)
        Private ReadOnly mCells As New Dictionary(Of Point, Object)
        Private ReadOnly mFormats As New Dictionary(Of Point, String)

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ''' <summary>
        ''' Cell1 and Cell2 are A1-style addresses; Cell2 left out gives the single cell.
        ''' </summary>
        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Dim first As Point = Address(CStr(Cell1)), last As Point = Address(CStr(If(Cell2, Cell1)))
            Dim rg As New Range(Me, Math.Min(first.Y, last.Y), Math.Min(first.X, last.X), Math.Max(first.Y, last.Y), Math.Max(first.X, last.X))
            Ranges.Add(rg)
            Return rg
        End Function

        Private Shared Function Address(ByVal cell As String) As Point
            Dim col As Integer = 0, i As Integer = 0
            While i < cell.Length AndAlso Char.IsLetter(cell(i))
                col = col * 26 + AscW(Char.ToUpper(cell(i))) - 64
                i += 1
            End While
            Return New Point(col, CInt(cell.Substring(i)))
        End Function

        ''' <summary>
        ''' The value of a cell, Nothing when none was written.
        ''' </summary>
        Public Function Cell(ByVal row As Integer, ByVal col As Integer) As Object
            Dim value As Object = Nothing
            mCells.TryGetValue(New Point(col, row), value)
            Return value
        End Function

        Friend Sub SetCell(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            mCells(New Point(col, row)) = value
        End Sub

        Friend Sub SetFormat(ByVal row As Integer, ByVal col As Integer, ByVal format As String)
            mFormats(New Point(col, row)) = format
        End Sub

        ''' <summary>
        ''' The cell as Excel shows it.
        ''' </summary>
        Public Function Text(ByVal row As Integer, ByVal col As Integer) As String
            Dim value As Object = Cell(row, col), format As String = Nothing
            mFormats.TryGetValue(New Point(col, row), format)
            If TypeOf value Is DateTime AndAlso format IsNot Nothing Then Return CDate(value).ToString(format, Globalization.CultureInfo.InvariantCulture)
            If TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then Return CStr(value).Substring(1)
            Return If(value, "").ToString()
        End Function

        Friend Function ToText() As String
            Dim rows As Integer = 0, cols As Integer = 0
            For Each p As Point In mCells.Keys
                rows = Math.Max(rows, p.Y) : cols = Math.Max(cols, p.X)
            Next
            Dim sb As New StringBuilder
            For r As Integer = 1 To rows
                Dim line As New List(Of String)
                For c As Integer = 1 To cols
                    line.Add(Text(r, c))
                Next
                sb.AppendLine(String.Join(vbTab, line))
            Next
            For Each rg As Range In MergedRanges
                sb.AppendLine("Merged " & rg.Address)
            Next
            Return sb.ToString()
        End Function
    End Class

    Public Class PageSetup
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
    End Class

    Public Class Range
        Private ReadOnly mSheet As _Worksheet
        Public ReadOnly TopRow, LeftCol, BottomRow, RightCol As Integer
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior
        Public Property WrapText As Object
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property ColumnWidth As Object
        Public Property RowHeight As Object
        Public Property BorderWeight As XlBorderWeight

        Friend Sub New(ByVal sheet As _Worksheet, ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)
            mSheet = sheet
            TopRow = top : LeftCol = left : BottomRow = bottom : RightCol = right
        End Sub

        Private mNumberFormat As Object

        Public Property NumberFormat As Object
            Get
                Return mNumberFormat
            End Get
            Set(ByVal value As Object)
                mNumberFormat = value
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        mSheet.SetFormat(r, c, CStr(value))
                    Next
                Next
            End Set
        End Property

        Public ReadOnly Property Address As String
            Get
                Return ColName(LeftCol) & TopRow & ":" & ColName(RightCol) & BottomRow
            End Get
        End Property

        Private Shared Function ColName(ByVal col As Integer) As String
            Return If(col > 26, ColName((col - 1) \ 26), "") & ChrW(65 + (col - 1) Mod 26)
        End Function

        ''' <summary>
        ''' A merged range keeps its value in its top-left cell; any other range in all its cells.
        ''' </summary>
        Public Property Value2 As Object
            Get
                Return mSheet.Cell(TopRow, LeftCol)
            End Get
            Set(ByVal value As Object)
                Dim merged As Boolean = mSheet.MergedRanges.Exists(Function(m) m.Address = Address)
                For r As Integer = TopRow To If(merged, TopRow, BottomRow)
                    For c As Integer = LeftCol To If(merged, LeftCol, RightCol)
                        mSheet.SetCell(r, c, value)
                    Next
                Next
            End Set
        End Property

        Public Property Value(Optional ByVal RangeValueDataType As Object = Nothing, Optional ByVal Unused As Object = Nothing) As Object
            Get
                Return Value2
            End Get
            Set(ByVal v As Object)
                Value2 = v
            End Set
        End Property

        ''' <summary>
        ''' A single cell is not a merged range, so merging one records nothing.
        ''' </summary>
        Public Sub Merge()
            If TopRow <> BottomRow OrElse LeftCol <> RightCol Then mSheet.MergedRanges.Add(Me)
        End Sub

        Public Function BorderAround(Optional ByVal LineStyle As Object = Nothing, Optional ByVal Weight As XlBorderWeight = XlBorderWeight.xlThin,
                                     Optional ByVal ColorIndex As XlColorIndex = XlColorIndex.xlColorIndexAutomatic, Optional ByVal Color As Object = Nothing) As Object
            BorderWeight = Weight
            Return True
        End Function

        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' There is no layout here to fit the rows to.
        ''' </summary>
        Public Function AutoFit() As Object
            Return True
        End Function
    End Class

    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
        Public Property Bold As Object
        Public Property Underline As Object
        Public Property Color As Object
        Public Property FontStyle As Object
    End Class

    Public Class Interior
        Public Property Color As Object
    End Class
End Namespace
