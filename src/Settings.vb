'Configファイル（XmlSerializer）に保存する設定
Public Class Settings
    ''' <summary>
    ''' XmlSerializer writes each public field as an element of the same name and skips strings left
    ''' unset.
    ''' </summary>
    Public KaiRow, KaiCol, TRow, BRow, KaiBi, KikanTu, She2TRow, She2TCol As String
    Public KeisenHi, Keisen10, KeisenTuki, Patt, F4Combo As String
    Public Hogo As Boolean = True
    Public Tanten As Boolean = True
    Public Coment As Boolean = True
    Public KeisenHogo As Boolean = True
End Class
