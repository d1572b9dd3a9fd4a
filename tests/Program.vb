Imports System.Reflection
Imports WindowsApplication1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs Form1 as the program joins it, in a new, empty working folder (Mono takes "C:\x" there as a file of that name),
' and answers its dialogs from a Timer, in the order the test expects them.
Public Class Program
    Implements IDisposable
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "sl-" & Guid.NewGuid().ToString("N"))
    Public Form As Form1
    ' What was seen: the title of each dialog, in order; a "?" marks one that was not expected and was closed.
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Answers As New Queue(Of String())
    Private WithEvents Timer1 As New Timer With {.Interval = 50}

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        ' Each start of the program begins with the globals of a new process.
        GetType(Form1).Assembly.GetType("WindowsApplication1.Module1").GetField("AppSettings").SetValue(Nothing, New Settings)
    End Sub

    ' Starts the program; with settings, as a later start whose config file holds them.
    Public Sub Start(Optional settings As Settings = Nothing)
        If settings IsNot Nothing Then
            IO.File.WriteAllText("C:\Schedule Line_ver1.3.dat", Now.ToOADate() & vbCrLf)
            Using fs As New IO.FileStream("C:\Schedule Line_ver1.3.config", IO.FileMode.Create)
                Call New Xml.Serialization.XmlSerializer(GetType(Settings)).Serialize(fs, settings)
            End Using
        End If
        Form = New Form1
        Run(Sub() Form.Show(), {"試用版", Nothing, "OK"}, {"確認", Nothing, "OK"})
    End Sub

    ' Runs an action; each answer is {dialog title, text to enter or Nothing, button to press}.
    Public Sub Run(action As Action, ParamArray answers As String()())
        Seen.Clear()
        For Each answer In answers
            Me.Answers.Enqueue(answer)
        Next
        Timer1.Start()
        action()
        Timer1.Stop()
        Assert.Equal(answers.Select(Function(a) a(0)), Seen)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing Then Return
        If Answers.Count = 0 OrElse Answers.Peek()(0) <> dialog.Text Then
            Seen.Add("?" & dialog.Text)
            dialog.DialogResult = DialogResult.Cancel
            Return
        End If
        Dim answer = Answers.Dequeue()
        Seen.Add(answer(0))
        Dim box = Controls(dialog).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList)
        If answer(1) IsNot Nothing Then box.Text = answer(1)
        Dim button = Controls(dialog).OfType(Of Button).FirstOrDefault(Function(c) c.Text = answer(2))
        If button IsNot Nothing Then
            button.PerformClick()
        Else
            ' A button that the dialog lacks: marked as not expected, and the dialog is closed.
            Seen.Add("?" & answer(2))
            dialog.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Shared Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ' A control of the main window by its name.
    Public Function Item(name As String) As Control
        Return Form.Controls.Find(name, True)(0)
    End Function

    ' What a click on a control does.
    Public Sub Click(name As String, ParamArray answers As String()())
        Run(Sub() Invoke(Item(name), "OnClick", EventArgs.Empty), answers)
    End Sub

    Public Shared Sub Invoke(target As Object, method As String, argument As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {argument})
    End Sub

    ' The Excel that the main window drives.
    Public ReadOnly Property Excel As Microsoft.Office.Interop.Excel.Application
        Get
            Return GetType(Form1).GetField("xlApp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
        End Get
    End Property

    ' A workbook with the sheets Sheet1 and Sheet2, opened with Excelを開く.
    Public Sub OpenWorkbook()
        Using book As New ClosedXML.Excel.XLWorkbook()
            book.AddWorksheet("Sheet1").Cell(1, 1).Value = "予定表"
            book.AddWorksheet("Sheet2")
            book.SaveAs(IO.Path.Combine(Folder, "book.xlsx"))
        End Using
        Click("Button7", {"Open", IO.Path.Combine(Folder, "book.xlsx"), "Open"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub
End Class
