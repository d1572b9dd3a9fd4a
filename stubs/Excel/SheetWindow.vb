' Part of the Excel stand-in: not Excel. The window that Application.Visible shows: a tab for each sheet,
' each a grid of its cells with their values, patterns, left borders, column widths and the schedule
' lines. Selecting in a grid sets the selection, the active cell and the active sheet.
Imports System.Drawing.Drawing2D

Namespace Microsoft.Office.Interop.Excel
    Friend Class SheetWindow
        Inherits Form
        Private Const PixelsPerPoint As Double = 4 / 3
        Private ReadOnly App As Application
        Private WithEvents Tabs As New TabControl With {.Dock = DockStyle.Fill}
        Private WithEvents Timer1 As New Timer With {.Interval = 300, .Enabled = True}

        Friend Sub New(app As Application)
            Me.App = app
            Text = app.Book.Name & " - Excel"
            StartPosition = FormStartPosition.Manual
            SetBounds(420, 0, 860, 560)
            Controls.Add(Tabs)
            For Each sheet In app.Book.Sheets
                ' Shows only 150 columns and 300 rows, and its cells cannot be edited, unlike an
                ' Excel sheet.
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .Tag = sheet,
                    .AllowUserToAddRows = False, .AllowUserToResizeRows = False, .RowHeadersWidth = 56, .ColumnCount = 150}
                grid.RowTemplate.Height = CInt(Worksheet.RowHeight * PixelsPerPoint)
                grid.RowCount = 300
                For Each column As DataGridViewColumn In grid.Columns
                    column.HeaderText = Range.ColumnName(column.Index + 1)
                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                    column.MinimumWidth = 2
                Next
                For Each row As DataGridViewRow In grid.Rows
                    row.HeaderCell.Value = CStr(row.Index + 1)
                Next
                AddHandler grid.CellPainting, AddressOf CellPainting
                AddHandler grid.Paint, AddressOf PaintLines
                AddHandler grid.SelectionChanged, AddressOf SelectionChanged
                Dim page As New TabPage(sheet.Name) With {.Tag = sheet}
                page.Controls.Add(grid)
                Tabs.TabPages.Add(page)
            Next
            Tabs.SelectedIndex = app.Book.Sheets.IndexOf(app.ActiveSheet)
        End Sub

        Private Sub Tabs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tabs.SelectedIndexChanged
            App.ActiveSheet = CType(Tabs.SelectedTab.Tag, Worksheet)
        End Sub

        Private Sub SheetWindow_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            Timer1.Dispose()
        End Sub

        ' The window shows each change: column widths and cells are taken anew from the sheet.
        Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
            If Tabs.SelectedTab Is Nothing Then Return
            Dim grid = CType(Tabs.SelectedTab.Controls(0), DataGridView)
            For Each column As DataGridViewColumn In grid.Columns
                column.Width = Math.Max(2, CInt(SheetOf(grid).ColumnWidth(column.Index + 1) * Worksheet.WidthFactor * PixelsPerPoint))
            Next
            grid.Invalidate()
        End Sub

        Private Shared Function SheetOf(grid As Object) As Worksheet
            Return CType(CType(grid, Control).Tag, Worksheet)
        End Function

        ' The value, the Gray25 pattern as a gray fill, and the left border in its line style.
        Private Sub CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim cell = SheetOf(sender).Cell(e.RowIndex + 1, e.ColumnIndex + 1)
            e.PaintBackground(e.ClipBounds, True)
            ' Only the Gray25 pattern gets a fill, where Excel draws each of its patterns.
            If cell.Pattern = XlPattern.xlPatternGray25 Then
                Using brush As New HatchBrush(HatchStyle.Percent25, Color.Gray, Color.White)
                    e.Graphics.FillRectangle(brush, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 1, e.CellBounds.Height - 1)
                End Using
            End If
            If (e.State And DataGridViewElementStates.Selected) <> 0 Then
                e.Graphics.FillRectangle(Brushes.LightSkyBlue, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 1, e.CellBounds.Height - 1)
            End If
            Using format As New StringFormat With {.LineAlignment = StringAlignment.Center}
                If cell.HorizontalAlignment = XlHAlign.xlHAlignCenter Then format.Alignment = StringAlignment.Center
                ' Every cell draws in the grid's font, so a Font.Size set on the range changes
                ' nothing on screen.
                e.Graphics.DrawString(CStr(cell.Value), e.CellStyle.Font, Brushes.Black, e.CellBounds, format)
            End Using
            Dim style As Integer
            ' Only the left border is drawn, and any style other than dash, dot and double shows
            ' as a plain solid line.
            If cell.Borders.TryGetValue(XlBordersIndex.xlEdgeLeft, style) AndAlso style <> XlLineStyle.xlLineStyleNone Then
                Using pen As New Pen(Color.Black)
                    If style = XlLineStyle.xlDash Then pen.DashStyle = DashStyle.Dash
                    If style = XlLineStyle.xlDot Then pen.DashStyle = DashStyle.Dot
                    Dim x = e.CellBounds.Left
                    e.Graphics.DrawLine(pen, x, e.CellBounds.Top, x, e.CellBounds.Bottom)
                    If style = XlLineStyle.xlDouble Then e.Graphics.DrawLine(pen, x + 2, e.CellBounds.Top, x + 2, e.CellBounds.Bottom)
                End Using
            End If
            e.Handled = True
        End Sub

        ' The schedule lines where their points put them, in their dash style.
        Private Sub PaintLines(sender As Object, e As PaintEventArgs)
            Dim grid = CType(sender, DataGridView)
            e.Graphics.SetClip(New Rectangle(grid.RowHeadersWidth, grid.ColumnHeadersHeight, grid.Width, grid.Height))
            For Each line As Shape In SheetOf(grid).Shapes
                Using pen As New Pen(Color.Black, CSng(line.Line.Weight * PixelsPerPoint))
                    Select Case line.Line.DashStyle
                        Case Microsoft.Office.Core.MsoLineDashStyle.msoLineRoundDot
                            pen.DashStyle = DashStyle.Dot
                        Case Microsoft.Office.Core.MsoLineDashStyle.msoLineDashDot, Microsoft.Office.Core.MsoLineDashStyle.msoLineLongDashDot
                            pen.DashStyle = DashStyle.DashDot
                        Case Microsoft.Office.Core.MsoLineDashStyle.msoLineLongDashDotDot
                            pen.DashStyle = DashStyle.DashDotDot
                        Case Microsoft.Office.Core.MsoLineDashStyle.msoLineLongDash, Microsoft.Office.Core.MsoLineDashStyle.msoLineSysDash
                            pen.DashStyle = DashStyle.Dash
                    End Select
                    ' Only the oval arrowhead is drawn, as a round anchor, and other arrowhead
                    ' styles show none.
                    If line.Line.BeginArrowheadStyle = Microsoft.Office.Core.MsoArrowheadStyle.msoArrowheadOval Then pen.StartCap = LineCap.RoundAnchor
                    If line.Line.EndArrowheadStyle = Microsoft.Office.Core.MsoArrowheadStyle.msoArrowheadOval Then pen.EndCap = LineCap.RoundAnchor
                    e.Graphics.DrawLine(pen, ToPixels(grid, line.X1, line.Y1), ToPixels(grid, line.X2, line.Y2))
                End Using
            Next
        End Sub

        ' A point of the sheet in pixels of its grid, through the column that holds it.
        Private Shared Function ToPixels(grid As DataGridView, x As Single, y As Single) As PointF
            Dim col = SheetOf(grid).CellAt(x, 0).Column
            Dim left As Double = grid.RowHeadersWidth - grid.HorizontalScrollingOffset
            For c = 0 To Math.Min(col, grid.ColumnCount) - 2
                left += grid.Columns(c).Width
            Next
            Return New PointF(CSng(left + (x - SheetOf(grid).Left(col)) * PixelsPerPoint),
                CSng(grid.ColumnHeadersHeight + (y / Worksheet.RowHeight - grid.FirstDisplayedScrollingRowIndex) * grid.RowTemplate.Height))
        End Function

        Private Sub SelectionChanged(sender As Object, e As EventArgs)
            Dim cells = CType(sender, DataGridView).SelectedCells.Cast(Of DataGridViewCell)()
            If Tabs.SelectedTab IsNot CType(sender, Control).Parent OrElse Not cells.Any() Then Return
            Dim block As New Range(SheetOf(sender), cells.Min(Function(c) c.RowIndex) + 1, cells.Min(Function(c) c.ColumnIndex) + 1,
                cells.Max(Function(c) c.RowIndex) + 1, cells.Max(Function(c) c.ColumnIndex) + 1)
            block.Select()
        End Sub
    End Class
End Namespace
