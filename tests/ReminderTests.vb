Imports System.Reflection
Imports PendriveReminder

Public Class ReminderTests
    Private Shared Sub ClickBalloon(f As Form1)
        ' Raises the balloon-click event by calling NotifyIcon's protected OnBalloonTipClicked
        ' through reflection.
        GetType(NotifyIcon).GetMethod("OnBalloonTipClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NotifyIcon1, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs Form1's closing handlers with the given reason and an uncancelled args object, then
    ''' returns that object so Cancel can be read.
    ''' </summary>
    Private Shared Function Closing(f As Form1, reason As CloseReason) As FormClosingEventArgs
        Dim e As New FormClosingEventArgs(reason, False)
        GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {e})
        Return e
    End Function

    <Fact>
    Public Sub CountdownHidesToTheTrayReachesTheBalloonAndItsClickNudgesAgain()
        Dim f = StartForm1()
        f.RBut2.Checked = True
        ' A countdown of zero hours and zero minutes falls due at once.
        f.SelHora2.Value = 0 : f.SelMin2.Value = 0
        f.ButOK.Select()
        f.ButOK.PerformClick()
        ' OK hides the form to the tray icon and starts Timer3.
        Assert.False(f.Visible)
        Assert.True(f.NotifyIcon1.Visible)
        Assert.True(f.Timer3.Enabled)
        ' Timer1 stopping is taken as the reminder having been reached, and the balloon click must
        ' start it again.
        Assert.True(WaitFor(Function() Not f.Timer1.Enabled, 3))
        ClickBalloon(f)
        Assert.True(f.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub AlarmAtTheCurrentMinuteReachesTheBalloonAndItsClickNudgesAgain()
        Dim f = StartForm1()
        ' Alarm mode with the time controls left as loaded, which is the current minute.
        f.RBut1.Checked = True
        f.ButOK.Select()
        f.ButOK.PerformClick()
        Assert.True(WaitFor(Function() Not f.Timer1.Enabled, 3))
        ClickBalloon(f)
        Assert.True(f.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub UserCloseHidesToTheTrayAndTheTrayMenuOrADoubleClickBringsItBack()
        Dim f = StartForm1()
        ' A user close only hides the form to the tray and does not dispose it.
        f.Close()
        Assert.False(f.IsDisposed)
        Assert.True(WaitFor(Function() Not f.Visible, 3))
        Assert.True(f.NotifyIcon1.Visible)
        ' Clicks the first tray-menu item through ToolStrip's protected OnItemClicked.
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ContextMenuStrip1, {New ToolStripItemClickedEventArgs(f.ContextMenuStrip1.Items(0))})
        Assert.True(WaitFor(Function() f.Visible AndAlso f.WindowState = FormWindowState.Normal, 3))
        Assert.False(f.NotifyIcon1.Visible)

        f.Close()
        Assert.True(WaitFor(Function() Not f.Visible, 3))
        ' A left double click on the tray icon, raised the same way, must also restore the window.
        GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.True(WaitFor(Function() f.Visible AndAlso f.WindowState = FormWindowState.Normal, 3))
    End Sub

    <Fact>
    Public Sub FileExitClosesTheProgram()
        Dim f = StartForm1()
        f.ExitToolStripMenuItem1.PerformClick()
        ' File > Exit must end the form: it is either disposed or hidden, and it is gone from
        ' OpenForms.
        Assert.True(WaitFor(Function() f.IsDisposed OrElse Not f.Visible, 3))
        Assert.DoesNotContain(f, Application.OpenForms.Cast(Of Form)())
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ShutdownCloseIsCancelledOnlyWithBlockShutdown()
        Dim f = StartForm1()
        ' Whether a shutdown close is cancelled follows the BlockShutdown string, "1" or "0".
        BlockShutdown = "1"
        Assert.True(Closing(f, CloseReason.WindowsShutDown).Cancel)
        BlockShutdown = "0"
        Assert.False(Closing(f, CloseReason.WindowsShutDown).Cancel)
    End Sub
End Class
