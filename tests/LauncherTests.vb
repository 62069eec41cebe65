Imports System.Reflection
Imports PendriveReminder

Public Class LauncherTests
    ''' <summary>Answers the launcher's file dialog with path, and any message box with OK.</summary>
    Private Shared Function Pick(f As Form1, path As String) As Action(Of Form)
        Return Sub(w)
                   ' Message boxes are recognised by their Mono type name and only get OK. Any
                   ' other window is taken to be the open-file dialog.
                   If w.GetType().Name = "MessageBoxForm" Then w.DialogResult = DialogResult.OK : Return
                   ' The dialog's file-name box and Open button are private fields of FileDialog,
                   ' read by reflection from OFD1. Typing the path and pressing Open answers the
                   ' dialog as a user would.
                   Dim part = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.OFD1)
                   CType(part("fileNameComboBox"), ComboBox).Text = path
                   CType(part("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Private Shared Function Tool(name As String) As String
        Dim path = Root & "/apps/" & name
        Directory.CreateDirectory(Root & "/apps")
        ' The script only touches path.ran, so that marker file appearing shows the launcher
        ' really started it. Deleting any old marker first makes only this run count.
        File.WriteAllText(path, "#!/bin/sh" & vbLf & "touch """ & path & ".ran""" & vbLf)
        File.Delete(path & ".ran")
        ' Waits for chmod, so the script is executable before any test runs it.
        Shell("chmod +x """ & path & """", AppWinStyle.Hide, True)
        Return path
    End Function

    ''' <summary>The program started, with its Launcher tab open.</summary>
    Private Shared Function Launcher() As Form1
        Dim f = StartForm1()
        f.TabControl1.SelectedTab = f.TabPage2
        Return f
    End Function

    <Fact>
    Public Sub ButtonSetOnTheStickStartsItsFileIsSavedComesBackAndDeleteModeClearsIt()
        Dim path = Tool("tool.sh")
        Dim f = Launcher()
        Answering(Sub() f.Button1.PerformClick(), Pick(f, path))
        ' The chosen path is kept in the button's Tag.
        Assert.Equal(path, f.Button1.Tag)
        f.ButGuardaConfigButons.PerformClick()
        Dim saved = File.ReadAllLines(Root & "/Config.xml")
        ' The entry is saved as the part of the path after Root, with no drive part.
        Assert.Contains("<App1>/apps/tool.sh</App1>", saved)
        Assert.Contains("<EnableRecent>1</EnableRecent>", saved)

        ' A fresh start must read the path back into Tag and leave the button's text empty.
        f = Launcher()
        Assert.Equal(path, f.Button1.Tag)
        Assert.Equal("", f.Button1.Text)
        f.Button1.PerformClick()
        ' Clicking runs the script, and WaitFor pumps events for up to five seconds until its
        ' marker shows up.
        Assert.True(WaitFor(Function() File.Exists(path & ".ran"), 5))

        ' ButTreure switches to delete mode, so the next click clears Button1 to "?" and drops its
        ' Tag instead of starting it. Saving then puts ModeAppLauncher back to normal.
        f.ButTreure.PerformClick()
        f.Button1.PerformClick()
        Assert.Equal("?", f.Button1.Text)
        Assert.Null(f.Button1.Tag)
        f.ButGuardaConfigButons.PerformClick()
        Assert.Equal("normal", f.ModeAppLauncher)
        Assert.Contains("<App1></App1>", File.ReadAllLines(Root & "/Config.xml"))
    End Sub

    <Fact>
    Public Sub FileOffTheStickIsRefused()
        ' A temporary file lies off the stick, so the launcher must refuse it and leave the button
        ' unset.
        Dim elsewhere = IO.Path.GetTempFileName()
        Dim f = Launcher()
        Dim boxes = Answering(Sub() f.Button2.PerformClick(), Pick(f, elsewhere))
        ' The last box is checked because Answering also records the file dialog it answered.
        Assert.Equal("The file must be in the drive /:\", boxes.Last())
        Assert.Equal("?", f.Button2.Text)
        Assert.Null(f.Button2.Tag)
    End Sub

    <Fact>
    Public Sub SavedFileThatIsGoneIsReportedItsButtonResetAndConfigSavedAgain()
        Dim path = Tool("gone.sh")
        Dim f = Launcher()
        ' Tag is set directly and saved, and then the file is removed, so the next start finds a
        ' stored entry whose file is gone.
        f.Button3.Tag = path
        f.ButGuardaConfigButons.PerformClick()
        File.Delete(path)
        Dim boxes = Answering(DialogResult.OK, Sub() StartForm1())
        Assert.StartsWith("Unable to find the file: " & path, Assert.Single(boxes))
        ' That start leaves ErrorEnBotoApp set, resets the button and writes the cleared entry
        ' back to Config.xml.
        Assert.True(ErrorEnBotoApp)
        Assert.Equal("?", PendriveReminder.My.MyProject.Forms.Form1.Button3.Text)
        Assert.Contains("<App3></App3>", File.ReadAllLines(Root & "/Config.xml"))
    End Sub
End Class
