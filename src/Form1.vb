Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' Windows form that drives a running Excel instance to lay out a day-by-day schedule calendar,
''' draw and format named schedule lines, and total those lines onto Sheet2. Cell coordinates and
''' options are kept in the labels, check boxes and combo boxes, mirrored into AppSettings, and
''' saved to the config file when the form closes.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Not read by any method of this form.
    ''' </summary>
    Private XLSdir As String
    Private XLSfullpath As String
    ''' <summary>
    ''' Excel application object that every cell, selection and shape operation goes through; it is
    ''' replaced when Button7_Click opens a workbook and released in Form1_Closing.
    ''' </summary>
    Private xlApp As Microsoft.Office.Interop.Excel.Application
    Private xlBook As Workbook
    Private xlsheet As Worksheet

    'Form3に与える値標準
    Dim Mkikan, DayHyoFlag As Integer
    ''' <summary>
    ''' dkikan is the calendar length in days, set by Calender, Keisen and PatternP;
    ''' MotoSelRow/MotoSelCol is the calendar's top-left cell; DataCnt is the number of data rows
    ''' below that header row.
    ''' </summary>
    Dim dkikan, MotoSelRow, MotoSelCol, DataCnt As Integer
    ''' <summary>
    ''' Start date as typed by the user; it is parsed with DateValue or DateAdd each time it is
    ''' used, so an unparsable value raises an error in whichever routine reads it.
    ''' </summary>
    Dim myDay As String
    ''' <summary>
    ''' A single Form3 instance, reused by Kform3 for every prompt so its button visibility and
    ''' caption are reset on each call.
    ''' </summary>
    Dim Appform3 As New Form3
    Dim Appform4 As New Form4
    ''' <summary>
    ''' Named mutex created in Form1_Load to detect a second running copy and closed in
    ''' Form1_Closed.
    ''' </summary>
    Private ObjMutex As System.Threading.Mutex

    'Deselセル座標の変換
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        ' Any COM or conversion error jumps to l0 and is only reported, so the labels keep their
        ' old values.
        On Error GoTo l0

        'メッセージ表示
        Dim strTxt As String
        strTxt = "カレンダー開始セル（左上セル）を選択してください。"
        Dim BtSt As Integer
        BtSt = 1
        ' Form3 is modal only for this program, so the user can still click in Excel; the active
        ' cell is read after the dialog is closed.
        Kform3("セル選択", strTxt, BtSt)

        'Excelセルの位置取得
        MotoSelRow = xlApp.ActiveCell.Row
        MotoSelCol = xlApp.ActiveCell.Column
        Label3.Text = MotoSelRow
        Label13.Text = MotoSelCol
        ' Settings are stored as the label text, so both Form1_Load and Button6_Click parse them
        ' back from strings.
        AppSettings.KaiRow = Label3.Text
        AppSettings.KaiCol = Label13.Text
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'データ範囲のセル座標の変換
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' The selection must be a single column spanning the calendar's data rows; the first and
        ' last row numbers are taken from it.
        On Error GoTo l0

        'メッセージ表示
        Dim strTxt As String
        strTxt = "カレンダー範囲（行）をドラッグして選択してください。"
        Dim BtSt As Integer
        BtSt = 1
        Kform3("カレンダー範囲（行）選択", strTxt, BtSt)

        'Excelセルの位置取得
        Dim Row1, Row2, Col1, Col2 As Integer

        With xlApp.Selection
            Row1 = .Rows(1).Row
            Row2 = .Rows(.Rows.Count).Row
            Col1 = .Columns(1).Column
            Col2 = .Columns(.Columns.Count).Column
        End With
        ' One column selected is accepted. For example, rows 5 through 20 give DataCnt = 15, the
        ' number of rows after the first. A single cell also passes this test and gives DataCnt =
        ' 0.
        If Col1 = Col2 Then
            Label4.Text = Row1
            Label17.Text = Row2
            DataCnt = Row2 - Row1
        ElseIf Row1 = Row2 Then
            MessageBox.Show("カレンダー範囲（行）が正しく選択されていません", "再選択")
        Else
            MessageBox.Show("カレンダー範囲（行）が選択されていません", "再選択")
        End If
        ' This runs even when the selection was rejected, so the previous label values are written
        ' back unchanged.
        AppSettings.TRow = Label4.Text
        AppSettings.BRow = Label17.Text
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'カレンダー開始年月およびカレンダー期間（月数）
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        On Error GoTo l0

        Dim ans1 As String
        Dim ans2 As String

        ' Cancelling either box returns an empty string and exits. If the second box is cancelled,
        ' Label10 has already changed but AppSettings has not.
        ans1 = InputBox("カレンダー開始年月を記入してください. 例　2011/3/5", "カレンダー開始年月")
        If ans1 = "" Then Exit Sub
        Label10.Text = ans1

        ans2 = InputBox("カレンダー期間(月数)を記入してください.例　3", "カレンダー期間")
        If ans2 = "" Then Exit Sub
        Label9.Text = ans2

        AppSettings.KaiBi = Label10.Text
        AppSettings.KikanTu = Label9.Text
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'カレンダー作成
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo l0

        ' All six coordinate and date labels must be non-empty; their contents are not checked
        ' further here.
        If Label3.Text <> "" And Label10.Text <> "" And Label9.Text <> "" And Label13.Text <> "" And Label4.Text <> "" And Label17.Text <> "" Then
            myDay = Label10.Text
            ' Implicit string-to-Integer conversion; non-numeric text raises an error that goes to
            ' l0.
            Mkikan = Label9.Text

            ' Calender sets dkikan, which HScrollBar1_Scroll needs, so the scroll bar and the
            ' other action buttons are only shown after a calendar has been written.
            Call Calender()
            HScrollBar1.Visible = True
            Button2.Visible = True
            Button3.Visible = True
            Button4.Visible = True
            Button5.Visible = True
            Button6.Visible = True
        Else
            MessageBox.Show("カレンダー開始セル、範囲、開始日、期間を設定してください。", "カレンダー設定")
        End If
        ' Shown on both branches, including when the settings check failed.
        MessageBox.Show("終了しました。", "確認")
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")

    End Sub
    'カレンダーの行、列を可変に
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error GoTo l0

        If Label3.Text <> "" And Label10.Text <> "" And Label9.Text <> "" And Label13.Text <> "" And Label4.Text <> "" And Label17.Text <> "" Then
            myDay = Label10.Text
            Mkikan = Label9.Text

            ' Keisen recomputes dkikan from myDay and Mkikan, so the current label values apply
            ' even if Button1 was never pressed.
            Call Keisen()
        Else
            MessageBox.Show("カレンダー開始セル、範囲、開始日、期間を設定してください。", "カレンダー設定")
        End If
        MessageBox.Show("終了しました。", "確認")
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'パターンの選択
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error GoTo l0

        If Label3.Text <> "" And Label10.Text <> "" And Label9.Text <> "" And Label13.Text <> "" And Label4.Text <> "" And Label17.Text <> "" Then
            myDay = Label10.Text
            Mkikan = Label9.Text

            ' PatternP rewrites the weekend shading over the whole calendar area using the current
            ' date settings.
            Call PatternP()
        Else
            MessageBox.Show("カレンダー開始セル、範囲、開始日、期間を設定してください。", "カレンダー設定")
        End If
        MessageBox.Show("終了しました。", "確認")
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'スケジュールライン作成
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error GoTo l0

        ' Form4 is expected to leave the line's caption in Coment; an empty Coment means the
        ' dialog was cancelled and nothing is drawn.
        Call Appform4.ShowDialog()
        If Coment = "" Then Exit Sub

        'Excelセルの位置取得
        Dim Row1, Row2, Col1, Col2 As Integer
        With xlApp.Selection
            Row1 = .Rows(1).Row
            Row2 = .Rows(.Rows.Count).Row
            Col1 = .Columns(1).Column
            Col2 = .Columns(.Columns.Count).Column
        End With
        ' A schedule line needs a selection within one row; the columns it covers become the
        ' line's start and end days.
        If Row1 = Row2 Then
            Dim ColSa, RowNo, kugiri As Integer
            Dim myRect As String
            Dim ColKata, ColAdr As String
            Dim BeginX, EndX, LineY As Single

            ColSa = Col2 - Col1 + 1 'スケジュールラインの標準セル幅設定

            'スケジュールラインの開始、終点の座標 計算例えば、"I:B" まで計算

            '開始座標と終点座標の取得（エクセルセルで返される）
            If Col1 = 1 Then
                BeginX = 0
            Else
                ' Address(False, False) of a whole column gives text such as "H:H"; the part after
                ' the colon is the column letter, so Columns("A:H").Width is the X position of the
                ' left edge of column I.
                ColKata = xlApp.Columns(Col1 - 1).Address(False, False)
                kugiri = InStr(ColKata, ":")
                ColAdr = Mid(ColKata, kugiri + 1)
                BeginX = xlApp.Columns("A" & ":" & ColAdr).width
            End If
            ' The summed height of rows 1 through Row1 puts the line on the bottom edge of the
            ' selected row.
            LineY = xlApp.Rows("1" & ":" & Row1).Height

            If Col2 = 1 Then
                EndX = xlApp.Cells(Row2, Col2).Width
            Else
                ColKata = xlApp.Columns(Col2 - 1).Address(False, False)
                kugiri = InStr(ColKata, ":")
                ColAdr = Mid(ColKata, kugiri + 1)
                ' Width up to the column before Col2 plus Col2's own width gives the right edge of
                ' the last selected column.
                EndX = xlApp.Columns("A" & ":" & ColAdr).Width + xlApp.Cells(Row2, Col2).Width
            End If

            ' The lowest line number from 1 to 100 not already used on the active sheet; it must
            ' be unique because Button6_Click indexes its tables by this number.
            RowNo = rectaNo() 'スケジュールライン番号（行番号）割り当て

            'myRect + スケジュールライン番号を結合に結合
            myRect = "myRect" & RowNo & "," & Coment

            '標準会議名のラインをコメントを付ける
            If CheckBox5.Checked = True Then
                '標準会議名のラインを真ん中から始まりさせる
                Dim jidouI As Integer
                ' Integer division picks the middle cell, e.g. ColSa = 7 gives 3, so the caption
                ' goes in the fourth of seven cells.
                jidouI = ColSa \ 2

                With xlApp.Cells(Row1, Col1 + jidouI)
                    .HorizontalAlignment = XlHAlign.xlHAlignCenter
                    .value = Coment
                End With
            End If

            ' The two branches differ only in the oval arrowheads at both ends. The style names
            ' match ComboBox4's items, and an unlisted selection keeps Excel's default dash style.
            If CheckBox4.Checked = True Then
                With xlApp.ActiveSheet.Shapes.AddLine(BeginX, LineY, EndX, LineY)
                    .Name = myRect

                    '標準会議の線種、矢先設定
                    .line.Weight = 1.5
                    .line.BeginArrowheadStyle = MsoArrowheadStyle.msoArrowheadOval
                    .line.EndArrowheadStyle = MsoArrowheadStyle.msoArrowheadOval

                    Select Case ComboBox4.SelectedItem
                        Case "実線"
                            .line.dashstyle = MsoLineDashStyle.msoLineSolid
                        Case "破線１"
                            .line.dashstyle = MsoLineDashStyle.msoLineSysDash
                        Case "一点鎖線１"
                            .line.dashstyle = MsoLineDashStyle.msoLineDashDot
                        Case "二点鎖線"
                            .line.dashstyle = MsoLineDashStyle.msoLineLongDashDotDot
                        Case "点線"
                            .line.dashstyle = MsoLineDashStyle.msoLineRoundDot
                        Case "破線２"
                            .line.dashstyle = MsoLineDashStyle.msoLineLongDash
                        Case "一点鎖線２"
                            .line.dashstyle = MsoLineDashStyle.msoLineLongDashDot
                    End Select
                End With
            Else
                '端点は点でない場合
                With xlApp.ActiveSheet.Shapes.AddLine(BeginX, LineY, EndX, LineY)
                    .line.Weight = 1.5
                    .Name = myRect

                    Select Case ComboBox4.SelectedItem
                        Case "実線"
                            .line.dashstyle = MsoLineDashStyle.msoLineSolid
                        Case "破線１"
                            .line.dashstyle = MsoLineDashStyle.msoLineSysDash
                        Case "一点鎖線１"
                            .line.dashstyle = MsoLineDashStyle.msoLineDashDot
                        Case "二点鎖線"
                            .line.dashstyle = MsoLineDashStyle.msoLineLongDashDotDot
                        Case "点線"
                            .line.dashstyle = MsoLineDashStyle.msoLineRoundDot
                        Case "破線２"
                            .line.dashstyle = MsoLineDashStyle.msoLineLongDash
                        Case "一点鎖線２"
                            .line.dashstyle = MsoLineDashStyle.msoLineLongDashDot
                    End Select
                End With
            End If
        ElseIf Col1 = Col2 Then
            MessageBox.Show("カレンダー範囲が正しく選択されていません", "再選択")
        Else
            MessageBox.Show("カレンダー範囲が選択されていません", "再選択")
        End If
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'スケジュールライン集計
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim result As DialogResult
        Dim lineNo(100), row, col, i As Integer
        Dim hyo(100, 4) As String
        Dim OutCol As Integer
        Dim OutNum, myCnt As Integer
        Dim kugiri, ColSa, lineCnt As Integer
        Dim She2Row, She2Col As Integer
        Dim dt(100, 1) As DateTime
        Dim str4, strW As String
        Dim j As Integer
        Dim shp As Microsoft.Office.Interop.Excel.Shape
        On Error GoTo l0

        ' The user must confirm that the schedule sheet is active and that part of Sheet2 will be
        ' overwritten.
        result = MessageBox.Show("スケジュールのシートをアクティブにして実行して下さい。" & vbCr & _
                 "集計結果をSheet2に表示させます。" & vbCr & _
                 "その際、Sheet2の一部は上書きされますので注意してください。", "注意", System.Windows.Forms.MessageBoxButtons.OKCancel)
        If result = DialogResult.Cancel Then Exit Sub

        ' lineCnt counts the schedule lines found so far, and i tracks the highest line number
        ' seen, which bounds the output loop.
        lineCnt = 0 'ラインが検索された場合のインデックス
        i = 0
        For Each shp In (xlApp.ActiveSheet.Shapes)
            With shp
                If .Type = MsoShapeType.msoLine Then
                    strW = .Name
                    ' Only line shapes whose name contains a comma are totalled; the text before
                    ' it is "myRect" plus the number.
                    kugiri = strW.IndexOf(",")
                    If kugiri <> -1 Then
                        str4 = strW.Substring(0, kugiri)
                        ' A prefix shorter than six characters raises an error here, which ends
                        ' the run through the l0 handler.
                        If str4.Substring(0, 6) = "myRect" Then
                            lineNo(lineCnt) = CInt(str4.Remove(0, 6))
                            If i < lineNo(lineCnt) Then i = lineNo(lineCnt)
                        End If
                        col = .TopLeftCell.Column
                        row = .TopLeftCell.Row
                        ' The column difference between the line's corner cells is taken as its
                        ' length in days, matching the ColSa cells Button3_Click spans between the
                        ' left edge of the first column and the right edge of the last.
                        ColSa = .BottomRightCell.Column - col
                        If lineCnt <> 0 Then
                            ' Two lines with the same number would overwrite one another's table
                            ' slot, so the run stops and names both rows; copying a line in Excel
                            ' duplicates its name.
                            For j = 0 To lineCnt - 1
                                If lineNo(j) = lineNo(lineCnt) Then
                                    MessageBox.Show(hyo(lineNo(j), 0) & "行と" & row - 1 & "行に同じ名前(" & str4 & ")のラインが存在します" & vbCr & _
                                                  "どちらかを削除してください。なお、ラインをコピーすると同じ名前のラインが" & vbCr & _
                                                  "作成されますのでコピーは避けてください。", "終了")
                                    MRComObject(shp)
                                    Exit Sub
                                End If
                            Next
                        End If
                        ' Stores row - 1, matching Button3_Click, which places the line on the
                        ' bottom boundary of the selected row.
                        hyo(lineNo(lineCnt), 0) = row - 1
                        ' The column offset from the calendar's first column gives the start date.
                        ' For example, with myDay 2011/3/5, a line two columns in, and ColSa = 3,
                        ' the dates are 2011/3/7 to 2011/3/9.
                        dt(lineNo(lineCnt), 0) = DateValue(myDay).AddDays(col - MotoSelCol)
                        dt(lineNo(lineCnt), 1) = dt(lineNo(lineCnt), 0).AddDays(ColSa - 1)
                        hyo(lineNo(lineCnt), 1) = ColSa
                        hyo(lineNo(lineCnt), 3) = strW.Substring(kugiri + 1)
                        ' Maps the dash style back to the same names Button3_Click offers in
                        ' ComboBox4.
                        Select Case .Line.DashStyle
                            Case MsoLineDashStyle.msoLineSolid
                                hyo(lineNo(lineCnt), 4) = "実線"
                            Case MsoLineDashStyle.msoLineSysDash
                                hyo(lineNo(lineCnt), 4) = "破線１"
                            Case MsoLineDashStyle.msoLineDashDot
                                hyo(lineNo(lineCnt), 4) = "一点鎖線１"
                            Case MsoLineDashStyle.msoLineLongDashDotDot
                                hyo(lineNo(lineCnt), 4) = "二点鎖線"
                            Case MsoLineDashStyle.msoLineRoundDot
                                hyo(lineNo(lineCnt), 4) = "点線"
                            Case MsoLineDashStyle.msoLineLongDash
                                hyo(lineNo(lineCnt), 4) = "破線２"
                            Case MsoLineDashStyle.msoLineLongDashDot
                                hyo(lineNo(lineCnt), 4) = "一点鎖線２"
                        End Select

                        ' Counts the Gray25 cells under the line, the pattern that PatternP and
                        ' Button2_Click use to shade days.
                        myCnt = 0
                        For OutNum = 0 To ColSa - 1
                            With xlApp.Cells(row, col + OutNum).Interior
                                If .Pattern = XlPattern.xlPatternGray25 Then
                                    myCnt = myCnt + 1
                                End If
                            End With
                        Next
                        hyo(lineNo(lineCnt), 2) = myCnt
                        lineCnt = lineCnt + 1
                    End If 'スケジュールラインの場合
                End If 'ラインの場合
            End With
        Next

        ' The output corner chosen in Label23_Click; a blank label makes CInt fail and the run
        ' goes to l0.
        She2Row = CInt(Label23.Text)
        She2Col = CInt(Label22.Text)

        ' Writes one Sheet2 row per line number in order, skipping unused numbers. With She2Col =
        ' 2, the columns are B row, C start date, D end date, E days, F shaded count, G caption, H
        ' dash style.
        With xlApp.Worksheets("Sheet2")
            For OutNum = 1 To i
                If hyo(OutNum, 0) = "" Then
                Else
                    .cells(She2Row, She2Col).value = hyo(OutNum, 0)
                    For OutCol = 1 To 2
                        .cells(She2Row, OutCol + She2Col).value = dt(OutNum, OutCol - 1)
                    Next
                    For OutCol = 1 To 4
                        .cells(She2Row, OutCol + 2 + She2Col).value = hyo(OutNum, OutCol)
                    Next
                    She2Row = She2Row + 1
                End If
            Next
        End With
        MessageBox.Show("終了しました。", "確認")
        ' Releases the last shape reference held by the For Each variable.
        MRComObject(shp)
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
        MRComObject(shp)
    End Sub

    '集計開始セル（左上セル）の変換
    Private Sub Label23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click
        On Error GoTo l0
        Dim ClickRow, ClickCol As Integer

        'メッセージ表示
        Dim strTxt As String
        strTxt = "Sheet2を開いて集計開始セル（左上セル）を選択してください。"
        Dim BtSt As Integer
        BtSt = 1
        ' The user switches to Sheet2 and selects the cell while the dialog is open; the active
        ' cell is read after it closes.
        Kform3("セル選択", strTxt, BtSt)

        'Excelセルの位置取得
        With xlApp
            ClickRow = .ActiveCell.Row
            ClickCol = .ActiveCell.Column
        End With
        Label23.Text = ClickRow
        Label22.Text = ClickCol
        AppSettings.She2TRow = Label23.Text
        AppSettings.She2TCol = Label22.Text
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'スケジュールラインの数を調べる
    Public Function rectaNo()
        Dim shp As Microsoft.Office.Interop.Excel.Shape
        Dim i, kugiri As Integer
        Dim rectName As String
        Dim myRect(100) As Integer
        On Error GoTo l0

        For Each shp In (xlApp.ActiveSheet.Shapes)
            With shp
                If .Type = MsoShapeType.msoLine Then
                    ' A line name shorter than six characters, or a "myRect" name without a comma,
                    ' raises an error here, which the l0 handler reports.
                    If .Name.Substring(0, 6) = "myRect" Then
                        rectName = .Name
                        kugiri = rectName.IndexOf(",")

                        'スケジュールラインの名をmyRect＋数字(1-100)の場声だけを処理する
                        rectName = rectName.Substring(0, kugiri)
                        ' Only numbers 1 to 100 are recognised; any other suffix is ignored and
                        ' does not reserve a slot.
                        For i = 1 To 100
                            If rectName = "myRect" & i Then
                                myRect(i) = 1

                                '割り当て済みがフラグで示す
                                Exit For
                            End If
                        Next
                    End If
                End If
            End With
        Next

        ' Returns the lowest free number, so numbers of deleted lines are reused.
        For i = 1 To 100
            If myRect(i) = 0 Then
                rectaNo = i
                Exit For
            End If
        Next
        MRComObject(shp)
        Exit Function
l0:
        MessageBox.Show(Err.Description, "Error")
        MRComObject(shp)
    End Function

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        On Error GoTo l0
        Dim Buf As Integer
        ' Keeps the previous label mode so the calendar is only rewritten when the mode changes.
        Buf = DayHyoFlag
        Dim myRange1, myRange2 As Microsoft.Office.Interop.Excel.Range

        myRange1 = xlApp.Cells(MotoSelRow, MotoSelCol)
        ' The range spans the dkikan calendar columns, so dkikan must already be set by Calender,
        ' which Button1_Click runs before showing the scroll bar.
        myRange2 = xlApp.Cells(MotoSelRow, MotoSelCol + dkikan - 1)

        With xlApp
            ' The scroll value is divided into a column width, e.g. 30 gives 5.
            .Range(myRange1, myRange2).ColumnWidth = _
                HScrollBar1.Value / 6
        End With

        ' Wide columns (value above 6) get every day number, flag 0; narrow ones show only days 1,
        ' 10 and 20, flag 1.
        If HScrollBar1.Value > 6 Then
            DayHyoFlag = 0
        Else
            DayHyoFlag = 1
        End If


        If Buf <> DayHyoFlag Then Call Calender()
        MRComObject(myRange1)
        MRComObject(myRange2)
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
        MRComObject(myRange1)
        MRComObject(myRange2)

    End Sub

    '選択範囲をパターン選択、消去
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error GoTo l0
        Dim i, myCol As Integer

        ' Repeats until Form3 leaves Kakunin at 3; each pass asks for one column and toggles its
        ' shading.
        Do
            myCol = 0
            Call SelSitei(0, myCol, 2, "パターンを設定、解除する列を選択してください。")
            If Kakunin = 3 Then Exit Sub
            ' Walks the DataCnt rows below the header row in the chosen column.
            For i = 1 To DataCnt
                With xlApp.Cells(MotoSelRow + i, myCol).Interior

                    ' Only the no-pattern and Gray25 states are toggled; cells with any other
                    ' pattern are left as they are.
                    If .Pattern = XlPattern.xlPatternNone Then
                        .Pattern = XlPattern.xlPatternGray25
                    ElseIf .Pattern = XlPattern.xlPatternGray25 Then
                        .Pattern = XlPattern.xlPatternNone
                    End If

                End With
            Next
        Loop While Kakunin <> 3

        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'セルの選択
    Private Sub SelSitei(ByRef MotoSelRow1 As Integer, ByRef MotoSelCol1 As Integer, ByVal BotSty As Integer, ByVal Strlab1 As String)
        On Error GoTo l0

        'ラベル表示
        Dim strTxt As String
        strTxt = "セル選択"
        Kform3(strTxt, Strlab1, BotSty)

        'Excelセルの位置取得
        MotoSelRow1 = xlApp.ActiveCell.Row
        MotoSelCol1 = xlApp.ActiveCell.Column
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")

    End Sub

    'カレンダー作成
    Public Sub Calender()
        On Error GoTo l0

        Dim dt As DateTime
        Dim i, j As Integer

        ' The calendar length is the day count from myDay to the same day Mkikan months later,
        ' e.g. 2011/3/5 plus 3 months is 2011/6/5, which is 92 days.
        dt = DateAdd("m", Mkikan, myDay)
        dkikan = DateDiff("d", myDay, dt)

        'データの消去
        For i = 0 To 2
            For j = 0 To dkikan - 1
                If i = 2 And CheckBox1.Checked = False Then Exit For
                With xlApp.Cells(MotoSelRow + i, MotoSelCol + j)
                    .value = ""
                End With
            Next
        Next

        ' The leading apostrophe makes Excel store the month and day numbers as text.
        xlApp.Cells(MotoSelRow, MotoSelCol) = "'" & Month(DateValue(myDay))
        For i = 0 To dkikan - 1
            Select Case DayHyoFlag
                Case 0
                    With xlApp.Cells(MotoSelRow + 1, MotoSelCol + i)
                        .value = "'" & Day(DateValue(myDay).AddDays(i))
                    End With
                Case 1
                    ' In the narrow layout, only days 1, 10 and 20 are labelled.
                    If Day(DateValue(myDay).AddDays(i)) = 1 Or _
                        Day(DateValue(myDay).AddDays(i)) = 10 Or _
                        Day(DateValue(myDay).AddDays(i)) = 20 Then
                        With xlApp.Cells(MotoSelRow + 1, MotoSelCol + i)
                            .value = "'" & Day(DateValue(myDay).AddDays(i))
                        End With
                    End If
            End Select
            With xlApp.Cells(MotoSelRow + 1, MotoSelCol + i).Font
                .size = 7
            End With
            ' Each first of the month gets the new month number in the top row, in addition to the
            ' first column.
            If Day(DateValue(myDay).AddDays(i)) = 1 Then
                With xlApp.Cells(MotoSelRow, MotoSelCol + i)
                    .value = "'" & Month(DateValue(myDay).AddDays(i))
                End With
            End If

            '曜日
            With xlApp.Cells(MotoSelRow + 2, MotoSelCol + i)
                ' Weekday returns 1 for Sunday through 7 for Saturday; names are written only when
                ' CheckBox1 is checked.
                Select Case Weekday(DateValue(myDay).AddDays(i))
                    Case 1
                        If CheckBox1.Checked Then .value = "日"
                    Case 2
                        If CheckBox1.Checked Then .value = "月"
                    Case 3
                        If CheckBox1.Checked Then .value = "火"
                    Case 4
                        If CheckBox1.Checked Then .value = "水"
                    Case 5
                        If CheckBox1.Checked Then .value = "木"
                    Case 6
                        If CheckBox1.Checked Then .value = "金"
                    Case 7
                        If CheckBox1.Checked Then .value = "土"
                End Select
                .Font.size = 7
            End With
        Next
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")


    End Sub

    'グラフ罫線作成
    Public Sub Keisen()
        On Error GoTo l0

        Dim myRange1, myRange2 As Microsoft.Office.Interop.Excel.Range
        Dim strKeisen As String
        Dim dt, ni As DateTime
        Dim my, i As Integer

        'カレンダーの使った日付
        dt = DateAdd("m", Mkikan, myDay)
        dkikan = DateDiff("d", myDay, dt)

        ' Starts at 1 because each day's border is its column's left edge; the first column's left
        ' edge is not touched.
        For i = 1 To dkikan - 1
            strKeisen = ""
            ni = DateValue(myDay)
            ' The left edge of day 1 is a month boundary and uses ComboBox3; days 11 and 21 start
            ' a new ten-day block and use ComboBox2; all other days use ComboBox1.
            Select Case Day(ni.AddDays(i))
                Case 1
                    strKeisen = ComboBox3.Text
                Case 11
                    strKeisen = ComboBox2.Text
                Case 21
                    strKeisen = ComboBox2.Text
                Case Else
                    strKeisen = ComboBox1.Text

            End Select

            ' With CheckBox6 checked, borders are set cell by cell, and only cells whose left
            ' border is already dashed, dotted, double or absent are changed, so other styles
            ' survive. An unlisted style name leaves those cells with no border.
            If CheckBox6.Checked = True Then
                For my = 1 To DataCnt
                    With xlApp.Cells(MotoSelRow + my, MotoSelCol + i).Borders(XlBordersIndex.xlEdgeLeft)
                        If .LineStyle = XlLineStyle.xlDash _
                        Or .LineStyle = XlLineStyle.xlDot Or _
                        .LineStyle = XlLineStyle.xlDouble Or _
                         .LineStyle = XlLineStyle.xlLineStyleNone Then
                            .LineStyle = XlLineStyle.xlLineStyleNone
                            Select Case strKeisen
                                Case "破線"
                                    .LineStyle = XlLineStyle.xlDash
                                Case "点線"
                                    .LineStyle = XlLineStyle.xlDot
                                Case "二重線"
                                    .LineStyle = XlLineStyle.xlDouble
                                Case "罫線なし"
                                    .LineStyle = XlLineStyle.xlLineStyleNone
                            End Select
                        End If
                    End With
                Next
            Else
                ' Without CheckBox6, the whole column from the header row down to the last data
                ' row gets the style in one call, overwriting whatever was there.
                myRange1 = xlApp.Cells(MotoSelRow, MotoSelCol + i)
                myRange2 = xlApp.Cells(MotoSelRow + DataCnt, MotoSelCol + i)
                With xlApp.Range(myRange1, myRange2).Borders(XlBordersIndex.xlEdgeLeft)

                    Select Case strKeisen
                        Case "破線"
                            .LineStyle = XlLineStyle.xlDash
                        Case "点線"
                            .LineStyle = XlLineStyle.xlDot
                        Case "二重線"
                            .LineStyle = XlLineStyle.xlDouble
                        Case "罫線なし"
                            .LineStyle = XlLineStyle.xlLineStyleNone
                    End Select
                End With
            End If

        Next

        MRComObject(myRange1)
        MRComObject(myRange2)
        Exit Sub

l0:
        MessageBox.Show(Err.Description, "Error")
        MRComObject(myRange1)
        MRComObject(myRange2)

    End Sub

    'パターン
    Public Sub PatternP()
        On Error GoTo l0

        Dim i, my As Integer
        Dim weekend As Boolean
        '日付の初期設定
        Dim dt As DateTime
        ' dkikan is recomputed from the current start date and month count.
        dt = DateAdd("m", Mkikan, myDay)
        dkikan = DateDiff("d", myDay, dt)
        For i = 0 To dkikan - 1
            For my = 1 To DataCnt
                With xlApp.Cells(MotoSelRow + my, MotoSelCol + i).Interior
                    ' Existing Gray25 shading, including marks from Button2_Click, is cleared
                    ' first. The cell is then re-shaded only if it falls on a checked weekend day.
                    If .Pattern = XlPattern.xlPatternGray25 Then
                        .Pattern = XlPattern.xlPatternNone
                    End If

                    If .Pattern = XlPattern.xlPatternNone Then
                        weekend = False
                        ' Weekday 1 is Sunday (CheckBox3) and 7 is Saturday (CheckBox2); cells
                        ' with any other pattern are never changed.
                        Select Case Weekday(DateValue(myDay).AddDays(i))
                            Case 1
                                If CheckBox3.Checked Then weekend = True
                            Case 7
                                If CheckBox2.Checked Then weekend = True
                        End Select
                        If weekend = True Then .Pattern = XlPattern.xlPatternGray25
                    End If
                End With
            Next
        Next
        Exit Sub
l0:
        MessageBox.Show(Err.Description, "Error")
    End Sub

    'フォーム3の表示
    'フォーム4はデータ取得用
    Private Sub Kform3(StrText As String, StrLabel As String, BotStyle As Integer)
        ' BotStyle selects which Form3 buttons are visible: 1 shows Button1 only, 2 adds Button3,
        ' 3 shows all three. Any other value keeps the previous visibility.
        Select Case BotStyle
            Case 1
                Appform3.Button1.Visible = True
                Appform3.Button2.Visible = False
                Appform3.Button3.Visible = False
            Case 2
                Appform3.Button1.Visible = True
                Appform3.Button2.Visible = False
                Appform3.Button3.Visible = True
            Case 3
                Appform3.Button1.Visible = True
                Appform3.Button2.Visible = True
                Appform3.Button3.Visible = True
        End Select
        ' Kakunin is reset before the dialog so that a value read after it closes comes from this
        ' showing.
        Kakunin = 0
        Appform3.Label1.Text = StrLabel
        Appform3.Text = StrText 'フォーム3のテキストプロパティ
        Appform3.ShowDialog()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        OpenFileDialog1.Filter = "Excel files (*.xlsx)|*.xlsx"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Only this program's references are released before a new Excel instance is created;
            ' the earlier instance is not told to quit here.
            Call MRComObject(xlsheet)
            Call MRComObject(xlApp)
            xlApp = CreateObject("Excel.Application", "")
            xlApp.Workbooks.Open(OpenFileDialog1.FileName)
            Dim all_len, dir_len As Integer
            Dim BookName As String
            all_len = OpenFileDialog1.FileName.Length
            dir_len = OpenFileDialog1.FileName.LastIndexOf("\")
            ' Takes the text after the last backslash minus the five characters of ".xlsx", e.g.
            ' "C:\a\Plan.xlsx" has length 14 and the last backslash at index 4, so Substring(5, 4)
            ' gives "Plan".
            BookName = OpenFileDialog1.FileName.Substring(dir_len + 1, all_len - dir_len - 6)
            Label2.Text = BookName
            ' The first worksheet is kept in xlsheet; cell operations elsewhere go through xlApp's
            ' active sheet and selection instead.
            xlsheet = CType(xlApp.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            xlsheet.Application.Visible = True
        End If
    End Sub
    'Configファイル操作
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As String
        Dim FilePath As String
        Dim ConfgName As String
        Dim AppForm2 As New Form2

        ConfgName = "\Schedule Line_ver1.3.config"

        FilePath = "C:"
        If Not IO.Directory.Exists(FilePath) Then
            IO.Directory.CreateDirectory(FilePath)
        End If

        ' FileConfg holds the XML settings read below and written back in Form1_Closed.
        FileConfg = FilePath & ConfgName

        ' When strfile exists, its first line is read as an OLE Automation date and its last line
        ' as a stored key. A last line equal to strpass skips every other check.
        If IO.File.Exists(strfile) Then
            Dim sr As New IO.StreamReader(strfile, System.Text.Encoding.Default)
            Dim strz As String = sr.ReadLine
            Dim firstline As String
            firstline = strz
            While Not strz Is Nothing
                dt = strz
                strz = sr.ReadLine
            End While

            sr.Close()
            If dt = strpass Then
            ElseIf IO.File.Exists(FileConfg) = True Then
                dt2 = DateTime.FromOADate(firstline)
                Dim ct2 As Date
                ct2 = System.IO.File.GetCreationTime(FileConfg)
                ' Form2 is shown only when the date in strfile's first line is at most one day
                ' after the config file's creation time; otherwise control goes to the key prompt
                ' at L0.
                If DateDiff(DateInterval.Day, ct2, dt2, FirstDayOfWeek.Sunday) <= 1 Then
                    AppForm2.ShowDialog()
                Else
                    GoTo L0
                End If
            Else
                GoTo L0
            End If
        Else
            ' When strfile is absent and there is no config file, strfile is created with the
            ' current time as an OA date, which the branch above reads on later starts.
            If IO.File.Exists(FileConfg) = False Then
                Dim stw As IO.StreamWriter
                Dim fs As IO.FileStream
                fs = IO.File.OpenWrite(strfile)
                IO.File.SetAttributes(strfile, IO.FileAttributes.Normal)
                stw = New IO.StreamWriter(fs)
                Dim dt1 As DateTime
                dt1 = Now()
                dt2 = Now()
                stw.WriteLine(dt1.ToOADate())
                stw.Flush()
                fs.Close()
                AppForm2.ShowDialog()
            Else
                GoTo L0
            End If
        End If

        ' flagpw, when True, ends the load before settings are read or the form is prepared.
        If flagpw = True Then
            Exit Sub
        End If

        MessageBox.Show("プログラムを開始します", "確認")
        Me.Show()
        '起動時保存データを取得
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))
        ' FileMode.Open needs the config file to exist; if it is missing an exception is raised
        ' here.
        Dim fs2 As New IO.FileStream(FileConfg, System.IO.FileMode.Open)
        AppSettings = CType(serializer.Deserialize(fs2), Settings)
        fs2.Close()

        '二重起動防止
        ObjMutex = New System.Threading.Mutex(
            False,
            "dornevan")
        ' WaitOne(0) returns False when another process already owns the named mutex, so a second
        ' copy shows a message and exits.
        If ObjMutex.WaitOne(0, False) = False Then
            MessageBox.Show("既に起動しています。", "二重起動防止")
            System.Windows.Forms.Application.Exit()
        End If

        '罫線コンボボックスにテキストを入れ込む
        Dim Keisen(3) As String
        Keisen(0) = "破線"
        Keisen(1) = "点線"
        Keisen(2) = "二重線"
        Keisen(3) = "罫線なし"
        For i As Integer = 0 To 3
            ComboBox1.Items.Add(Keisen(i))
            ComboBox2.Items.Add(Keisen(i))
            ComboBox3.Items.Add(Keisen(i))
        Next

        ' These names must match the Case labels in Button3_Click and Button6_Click.
        With ComboBox4.Items
            .Add("実線")
            .Add("破線１")
            .Add("一点鎖線１")
            .Add("二点鎖線")
            .Add("点線")
            .Add("破線２")
            .Add("一点鎖線２")
        End With

        '起動時保存データをコントロールに入れ込む
        ComboBox1.Text = AppSettings.KeisenHi
        ComboBox2.Text = AppSettings.Keisen10
        ComboBox3.Text = AppSettings.KeisenTuki
        ComboBox4.Text = AppSettings.Patt
        ' Setting Checked fires the CheckedChanged handlers below, which only write the same value
        ' back to AppSettings.
        CheckBox1.Checked = AppSettings.Hogo
        CheckBox4.Checked = AppSettings.Tanten
        CheckBox5.Checked = AppSettings.Coment
        CheckBox6.Checked = AppSettings.KeisenHogo
        Label3.Text = AppSettings.KaiRow
        Label13.Text = AppSettings.KaiCol
        Label4.Text = AppSettings.TRow
        Label17.Text = AppSettings.BRow
        Label10.Text = AppSettings.KaiBi
        Label9.Text = AppSettings.KikanTu
        Label23.Text = AppSettings.She2TRow
        Label22.Text = AppSettings.She2TCol
        ' Val turns a blank label into 0, so an empty setting gives row, column and DataCnt of 0
        ' rather than an error.
        MotoSelRow = Val(Label3.Text)
        MotoSelCol = Val(Label13.Text)
        DataCnt = Val(Label17.Text) - Val(Label4.Text)
        Exit Sub

L0:
        ' Reached when the date check fails or the needed files are missing. A matching key is
        ' appended to strfile so that its last line passes the check on the next start; any other
        ' input ends the program with End.
        dt = InputBox("エラーが発生したため、ご試用できません。ご不明な点はお問い合わせください。ライセンスキーをお持ちでしたら入力して下さい。", "エラー処理")
        If dt = strpass Then
            MessageBox.Show("認証しました", "確認")
            Dim fs5 As IO.FileStream
            Dim stw5 As IO.StreamWriter
            fs5 = IO.File.OpenWrite(strfile)
            stw5 = New IO.StreamWriter(fs5)
            stw5.BaseStream.Seek(0, IO.SeekOrigin.End)
            stw5.WriteLine(strpass)
            stw5.Flush()
            stw5.Close()
            fs5.Close()

            Me.Show()
        Else
            MessageBox.Show("正しいパスワードを入力してください", "エラー")
            End
        End If
    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject until the reference count reaches zero. Errors are swallowed and the
    ''' caller's variable is set to Nothing in every case through ByRef.
    ''' </summary>
    Private Sub MRComObject(ByRef objCom As Object)
        Try
            If objCom IsNot Nothing AndAlso _
                System.Runtime.InteropServices.Marshal.IsComObject(objCom) Then
                Dim c As Integer
                Do
                    c = System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
                Loop While c > 0
            End If
        Catch
        Finally
            objCom = Nothing

        End Try
    End Sub
    '終了処理は下記
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call MRComObject(xlsheet)
        Call MRComObject(xlBook)
        Call MRComObject(xlApp)
        Dim strComents As String
        Dim i As Integer
        ' Joins Form4's combo box items with a comma after each one, e.g. "A,B,", so they can be
        ' saved in AppSettings.F4Combo.
        For i = 0 To Appform4.ComboBox1.Items.Count - 1
            strComents = strComents + Appform4.ComboBox1.Items.Item(i) & ","
        Next
        ' Closing runs before Closed, so this value is in AppSettings when Form1_Closed serializes
        ' it.
        AppSettings.F4Combo = strComents
    End Sub

    Private Sub Form1_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        If ObjMutex IsNot Nothing Then ObjMutex.Close()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))
        ' FileMode.Create overwrites the whole config file with the current AppSettings.
        Dim fs As New IO.FileStream(FileConfg, System.IO.FileMode.Create)
        serializer.Serialize(fs, AppSettings)
        fs.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Each of these handlers copies its control's value into AppSettings as soon as it
        ' changes, so Form1_Closed saves the latest choice.
        AppSettings.KeisenHi = ComboBox1.SelectedItem
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        AppSettings.Keisen10 = ComboBox2.SelectedItem
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        AppSettings.KeisenTuki = ComboBox3.SelectedItem
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        AppSettings.Patt = ComboBox4.SelectedItem
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        AppSettings.Hogo = CheckBox1.Checked
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        AppSettings.Tanten = CheckBox4.Checked
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        AppSettings.Coment = CheckBox5.Checked
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        AppSettings.KeisenHogo = CheckBox6.Checked
    End Sub
End Class
