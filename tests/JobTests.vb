Imports WindowsApplication1

' The jobs of the main window, each through its control, on a workbook opened with Excelを開く.
Public Class JobTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit makes a new JobTests, and so a fresh Program, for each test, and calls Dispose after
    ''' it.
    ''' </summary>
    Private ReadOnly Program As New Program
    ''' <summary>
    ''' Excel's numbers, compared with the Integer that Interior.Pattern and Border.LineStyle read
    ''' back.
    ''' </summary>
    Private Const Gray25 As Integer = -4124, NoPattern As Integer = -4142
    Private Const Dash As Integer = -4115, Dot As Integer = -4118, DoubleLine As Integer = -4119, NoLine As Integer = -4142

    Public Sub Dispose() Implements IDisposable.Dispose
        Program.Dispose()
    End Sub

    ' A calendar from Saturday 2011/3/5 for one month: its month row is 5 from column C, its rows 6 to 20.
    Private Sub StartWithCalendar()
        ' Later asserts show 点線 as Dot, 破線 as Dash, 二重線 as DoubleLine and 破線１ as msoLineSysDash.
        Program.Start(New Settings With {.KaiRow = "5", .KaiCol = "3", .TRow = "6", .BRow = "20", .KaiBi = "2011/3/5", .KikanTu = "1",
            .KeisenHi = "点線", .Keisen10 = "破線", .KeisenTuki = "二重線", .Patt = "破線１", .She2TRow = "2", .She2TCol = "2"})
        Program.OpenWorkbook()
    End Sub

    Private Function Cells(row As Integer, col As Integer) As Object
        Return Program.Excel.Cells(row, col)
    End Function

    Private Function Shapes() As List(Of Microsoft.Office.Interop.Excel.Shape)
        ' Shapes enumerates only non-generically, hence the Cast.
        Return CType(Program.Excel.ActiveSheet.Shapes, IEnumerable).Cast(Of Microsoft.Office.Interop.Excel.Shape).ToList()
    End Function

    <Fact>
    Public Sub ExcelWoHirakuOpensTheWorkbookInTheSheetWindow()
        Program.Start()
        Program.OpenWorkbook()
        Assert.EndsWith("book", Program.Item("Label2").Text)
        Assert.True(Program.Excel.Visible)
        Assert.Equal("予定表", Cells(1, 1).Value)
    End Sub

    <Fact>
    Public Sub CalendarStartCellIsTheActiveCell()
        Program.Start()
        Program.OpenWorkbook()
        Cells(5, 3).Select()
        ' Each array scripts one dialog in turn: its title, the text to enter or Nothing, and the
        ' button to press.
        Program.Click("Label3", {"セル選択", Nothing, "OK"})
        Assert.Equal("5", Program.Item("Label3").Text)
        Assert.Equal("3", Program.Item("Label13").Text)
        Program.Form.Close()
        Assert.Contains("<KaiRow>5</KaiRow>", IO.File.ReadAllText("C:\Schedule Line_ver1.3.config"))
    End Sub

    <Fact>
    Public Sub CalendarRowsAreAOneColumnBlock()
        Program.Start()
        Program.OpenWorkbook()
        Program.Excel.Range(Cells(6, 3), Cells(20, 3)).Select()
        Program.Click("Label4", {"カレンダー範囲（行）選択", Nothing, "OK"})
        Assert.Equal("6", Program.Item("Label4").Text)
        Assert.Equal("20", Program.Item("Label17").Text)

        Program.Excel.Range(Cells(7, 3), Cells(21, 5)).Select()
        ' A three-column block is refused with 再選択, and Label4 keeps row 6.
        Program.Click("Label4", {"カレンダー範囲（行）選択", Nothing, "OK"}, {"再選択", Nothing, "OK"})
        Assert.Equal("6", Program.Item("Label4").Text)
    End Sub

    <Fact>
    Public Sub StartDateAndPeriodComeFromTwoInputBoxes()
        Program.Start()
        Program.Click("Label10", {"カレンダー開始年月", "2011/3/5", "OK"}, {"カレンダー期間", "3", "OK"})
        Assert.Equal("2011/3/5", Program.Item("Label10").Text)
        Assert.Equal("3", Program.Item("Label9").Text)

        Program.Click("Label10", {"カレンダー開始年月", Nothing, "Cancel"})
        Assert.Equal("2011/3/5", Program.Item("Label10").Text)
    End Sub

    <Fact>
    Public Sub CalendarWritesMonthDayAndWeekdayRows()
        Program.Start()
        Program.Click("Button1", {"カレンダー設定", Nothing, "OK"}, {"確認", Nothing, "OK"})
        Program.Form.Close()

        StartWithCalendar()
        Program.Click("Button1", {"確認", Nothing, "OK"})
        ' Column 3 + 27 = 30 is day 1 of month 4, and column 33, 30 days after the Saturday start,
        ' is a Monday.
        Assert.Equal("3", Cells(5, 3).Value)
        Assert.Equal("5", Cells(6, 3).Value)
        Assert.Equal("土", Cells(7, 3).Value)
        Assert.Equal("4", Cells(5, 30).Value)
        Assert.Equal("1", Cells(6, 30).Value)
        Assert.Equal("月", Cells(7, 33).Value)
        ' One month from the start is 31 days, columns 3 to 33.
        Assert.Null(Cells(6, 34).Value)
        Assert.True(Program.Item("HScrollBar1").Visible)
        Assert.True(Program.Item("Button6").Visible)
    End Sub

    <Fact>
    Public Sub ScaleBarSetsTheColumnWidthsAndThinsTheDays()
        StartWithCalendar()
        Program.Click("Button1", {"確認", Nothing, "OK"})
        Dim bar = CType(Program.Item("HScrollBar1"), HScrollBar)
        bar.Value = 6
        ' Setting Value raises no Scroll event, so OnScroll is invoked to raise it.
        Program.Run(Sub() Program.Invoke(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 6)))
        ' The pairs fit a width of Value / 6, and at width 1 the start day's number is blanked
        ' while column 8, day 10, keeps its number.
        Assert.Equal(1.0, Cells(5, 3).ColumnWidth)
        Assert.Equal(1.0, Cells(5, 33).ColumnWidth)
        Assert.Equal("", Cells(6, 3).Value)
        Assert.Equal("10", Cells(6, 8).Value)

        bar.Value = 30
        Program.Run(Sub() Program.Invoke(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 30)))
        Assert.Equal(5.0, Cells(5, 3).ColumnWidth)
        Assert.Equal("5", Cells(6, 3).Value)
    End Sub

    <Fact>
    Public Sub RuleLinesFollowTheComboBoxesAndKeepAContinuousLine()
        StartWithCalendar()
        ' A preset continuous border, to see whether the run keeps an existing line.
        Cells(10, 4).Borders(7).LineStyle = 1
        Program.Click("Button4", {"確認", Nothing, "OK"})
        ' Borders cover rows 6 to 19: day columns get Dot, columns 9 and 19 (days 11 and 21) get
        ' Dash, and column 30 (the first day of month 4) gets DoubleLine.
        Assert.Equal(Dot, Cells(6, 4).Borders(7).LineStyle)
        Assert.Equal(Dash, Cells(6, 9).Borders(7).LineStyle)
        Assert.Equal(Dash, Cells(19, 19).Borders(7).LineStyle)
        Assert.Equal(DoubleLine, Cells(6, 30).Borders(7).LineStyle)
        Assert.Equal(1, Cells(10, 4).Borders(7).LineStyle)
        Assert.Equal(NoLine, Cells(5, 4).Borders(7).LineStyle)
        Assert.Equal(NoLine, Cells(20, 4).Borders(7).LineStyle)

        CType(Program.Item("CheckBox6"), CheckBox).Checked = False
        Program.Click("Button4", {"確認", Nothing, "OK"})
        ' With CheckBox6 cleared the preset border is replaced and row 5 is lined too.
        Assert.Equal(Dot, Cells(10, 4).Borders(7).LineStyle)
        Assert.Equal(Dot, Cells(5, 4).Borders(7).LineStyle)
    End Sub

    <Fact>
    Public Sub WeekendPatternFollowsTheCheckBoxes()
        StartWithCalendar()
        Program.Click("Button5", {"確認", Nothing, "OK"})
        ' Columns 3 and 4 are the first Saturday and Sunday, and rows 6 to 19 are patterned while
        ' row 20 is not.
        Assert.Equal(Gray25, Cells(6, 3).Interior.Pattern)
        Assert.Equal(Gray25, Cells(19, 4).Interior.Pattern)
        Assert.Equal(NoPattern, Cells(6, 5).Interior.Pattern)
        Assert.Equal(NoPattern, Cells(20, 3).Interior.Pattern)

        CType(Program.Item("CheckBox3"), CheckBox).Checked = False
        Program.Click("Button5", {"確認", Nothing, "OK"})
        ' Sunday's column 4 is left bare while Saturday's column 3 keeps its pattern.
        Assert.Equal(NoPattern, Cells(6, 4).Interior.Pattern)
        Assert.Equal(Gray25, Cells(6, 3).Interior.Pattern)
    End Sub

    <Fact>
    Public Sub PatternOfTheSelectedColumnTogglesUntilShuuryou()
        StartWithCalendar()
        Cells(12, 5).Select()
        ' The column of the picked cell is patterned, the prompt repeats until 終了, and a second
        ' run clears the pattern.
        Program.Click("Button2", {"セル選択", Nothing, "OK"}, {"セル選択", Nothing, "終了"})
        Assert.Equal(Gray25, Cells(6, 5).Interior.Pattern)
        Assert.Equal(Gray25, Cells(19, 5).Interior.Pattern)
        Assert.Equal(NoPattern, Cells(6, 6).Interior.Pattern)

        Program.Click("Button2", {"セル選択", Nothing, "OK"}, {"セル選択", Nothing, "終了"})
        Assert.Equal(NoPattern, Cells(6, 5).Interior.Pattern)
    End Sub

    <Fact>
    Public Sub ScheduleLineCrossesTheSelectedColumnsOfOneRow()
        StartWithCalendar()
        Program.Excel.Range(Cells(8, 5), Cells(8, 9)).Select()
        Program.Click("Button3", {"コメント", "会議", "OK"})
        ' The line lies on row 8's lower edge, y = 8 * 15 = 120, and CellAt gives edge points to
        ' the next cell, hence row 9 and, for the right end on column 10's left edge, column 10.
        Dim line = Shapes().Single()
        Assert.Equal("myRect1,会議", line.Name)
        Assert.Equal(Microsoft.Office.Core.MsoLineDashStyle.msoLineSysDash, line.Line.DashStyle)
        Assert.Equal(Microsoft.Office.Core.MsoArrowheadStyle.msoArrowheadOval, line.Line.EndArrowheadStyle)
        Assert.Equal(9, line.TopLeftCell.Row)
        Assert.Equal(5, line.TopLeftCell.Column)
        Assert.Equal(10, line.BottomRightCell.Column)
        ' The comment goes to the middle column, 7 of 5 to 9.
        Assert.Equal("会議", Cells(8, 7).Value)

        Program.Click("Button3", {"コメント", Nothing, "キャンセル"})
        Program.Excel.Range(Cells(8, 5), Cells(9, 9)).Select()
        ' A cancelled comment and a two-row block, refused with 再選択, add no line.
        Program.Click("Button3", {"コメント", "会議", "OK"}, {"再選択", Nothing, "OK"})
        Assert.Single(Shapes())

        CType(Program.Item("CheckBox4"), CheckBox).Checked = False
        CType(Program.Item("CheckBox5"), CheckBox).Checked = False
        Program.Excel.Range(Cells(10, 5), Cells(10, 9)).Select()
        Program.Click("Button3", {"コメント", "打合せ", "OK"})
        Assert.Equal("myRect2,打合せ", Shapes()(1).Name)
        ' With CheckBox4 and CheckBox5 cleared there is no oval end and no comment in the sheet,
        ' yet the number in the name still counts up.
        Assert.NotEqual(Microsoft.Office.Core.MsoArrowheadStyle.msoArrowheadOval, Shapes()(1).Line.EndArrowheadStyle)
        Assert.Null(Cells(10, 7).Value)
        ' From column A: a block, and a single cell.
        Program.Excel.Range(Cells(12, 1), Cells(12, 4)).Select()
        Program.Click("Button3", {"コメント", "打合せ", "OK"})
        Program.Excel.Range(Cells(14, 1), Cells(14, 1)).Select()
        Program.Click("Button3", {"コメント", "打合せ", "OK"})
        ' From column A, columns 1 to 4 end at column 5 and a single cell ends at column 2.
        Assert.Equal({1, 5, 1, 2}, {Shapes()(2).TopLeftCell.Column, Shapes()(2).BottomRightCell.Column, Shapes()(3).TopLeftCell.Column, Shapes()(3).BottomRightCell.Column})
        Program.Form.Close()
        ' Each comment is saved once, in first-entered order, with a trailing comma.
        Assert.Contains("<F4Combo>会議,打合せ,</F4Combo>", IO.File.ReadAllText("C:\Schedule Line_ver1.3.config"))
    End Sub

    <Fact>
    Public Sub TotalStartCellIsTheActiveCellOfSheet2()
        Program.Start()
        Program.OpenWorkbook()
        ' Select also makes Sheet2 the active sheet, whose active cell is then read.
        Program.Excel.Worksheets("Sheet2").Cells(3, 2).Select()
        Program.Click("Label23", {"セル選択", Nothing, "OK"})
        Assert.Equal("3", Program.Item("Label23").Text)
        Assert.Equal("2", Program.Item("Label22").Text)
    End Sub

    <Fact>
    Public Sub TotalsWriteARowOnSheet2ForEachLine()
        StartWithCalendar()
        Program.Click("Button1", {"確認", Nothing, "OK"})
        Program.Click("Button5", {"確認", Nothing, "OK"})
        Program.Excel.Range(Cells(8, 3), Cells(8, 9)).Select()
        Program.Click("Button3", {"コメント", "会議", "OK"})
        CType(Program.Item("ComboBox4"), ComboBox).SelectedItem = "点線"
        Program.Excel.Range(Cells(12, 10), Cells(12, 12)).Select()
        Program.Click("Button3", {"コメント", "打合せ", "OK"})

        Program.Click("Button6", {"注意", Nothing, "Cancel"})
        Assert.Null(Program.Excel.Worksheets("Sheet2").Cells(2, 2).Value)
        Program.Click("Button6", {"注意", Nothing, "OK"}, {"確認", Nothing, "OK"})
        Dim sheet2 = Program.Excel.Worksheets("Sheet2")
        ' One row per line from Sheet2's row 2, column 2: sheet row, first and last day, day count
        ' (columns 3 to 9 give 7), 2, comment and style name, and each span covers two gray
        ' weekend columns.
        Assert.Equal(New Object() {8.0, #3/5/2011#, #3/11/2011#, 7.0, 2.0, "会議", "破線１"},
                     Enumerable.Range(2, 7).Select(Function(col) sheet2.Cells(2, col).Value))
        ' Columns 10 to 12 lie 7 to 9 days after the start, giving 3 days, with the style picked
        ' in ComboBox4.
        Assert.Equal(New Object() {12.0, #3/12/2011#, #3/14/2011#, 3.0, 2.0, "打合せ", "点線"},
                     Enumerable.Range(2, 7).Select(Function(col) sheet2.Cells(3, col).Value))

        ' A second shape bearing an existing line's name makes the run end on a 終了 prompt instead
        ' of 確認.
        Program.Excel.ActiveSheet.Shapes.AddLine(0, 0, 10, 0).Name = "myRect1,会議"
        Program.Click("Button6", {"注意", Nothing, "OK"}, {"終了", Nothing, "OK"})
    End Sub
End Class
