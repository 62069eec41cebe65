' A settings dialog that loads shared global values into its controls, lets the user change some
' of them, and writes them to Config.xml next to the executable. The block-shutdown check box and
' the interval selector write to their globals as soon as they change. GuardaConfig later saves
' those live globals, but it reads the recent-files flag straight from its check box.
' GuardaPathsXML writes Shortcuts.xml from the shortcut globals, and ButAutorun writes an autorun
' file to the root of the drive in Drive.
Imports System.IO
Public Class FormConfig

    Private Sub FormConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only 25, 50 and 75 are matched; any other MaxAccessos value leaves the radio buttons as
        ' they are.
        Select Case MaxAccessos

            Case 25 : RB25.Checked = True
            Case 50 : RB50.Checked = True
            Case 75 : RB75.Checked = True

        End Select

        ' Only the value 1 counts as enabled; 0, 2 or any other value disables all three radio
        ' buttons.
        If EnableRecent = 1 Then
            ChkEnableRecentFiles.Checked = True
            RB25.Enabled = True
            RB50.Enabled = True
            RB75.Enabled = True
        Else
            ChkEnableRecentFiles.Checked = False
            RB25.Enabled = False

            RB50.Enabled = False
            RB75.Enabled = False

        End If

        If BlockShutdown = 1 Then

            ChKBlockShutdown.Checked = True

        Else
            ChKBlockShutdown.Checked = False
        End If


        ' The assignment throws if NotificationInterval lies outside the selector's
        ' Minimum..Maximum range.
        SelMin1.Value = NotificationInterval


    End Sub


    ''' <summary>
    ''' Rewrites the whole file on each call, since append is False. Mode "silent" skips the
    ''' confirmation box, and any other string shows it. Values are concatenated into the elements
    ''' exactly as they are held.
    ''' </summary>
    Sub GuardaConfig(Optional ByVal Mode As String = "normal")
        Dim objWriter As System.IO.StreamWriter = Nothing
        Dim Failed As Boolean = False

        Try

            objWriter = New System.IO.StreamWriter((My.Application.Info.DirectoryPath & "\Config.xml"), False)
            objWriter.WriteLine("<?xml version=""1.0"" encoding=""utf-8"" ?>")
            objWriter.WriteLine("<Parameters>")
            objWriter.WriteLine("<DocName>Config</DocName>")
            objWriter.WriteLine("<Version>1.1</Version>")
            objWriter.WriteLine("<LastDrive>" & Drive & "</LastDrive>")
            objWriter.WriteLine("<NotificationInterval>" & NotificationInterval & "</NotificationInterval>")
            objWriter.WriteLine("<BlockShutdown>" & BlockShutdown & "</BlockShutdown>")

            ' The saved flag comes from the check box rather than the EnableRecent global, because
            ' the click handler only ever sets that global to 0.
            If ChkEnableRecentFiles.Checked = True Then
                objWriter.WriteLine("<EnableRecent>" & 1 & "</EnableRecent>")
            Else
                objWriter.WriteLine("<EnableRecent>" & 0 & "</EnableRecent>")
            End If


            ' Always writes 25, whichever radio button is selected and whatever MaxAccessos holds.
            objWriter.WriteLine("<RecentItems>" & 25 & "</RecentItems>")


            objWriter.WriteLine("<Language>" & Language & "</Language>")

            ' Each AppN element gets the button Tag minus its first two characters, so a Tag
            ' "XYabc" saves "abc". A Tag of Nothing or an empty string compares equal to Nothing
            ' and gives an empty element.
            If Form1.Button1.Tag <> Nothing Then
                objWriter.WriteLine("<App1>" & Mid(Form1.Button1.Tag, 3) & "</App1>")
            Else
                objWriter.WriteLine("<App1></App1>")
            End If

            If Form1.Button2.Tag <> Nothing Then
                objWriter.WriteLine("<App2>" & Mid(Form1.Button2.Tag, 3) & "</App2>")
            Else
                objWriter.WriteLine("<App2></App2>")
            End If

            If Form1.Button3.Tag <> Nothing Then
                objWriter.WriteLine("<App3>" & Mid(Form1.Button3.Tag, 3) & "</App3>")
            Else
                objWriter.WriteLine("<App3></App3>")
            End If

            If Form1.Button4.Tag <> Nothing Then
                objWriter.WriteLine("<App4>" & Mid(Form1.Button4.Tag, 3) & "</App4>")
            Else
                objWriter.WriteLine("<App4></App4>")
            End If

            If Form1.Button5.Tag <> Nothing Then
                objWriter.WriteLine("<App5>" & Mid(Form1.Button5.Tag, 3) & "</App5>")
            Else
                objWriter.WriteLine("<App5></App5>")
            End If

            If Form1.Button6.Tag <> Nothing Then
                objWriter.WriteLine("<App6>" & Mid(Form1.Button6.Tag, 3) & "</App6>")
            Else
                objWriter.WriteLine("<App6></App6>")
            End If
            If Form1.Button7.Tag <> Nothing Then
                objWriter.WriteLine("<App7>" & Mid(Form1.Button7.Tag, 3) & "</App7>")
            Else
                objWriter.WriteLine("<App7></App7>")
            End If
            If Form1.Button8.Tag <> Nothing Then
                objWriter.WriteLine("<App8>" & Mid(Form1.Button8.Tag, 3) & "</App8>")
            Else
                objWriter.WriteLine("<App8></App8>")
            End If

            If Form1.Button9.Tag <> Nothing Then
                objWriter.WriteLine("<App9>" & Mid(Form1.Button9.Tag, 3) & "</App9>")
            Else
                objWriter.WriteLine("<App9></App9>")
            End If

            If Form1.Button10.Tag <> Nothing Then
                objWriter.WriteLine("<App10>" & Mid(Form1.Button10.Tag, 3) & "</App10>")
            Else
                objWriter.WriteLine("<App10></App10>")

            End If

            objWriter.WriteLine("</Parameters>")
            ' The writer is flushed before the attributes are reset to Normal, which clears
            ' attributes such as read-only or hidden, and it is closed afterwards.
            objWriter.Flush()
            IO.File.SetAttributes(My.Application.Info.DirectoryPath & "\Config.xml", IO.FileAttributes.Normal)
            objWriter.Close()


        Catch
            Failed = True
            MsgBox("Error: " & Err.Description)

        End Try

        ' After an error has been shown, the success message is skipped in both modes.
        If Failed Then Return

        If Mode = "silent" Then Return

        MsgBox("Changes will applied next time you run " & Application.ProductName & ".", MsgBoxStyle.OkOnly, Application.ProductName)
    End Sub


    ''' <summary>
    ''' Writes the first ContGlobal entries of ShortcutsGlobal as flat sibling pairs with 1-based
    ''' ids. For ContGlobal = 2 the output is Id 1, ShortcutsGlobal(0), Id 2, ShortcutsGlobal(1).
    ''' When ContGlobal is 0, only the empty Paths element is written.
    ''' </summary>
    Sub GuardaPathsXML()
        Dim objwriter1 As System.IO.StreamWriter = Nothing
        Try
            objwriter1 = New System.IO.StreamWriter((My.Application.Info.DirectoryPath & "\Shortcuts.xml"), False)
            objwriter1.WriteLine("<?xml version=""1.0"" encoding=""utf-8"" ?>")
            objwriter1.WriteLine("<Paths>")

            For Counter As Integer = 0 To ContGlobal - 1
                objwriter1.WriteLine("<Id>" & Counter + 1 & "</Id>")
                objwriter1.WriteLine("<Path>" & ShortcutsGlobal(Counter) & "</Path>")
            Next
            objwriter1.WriteLine("</Paths>")
            objwriter1.Flush()
            IO.File.SetAttributes(My.Application.Info.DirectoryPath & "\Shortcuts.xml", IO.FileAttributes.Normal)
            objwriter1.Close()
        Catch
            MsgBox("Error: " & Err.Description)
        End Try
    End Sub

    Private Sub ButAutorun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAutorun.Click
        ' Drops the drive letter and colon, so "E:\Tools" becomes "\Tools" and the Icon and
        ' shellexecute paths resolve from the root of whichever drive holds the file.
        Dim PathDir As String = Mid(My.Application.Info.DirectoryPath, 3)
        Dim Res As MsgBoxResult

        Res = MsgBox("This will overwrite existing autorun.inf on the drive " & Drive & ":", MsgBoxStyle.OkCancel, Application.ProductName)

        ' The box offers only OK and Cancel, so any result other than Cancel goes on to write the
        ' file.
        If Res = MsgBoxResult.Cancel Then Exit Sub


        ' A failed delete is ignored here, and any real problem is reported by the write below.
        Try
            IO.File.Delete(Drive & ":\Autorun.inf")
        Catch Ex As Exception
        End Try

        Try

            Dim objWriter As New System.IO.StreamWriter(Drive & ":\Autorun.inf", False)

            ' The file has an autorun section that gives the action text, the icon from resource
            ' index 0 and the executable to launch, followed by an informational section.
            Dim contenidoautorun As String = "[AuToRuN]" & vbNewLine & _
                                             "Action= Run Pendrive Reminder" & vbNewLine & _
                                             "Icon= " & PathDir & "\PendriveReminder.exe,0"

            contenidoautorun = contenidoautorun & vbNewLine & "shellexecute= " & PathDir & "\PendriveReminder.exe"
            contenidoautorun = contenidoautorun & vbNewLine & "[Pendrive Reminder]" & vbNewLine & "Info= This file was created by Pendrive Reminder"
            objWriter.WriteLine(contenidoautorun)
            objWriter.Flush()
            objWriter.Close()
            ' The file is hidden only after it is closed. If any step fails, the error is shown
            ' instead of the success message.
            File.SetAttributes(Drive & ":\Autorun.inf", FileAttributes.Hidden)
            MsgBox("Autorun succesfully installed!", MsgBoxStyle.OkOnly, Application.ProductName)

        Catch
            MsgBox("Error: " & Err.Description)
        End Try
    End Sub





    ''' <summary>
    ''' Calls the default mode, so the user sees the confirmation message.
    ''' </summary>
    Private Sub BotGuardaConfig_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotGuardaConfig.Click
        GuardaConfig()

    End Sub

    ''' <summary>
    ''' The three radio handlers are empty, so the selected count is never stored by this form.
    ''' </summary>
    Private Sub RB50_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB50.CheckedChanged

    End Sub

    Private Sub RB25_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB25.CheckedChanged

    End Sub

    Private Sub RB75_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB75.CheckedChanged

    End Sub

    ''' <summary>
    ''' The interval global changes whenever the value changes in the open dialog: arrow clicks
    ''' and arrow keys. The designer's value, set while the form is built, is not taken.
    ''' </summary>
    Private Sub SelMin1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelMin1.ValueChanged
        If Me.Visible Then NotificationInterval = Convert.ToInt32(SelMin1.Value)
    End Sub

    ''' <summary>
    ''' Checking the box enables only RB25 and leaves EnableRecent unchanged. Unchecking disables
    ''' only RB25 and sets EnableRecent to 0.
    ''' </summary>
    Private Sub ChkEnableRecentFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkEnableRecentFiles.Click

        If ChkEnableRecentFiles.Checked = True Then

            RB25.Enabled = True
        Else
            RB25.Enabled = False
            EnableRecent = 0
        End If
    End Sub

    ''' <summary>
    ''' Updates the global at once, so the new value stays in memory even if the dialog is then
    ''' cancelled. It reaches the disk only when GuardaConfig runs.
    ''' </summary>
    Private Sub ChKBlockShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChKBlockShutdown.Click

        If ChKBlockShutdown.Checked = True Then
            BlockShutdown = 1
        Else
            BlockShutdown = 0
        End If


    End Sub

    ''' <summary>
    ''' Closes without saving. Globals already changed by the check box and the interval selector
    ''' keep their new values in memory, and Config.xml is left untouched.
    ''' </summary>
    Private Sub BotoCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotoCancela.Click
        Me.Close()
    End Sub
End Class
