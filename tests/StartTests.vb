Imports PendriveReminder

Public Class StartTests
    <Fact>
    Public Sub ShippedConfigHoldsTheDefaultsInTheLayoutTheProgramWritesAndReadsBack()
        ' Starting from the shipped Config.xml means the defaults are read as a first run gets
        ' them.
        File.Copy(Root & "/shipped/Config.xml", Root & "/Config.xml", True)
        Dim shipped = File.ReadAllLines(Root & "/Config.xml")
        Assert.Empty(Answering(DialogResult.OK, Sub() StartForm1()))
        Assert.True(PendriveReminder.My.MyProject.Forms.FormConfig.ChkEnableRecentFiles.Checked)
        Assert.Equal(5, NotificationInterval)
        PendriveReminder.My.MyProject.Forms.FormConfig.GuardaConfig("silent")
        Dim written = File.ReadAllLines(Root & "/Config.xml")
        shipped(4) = "<LastDrive>/</LastDrive>"
        Assert.Equal(shipped, written)

        ' A second start from the rewritten file must raise no box and must name the drive in the
        ' tray tip.
        Dim boxes = Answering(DialogResult.OK, Sub() StartForm1())
        Assert.Empty(boxes)
        Assert.Equal("Pendrive Reminder on Drive /:", PendriveReminder.My.MyProject.Forms.Form1.NotifyIcon1.Text)
    End Sub

    <Fact>
    Public Sub AboutOpensAndItsOkCloses()
        Dim f = StartForm1()
        ' The About window is answered with its own OK button, and Answering records its title.
        Dim opened = Answering(Sub() f.AboutToolStripMenuItem.PerformClick(), Sub(w) CType(w, FrmAbout).BotOK.PerformClick())
        Assert.Equal({"About"}, opened)
    End Sub
End Class
