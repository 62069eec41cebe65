Imports PendriveReminder

Public Class StartTests
    <Fact>
    Public Sub MainFormLoadsFromConfigTheProgramWroteAndNamesItsDrive()
        PendriveReminder.My.MyProject.Forms.FormConfig.GuardaConfig("silent")
        Dim boxes = Answering(DialogResult.OK, Sub() StartForm1())
        Assert.Empty(boxes)
        Assert.Equal("Pendrive Reminder on Drive /:", PendriveReminder.My.MyProject.Forms.Form1.NotifyIcon1.Text)
    End Sub

    <Fact>
    Public Sub AboutOpensAndItsOkCloses()
        Dim f = StartForm1()
        Dim opened = Answering(Sub() f.AboutToolStripMenuItem.PerformClick(), Sub(w) CType(w, FrmAbout).BotOK.PerformClick())
        Assert.Equal({"About"}, opened)
    End Sub
End Class
