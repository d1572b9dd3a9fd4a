' Stand-in for an Excel Range: not Excel. A block of cells of one worksheet, read and written in memory.
Namespace Microsoft.Office.Interop.Excel
    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        Private ReadOnly Kind As String ' "Cells", "Rows" or "Columns": what Count and Item step over

        Friend Sub New(sheet As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, Optional kind As String = "Cells")
            ' Excel raises a COM error for a row or column below 1, not this exception.
            If row1 < 1 OrElse col1 < 1 Then Throw New ArgumentOutOfRangeException("Item", "アプリケーション定義またはオブジェクト定義のエラーです。")
            Me.Sheet = sheet
            Me.Row1 = row1
            Me.Col1 = col1
            Me.Row2 = row2
            Me.Col2 = col2
            Me.Kind = kind
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return Row1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Col1
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, Row1, Col1, Row2, Col2, "Rows")
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, Row1, Col1, Row2, Col2, "Columns")
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                If Kind = "Rows" Then Return Row2 - Row1 + 1
                If Kind = "Columns" Then Return Col2 - Col1 + 1
                Return (Row2 - Row1 + 1) * (Col2 - Col1 + 1)
            End Get
        End Property

        ' Rows(n), Columns(n), Rows("1:5"), Columns("A:C") and Cells(row, col); setting it sets the value.
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                If TypeOf RowIndex Is String Then
                    Dim ends = CStr(RowIndex).Split(":"c)
                    If Kind = "Rows" Then Return New Range(Sheet, CInt(ends(0)), Col1, CInt(ends(1)), Col2)
                    Return New Range(Sheet, Row1, ColumnNumber(ends(0)), Row2, ColumnNumber(ends(1)))
                End If
                Dim index = CInt(RowIndex) - 1
                If Kind = "Rows" Then Return New Range(Sheet, Row1 + index, Col1, Row1 + index, Col2)
                If Kind = "Columns" Then Return New Range(Sheet, Row1, Col1 + index, Row2, Col1 + index)
                ' Cells(n) without a column gives column Col1 - 1 here, which is an error when
                ' Col1 is 1, where Excel counts n cells across the rows instead.
                Dim col = Col1 + CInt(ColumnIndex) - 1
                Return New Range(Sheet, Row1 + index, col, Row1 + index, col)
            End Get
            Set(value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        ' A string with a leading apostrophe is text without it; other numeric text becomes a number.
        Public Property Value As Object
            Get
                ' Reads only the first cell, where Excel returns a two-dimensional array for a
                ' block of several cells.
                Return Sheet.Cell(Row1, Col1).Value
            End Get
            Set(value As Object)
                If TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then
                    value = CStr(value).Substring(1)
                ElseIf TypeOf value Is String AndAlso IsNumeric(value) Then
                    value = CDbl(value)
                End If
                For Each c In EachCell()
                    c.Value = value
                Next
            End Set
        End Property

        ' The addresses are relative, as the program asks for them: "C:C" for whole columns, else "C3" or "C3:E5".
        Public ReadOnly Property Address(RowAbsolute As Object, ColumnAbsolute As Object) As String
            Get
                ' RowAbsolute and ColumnAbsolute are ignored, so this never adds the $ signs Excel
                ' gives when they are True, and a whole row reads like A5:XFD5 where Excel gives
                ' 5:5.
                If Row1 = 1 AndAlso Row2 = Worksheet.MaxRow Then Return ColumnName(Col1) & ":" & ColumnName(Col2)
                Dim first = ColumnName(Col1) & Row1
                Return If(Row1 = Row2 AndAlso Col1 = Col2, first, first & ":" & ColumnName(Col2) & Row2)
            End Get
        End Property

        Public ReadOnly Property Width As Double
            Get
                Return Sheet.Left(Col2 + 1) - Sheet.Left(Col1)
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Return (Row2 - Row1 + 1) * Worksheet.RowHeight
            End Get
        End Property

        Public Property ColumnWidth As Object
            Get
                ' Gives the first column's width even when the columns differ, where Excel then
                ' returns Null; HorizontalAlignment, Font.Size and Interior.Pattern likewise read
                ' only the first cell.
                Return Sheet.ColumnWidth(Col1)
            End Get
            Set(value As Object)
                For c = Col1 To Col2
                    Sheet.ColumnWidths(c) = CDbl(value)
                Next
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return Sheet.Cell(Row1, Col1).HorizontalAlignment
            End Get
            Set(value As Object)
                For Each c In EachCell()
                    c.HorizontalAlignment = value
                Next
            End Set
        End Property

        Public ReadOnly Property Font As New Font(Me)
        Public ReadOnly Property Interior As New Interior(Me)
        Public ReadOnly Property Borders As New Borders(Me)

        ' What a user's selection in the sheet window does: the block becomes the selection, its
        ' first cell the active cell, and its sheet the active sheet.
        Public Sub [Select]()
            ' Excel fails to select on a sheet that is not active, while here the sheet is simply
            ' made active.
            Sheet.Selection = Me
            Sheet.ActiveCell = New Range(Sheet, Row1, Col1, Row1, Col1)
            Sheet.Application.ActiveSheet = Sheet
        End Sub

        Friend Iterator Function EachCell() As IEnumerable(Of Cell)
            For r = Row1 To Row2
                For c = Col1 To Col2
                    Yield Sheet.StoredCell(r, c)
                Next
            Next
        End Function

        Friend Shared Function ColumnName(col As Integer) As String
            Return If(col > 26, ColumnName((col - 1) \ 26), "") & ChrW(AscW("A"c) + (col - 1) Mod 26)
        End Function

        Private Shared Function ColumnNumber(name As String) As Integer
            For Each ch In name
                ColumnNumber = ColumnNumber * 26 + AscW(ch) - AscW("A"c) + 1
            Next
        End Function
    End Class

    Public Class Font
        Private ReadOnly Range As Range

        Friend Sub New(range As Range)
            Me.Range = range
        End Sub

        Public Property Size As Object
            Get
                Return Range.Sheet.Cell(Range.Row1, Range.Col1).FontSize
            End Get
            Set(value As Object)
                For Each c In Range.EachCell()
                    c.FontSize = value
                Next
            End Set
        End Property
    End Class

    ' Pattern reads back as its Integer number; a cell without one reads xlPatternNone.
    Public Class Interior
        Private ReadOnly Range As Range

        Friend Sub New(range As Range)
            Me.Range = range
        End Sub

        Public Property Pattern As Object
            Get
                Return Range.Sheet.Cell(Range.Row1, Range.Col1).Pattern
            End Get
            Set(value As Object)
                For Each c In Range.EachCell()
                    c.Pattern = CInt(value)
                Next
            End Set
        End Property
    End Class

    Public Class Borders
        Private ReadOnly Range As Range

        Friend Sub New(range As Range)
            Me.Range = range
        End Sub

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(Range, Index)
            End Get
        End Property
    End Class

    ' The left edge of a range: the left borders of the cells of its first column. LineStyle reads
    ' back as its Integer number; a cell without one reads xlLineStyleNone.
    Public Class Border
        Private ReadOnly Range As Range
        Private ReadOnly Index As Integer

        Friend Sub New(range As Range, index As XlBordersIndex)
            Me.Range = range
            Me.Index = index
        End Sub

        Public Property LineStyle As Object
            Get
                Dim style As Integer
                If Range.Sheet.Cell(Range.Row1, Range.Col1).Borders.TryGetValue(Index, style) Then Return style
                Return CInt(XlLineStyle.xlLineStyleNone)
            End Get
            Set(value As Object)
                For Each c In New Range(Range.Sheet, Range.Row1, Range.Col1, Range.Row2, Range.Col1).EachCell()
                    c.Borders(Index) = CInt(value)
                Next
            End Set
        End Property
    End Class
End Namespace
