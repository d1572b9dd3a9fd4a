' Stand-in for Microsoft Excel's Application: not Excel. It keeps one workbook in memory and
' shows it in a SheetWindow; CreateObject("Excel.Application") finds it by its ProgId.
Namespace Microsoft.Office.Interop.Excel
    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Friend Book As Workbook
        Friend Window As SheetWindow
        Public Property ActiveSheet As Worksheet

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return New Workbooks(Me)
            End Get
        End Property

        Public ReadOnly Property Worksheets(Index As Object) As Worksheet
            Get
                ' A name that no sheet has gives Nothing here, where Excel raises an error.
                If TypeOf Index Is String Then Return Book.Sheets.Find(Function(s) s.Name = Index)
                Return Book.Sheets(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveSheet.ActiveCell
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return ActiveSheet.Selection
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveSheet.Cells
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return ActiveSheet.Cells.Columns
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return ActiveSheet.Cells.Rows
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Range, Cell2 As Range) As Range
            Get
                ' Uses Cell1's top-left and Cell2's bottom-right corners, where Excel spans both
                ' cells in any order.
                Return New Range(Cell1.Sheet, Cell1.Row1, Cell1.Col1, Cell2.Row2, Cell2.Col2)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return Window IsNot Nothing AndAlso Window.Visible
            End Get
            Set(value As Boolean)
                ' The window reads the opened book, so this needs Open first, unlike Excel.
                If Window Is Nothing Then Window = New SheetWindow(Me)
                Window.Visible = value
            End Set
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly App As Application

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        ' Reads the sheets and their cell values with ClosedXML; the first sheet becomes the active one.
        Public Function Open(Filename As String) As Workbook
            ' Opening replaces the single book, where Excel keeps every opened workbook.
            App.Book = New Workbook With {.Name = IO.Path.GetFileName(Filename)}
            Using xl As New ClosedXML.Excel.XLWorkbook(Filename)
                For Each ws In xl.Worksheets
                    Dim sheet As New Worksheet(App, ws.Name)
                    For Each c In ws.CellsUsed()
                        sheet.Cells(c.Address.RowNumber, c.Address.ColumnNumber) = c.GetFormattedString()
                    Next
                    App.Book.Sheets.Add(sheet)
                Next
            End Using
            App.ActiveSheet = App.Book.Sheets(0)
            Return App.Book
        End Function
    End Class

    Public Class Workbook
        Friend Name As String
        Friend ReadOnly Sheets As New List(Of Worksheet)
    End Class
End Namespace
