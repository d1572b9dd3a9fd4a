'試用期間（30日）の案内
Public Class Form2

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '初回起動時は標準の設定をConfigファイルに保存
        If IO.File.Exists(FileConfg) = False Then
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Settings))
            Dim fs As New IO.FileStream(FileConfg, System.IO.FileMode.Create)
            serializer.Serialize(fs, AppSettings)
            fs.Close()
        End If

        Dim Nokori As Long
        ' DateDiff counts day boundaries: a trial started 10 days ago gives 30 - 10 = 20 left, and
        ' from day 30 on, Nokori is 0 or less.
        Nokori = 30 - DateDiff(DateInterval.Day, dt2, Now)
        Label1.Text = "試用開始日：" & dt2.ToShortDateString() & vbCrLf
        If Nokori > 0 Then
            Label1.Text = Label1.Text & "試用期間の残りは " & Nokori & " 日です。"
        Else
            Label1.Text = Label1.Text & "試用期間が終了しました。"
            ' flagpw makes FormClosed call End, which stops the whole program at once, however
            ' this form is closed.
            flagpw = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    '試用期間が終了していればプログラムを終了
    Private Sub Form2_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If flagpw = True Then
            End
        End If
    End Sub
End Class
