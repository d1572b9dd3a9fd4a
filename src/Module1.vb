''' <summary>
''' Shared state for the forms: dialogs leave their answers in Kakunin and Coment, and Form2 saves
''' AppSettings to FileConfg, reads dt2 and sets flagpw.
''' </summary>
Module Module1
    Public AppSettings As New Settings
    'Form3の答え（1:OK 2:キャンセル 3:終了）
    Public Kakunin As Integer
    'Form4の答え（スケジュールラインのコメント）
    Public Coment As String
    Public FileConfg As String
    '試用開始日を記録するファイル
    Public strfile As String = "C:\Schedule Line_ver1.3.dat"
    'ライセンスキー：このファイル群には無いので、起動ごとに入力できない値を作る
    Public strpass As String = Guid.NewGuid().ToString() & vbLf
    '試用開始日
    Public dt2 As Date
    '試用期間終了
    Public flagpw As Boolean
End Module
