Imports System.Text.RegularExpressions

''' <summary>
''' MainForm with the game stand-in: reading the panel, the command lock, the chat post, the
''' bug-report capture, choosing the game and opening the capture folder.
''' </summary>
Public Class GameTests
    Inherits TestBase

    ''' <summary>
    ''' Filled from the output-reading thread of every game window that StartStandIn starts, one
    ''' entry for each state of the game's chat input line as it writes that line to standard
    ''' output.
    ''' </summary>
    Private _chat As New List(Of String)

    ''' <summary>
    ''' Passes the panel arguments straight to the game window, so a call with no arguments draws no
    ''' panel and this helper would then wait until its timeout.
    ''' </summary>
    Private Function OpenMainFormWithReading(ParamArray panel As String()) As MainForm
        StartStandIn(_chat, panel)
        Dim form As MainForm = OpenMainForm()
        ' The status label leaves its placeholder only once the monitor has read a panel from the
        ' game window.
        WaitUntil(Function() form.Label_Status.Text <> "[--:--] ---/---/---")
        Return form
    End Function

    ''' <summary>
    ''' The last case expects 60/79/36 although the panel is drawn from 60, 80 and 37, so the test
    ''' fixes the values the monitor reports for that panel rather than the arguments.
    ''' </summary>
    <Theory>
    <InlineData("工作", "37", "50", "80", "37/50/80")>
    <InlineData("構築", "37", "50", "80", "37/50/80")>
    <InlineData("砲撃", "37", "50", "80", "37/50/80")>
    <InlineData("砲撃自動修復", "60", "80", "37", "60/79/36")>
    Public Sub MonitorReadsEachPanel(panel As String, attack As String, defense As String, durability As String, expected As String)
        Dim form As MainForm = OpenMainFormWithReading(panel, attack, defense, durability)
        Assert.Matches("^\[\d\d:\d\d\] " & expected & "$", form.Label_Status.Text)
        Assert.NotNull(form.PictureBox_Capture.Image)
        Dim values As String() = expected.Split("/"c)
        ' The expected texts are derived from the reading; for 37/50/80 they are "74 /  200",
        ' "24000 /30000", a defense shortage of 200 - 100 = 100 and an endurance shortage of 30000
        ' - 24000 = 6000.
        Assert.Equal(String.Format("{0} /  200", values(0) * 2), form.Label_Attack_Amount.Text)
        Assert.Equal(String.Format("{0} /30000", values(2) * 300), form.Label_Endurance_Amount.Text)
        Assert.Equal(CStr(200 - values(1) * 2), form.Label_Defense_Shortage.Text)
        Assert.Equal(CStr(30000 - values(2) * 300), form.Label_Endurance_Shortage.Text)
        ' The capture button stays off while a panel is read; BugReportCaptureSavesTheGameWindow,
        ' which starts the game with no panel, does click it.
        Assert.False(form.Button_BugReport_Capture.Enabled)
    End Sub

    <Fact>
    Public Sub CommandLockTurnsTheButtonsOffAfterSixtyCounts()
        Dim form As MainForm = OpenMainFormWithReading("工作", "37", "50", "80")
        Assert.True(form.TableLayoutPanel_CopyPaste.Enabled)
        Assert.Equal(Color.FromArgb(255, 255, 255), form.Label_Status.BackColor)
        ' Sets the private lock count and calls the tick handler directly for counts 30 and then
        ' 60, instead of waiting for the timer.
        For Each count As Integer In {30, 60}
            PrivateField(form, "_TimerCountForLock").SetValue(form, count)
            CallPrivate(form, "Timer_CommandLock_Tick", form.Timer_CommandLock, EventArgs.Empty)
        Next
        Assert.False(form.TableLayoutPanel_CopyPaste.Enabled)
        Assert.Equal(Color.FromArgb(128, 128, 255), form.Label_Status.BackColor)
        ' After the lock, a tick at count 30 gives the status label a second shade, (192, 192,
        ' 255).
        PrivateField(form, "_TimerCountForLock").SetValue(form, 30)
        CallPrivate(form, "Timer_CommandLock_Tick", form.Timer_CommandLock, EventArgs.Empty)
        Assert.Equal(Color.FromArgb(192, 192, 255), form.Label_Status.BackColor)
    End Sub

    <Fact>
    Public Sub EachButtonPostsItsCommandAndTheStatusToTheChat()
        Dim form As MainForm = OpenMainFormWithReading("工作", "37", "50", "80")
        For Each button As Button In {form.Button_CopyPaste1, form.Button_CopyPaste2, form.Button_CopyPaste3, form.Button_CopyPaste4}
            button.PerformClick()
            ' Each post is the button's Tag, the status text, a full-width space, the suffix and a
            ' trailing space.
            Dim expected As String = button.Tag & " " & form.Label_Status.Text & "　＠港名とか "
            ' Only the last line written is checked, and it must end with this button's post.
            WaitUntil(Function() _chat.Count > 0 AndAlso _chat.Last().EndsWith(expected))
            Assert.True(form.TableLayoutPanel_CopyPaste.Enabled)
        Next
        ' The fourth post begins with /world followed directly by the bracketed status.
        Assert.StartsWith("/world [", _chat.Last())

        ' With the suffix off, the post ends at the full-width space after the status.
        form.CheckBox_UseSuffix.Checked = False
        form.Button_CopyPaste1.PerformClick()
        WaitUntil(Function() _chat.Last().EndsWith("/world " & form.Label_Status.Text & "　"))
    End Sub

    <Fact>
    Public Sub WithNoGameNothingIsSentAndTheButtonsComeBack()
        ' Processe is Shared and outlives each test, so it is cleared here to have no game at all.
        DOL.LogSender.Processe = Nothing
        Dim form As MainForm = OpenMainForm()
        ' MainFormOpens shows the buttons start disabled, so they are enabled by hand to make the
        ' click possible.
        form.TableLayoutPanel_CopyPaste.Enabled = True
        form.Button_CopyPaste1.PerformClick()
        Assert.True(form.TableLayoutPanel_CopyPaste.Enabled)
        Assert.Null(DOL.LogSender.Processe)
    End Sub

    <Fact>
    Public Sub BugReportCaptureSavesTheGameWindow()
        StartStandIn(_chat)
        Dim form As MainForm = OpenMainForm()
        ' Waits until the form has written to its debug box before capturing.
        WaitUntil(Function() form.TextBox_Debug.Text <> "")
        Dim captureDir As String = IO.Path.Combine(ExeDir, "Capture")
        Dim before As String() = IO.Directory.GetFiles(captureDir)
        form.Button_BugReport_Capture.PerformClick()
        ' Single fails unless the click added exactly one file to the folder.
        Dim saved As String = IO.Directory.GetFiles(captureDir).Except(before).Single()
        Dim screen As Size = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size
        ' The name is 8 digits, an underscore, 9 digits, then _window_ and the window's size; on a
        ' 1920 by 1080 screen it ends _window_1920x1080.png.
        Assert.Matches("^\d{8}_\d{9}_window_" & screen.Width & "x" & screen.Height & "\.png$", IO.Path.GetFileName(saved))
        Using image As Image = Image.FromFile(saved)
            ' The game window covers the whole primary screen, so the saved image has the screen's
            ' size.
            Assert.Equal(screen, image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub TheDialogChoosesTheGameAndDropsOneThatExits()
        ' StartStandIn sleeps a second after each start, so the two processes have different start
        ' times and older sorts first.
        Dim older As Process = StartStandIn(_chat)
        Dim newer As Process = StartStandIn(_chat)
        Dim form As MainForm = OpenMainForm()
        ' On opening, the form chooses the oldest game process.
        Assert.Equal(older.Id, form.UC_ProcessSelector1.Process.Id)

        ChooseInDialog(form, Sub(dialog)
                                 ' Each stand-in's window is the whole screen, so its box spans the whole map.
                                 WaitUntil(Function() dialog.FlowLayoutPanel_ProcessButton.Controls.Count = 2 AndAlso dialog.Panel_Screen.Controls.Count = 2 AndAlso
                                               dialog.Panel_Screen.Controls.Cast(Of Control).All(Function(box) box.Width >= dialog.Panel_Screen.Width - 1))
                                 ' The buttons are numbered by start order, oldest first.
                                 Assert.Equal({"1", "2"}, dialog.FlowLayoutPanel_ProcessButton.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                 Assert.Equal(CStr(older.Id), dialog.Label_ProcessId.Text)
                                 ' Picking the second button and pressing OK makes the newer
                                 ' process the choice.
                                 CType(dialog.FlowLayoutPanel_ProcessButton.Controls(1), Button).PerformClick()
                                 dialog.OK_Button.PerformClick()
                             End Sub)
        Assert.Equal(newer.Id, form.UC_ProcessSelector1.Process.Id)
        Assert.Equal(CStr(newer.Id), form.UC_ProcessSelector1.Button_Process.Text)
        Assert.True(form.Timer_Capture.Enabled)

        ' Killing the older game while the dialog is open drops its button, and the remaining one
        ' keeps its number 2.
        ChooseInDialog(form, Sub(dialog)
                                 older.Kill()
                                 WaitUntil(Function() dialog.FlowLayoutPanel_ProcessButton.Controls.Count = 1)
                                 Assert.Equal("2", dialog.FlowLayoutPanel_ProcessButton.Controls(0).Text)
                                 dialog.Cancel_Button.PerformClick()
                             End Sub)
        ' Cancel leaves the earlier choice as it was.
        Assert.Equal(newer.Id, form.UC_ProcessSelector1.Process.Id)
    End Sub

    ''' <summary>
    ''' Clicks the selector's button and runs use on the dialog it opens.
    ''' </summary>
    Private Sub ChooseInDialog(form As MainForm, use As Action(Of ProcessSelectDialog))
        ' ShowDialog inside PerformClick runs its own message loop, so the work on the dialog is
        ' done from a timer that ticks inside that loop.
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Stopped at once, so use runs only once.
                                   timer.Stop()
                                   ' Single fails unless exactly one ProcessSelectDialog is open.
                                   Dim dialog As ProcessSelectDialog = Application.OpenForms.OfType(Of ProcessSelectDialog).Single()
                                   Try
                                       use(dialog)
                                   Catch ex As Exception
                                       ' An exception in the tick would go to the message loop, so
                                       ' it is kept, the dialog is closed to let ShowDialog
                                       ' return, and it is thrown again after the click.
                                       failure = ex
                                       dialog.Close()
                                   End Try
                               End Sub
        timer.Start()
        ' Returns only when the dialog closes; on success use must close it itself with OK or
        ' Cancel.
        form.UC_ProcessSelector1.Button_Process.PerformClick()
        If failure IsNot Nothing Then Throw failure
    End Sub

    <Fact>
    Public Sub FolderOpenHandsTheCaptureFolderToTheDesktopOpener()
        ' A fresh folder holds an xdg-open script that writes its first argument to opened.txt.
        Dim binDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "opener-" & Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(binDir)
        Dim record As String = IO.Path.Combine(binDir, "opened.txt")
        IO.File.WriteAllText(IO.Path.Combine(binDir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & record & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(binDir, "xdg-open")).WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        ' Puts the script ahead of every other xdg-open on PATH; the Finally block puts PATH back
        ' and deletes the folder.
        Environment.SetEnvironmentVariable("PATH", binDir & ":" & path)
        Try
            Dim form As MainForm = OpenMainForm()
            form.Button_BugReport_FolderOpen.PerformClick()
            ' The opener runs as a separate process, so the test waits for the record to be
            ' written.
            WaitUntil(Function() IO.File.Exists(record) AndAlso IO.File.ReadAllText(record) <> "")
            ' Trim removes the line end that echo writes.
            Assert.Equal(IO.Path.Combine(ExeDir, "Capture"), IO.File.ReadAllText(record).Trim())
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
            IO.Directory.Delete(binDir, True)
        End Try
    End Sub

End Class
