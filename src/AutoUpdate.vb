Imports System.Net
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

Public Class AutoUpdate


    Public Function CheckUpdateAndMaybeStartIt(ByRef CommandLine As String) As Boolean
        Const controlText As String = "&**#@!" 'nonimaginable text to split main program and auto-updater original orders
        Const infoFile As String = "update.dat" 'the name of the updateinfo file in the other side

        Dim OriginalLink As String        'the link of the repository in WWW for the auto-updater program
        Dim OriginalAutoUpdateLink As String        'the link of the repository in WWW for the auto-updater info file

        Dim controlText2 As String

        OriginalLink = "http://www.updates.example/Arxius/Autoupdate/Agent"
        OriginalAutoUpdateLink = "http://www.updates.example/Arxius/Autoupdate/PendriveReminder/"

        CommandLine = Replace(Microsoft.VisualBasic.Command(), controlText, "") 'get the command line, removing the String we put
        If InStr(Microsoft.VisualBasic.Command, controlText) > 0 Then ' this can only mean one thing, we got the control Strings in the command line! So we are running after a successful update.
            Try 'at this point we can safely delete the auto-updater if it's sitting there...
                File.Delete(Application.StartupPath & "\" & "Autoupdate.exe")
            Catch ex As Exception
            End Try
            MsgBox("The program is up to date.")
            CheckUpdateAndMaybeStartIt = False
            Exit Function 'exiting with 'false' means: "Don't update, the program is up to date!"
        End If

        Dim there_be_troubles As Boolean = False
        Dim UpdateStatus As StreamReader
        Dim filecontents As String

        Try 'now let's check the autoupdate status. Connect to WEB
            Dim client As New WebClient
            UpdateStatus = New StreamReader(client.OpenRead(OriginalAutoUpdateLink & infoFile))
            filecontents = UpdateStatus.ReadToEnd
            UpdateStatus.Close()
            If Not filecontents = "" Then ' if we actually got something...
                Dim autoupdatedata As String() 'this will hold the splitted text
                autoupdatedata = Split(filecontents, "|")
                'at this point, we have the info file downloaded, lets read what version is the current setup
                Dim newVersion As Version = Nothing
                Dim isNewer As Boolean
                If Version.TryParse(autoupdatedata(0), newVersion) Then
                    isNewer = newVersion > New Version(Application.ProductVersion)
                Else
                    isNewer = autoupdatedata(0) > Application.ProductVersion
                End If
                If isNewer Then
                    'oportunity to upgrade here
                    Dim result As MsgBoxResult
                    result = MsgBox("A newer version of the program is avalaible, would you like to let the AutoUpdater Agent to start downloading?", MsgBoxStyle.YesNo, "New version avalaible")
                    If result = MsgBoxResult.No Then
                        there_be_troubles = False
                        CheckUpdateAndMaybeStartIt = there_be_troubles
                        Exit Function
                    End If
                    'In commandline we store first the name of the current program
                    'with control Strings inbetween, and the program's original commandline options.
                    'With Application.ExecutablePath we know the previous name of the application!
                    controlText2 = Application.ExecutablePath & "|" & OriginalAutoUpdateLink & "|" & autoupdatedata(1) & "|" & controlText & "|" & Microsoft.VisualBasic.Command()
                    client.DownloadFile(OriginalLink & "/Autoupdate.exe", Application.StartupPath & "\Autoupdate.exe")
                    Diagnostics.Process.Start(Application.StartupPath & "\Autoupdate.exe", controlText2)
                    there_be_troubles = True
                Else
                    MsgBox("The program is up to date.")
                End If
            End If

        Catch ex As Exception
            there_be_troubles = True
            MsgBox("There has been a problem running the AutoUpdater Agent." + Chr(13) + "Please Contact support." + Chr(13) + ex.Message, MsgBoxStyle.Critical)
        End Try
        Return there_be_troubles
    End Function
End Class
