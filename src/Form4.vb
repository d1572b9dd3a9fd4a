'スケジュールラインのコメント入力（Coment に返す、キャンセルは ""）
Public Class Form4

    '前回までのコメント（Form1_Closingで保存したカンマ区切り）をコンボボックスに入れ込む
    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If AppSettings.F4Combo = "" Then Exit Sub
        ' Empty pieces are skipped, so a trailing comma in the saved list adds no blank item.
        For Each strComent As String In AppSettings.F4Combo.Split(","c)
            If strComent <> "" Then ComboBox1.Items.Add(strComent)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Coment = ComboBox1.Text
        ' A typed comment not yet listed is added, so the list grows only with new text.
        If Coment <> "" And ComboBox1.Items.Contains(Coment) = False Then
            ComboBox1.Items.Add(Coment)
        End If
        ' Under ShowDialog this closes the form, and FormClosing then keeps Coment because the
        ' result is OK.
        Me.DialogResult = DialogResult.OK
    End Sub

    'OK以外で閉じた場合
    Private Sub Form4_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult <> DialogResult.OK Then
            Coment = ""
        End If
    End Sub
End Class
