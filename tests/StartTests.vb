Imports WindowsApplication1

' The start: the trial notice, the main window, the settings kept between starts, and the licence check.
Public Class StartTests
    Implements IDisposable
    ''' <summary>
    ''' Tests the program's start: the trial and confirmation dialogs that Program answers, the main
    ''' window's lists, settings kept in the config file between starts, and the two paths that end
    ''' the process. Each test gets a new Program, whose constructor makes a fresh working folder
    ''' and resets the settings global, and Dispose closes the forms left open. Paths that end the
    ''' process run the exe under mono as a child process, driven by xdotool keystrokes after fixed
    ''' waits.
    ''' </summary>
    Private ReadOnly Program As New Program

    Public Sub Dispose() Implements IDisposable.Dispose
        Program.Dispose()
    End Sub

    <Fact>
    Public Sub FirstStartPassesTheTrialNoticeAndFillsTheMainWindow()
        Program.Start()
        Assert.True(Program.Form.Visible)
        Assert.Equal(4, CType(Program.Item("ComboBox1"), ComboBox).Items.Count)
        Assert.Equal(7, CType(Program.Item("ComboBox4"), ComboBox).Items.Count)
        Assert.Equal("", Program.Item("Label3").Text)
        Assert.True(IO.File.Exists("C:\Schedule Line_ver1.3.config"))
    End Sub

    <Fact>
    Public Sub WhatIsSetInTheWindowIsBackAtTheNextStart()
        Program.Start()
        CType(Program.Item("ComboBox1"), ComboBox).SelectedItem = "点線"
        CType(Program.Item("ComboBox4"), ComboBox).SelectedItem = "二点鎖線"
        CType(Program.Item("CheckBox1"), CheckBox).Checked = False
        CType(Program.Item("CheckBox6"), CheckBox).Checked = True
        ' The click opens the start-month dialog and then the period dialog, in that order; the
        ' values entered are the ones expected back in Label10 and Label9.
        Program.Click("Label10", {"カレンダー開始年月", "2011/3/5", "OK"}, {"カレンダー期間", "3", "OK"})
        Program.Form.Close()

        ' Start without settings writes no config, so what is asserted below can come only from
        ' what this run kept.
        Program.Start()
        Assert.Equal("点線", Program.Item("ComboBox1").Text)
        Assert.Equal("二点鎖線", Program.Item("ComboBox4").Text)
        Assert.False(CType(Program.Item("CheckBox1"), CheckBox).Checked)
        Assert.True(CType(Program.Item("CheckBox6"), CheckBox).Checked)
        Assert.Equal("2011/3/5", Program.Item("Label10").Text)
        Assert.Equal("3", Program.Item("Label9").Text)
    End Sub

    ' The program ends with End here, so it runs as a child process, answered with xdotool's keys.
    Private Function RunProgram(ParamArray keys As String()) As Integer
        Dim start As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe") & """") With {.UseShellExecute = False}
        Using child = Process.Start(start)
            ' The waits are fixed: five seconds for the first window, then three before each key
            ' so its dialog is up.
            Threading.Thread.Sleep(5000)
            For Each key In keys
                Threading.Thread.Sleep(3000)
                Process.Start("xdotool", key).WaitForExit()
            Next
            Dim ended = child.WaitForExit(15000)
            ' A child still running after fifteen seconds is killed before the assert fails, so it
            ' does not outlive the test.
            If Not ended Then child.Kill()
            Assert.True(ended, "the program did not end")
            Return child.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub AnEndedTrialKeepsTheMainWindowFromOpening()
        ' The date is written as an OLE Automation number 31 days back, the same form Start
        ' writes.
        IO.File.WriteAllText("C:\Schedule Line_ver1.3.dat", Now.AddDays(-31).ToOADate() & vbCrLf)
        IO.File.WriteAllText("C:\Schedule Line_ver1.3.config", "<Settings />")
        Assert.Equal(0, RunProgram("key Return"))
    End Sub

    <Fact>
    Public Sub AWrongLicenceKeyIsRefused()
        IO.File.WriteAllText("C:\Schedule Line_ver1.3.config", "<Settings />")
        ' With no .dat file, the typed key and two Returns go to the licence dialogs, and a
        ' refusal must leave no .dat file behind.
        Assert.Equal(0, RunProgram("type wrongkey", "key Return", "key Return"))
        Assert.False(IO.File.Exists("C:\Schedule Line_ver1.3.dat"))
    End Sub
End Class
