Imports System.Net
Imports System.Net.Sockets
Imports PendriveReminder

''' <summary>Help > Check for update through AutoUpdate against the stand-in update server.</summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh random folder under the temp path holds the files this test's server serves.
    ''' </summary>
    Private ReadOnly Site As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Port 0 lets the system choose a free port, which the proxy address later reads back from
    ''' LocalEndpoint.
    ''' </summary>
    Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)

    Public Sub New()
        Directory.CreateDirectory(Site)
        Listener.Start()
        ' Serve runs on a background thread, so the test thread stays free for the program's modal
        ' boxes and the server cannot keep the process alive.
        Dim server As New Threading.Thread(Sub() UpdateServer.Server.Serve(Site, Listener)) With {.IsBackground = True}
        server.Start()
        ' Web requests that set no proxy of their own go through this server, which answers by the
        ' last path segment, so the program's update addresses need no change.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes AcceptTcpClient throw, and that ends Serve.
        Listener.Stop()
    End Sub

    Private Shared Function Check(reply As DialogResult, ByRef started As Boolean) As List(Of String)
        Dim result As Boolean
        ' The result is captured in a local and copied out afterwards, because a lambda cannot use
        ' a ByRef parameter.
        Dim boxes = Answering(reply, Sub() result = New AutoUpdate().CheckUpdateAndMaybeStartIt(""))
        started = result
        Return boxes
    End Function

    <Fact>
    Public Sub NewerVersionAskedYesDownloadsAndStartsTheAgentWithItsArguments()
        ' Putting 9 in front of the version makes the served version differ and count as newer;
        ' the text after the pipe names the package.
        File.WriteAllText(Path.Combine(Site, "update.dat"), "9" & Application.ProductVersion & "|update.zip")
        ' Autoupdate.exe is moved to the site, so its reappearance in Root shows it was downloaded
        ' before being started.
        File.Move(Root & "/Autoupdate.exe", Path.Combine(Site, "Autoupdate.exe"))
        File.Delete(Root & "/Autoupdate.log")
        Dim started As Boolean
        Dim boxes = Check(DialogResult.Yes, started)
        Assert.StartsWith("A newer version of the program is avalaible", Assert.Single(boxes))
        Assert.True(started)
        Assert.True(File.Exists(Root & "/Autoupdate.exe"))
        Assert.True(WaitFor(Function() File.Exists(Root & "/Autoupdate.log"), 10))
        ' The agent logs its arguments joined by pipes: the program path, the update folder, the
        ' package name, a fixed marker, and the program's own command line.
        Assert.Equal(Application.ExecutablePath & "|http://www.updates.example/Arxius/Autoupdate/PendriveReminder/|update.zip|&**#@!|" & Command(), File.ReadAllText(Root & "/Autoupdate.log").Trim())
    End Sub

    <Fact>
    Public Sub SameVersionIsUpToDate()
        File.WriteAllText(Path.Combine(Site, "update.dat"), Application.ProductVersion & "|update.zip")
        Dim started As Boolean
        Assert.Equal({"The program is up to date."}, Check(DialogResult.OK, started))
        Assert.False(started)
    End Sub

    <Fact>
    Public Sub MissingUpdateInfoShowsTheProblemBoxAndEnds()
        Dim started As Boolean
        ' With no update.dat the server answers 404. The check still returns True after showing
        ' one problem box.
        Dim boxes = Check(DialogResult.OK, started)
        Assert.StartsWith("There has been a problem running the AutoUpdater Agent.", Assert.Single(boxes))
        Assert.True(started)
    End Sub
End Class
