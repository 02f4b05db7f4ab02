''' <summary>
''' The start, MainForm behind the expiry check, its settings and the process it selects.
''' </summary>
Public Class StartTests
    Inherits TestBase

    <Fact>
    Public Sub MainRefusesToStartAfterTheExpiryMonth()
        ' The timer ticks inside Main's message loop, takes the first open form, which is the
        ' refusal message, and closes it so Main returns.
        Dim shown As Form = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   shown = Application.OpenForms(0)
                                   shown.Close()
                               End Sub
        timer.Start()
        Main.Main()
        Assert.Equal("DOLようかん ver0.2.0", shown.Text)
        ' The message text is read from the shown form's private field msgbox_text.
        Assert.Equal("使用期限[2016/03]を過ぎているため、起動できません。", PrivateField(shown, "msgbox_text").GetValue(shown))
        ' No form is left open, so MainForm was never shown.
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub MainFormOpens()
        Dim captureDir As String = IO.Path.Combine(ExeDir, "Capture")
        ' The Capture folder is removed first, so the next assertion shows that opening the form
        ' creates it.
        If IO.Directory.Exists(captureDir) Then IO.Directory.Delete(captureDir, True)
        Dim form As MainForm = OpenMainForm()
        Assert.Equal("DOLようかん ver0.2.0", form.Text)
        Assert.True(IO.Directory.Exists(captureDir))
        Assert.False(form.TableLayoutPanel_CopyPaste.Enabled)
        ' 102 by 6 is the same size as the columns 0 to 101 and rows 0 to 5 that
        ' GameWindow.DrawPanel reads from its own template.
        Assert.Equal(New Size(102, 6), CType(PrivateField(form, "_YousaiStatus_Kouchiku").GetValue(form), Bitmap).Size)
        Assert.NotNull(PrivateField(form, "_YousaiStatus_Hougeki").GetValue(form))
        Assert.Equal(Color.FromArgb(200, 0, 0), PrivateField(form, "_YousaiStatus_Compare_DamageColor").GetValue(form))
    End Sub

    <Fact>
    Public Sub SettingsAndPlaceComeBackFromTheIniFile()
        ' TestBase deletes the .ini file before each test, so these are the defaults.
        Dim form As MainForm = OpenMainForm()
        Assert.True(form.CheckBox_TopMost.Checked)
        Assert.True(form.TopMost)
        Assert.True(form.CheckBox_UseSuffix.Checked)
        Assert.Equal("＠港名とか", form.TextBox_Suffix.Text)

        form.CheckBox_TopMost.Checked = False
        form.CheckBox_UseSuffix.Checked = False
        ' The suffix is typed while its box is the active control, and focus then moves away, as a
        ' user's edit would.
        form.ActiveControl = form.TextBox_Suffix
        form.TextBox_Suffix.Text = "＠リスボン"
        form.ActiveControl = form.CheckBox_TopMost
        form.Location = New Point(123, 145)
        ' Closing writes the settings and place that the second OpenMainForm reads back.
        form.Close()

        form = OpenMainForm()
        Assert.False(form.CheckBox_TopMost.Checked)
        Assert.False(form.TopMost)
        Assert.False(form.CheckBox_UseSuffix.Checked)
        ' With the suffix off, its text box is disabled.
        Assert.False(form.TextBox_Suffix.Enabled)
        Assert.Equal("＠リスボン", form.TextBox_Suffix.Text)
        Assert.Equal(New Point(123, 145), form.Location)
    End Sub

    <Fact>
    Public Sub SelectingWithNoGameRunningStopsTheCapture()
        Dim form As MainForm = OpenMainForm()
        form.Timer_Capture.Start()
        ' With no game running, the list of processes is empty, so index 0 gives Nothing, and
        ' ProcessSelected is raised with Nothing.
        form.UC_ProcessSelector1.SelectProcess(0)
        Assert.Null(form.UC_ProcessSelector1.Process)
        Assert.False(form.Timer_Capture.Enabled)
    End Sub

End Class
