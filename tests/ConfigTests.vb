Imports PendriveReminder

Public Class ConfigTests
    <Fact>
    Public Sub IntervalChangedInTheDialogIsSavedWithItsMessageAndCloseCloses()
        StartForm1()
        Dim c = PendriveReminder.My.MyProject.Forms.FormConfig
        c.Show()
        ' The dialog should show the start-of-run values that StartForm1 sets: interval 5, with
        ' shutdown blocking and recent files both on.
        Assert.Equal(5D, c.SelMin1.Value)
        Assert.True(c.ChKBlockShutdown.Checked)
        Assert.True(c.ChkEnableRecentFiles.Checked)
        ' One step up takes the interval from 5 to 6, and 6 is the value the saved Config.xml must
        ' then hold.
        c.SelMin1.UpButton()
        ' Saving opens exactly one message box. Answering records its text and closes it with OK,
        ' so PerformClick can return.
        Dim boxes = Answering(DialogResult.OK, Sub() c.BotGuardaConfig.PerformClick())
        Assert.StartsWith("Changes will applied next time", Assert.Single(boxes))
        Assert.Contains("<NotificationInterval>6</NotificationInterval>", File.ReadAllLines(Root & "/Config.xml"))
        c.BotoCancela.PerformClick()
        Assert.False(c.Visible)
    End Sub

    <Fact>
    Public Sub OlderConfigIsUpgradedOnStartWithItsTwoMessages()
        ' Keeps only the first ten lines, marks them version 1.0 with a non-default interval of 9,
        ' and closes the root element, so the start meets an older, shorter file.
        Dim lines = File.ReadAllLines(Root & "/Config.xml").Take(10).ToArray()
        lines(3) = "<Version>1.0</Version>"
        lines(5) = "<NotificationInterval>9</NotificationInterval>"
        File.WriteAllLines(Root & "/Config.xml", lines.Concat({"</Parameters>"}))
        Dim boxes = Answering(DialogResult.OK, Sub() StartForm1())
        Assert.Equal({"Going to UpdateModule: Updating Config.xml...", "Config file successfully updated from version 1.0 to 1.1"}, boxes)
        Dim upgraded = File.ReadAllLines(Root & "/Config.xml")
        Assert.Equal("<Version>1.1</Version>", upgraded(3))
        Assert.Equal("<NotificationInterval>9</NotificationInterval>", upgraded(5))
        ' The upgrade keeps the user's interval 9 but writes the longer layout, whose line at
        ' index 19 is the empty App10 entry.
        Assert.Equal("<App10></App10>", upgraded(19))
    End Sub

    <Fact>
    Public Sub AutorunAsksThenWritesStickRelativePathsAtTheRoot()
        StartForm1()
        Dim c = PendriveReminder.My.MyProject.Forms.FormConfig
        ' Deleting Autorun.inf first means the check reads only what this click writes.
        File.Delete(Root & "/Autorun.inf")
        c.Show()
        Dim boxes = Answering(DialogResult.OK, Sub() c.ButAutorun.PerformClick())
        Assert.Equal({"This will overwrite existing autorun.inf on the drive /:", "Autorun succesfully installed!"}, boxes)
        Dim inf = File.ReadAllLines(Root & "/Autorun.inf")
        ' The entries start with a backslash and no drive, so they resolve from the root of
        ' whichever drive holds the file.
        Assert.Contains("Icon= \PendriveReminder.exe,0", inf)
        Assert.Contains("shellexecute= \PendriveReminder.exe", inf)
    End Sub

    <Fact>
    Public Sub DriveInfoNamesTheStickWithItsSizesAndRefreshRescans()
        StartForm1()
        Dim stick = New DriveInfo("/:\")
        Dim d = PendriveReminder.My.MyProject.Forms.FormDriveInfo
        Dim text = d.TxtDriveInfo.Text.Split({Environment.NewLine}, StringSplitOptions.None)
        Assert.Equal("Drive: /:\", text(0))
        ' The text shows sizes in MB, TotalSize / 1048576 truncated by Int; for example,
        ' 8,000,000,000 bytes gives 7629 MB.
        Assert.StartsWith("Size: " & Int(stick.TotalSize / 1048576) & " MB.(", text(4))
        Assert.StartsWith("Free Space: ", text(6))
        ' EspaiTotalMB keeps the quotient untruncated.
        Assert.Equal(stick.TotalSize / 1048576, EspaiTotalMB)
        ' Clearing the text first shows that Refresh rebuilds it rather than leaving the load-time
        ' text in place.
        d.TxtDriveInfo.Text = ""
        d.Show()
        d.ButRefresh.PerformClick()
        Assert.StartsWith("Drive: /:\", d.TxtDriveInfo.Text)
        d.BotOK.PerformClick()
    End Sub
End Class
