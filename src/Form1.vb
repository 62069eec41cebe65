' Runs a tray form that reminds the user to remove the removable drive it was started from. The
' drive letter is the first character of the executable path and is kept in Drive. Load reads
' Config.xml by fixed line positions to restore the settings and up to ten launcher buttons. With
' recent files enabled, it then merges saved entries from Shortcuts.xml with .lnk shortcuts in the
' user's Recent folder that point onto the drive, builds the tray menu and saves the list again.
' The entries live in ShortcutsGlobal, with ContGlobal as both their count and the next free slot,
' shared by the loading, scanning, duplicate-check, shifting and menu methods. Timer1 raises the
' alarm, countdown or repeat balloon chosen through Mode, Timer2 exits once the drive root
' disappears and scrolls the title, and Timer3, first enabled by OK, polls the Recent folder.
Imports System.IO
Imports System.Array
Imports System.Security.Permissions
Public Class Form1
    ''' <summary>
    ''' Windows message sent when the session is about to end (shutdown, reboot or log off); WndProc
    ''' compares every incoming message against it.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11
    ''' <summary>
    ''' Set by AfegirApp to the file picked in the dialog; CarregaConfig declares its own local
    ''' Ruta, which hides this field inside that method.
    ''' </summary>
    Public Ruta As String
    ''' <summary>
    ''' "normal" makes a launcher button launch its file or ask for one; any other value, which
    ''' ButTreure sets to "eliminar", makes a button click clear that button instead.
    ''' </summary>
    Public ModeAppLauncher As String = "normal"

    ''' <summary>
    ''' One reader shared by CarregaConfig and CarregaPathsXML; each closes it when done, and their
    ''' Catch blocks close it when it was opened.
    ''' </summary>
    Private OSRConfig As System.IO.StreamReader = Nothing
    ' ----- Variables de control d'apagada, reinici o tancament sessió ( Protected Overrides )
    Private WithEvents m_FileSystemWatcher As System.IO.FileSystemWatcher
    ''' <summary>
    ''' Refilled on every scan with the .lnk files of the Recent folder, sorted by
    ''' clsCompareFileInfo, so index 0 and 1 depend on that comparer's order.
    ''' </summary>
    Private Recent_Files As System.IO.FileInfo()

    ''' <summary>
    ''' On the end-session query, a balloon asks the user to remove the drive, using the same first
    ''' character of the executable path that Load stores in Drive.
    ''' </summary>
    <PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_QUERYENDSESSION Then
            Me.NotifyIcon1.ShowBalloonTip(5000, "Pendrive Reminder!", "Please remove drive " & Mid(Application.ExecutablePath, 1, 1) & ": before shutdown, reboot or log off" & vbCr, ToolTipIcon.Warning)
        End If
        ' Every message, the end-session query included, is still passed to the base class, so
        ' normal window handling and FormClosing with CloseReason.WindowsShutDown still happen.
        MyBase.WndProc(m)
    End Sub
    Private esFormControlMenu As Boolean = False
    Private Carregat As Boolean = False

    ''' <summary>
    ''' Drive must be set before CarregaConfig and the recent-file steps, because every stored path
    ''' is relative to the drive root and is prefixed with Drive when used.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Linia As String
        ' The form loads once. Mono raises Load again when ShowInTaskbar (Ocultar, Restaurar)
        ' recreates the window.
        If Carregat Then Exit Sub
        Carregat = True
        ' The tray icon stays hidden while the window is shown; Ocultar and Restaurar switch it on
        ' and off.
        Me.NotifyIcon1.Visible = False
        ' CarregaButonsApp sets this flag when a configured button file is missing, and the check
        ' after CarregaConfig uses it to save the configuration again.
        ErrorEnBotoApp = False
        ' The alarm pickers start at the current hour and minute. Since the alarm compares against
        ' hh:mm:00, an alarm accepted with these defaults fires on the first Timer1 tick.
        Me.SelHora1.Value = Hour(Now)
        Me.SelMin1.Value = Minute(Now)
        ' The silent option is preselected, matching Mode = "silent", so Timer1 raises nothing
        ' until the user picks alarm or countdown.
        Me.RBut4.Checked = True
        Mode = "silent"

        ' The menu's ImageList must be attached before CarregaPathsMenu runs, because the menu
        ' items take images 0, 1 and 3 from it.
        Me.ContextMenuStrip1.ImageList = ImageList1
        'Lleo la procedure inicial
        Drive = Mid(Application.ExecutablePath, 1, 1)

        ' Check for "-Command_Line_Var": if true: update without posterior exit:
        Linia = Command()
        ' Command() returns the whole argument string, so the upgrade runs only when it is exactly
        ' this switch. The configuration is saved before CarregaConfig reads it, so the upgraded
        ' file is the one loaded.
        If Linia = "-GoToUpdateModule" Then
            MsgBox("The program will update some files now...", MsgBoxStyle.OkOnly, Application.ProductName)
            Actualitza_Components.CarregaConfigActualitzacio10_11()
            FormConfig.GuardaConfig("normal")
        End If

        ' Reads settings into shared fields (LastDrive, NotificationInterval, BlockShutdown,
        ' EnableRecent, Language, MaxAccessos) and fills the launcher buttons.
        CarregaConfig()
        If ErrorEnBotoApp Then
            ' A configured button file was missing, so the configuration is written again in
            ' silent mode straight after the load.
            FormConfig.GuardaConfig("silent")
        End If
        ' Timer2 runs for the whole life of the form: it checks that the drive root still exists
        ' and scrolls the window title.
        Me.Timer2.Enabled = True
        ' ----- Activar ToolTip
        ToolTip1.SetToolTip(Me.RBut1, "Set the alarm.")
        ToolTip1.SetToolTip(Me.RBut2, "Select hours and minutes to start the countdown.")
        ToolTip1.SetToolTip(Me.RBut3, "Exit Pendrive Reminder.")
        ToolTip1.SetToolTip(Me.RBut4, "Only advices on System shutdown, reboot or log off.")
        ToolTip1.SetToolTip(Me.ButGuardaConfigButons, "Save")
        ToolTip1.SetToolTip(Me.ButTreure, "Delete mode. Then click a button...")

        ' ----- Tray text
        Me.NotifyIcon1.Text = "Pendrive Reminder on Drive " & Drive & ":"
        ' ---- Carrega i processa els Fitxers recents
        If EnableRecent = 1 Then
            ' The order matters: saved entries are loaded first, then the Recent folder scan
            ' appends new ones without duplicates, then the menu is rebuilt and the merged list
            ' saved.
            CarregaPathsXML()
            CercaRutaRecentUsuari()
            CarregaPathsMenu()
            FormConfig.GuardaPathsXML()
        End If

        ' Fills the drive report shown by the drive-info dialog. SistOpe is assigned in this class
        ' only by CercaRutaRecentUsuari, which runs only with recent files enabled.
        EscanejaUnitats()
    End Sub
    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        Dim clsAU As New AutoUpdate
        ' When the updater reports that it started an update, End stops the process at once
        ' without raising FormClosing.
        If clsAU.CheckUpdateAndMaybeStartIt(Me.CommandLine) Then
            End
        End If
    End Sub

    Public CommandLine As String
    ''' <summary>
    ''' Finds the DriveInfo whose Name is Drive &amp; ":\" and writes a text report into
    ''' FormDriveInfo, also storing total and used megabytes. On Error Resume Next makes a failing
    ''' property skip just that line instead of stopping the report.
    ''' </summary>
    Public Sub EscanejaUnitats()
        On Error Resume Next
        Dim Unitat As System.IO.DriveInfo
        For Each Unitat In System.IO.DriveInfo.GetDrives()
            With Unitat
                ' Drives that are not ready are skipped, because reading their size or format
                ' would throw.
                If .IsReady Then
                    If .Name = Drive & ":\" Then
                        ' The first line replaces the whole text, so calling this again does not
                        ' append a second report.
                        FormDriveInfo.TxtDriveInfo.Text = "Drive: " & .Name & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "Volume Label: " & .VolumeLabel & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "Drive Type: " & .DriveType.ToString & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "File System: " & .DriveFormat & Environment.NewLine
                        ' 1048576 bytes make a megabyte and 1073741824 a gigabyte; for example,
                        ' 8,000,000,000 bytes show as Int(7629.39) = 7629 MB and
                        ' FormatNumber(7.4506, 2) = 7.45 GB.
                        FormDriveInfo.TxtDriveInfo.Text &= "Size: " & Int(.TotalSize / 1048576) & " MB.(" & FormatNumber((.TotalSize / 1073741824), 2) & " GB)." & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "Used Space: " & Int((.TotalSize - .AvailableFreeSpace) / 1048576) & " MB.(" & FormatNumber(((.TotalSize - .AvailableFreeSpace) / 1073741824), 2) & " GB)." & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "Free Space: " & Int(.AvailableFreeSpace / 1048576) & " MB.(" & FormatNumber((.AvailableFreeSpace / 1073741824), 2) & " GB)." & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "Machine Name:" & System.Environment.MachineName & Environment.NewLine
                        FormDriveInfo.TxtDriveInfo.Text &= "OS: " & SistOpe & Environment.NewLine
                        ' Used space is TotalSize minus AvailableFreeSpace. These fields receive
                        ' the quotient without Int, converted to their own declared type.
                        EspaiTotalMB = .TotalSize / 1048576
                        EspaiUsatMB = (.TotalSize - .AvailableFreeSpace) / 1048576
                    End If
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Reads Config.xml purely by line order: three skipped lines, the version, then LastDrive,
    ''' NotificationInterval, BlockShutdown, EnableRecent, one ignored line, Language and ten button
    ''' paths. Without the file nothing is read and the shared fields keep their prior values. Any
    ''' exception is reported and stops the reading at that point.
    ''' </summary>
    Private Sub CarregaConfig()
        Dim LineaActId As String
        Dim Contad As Integer
        Try
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Config.xml") Then
                OSRConfig = New StreamReader(My.Application.Info.DirectoryPath & "\Config.xml")
                ' ReadLine returns Nothing past the end of the file, so a file with too few lines
                ' makes ToString throw, and the Catch block reports it.
                LineaActId = OSRConfig.ReadLine.ToString
                LineaActId = OSRConfig.ReadLine.ToString
                LineaActId = OSRConfig.ReadLine.ToString
                LineaActId = OSRConfig.ReadLine.ToString
                ' Config.xml is read by line position, not as XML. The version sits on the fourth
                ' line, between a 9-character prefix and a 10-character suffix. For example,
                ' "<Version>1.1</Version>" gives "1.1", read with its dot removed.
                Contad = Replace(Mid(LineaActId, 10, Len(LineaActId) - 19), ".", "")
                ' Contad is the version with the dot removed, so ConfigVersion (11) means 1.1 and
                ' anything lower is upgraded first.
                If Contad < ConfigVersion Then        ' Versió inferior a la 1.1
                    ' The reader is closed before the upgrade and the save run. Exit Sub then
                    ' skips the remaining settings and the button paths for this session.
                    OSRConfig.Close()
                    MsgBox("Going to UpdateModule: Updating Config.xml...", MsgBoxStyle.OkOnly, Application.ProductName)
                    Actualitza_Components.CarregaConfigActualitzacio10_11()
                    FormConfig.GuardaConfig("silent")
                    MsgBox("Config file successfully updated from version 1.0 to 1.1", MsgBoxStyle.OkOnly, Application.ProductName)
                    Exit Sub
                End If
                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' Takes the single character just after an 11-character opening tag as the letter
                ' of the previously used drive; ProcessaAccesDirecteRecent deletes shortcuts to
                ' the root of this drive too.
                LastDrive = Mid(LineaActId, 12, 1)

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' The value sits between a 22-character prefix and a 23-character suffix; for
                ' example, a 47-character trimmed line yields 2 characters starting at position
                ' 23, read later as minutes.
                NotificationInterval = Mid(LineaActId, 23, Len(LineaActId) - 45)

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' A single character after a 15-character prefix; FormClosing compares it with 1
                ' to decide whether to cancel a Windows shutdown.
                BlockShutdown = Mid(LineaActId, 16, 1)

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' A single character after a 14-character prefix; when it is 1, the checkbox on
                ' the config form is ticked so the panel shows the stored setting.
                EnableRecent = Mid(LineaActId, 15, 1)
                If EnableRecent = 1 Then
                    FormConfig.ChkEnableRecentFiles.Checked = True
                End If

                ' This line is read only to keep the later lines in position; MaxAccessos is fixed
                ' at 25 whatever the line holds.
                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                MaxAccessos = 25

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' Text between a 10-character prefix and an 11-character suffix.
                Language = Mid(LineaActId, 11, Len(LineaActId) - 21)

                Dim Ruta As String = ""

                ' -----Button1
                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' Each button line holds a path without a drive letter between a 6-character
                ' prefix and a 7-character suffix. An empty value leaves the button as it is, and
                ' a value is joined to Drive by CarregaButonsApp.
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button1, Ruta)
                End If
                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button2, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button3, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button4, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button5, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button6, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button7, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button8, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                Ruta = Mid(LineaActId, 7, Len(LineaActId) - 13)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button9, Ruta)
                End If

                LineaActId = Trim(OSRConfig.ReadLine.ToString)
                ' The tenth button's line has a 7-character prefix and an 8-character suffix, one
                ' longer on each side than the lines for buttons 1 to 9.
                Ruta = Mid(LineaActId, 8, Len(LineaActId) - 15)
                If Ruta <> "" Then
                    Me.CarregaButonsApp(Me.Button10, Ruta)
                End If
                OSRConfig.Close()
            End If
        Catch Ex As Exception
            If OSRConfig IsNot Nothing Then OSRConfig.Close()
            MsgBox("Error in module: CarregaConfig. " & Err.Description, MsgBoxStyle.Critical, Application.ProductName)
        End Try
        ' MaxAccessos is 25 after a full read, so Case 25 keeps ShortcutsXML at its current size.
        ' ReDim without Preserve, used for 50 or 75, would also empty the array.
        Select Case MaxAccessos
            Case 25
            Case 50
                ReDim ShortcutsXML(50)
            Case 75
                ReDim ShortcutsXML(75)
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the saved recent list from Shortcuts.xml: after two header lines, entries come as
    ''' pairs of lines until "&lt;/Paths&gt;", and the second line of each pair holds
    ''' "path*?fil?*date" or "path*?dir?*date". Entries are kept, up to MaxAccessos, only when the
    ''' target still exists on the current Drive and the date is no older than yesterday. The kept
    ''' entries are copied into ShortcutsGlobal with their count in ContGlobal.
    ''' </summary>
    Private Sub CarregaPathsXML()
        Dim LineaActId, Linea, FormatLinea As String
        LineaActId = ""
        Linea = ""
        Try
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Shortcuts.xml") Then
                OSRConfig = New StreamReader(My.Application.Info.DirectoryPath & "\Shortcuts.xml")
                LineaActId = OSRConfig.ReadLine.ToString
                LineaActId = OSRConfig.ReadLine.ToString
                Do While Not OSRConfig.EndOfStream
                    ' The first line of each pair is only checked for the closing tag; otherwise
                    ' it is discarded and the next line holds the path.
                    LineaActId = Trim(OSRConfig.ReadLine.ToString)
                    If LineaActId = "</Paths>" Then
                        ' ContLNK counts entries read, minus the ones dropped further down, never
                        ' below zero.
                        ContLNK -= 1
                        ContGlobal = ContLNK
                        Exit Do
                    End If
                    ContLNK += 1
                    LineaActId = Trim(OSRConfig.ReadLine.ToString)
                    ' Strips the 6-character prefix and the 7-character suffix around the stored
                    ' path.
                    Linea = Mid(LineaActId, 7, Len(LineaActId) - 13)
                    ' LastIndexOf is 0-based and Mid is 1-based, so +3 starts right after "*?".
                    ' For example, "\docs\a.txt*?fil?*" followed by a date has "*?" at index 11,
                    ' so Mid from 14 gives "fil" and Mid(Linea, 1, 11) gives "\docs\a.txt".
                    FormatLinea = Mid(Linea, Linea.LastIndexOf("*?") + 3, 3)
                    Select Case FormatLinea
                        Case "fil"
                            ' The stored path has no drive letter, so the existence check uses the
                            ' drive the program runs from now.
                            If File.Exists(Drive & ":" & Mid(Linea, 1, Linea.LastIndexOf("*?"))) Then
                                ' The date starts right after "?*" and runs to the end. It is
                                ' parsed with the current culture, and only entries dated
                                ' yesterday or today are kept.
                                If CDate(Mid(Linea, Linea.LastIndexOf("?*") + 3)).AddDays(1) >= Today Then
                                    ShortcutsXML(ContXML) = Linea
                                    ContXML += 1
                                    ' The loop stops once MaxAccessos entries are stored, the
                                    ' slots that ShortcutsXML has.
                                    If ContXML = MaxAccessos Then Exit Do
                                Else
                                    If ContLNK > 0 Then ContLNK -= 1
                                End If
                            Else
                                If ContLNK > 0 Then ContLNK -= 1
                            End If
                        Case "dir"
                            ' Same rules as the "fil" case, checking for a folder instead of a
                            ' file.
                            If Directory.Exists(Drive & ":" & Mid(Linea, 1, Linea.LastIndexOf("*?"))) Then
                                If CDate(Mid(Linea, Linea.LastIndexOf("?*") + 3)).AddDays(1) >= Today Then
                                    ShortcutsXML(ContXML) = Linea
                                    ContXML += 1
                                    If ContXML = MaxAccessos Then Exit Do
                                Else
                                    If ContLNK > 0 Then ContLNK -= 1
                                End If
                            Else
                                If ContLNK > 0 Then ContLNK -= 1
                            End If
                    End Select
                Loop
                OSRConfig.Close()
                ' Copies the first 25 slots, which is every slot that MaxAccessos allows at its
                ' value of 25.
                Array.Copy(ShortcutsXML, ShortcutsGlobal, 25)
                ' ContGlobal becomes the number of kept entries, which every later method also
                ' uses as the next free slot of ShortcutsGlobal.
                ContGlobal = ContXML
            End If
        Catch Ex As Exception
            If OSRConfig IsNot Nothing Then OSRConfig.Close()
            MsgBox("Error in module: CarregaPathsXML" & Err.Description, MsgBoxStyle.Critical, Application.ProductName)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the Recent folder under USERPROFILE from the first 24 characters of the OS version
    ''' string, such as "Microsoft Windows NT 6.1", sets SistOpe, creates the watcher and runs the
    ''' first full scan.
    ''' </summary>
    Private Sub CercaRutaRecentUsuari()
        Dim SOs, SOv, Producte As String
        SOs = Environ("OS")
        m_WatchDirectory = Environ("USERPROFILE")
        SOv = System.Environment.OSVersion.ToString
        Producte = Mid(SOv, 1, 24)
        Select Case Producte
            Case "Microsoft Windows NT 5.1"
                m_WatchDirectory &= "\Recent"
                SistOpe = "Windows XP"
            Case "Microsoft Windows NT 6.0"
                ' Environment.SpecialFolder.Recent.ToString gives the enum name "Recent", not a
                ' folder path, so this appends "\Recent" to the fixed AppData path.
                m_WatchDirectory &= "\AppData\Roaming\Microsoft\Windows\" & Environment.SpecialFolder.Recent.ToString
                SistOpe = "Windows Vista"
            Case "Microsoft Windows NT 6.1"
                m_WatchDirectory &= "\AppData\Roaming\Microsoft\Windows\" & Environment.SpecialFolder.Recent.ToString
                SistOpe = "Windows 7"
        End Select
        Try
            ' The constructor throws when the folder does not exist. Only on Windows XP with error
            ' number 5 is the "\Reciente" folder tried; every other failure returns before the
            ' scan.
            m_FileSystemWatcher = New System.IO.FileSystemWatcher(m_WatchDirectory, "*.txt")
        Catch
            If SistOpe = "Windows XP" And Err.Number = 5 Then
                Try
                    m_WatchDirectory = Environ("USERPROFILE")
                    m_WatchDirectory &= "\Reciente"
                    m_FileSystemWatcher = New System.IO.FileSystemWatcher(m_WatchDirectory, "*.txt")
                Catch
                    If Err.Number = 5 Then
                        Exit Sub
                    End If
                End Try
            Else
                Exit Sub
            End If
        Finally

        End Try
        ' Define file system watcher events
        m_FileSystemWatcher.NotifyFilter = 0
        ' NotifyFilter was cleared first, so only file-name changes are watched.
        m_FileSystemWatcher.NotifyFilter = m_FileSystemWatcher.NotifyFilter Or IO.NotifyFilters.FileName
        m_FileSystemWatcher.EnableRaisingEvents = True
        ' "inici" processes every .lnk in the folder once at startup.
        ProcessaArxiusRecent(m_WatchDirectory, "inici")
    End Sub
    ''' <summary>
    ''' "inici" goes through all sorted .lnk files; "auto" handles only the first one or two.
    ''' Processing index 1 before index 0 means that, with a full list where each new entry goes to
    ''' slot 0, Recent_Files(0) ends up in slot 0. Any exception turns off Timer3, shows a message
    ''' and ends the process.
    ''' </summary>
    Private Sub ProcessaArxiusRecent(ByVal directory_name As String, ByVal Mode As String)

        ' Add files.
        Dim dir_info As New System.IO.DirectoryInfo(directory_name)
        Dim file_info As System.IO.FileInfo
        Try
            If Mode = "inici" Then
                ' Only .lnk files are processed.
                Recent_Files = dir_info.GetFiles("*.lnk")
                Sort(Recent_Files, New clsCompareFileInfo)
                For Each file_info In Recent_Files
                    ProcessaAccesDirecteRecent(file_info.FullName, "inici")
                Next file_info
            End If
            If Mode = "auto" Then
                Recent_Files = dir_info.GetFiles("*.lnk")
                Sort(Recent_Files, New clsCompareFileInfo)
                If Recent_Files.Length = 1 Then ProcessaAccesDirecteRecent(Recent_Files(0).FullName, "auto")
                If Recent_Files.Length > 1 Then
                    ProcessaAccesDirecteRecent(Recent_Files(1).FullName, "auto")
                    ProcessaAccesDirecteRecent(Recent_Files(0).FullName, "auto")
                End If
            End If
        Catch Ex As Exception
            Timer3.Enabled = False
            MsgBox("Error in module: ProcessaArxiusRecent. If you are experiencing problems please re-run the program and disable the Recent Files feature ( going to the Config Panel BEFORE clicking on the OK button). Error number:" & Err.Number & ". Description: " & Err.Description, MsgBoxStyle.OkOnly, Application.ProductName)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Resolves a .lnk target through the WScript.Shell COM object, created late-bound. Shortcuts
    ''' to a drive root are deleted, and only targets on Drive are considered. A target that is not
    ''' already listed is stored as its path without the drive letter, a "dir" or "fil" tag and its
    ''' last-access time. In "auto" mode the menu is rebuilt and the list may be saved after each
    ''' addition.
    ''' </summary>
    Private Sub ProcessaAccesDirecteRecent(ByVal file_name As String, ByVal Mode As String)
        Dim objOSWS1Before, objLnkBefore As Object
        Dim ObjecteDataUltimAcces, Match As String
        ObjecteDataUltimAcces = ""

        ' The last four characters of the name; for example, "x.lnk" gives ".lnk".
        Match = Mid(file_name, Len(file_name) - 3, 4)
        If Match = ".lnk" Then
            objOSWS1Before = CreateObject("WScript.Shell")
            objLnkBefore = objOSWS1Before.CreateShortcut(file_name)
            ' Shortcuts pointing to the root of the current drive or of LastDrive are removed from
            ' the Recent folder and not stored.
            If objLnkBefore.TargetPath = Drive & ":\" Or objLnkBefore.TargetPath = LastDrive & ":\" Then        ' Elimina els accessos a directori arrel de la unitat que es va treure ( o que actualment es troba desada)
                File.Delete(file_name)
                objOSWS1Before = Nothing
                objLnkBefore = Nothing
                Exit Sub
            End If
            ' Only targets starting with the drive letter, a colon and a backslash are kept; for
            ' example, with Drive "E", "E:\docs" passes.
            If Mid(objLnkBefore.TargetPath, 1, 3) = Drive & ":\" Then
                ' ------ Si el fitxer DIRECTORI existeix retorna la data de modificació de l'objecte( directori / fitxer): Aquí la dir.
                ' ------ També retorna la data de modificació si l'objecte( directori / fitxer ) no existeix:
                If Directory.Exists(objLnkBefore.TargetPath) Then       ' Directory.Exists --> True , False
                    ' The last-access time is stored as a string in the current culture.
                    ' CarregaPathsXML later reads it back as the date.
                    ObjecteDataUltimAcces = File.GetLastAccessTime(objLnkBefore.TargetPath)    ' Es mostra la última de modificació de dir.
                    Select Case Mode
                        Case "inici"
                            ' At startup only targets accessed within the last 15 days are added;
                            ' "auto" adds new targets regardless of age.
                            If File.GetLastAccessTime(objLnkBefore.TargetPath).AddDays(15) >= Today Then
                                If Not Comprova_si_lnk_ja_existeix(objLnkBefore.TargetPath) Then                    ' Si l'accés directe no exiteix ( a l'array global )
                                    ' A full list stops additions at startup; "auto" instead drops
                                    ' the last entry and puts the new one first.
                                    If ContGlobal = MaxAccessos Then
                                        Exit Sub                ' Deixa d'afegir noves fitxes
                                    Else
                                        ' Mid from 3 removes the drive letter and colon, so
                                        ' "E:\docs" is stored as "\docs*?dir?*" followed by the
                                        ' access time.
                                        ShortcutsGlobal(ContGlobal) = Mid(objLnkBefore.TargetPath, 3) & "*?dir?*" & ObjecteDataUltimAcces
                                        ContGlobal += 1
                                        ' ComparaShortcutsGlobal is a copy of the first 24 slots
                                        ' that CalGuardarXML compares against.
                                        Array.Copy(ShortcutsGlobal, ComparaShortcutsGlobal, 24)
                                    End If
                                End If
                            End If
                        Case "auto"
                            If Not Comprova_si_lnk_ja_existeix(objLnkBefore.TargetPath) Then
                                If ContGlobal = MaxAccessos Then
                                    ' Shifts every entry one slot later, dropping the last one, so
                                    ' slot 0 can take the new target.
                                    Actualitza_Matriu()
                                    ShortcutsGlobal(0) = Mid(objLnkBefore.TargetPath, 3) & "*?dir?*" & ObjecteDataUltimAcces
                                    CarregaPathsMenu()
                                    Array.Copy(ShortcutsGlobal, ComparaShortcutsGlobal, 24)

                                    ' The list is saved through GuardaPathsXML only when
                                    ' CalGuardarXML returns True.
                                    If Not CalGuardarXML() Then Exit Sub
                                    FormConfig.GuardaPathsXML()
                                Else
                                    ShortcutsGlobal(ContGlobal) = Mid(objLnkBefore.TargetPath, 3) & "*?dir?*" & ObjecteDataUltimAcces
                                    ContGlobal += 1
                                    CarregaPathsMenu()
                                    Array.Copy(ShortcutsGlobal, ComparaShortcutsGlobal, 24)

                                    If Not CalGuardarXML() Then Exit Sub
                                    FormConfig.GuardaPathsXML()
                                End If

                            End If
                    End Select
                Else
                    Select Case Mode
                        Case "inici"
                            If File.Exists(objLnkBefore.TargetPath) Then       ' Ha de ser obligatòriament True però sense "By Ref"
                                ObjecteDataUltimAcces = File.GetLastAccessTime(objLnkBefore.TargetPath)    ' Es mostra la última de modificació del fitxer.
                                If File.GetLastAccessTime(objLnkBefore.TargetPath).AddDays(15) >= Today Then
                                    If Not Comprova_si_lnk_ja_existeix(objLnkBefore.TargetPath) Then
                                        If ContGlobal = MaxAccessos Then
                                            Exit Sub                ' Deixa d'afegir noves fitxes
                                        Else
                                            ' Files are tagged "fil"; CarregaPathsMenu and
                                            ' CarregaPathsXML use this tag to choose an icon and
                                            ' an existence check.
                                            ShortcutsGlobal(ContGlobal) = Mid(objLnkBefore.TargetPath, 3) & "*?fil?*" & ObjecteDataUltimAcces
                                            ContGlobal += 1

                                        End If
                                    End If
                                End If
                            End If
                        Case "auto"
                            If File.Exists(objLnkBefore.TargetPath) Then       ' Ha de ser obligatòriament True però sense "By Ref"
                                ObjecteDataUltimAcces = File.GetLastAccessTime(objLnkBefore.TargetPath)    ' Es mostra la última de modificació del fitxer.
                                If Not Comprova_si_lnk_ja_existeix(objLnkBefore.TargetPath) Then
                                    If ContGlobal = MaxAccessos Then
                                        Actualitza_Matriu()
                                        ' Same full-list handling as folders: shift, new entry in
                                        ' slot 0, rebuild the menu, take a snapshot, then possibly
                                        ' save.
                                        ShortcutsGlobal(0) = Mid(objLnkBefore.TargetPath, 3) & "*?fil?*" & ObjecteDataUltimAcces
                                        CarregaPathsMenu()
                                        Array.Copy(ShortcutsGlobal, ComparaShortcutsGlobal, 24)

                                        If Not CalGuardarXML() Then Exit Sub
                                        FormConfig.GuardaPathsXML()
                                    Else
                                        ShortcutsGlobal(ContGlobal) = Mid(objLnkBefore.TargetPath, 3) & "*?fil?*" & ObjecteDataUltimAcces
                                        ContGlobal += 1
                                        CarregaPathsMenu()
                                        Array.Copy(ShortcutsGlobal, ComparaShortcutsGlobal, 24)

                                        If Not CalGuardarXML() Then Exit Sub
                                        FormConfig.GuardaPathsXML()
                                    End If
                                End If
                            End If
                    End Select
                End If
            End If
            objOSWS1Before = Nothing
            objLnkBefore = Nothing
        End If
    End Sub
    Private Function CalGuardarXML() As Boolean
        ' Selects on the number of stored entries. A path that matches no Case ends the function
        ' with the default False.
        Select Case ContGlobal
            ' An empty list gives False, so nothing is saved.
            Case 0
                Return False
            Case 1
                ' With one or more entries, the result compares only slot 0, or slots 0 and 1,
                ' with the snapshot.
                If ShortcutsGlobal(0) = ComparaShortcutsGlobal(0) Then Return True
            Case Else
                If ShortcutsGlobal(0) = ComparaShortcutsGlobal(0) And ShortcutsGlobal(1) = ComparaShortcutsGlobal(1) Then Return True
        End Select
    End Function
    ''' <summary>
    ''' Moves entries from ContGlobal - 1 down to 1 one slot later; for example, with ContGlobal 3,
    ''' slot 2 takes slot 1 and slot 1 takes slot 0. Slot 0 keeps its old value until the caller
    ''' overwrites it.
    ''' </summary>
    Private Sub Actualitza_Matriu()
        Dim Contad As Integer
        For Contad = ContGlobal - 1 To 0 Step -1
            ' Stops at slot 0 so that index -1 is never read.
            If Contad = 0 Then Exit For
            ShortcutsGlobal(Contad) = ShortcutsGlobal(Contad - 1)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds each stored entry as Drive &amp; ":" &amp; path and compares it with the full
    ''' target path, checking no more than ContGlobal entries.
    ''' </summary>
    Private Function Comprova_si_lnk_ja_existeix(ByVal aDirecte As String) As Boolean
        Dim fSp, fSp1 As String
        Dim ContadCA As Integer = 0
        For Each fSp In ShortcutsGlobal
            ' A String compared with Nothing by = also matches "", so the first empty slot ends
            ' the search.
            If fSp = Nothing Then Exit For
            If ContadCA = ContGlobal Then Exit For
            ContadCA += 1
            fSp1 = Drive & ":" & Mid(fSp, 1, fSp.LastIndexOf("*?"))
            If fSp1 = aDirecte Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Rebuilds the tray menu: two fixed items and a separator, then one item per stored entry with
    ''' its full path as the text. It is skipped while the menu is open, so entries added then
    ''' appear only at the next rebuild.
    ''' </summary>
    Private Sub CarregaPathsMenu()
        '------ Per afegir una icona al lnk hauré d'agafar 1 per tipus de format ja que només hi haurà un ContextMenuStrip
        Dim ContMenu As Integer = 0
        Dim FileJa, File2 As String
        If ContextMenuStrip1.Visible = True Then Exit Sub
        ContextMenuStrip1.Items.Clear()
        ContextMenuStrip1.Items.Add("Open Pendrive Reminder", ContextMenuStrip1.ImageList.Images(3))
        ContextMenuStrip1.Items.Add("Explore Drive", ContextMenuStrip1.ImageList.Images(0))
        ContextMenuStrip1.Items.Add(New System.Windows.Forms.ToolStripSeparator)

        For ContMenu = 0 To ContGlobal - 1
            FileJa = Mid(ShortcutsGlobal(ContMenu), 1, ShortcutsGlobal(ContMenu).LastIndexOf("*?"))
            File2 = Mid(ShortcutsGlobal(ContMenu), ShortcutsGlobal(ContMenu).LastIndexOf("*?") + 3, 3)
            Select Case File2
                Case "fil"
                    ' File entries get the icon associated with the target file; folder entries
                    ' and any other tag use image 1 of the list.
                    ContextMenuStrip1.Items.Add(Drive & ":" & Mid(ShortcutsGlobal(ContMenu), 1, _
                    ShortcutsGlobal(ContMenu).LastIndexOf("*?")), Icon.ExtractAssociatedIcon(Drive & ":" & FileJa).ToBitmap)
                Case Else
                    ContextMenuStrip1.Items.Add(Drive & ":" & Mid(ShortcutsGlobal(ContMenu), 1, _
                    ShortcutsGlobal(ContMenu).LastIndexOf("*?")), ContextMenuStrip1.ImageList.Images(1))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Items are told apart by their text: the two fixed captions run their actions, and any other
    ''' text is a full path handed to Process.Start. A failed start only hides the menu.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim Match As String = e.ClickedItem.Text
        Select Case Match
            Case "Explore Drive"
                Process.Start(Drive & ":\")
            Case "Open Pendrive Reminder"
                Call Restaurar()
            Case Else
                Try
                    Process.Start(e.ClickedItem.Text, 1)
                Catch
                    ContextMenuStrip1.Hide()
                End Try
        End Select
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing the window by hand only minimizes it, which through Resize hides it to the tray,
        ' so the program keeps running.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        ElseIf e.CloseReason = CloseReason.ApplicationExitCall Then
            ' Application.Exit is already closing the forms. Calling it again from here recursed
            ' until the stack overflowed under Mono.
        Else
            ' BlockShutdown comes from Config.xml and is compared with 1.
            If e.CloseReason = CloseReason.WindowsShutDown And BlockShutdown = 1 Then
                ' With Block Shutdown set, cancelling during WindowsShutDown keeps the form open,
                ' and Windows treats this as the application declining to end the session.
                e.Cancel = True
            Else
                e.Cancel = False
            End If
            ' Minimizing calls Ocultar through Form1_Resize, so the tray icon stays visible while
            ' the close is pending.
            Me.WindowState = FormWindowState.Minimized        ' Amaga l'ultima forma oberta
        End If
    End Sub

    ''' <summary>
    ''' Clicking a reminder balloon snoozes it: Mode becomes "repeat" and the interval is added as
    ''' seconds; for example, an interval of 5 adds 300 to SegsRestants. Timer1 then counts down
    ''' again. An interval of 0 or less leaves the reminder off.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        Select Case Mode
            Case "alarm", "repeat", "countdown"
                If NotificationInterval > 0 Then
                    Mode = "repeat"
                    SegsRestants += NotificationInterval * 60
                    Timer1.Enabled = True
                End If
        End Select
    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Only the left button restores the window.
        If e.Button = Windows.Forms.MouseButtons.Left Then Call Restaurar()
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Every minimize hides the window to the tray, including the one FormClosing causes.
        If WindowState = FormWindowState.Minimized Then Call Ocultar()
    End Sub

    ''' <summary>
    ''' Restaurar and Ocultar are opposites: the tray icon is visible exactly while the window is
    ''' hidden.
    ''' </summary>
    Private Sub Restaurar()
        Me.WindowState = FormWindowState.Normal
        Me.NotifyIcon1.Visible = False
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub

    Private Sub Ocultar()
        Me.NotifyIcon1.Visible = True
        Me.ShowInTaskbar = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Applies the selected option. Countdown seconds are hours × 3600 + minutes × 60; for example,
    ''' 1 h 30 min gives 5400, decremented once per Timer1 tick. On Error Resume Next keeps a
    ''' failing step from stopping the rest.
    ''' </summary>
    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        On Error Resume Next
        If RBut1.Checked Then
            Call Ocultar()
            Timer1.Enabled = True
            Mode = "alarm"
        End If
        If RBut2.Checked Then
            Call Ocultar()
            SegsRestants = (SelHora2.Value * 3600) + (SelMin2.Value * 60)
            Timer1.Enabled = True
            Mode = "countdown"
        End If
        ' Exit goes through FormClosing with ApplicationExitCall, so the form does not minimize.
        If RBut3.Checked Then Application.Exit()
        If RBut4.Checked Then
            Call Ocultar()
            Timer1.Enabled = False
            Mode = "silent"
        End If
        ' Timer3 is first enabled here, so recent-file polling starts only after the first OK.
        If Timer3.Enabled = False Then Timer3.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Mode decides what a tick does; "silent" and any other value do nothing.
        Select Case Mode
            Case "repeat"
                '-- Preventing errors:
                If SegsRestants > 0 Then
                    SegsRestants -= 1
                End If
                If SegsRestants = 0 Then
                    NotifyIcon1.ShowBalloonTip(5000, "Pendrive Reminder!", "Don't forget to remove drive " & Mid(Application.ExecutablePath, 1, 1) & ":" & vbCr & "Click here to nudge you again in " & NotificationInterval & " minutes.", ToolTipIcon.Info)
                    Timer1.Enabled = False
                End If
            Case "alarm"
                ' Both sides are times of day only, so the balloon fires on the first tick at or
                ' after hh:mm:00 today; a time already passed fires at once.
                If TimeOfDay = TimeSerial(SelHora1.Value, SelMin1.Value, 0) Or TimeOfDay > TimeSerial(SelHora1.Value, SelMin1.Value, 0) Then
                    NotifyIcon1.ShowBalloonTip(5000, "Pendrive Reminder!", "Don't forget to remove drive " & Mid(Application.ExecutablePath, 1, 1) & ":" & vbCr & "Click here to nudge you again in " & NotificationInterval & " minutes.", ToolTipIcon.Info)
                    Timer1.Enabled = False
                End If
            Case "countdown"
                '-- Preventing errors:
                If SegsRestants > 0 Then
                    SegsRestants -= 1
                End If
                If SegsRestants = 0 Then
                    NotifyIcon1.ShowBalloonTip(5000, "Pendrive Reminder!", "Don't forget to remove drive " & Mid(Application.ExecutablePath, 1, 1) & ":" & vbCr & "Click here to nudge you again in " & NotificationInterval & " minutes.", ToolTipIcon.Info)
                    Timer1.Enabled = False
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Seconds left for the countdown or repeat reminder, lowered once per Timer1 tick and raised
    ''' by a balloon click.
    ''' </summary>
    Dim SegsRestants As Long
    ''' <summary>
    ''' One of "silent", "alarm", "countdown" or "repeat"; it also appears in the scrolling window
    ''' title.
    ''' </summary>
    Dim Mode As String
    ''' <summary>
    ''' Cont and i are the marquee positions used by Timer2 to rotate the title text.
    ''' </summary>
    Dim Cont As Integer = 1
    Dim i As Integer = 0
    Dim Info As String
    ''' <summary>
    ''' When the drive root is gone, the program exits. If the window is hidden, a balloon is shown
    ''' and the UI thread waits 3 seconds before Application.Exit. Errors from the check are ignored
    ''' so the title still scrolls.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            If Not (System.IO.Directory.Exists(Drive & ":\")) Then
                If Me.Visible = False Then
                    NotifyIcon1.ShowBalloonTip(5000, "Pendrive Reminder!", "The drive " & Drive & ": has been removed. The application exits now." & vbCr, ToolTipIcon.Warning)
                    System.Threading.Thread.Sleep(3000)
                    Application.Exit()
                Else
                    Application.Exit()
                End If
            End If
        Catch Ex As Exception
        End Try
        ' Info is rebuilt each tick so a change of Mode shows at once. With Cont 3 and i 2, the
        ' title is the text from character 3 onward followed by the first 2 characters, a rotation
        ' by two. Both reset once Cont reaches the length.
        Info = " Pendrive Reminder in " & Mode & " Mode "
        If Cont >= Len(Info) Then
            Cont = 1
            i = 0
        End If
        Me.Text = Mid(Info, Cont, Len(Info)) & Mid(Info, 1, i)
        i += 1
        Cont += 1
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' The Recent folder is scanned only while the drive is present and recent files are
        ' enabled, and only the newest one or two shortcuts each time.
        If (System.IO.Directory.Exists(Drive & ":\")) Then
            If EnableRecent = 1 Then ProcessaArxiusRecent(m_WatchDirectory, "auto") ' Mode (auto Timer3)
        End If
    End Sub

    Private Sub OnlineHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineHelpToolStripMenuItem.Click
        Try
            System.Diagnostics.Process.Start("http://www.pendrive-help.example/descarregues/pendrivereminder.shtml")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigToolStripMenuItem.Click
        FormConfig.ShowDialog()
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Call Restaurar()
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Application.Exit()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        FrmAbout.ShowDialog()
    End Sub

    Private Sub ExploreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExploreToolStripMenuItem.Click

    End Sub

    Private Sub SelHora1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelHora1.Click
        Me.RBut1.Checked = True
    End Sub

    Private Sub SelMin1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelMin1.Click
        Me.RBut1.Checked = True
    End Sub

    Private Sub SelHora2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelHora2.Click
        Me.RBut2.Checked = True
    End Sub

    Private Sub SelMin2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelMin2.Click
        Me.RBut2.Checked = True
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The dialog shows the report that EscanejaUnitats built during Load; opening it does not
        ' refresh that report.
        FormDriveInfo.ShowDialog()
    End Sub
    ''' <summary>
    ''' Joins the stored path, which has no drive letter, to the current Drive, so buttons still
    ''' work when the drive gets another letter. The Tag holds the full path that the click handlers
    ''' start, and the tooltip shows the file name. For example, "E:\apps\ed.exe" has its last "\"
    ''' at index 7, so Mid from 9 gives "ed.exe".
    ''' </summary>
    Private Sub CarregaButonsApp(ByVal Buto As System.Windows.Forms.Button, ByVal Ruta As String)
        Ruta = Drive & ":" & Ruta
        If File.Exists(Ruta) Then
            Buto.Image = Icon.ExtractAssociatedIcon(Ruta).ToBitmap
            Buto.Text = ""
            Buto.Tag = Ruta
            ToolTip1.SetToolTip(Buto, Mid(Ruta, Ruta.LastIndexOf("\") + 2))
        Else
            ' The button is left untouched. The flag makes Load save the configuration again after
            ' CarregaConfig.
            MsgBox("Unable to find the file: " & Ruta & " linked to : " & Buto.Name & ". Now the button has been reset.", MsgBoxStyle.OkOnly, Application.ProductName)
            ErrorEnBotoApp = True
        End If

    End Sub
    ''' <summary>
    ''' Lets the user pick a file for an empty button, starting at the drive root. Clearing Text
    ''' marks the button as assigned, since the click handlers treat Text "?" as empty. Any
    ''' exception from the dialog or icon extraction is ignored.
    ''' </summary>
    Private Sub AfegirApp(ByVal Buto As System.Windows.Forms.Button)
        Try
            With Me.OFD1
                .Reset()
                .InitialDirectory = Drive & ":\"
                .Multiselect = False
                .ReadOnlyChecked = True
                .ValidateNames = True
                Dim DR As DialogResult = .ShowDialog()
                If DR = DialogResult.OK Then
                    Ruta = .FileName
                    ' Only files on the stick are accepted, checked by the drive and colon at the
                    ' start of the chosen path.
                    If Mid(Ruta, 1, 2) <> Drive & ":" Then
                        MsgBox("The file must be in the drive " & Drive & ":\", MsgBoxStyle.OkOnly, Application.ProductName)
                        Exit Sub
                    End If
                    Buto.Image = Icon.ExtractAssociatedIcon(Ruta).ToBitmap
                    Buto.Text = ""
                    Buto.Tag = .FileName
                    ToolTip1.SetToolTip(Buto, Mid(Ruta, Ruta.LastIndexOf("\") + 2))
                End If
            End With
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' In normal mode an empty button ("?") asks for a file and an assigned one starts its Tag. In
    ''' any other mode the click clears the button. Only this button offers to clear itself when the
    ''' start fails with error number 5.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button1.Text = "?" Then
                Call AfegirApp(Button1)
            Else
                Try
                    Diagnostics.Process.Start(Button1.Tag)
                Catch
                    If Err.Number = 5 Then
                        If MsgBox("Unable to find the file. Would you like to clear this button?", _
                            MsgBoxStyle.YesNo, Application.ProductName) = vbYes Then
                            Me.Button1.Text = "?"
                            Me.Button1.Image = Nothing
                            Me.Button1.Tag = Nothing
                            Me.ToolTip1.SetToolTip(Button1, "")
                        End If
                    End If
                End Try
            End If
        Else
            Me.Button1.Text = "?"
            Me.Button1.Image = Nothing
            Me.Button1.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button1, "")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Button1_Click, except that a failed start is ignored without offering to
    ''' clear the button.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button2.Text = "?" Then
                Call AfegirApp(Button2)
            Else
                Try
                    Process.Start(Button2.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button2.Text = "?"
            Me.Button2.Image = Nothing
            Me.Button2.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button2, "")

        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button3.Text = "?" Then
                Call AfegirApp(Button3)
            Else
                Try
                    Process.Start(Button3.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button3.Text = "?"
            Me.Button3.Image = Nothing
            Me.Button3.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button3, "")

        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button4.Text = "?" Then
                Call AfegirApp(Button4)
            Else
                Try
                    Process.Start(Button4.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button4.Text = "?"
            Me.Button4.Image = Nothing
            Me.Button4.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button4, "")

        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button5.Text = "?" Then
                Call AfegirApp(Button5)
            Else
                Try
                    Process.Start(Button5.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button5.Text = "?"
            Me.Button5.Image = Nothing
            Me.Button5.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button5, "")

        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button6.Text = "?" Then
                Call AfegirApp(Button6)
            Else
                Try
                    Process.Start(Button6.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button6.Text = "?"
            Me.Button6.Image = Nothing
            Me.Button6.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button6, "")

        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button7.Text = "?" Then
                Call AfegirApp(Button7)
            Else
                Try
                    Process.Start(Button7.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button7.Text = "?"
            Me.Button7.Image = Nothing
            Me.Button7.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button7, "")

        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button8.Text = "?" Then
                Call AfegirApp(Button8)
            Else
                Try
                    Process.Start(Button8.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button8.Text = "?"
            Me.Button8.Image = Nothing
            Me.Button8.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button8, "")

        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button9.Text = "?" Then
                Call AfegirApp(Button9)
            Else
                Try
                    Process.Start(Button9.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button9.Text = "?"
            Me.Button9.Image = Nothing
            Me.Button9.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button9, "")

        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If Me.ModeAppLauncher = "normal" Then
            If Button10.Text = "?" Then
                Call AfegirApp(Button10)
            Else
                Try
                    Process.Start(Button10.Tag)
                Catch
                End Try
            End If
        Else
            Me.Button10.Text = "?"
            Me.Button10.Image = Nothing
            Me.Button10.Tag = Nothing
            Me.ToolTip1.SetToolTip(Button10, "")

        End If
    End Sub

    Private Sub MarcarEsborrar()
        Dim ctl As Control
        For Each ctl In TabPage2.Controls
            If TypeOf ctl Is Button And (ctl.Name <> "ButTreure" Or ctl.Name = "ButGuardaConfigButons") Then
            End If
        Next ctl
    End Sub

    Private Sub MarcarNormal()
        Dim ctl As Control
        For Each ctl In TabPage2.Controls
            If TypeOf ctl Is Button And (ctl.Name <> "ButTreure" Or ctl.Name = "ButGuardaConfigButons") Then
            End If
        Next ctl
    End Sub

    ''' <summary>
    ''' Toggles between launching and clearing mode; the crimson background marks clearing mode, and
    ''' setting BackColor to Nothing returns to the default color.
    ''' </summary>
    Private Sub ButTreure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButTreure.Click
        If Me.ModeAppLauncher = "normal" Then
            Me.ModeAppLauncher = "eliminar"
            ButTreure.BackColor = System.Drawing.Color.Crimson
        Else
            Me.ModeAppLauncher = "normal"
            ButTreure.BackColor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Saving also leaves clearing mode before the configuration is written with
    ''' GuardaConfig("silent").
    ''' </summary>
    Private Sub ButGuardaConfigButons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButGuardaConfigButons.Click
        Me.ModeAppLauncher = "normal"
        ButTreure.BackColor = Nothing
        FormConfig.GuardaConfig("silent")
    End Sub

End Class
