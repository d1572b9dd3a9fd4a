' Stand-in for an Excel worksheet: not Excel. Cells, column widths and shapes live in memory.
Namespace Microsoft.Office.Interop.Excel
    Public Class Worksheet
        Friend Const MaxRow As Integer = 1048576, MaxColumn As Integer = 16384
        ' Width in points = ColumnWidth * WidthFactor; every row has the default height.
        Friend Const WidthFactor As Double = 6, RowHeight As Double = 15, DefaultColumnWidth As Double = 8
        Friend Name As String
        Private ReadOnly CellData As New Dictionary(Of String, Cell)
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Double)
        Friend Selection, ActiveCell As Range
        Public ReadOnly Property Application As Application
        Public ReadOnly Property Shapes As New Shapes(Me)

        Friend Sub New(app As Application, name As String)
            Application = app
            Me.Name = name
            Selection = Cells(1, 1)
            ActiveCell = Selection
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRow, MaxColumn)
            End Get
        End Property

        ' A cell to read: one that was never written reads as a new, empty one.
        Friend Function Cell(row As Integer, col As Integer) As Cell
            Dim found As Cell = Nothing
            Return If(CellData.TryGetValue(row & "," & col, found), found, New Cell)
        End Function

        ' A cell to write: kept from its first write on.
        Friend Function StoredCell(row As Integer, col As Integer) As Cell
            Dim key = row & "," & col
            If Not CellData.ContainsKey(key) Then CellData(key) = New Cell
            Return CellData(key)
        End Function

        Friend Function ColumnWidth(col As Integer) As Double
            Return If(ColumnWidths.ContainsKey(col), ColumnWidths(col), DefaultColumnWidth)
        End Function

        ' The left edge of a column in points.
        Friend Function Left(col As Integer) As Double
            For c = 1 To col - 1
                Left += ColumnWidth(c) * WidthFactor
            Next
        End Function

        ' The cell whose area holds a point; a point on an edge belongs to the next cell.
        Friend Function CellAt(x As Double, y As Double) As Range
            Dim col = 1
            While Left(col + 1) <= x + 0.01
                col += 1
            End While
            Dim row = Int((y + 0.01) / RowHeight) + 1
            Return New Range(Me, row, col, row, col)
        End Function
    End Class

    Friend Class Cell
        Friend Value As Object
        Friend Pattern As Integer = XlPattern.xlPatternNone
        Friend Borders As New Dictionary(Of Integer, Integer)
        Friend FontSize As Object = 11
        Friend HorizontalAlignment As Object
    End Class

    ''' <summary>
    ''' Only AddLine and For Each are offered, where Excel's Shapes also has Count, Item and other
    ''' Add methods.
    ''' </summary>
    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly Sheet As Worksheet
        Private ReadOnly List As New List(Of Shape)

        Friend Sub New(sheet As Worksheet)
            Me.Sheet = sheet
        End Sub

        Public Function AddLine(BeginX As Single, BeginY As Single, EndX As Single, EndY As Single) As Shape
            Dim line As New Shape With {.Sheet = Sheet, .X1 = BeginX, .Y1 = BeginY, .X2 = EndX, .Y2 = EndY}
            line.Name = "Line " & (List.Count + 1)
            List.Add(line)
            Return line
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Shape
        Friend Sheet As Worksheet
        Friend X1, Y1, X2, Y2 As Single
        Public Property Name As String
        Public ReadOnly Property Type As Microsoft.Office.Core.MsoShapeType = Microsoft.Office.Core.MsoShapeType.msoLine
        Public ReadOnly Property Line As New LineFormat

        Public ReadOnly Property TopLeftCell As Range
            Get
                Return Sheet.CellAt(Math.Min(X1, X2), Math.Min(Y1, Y2))
            End Get
        End Property

        Public ReadOnly Property BottomRightCell As Range
            Get
                Return Sheet.CellAt(Math.Max(X1, X2), Math.Max(Y1, Y2))
            End Get
        End Property
    End Class

    Public Class LineFormat
        Public Property Weight As Single = 0.75
        Public Property DashStyle As Microsoft.Office.Core.MsoLineDashStyle = Microsoft.Office.Core.MsoLineDashStyle.msoLineSolid
        Public Property BeginArrowheadStyle As Microsoft.Office.Core.MsoArrowheadStyle
        Public Property EndArrowheadStyle As Microsoft.Office.Core.MsoArrowheadStyle
    End Class
End Namespace
