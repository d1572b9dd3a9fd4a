'確認用（Kakunin に押されたボタンを返す）
Public Class Form3

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closing by the title bar sets nothing, so Kakunin then keeps whatever value it held
        ' before this dialog opened.
        Kakunin = 1
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Kakunin = 2
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Kakunin = 3
        Me.Close()
    End Sub
End Class
