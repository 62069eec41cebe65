Imports PendriveReminder

''' <summary>Recent files: .lnk shortcuts in the stand-in Recent folder (%USERPROFILE%).</summary>
Public Class RecentTests
    ''' <summary>
    ''' Folder that Lnk writes shortcuts into, taken from USERPROFILE.
    ''' </summary>
    Private ReadOnly Recent As String = Environ("USERPROFILE")

    Public Sub New()
        ' Each test starts with an empty Recent folder and no Shortcuts.xml, so only the links and
        ' entries it makes itself are seen.
        For Each old In Directory.GetFiles(Recent) : File.Delete(old) : Next
        File.Delete(Root & "/Shortcuts.xml")
        Directory.CreateDirectory(Root & "/docs")
    End Sub

    ''' <summary>A file on the stick, docs/name, and its path as Windows names it.</summary>
    Private Shared Function Doc(name As String) As String
        ' The file's content is its own name. The returned path puts "/:" before a backslashed
        ' docs path, the form the menu entries are compared against.
        File.WriteAllText(Root & "/docs/" & name, name)
        Return "/:\docs\" & name
    End Function

    ''' <summary>Writes name.lnk in the Recent folder, pointing at target.</summary>
    Private Function Lnk(name As String, target As String) As String
        ' Splits after the last backslash. "/:\docs\a.txt" gives cut 8, base "/:\docs\" and suffix
        ' "a.txt"; "/:\" gives base "/:\" and an empty suffix.
        Dim cut = target.LastIndexOf("\"c) + 1
        ' Both strings are NUL-terminated because WshShortcut.Text reads up to the first zero
        ' byte.
        Dim base = Text.Encoding.ASCII.GetBytes(target.Substring(0, cut) & vbNullChar)
        Dim suffix = Text.Encoding.ASCII.GetBytes(target.Substring(cut) & vbNullChar)
        Dim volume As Byte() = {&H11, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, &H10, 0, 0, 0, 0}
        Dim link As New MemoryStream
        Dim w As New BinaryWriter(link)
        ' Integer literals write four bytes each: header size &H4C at offset 0, a 16-byte GUID at
        ' 4, and flags 3 at 20, which sets both HasLinkTargetIDList and HasLinkInfo.
        w.Write(&H4C) : w.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray()) : w.Write(&H3)
        ' 52 zero bytes pad the header out to 76 (&H4C) bytes, where WshShortcut starts reading.
        w.Write(New Byte(51) {})
        ' An ID list of size 2 holding one zero short, so the reader skips 2 + 2 bytes and finds
        ' LinkInfo at offset 80.
        w.Write(CShort(2)) : w.Write(CShort(0))
        ' LinkInfo starts with its total size, header size &H1C, flags 1
        ' (VolumeIDAndLocalBasePath) and the volume table's offset. Every offset counts from
        ' LinkInfo's start.
        w.Write(&H1C + volume.Length + base.Length + suffix.Length) : w.Write(&H1C) : w.Write(1) : w.Write(&H1C)
        ' The base path offset falls right after the volume table, the network-link offset is 0,
        ' and the suffix offset falls after the base path. WshShortcut joins the strings found at
        ' these two offsets.
        w.Write(&H1C + volume.Length) : w.Write(0) : w.Write(&H1C + volume.Length + base.Length)
        ' A trailing zero Integer ends the file after the LinkInfo strings.
        w.Write(volume) : w.Write(base) : w.Write(suffix) : w.Write(0)
        Dim path = Recent & "/" & name & ".lnk"
        File.WriteAllBytes(path, link.ToArray())
        Return path
    End Function

    ''' <summary>Shortcuts.xml as the program writes it, one current entry a file.</summary>
    Private Shared Sub StoreShortcuts(ParamArray targets As String())
        For n = 0 To targets.Length - 1
            ' Each entry is the path without its first two characters (the drive), then "*?fil?*",
            ' then the current time formatted in the current culture.
            ShortcutsGlobal(n) = Mid(targets(n), 3) & "*?fil?*" & CStr(Now)
        Next
        ' ContGlobal is set to the entry count before GuardaPathsXML writes the file.
        ContGlobal = targets.Length
        PendriveReminder.My.MyProject.Forms.FormConfig.GuardaPathsXML()
    End Sub

    Private Shared Function MenuFiles(f As Form1) As String()
        ' The first three menu items are skipped; the rest are compared as the recent-file
        ' entries.
        Return f.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().Skip(3).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub AtStartShortcutsToStickFilesFeedTheMenuAndShortcutsXmlTheRootOneIsDeletedAndOldOnesLeftOut()
        Dim a = Doc("a.txt")
        Dim old = Doc("old.txt")
        ' A last access twenty days back makes old.txt too old to be listed.
        File.SetLastAccessTime(Root & "/docs/old.txt", Now.AddDays(-20))
        Lnk("a", a)
        Lnk("old", old)
        ' This link points at the stick's root itself, and the start must delete it.
        Dim rootLink = Lnk("stick", "/:\")
        Dim f = StartForm1()
        Assert.Equal({a}, MenuFiles(f))
        Assert.False(File.Exists(rootLink))
        Dim stored = File.ReadAllLines(Root & "/Shortcuts.xml")
        ' Five lines hold a single entry: two opening lines, its Id, its Path at index 3, and the
        ' closing line.
        Assert.Equal(5, stored.Length)
        Assert.StartsWith("<Path>\docs\a.txt*?fil?*", stored(3))
    End Sub

    <Fact>
    Public Sub AtStartShortcutsXmlKeepsAtMostItsSlotsOfCurrentEntriesAndDropsOldOnes()
        Dim files = Enumerable.Range(1, 26).Select(Function(n) Doc("f" & n & ".txt")).ToArray()
        StoreShortcuts(files.Take(25).ToArray())
        Dim lines = File.ReadAllLines(Root & "/Shortcuts.xml").ToList()
        ' A two-day-old entry goes before the 25 current ones and a 26th current entry goes after
        ' them. The start must drop the old one and the one past the 25 slots that StartForm1 sets
        ' in MaxAccessos.
        lines.InsertRange(2, {"<Id>0</Id>", "<Path>" & Mid(Doc("stale.txt"), 3) & "*?fil?*" & CStr(Now.AddDays(-2)) & "</Path>"})
        lines.InsertRange(lines.Count - 1, {"<Id>26</Id>", "<Path>" & Mid(files(25), 3) & "*?fil?*" & CStr(Now) & "</Path>"})
        File.WriteAllLines(Root & "/Shortcuts.xml", lines)
        Dim boxes = Answering(DialogResult.OK, Sub() StartForm1())
        ' The overlong file must not raise any message box.
        Assert.Empty(boxes)
        Assert.Equal(files.Take(25), MenuFiles(PendriveReminder.My.MyProject.Forms.Form1))
    End Sub

    <Fact>
    Public Sub AtStartAnEntryDatedInTheUsersDateFormatIsKept()
        Dim a = Doc("a.txt")
        ' The culture is restored in Finally, so later tests on this thread run in the culture
        ' they started with.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' fr-BE writes dd-MM-yy, so the first ten characters of the date and time are no date.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-BE")
        Try
            StoreShortcuts(a)
            Assert.Empty(Answering(DialogResult.OK, Sub() StartForm1()))
            Assert.Equal({a}, MenuFiles(PendriveReminder.My.MyProject.Forms.Form1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            File.Delete(Root & "/Shortcuts.xml")
        End Try
    End Sub

    <Fact>
    Public Sub ShortcutsXmlThatCannotBeWrittenIsReported()
        ' A directory in Shortcuts.xml's place cannot be written as a file, so the start must
        ' report it in one box starting with "Error: ".
        Directory.CreateDirectory(Root & "/Shortcuts.xml")
        Try
            Assert.StartsWith("Error: ", Assert.Single(Answering(DialogResult.OK, Sub() StartForm1())))
        Finally
            Directory.Delete(Root & "/Shortcuts.xml")
        End Try
    End Sub

    <Fact>
    Public Sub NewShortcutDuringTheRunJoinsAnEmptyListAndAFullOneDropsItsOldest()
        Dim f = StartForm1()
        ' ButOK starts the reminder; links made after this are picked up while events are pumped.
        f.ButOK.PerformClick()
        Dim first = Doc("first.txt")
        Lnk("first", first)
        ' WaitFor runs inside Answering, so any box is answered with OK while it waits for the
        ' link to be counted; none is expected.
        Dim boxes = Answering(DialogResult.OK, Sub() WaitFor(Function() ContGlobal = 1, 5))
        Assert.Empty(boxes)
        Assert.Equal(1, ContGlobal)
        Assert.Equal({first}, MenuFiles(f))
        Assert.Contains("<Path>\docs\first.txt", File.ReadAllText(Root & "/Shortcuts.xml"))

        ' The first link is removed and 25 entries are stored, filling every slot before the next
        ' start.
        File.Delete(Recent & "/first.lnk")
        Dim files = Enumerable.Range(1, 25).Select(Function(n) Doc("f" & n & ".txt")).ToArray()
        StoreShortcuts(files)
        f = StartForm1()
        f.ButOK.PerformClick()
        Dim newest = Doc("newest.txt")
        Lnk("newest", newest)
        ' The new file must come first and push out the 25th stored entry, so the menu shows it
        ' followed by files 1 to 24 and the count stays 25.
        Assert.True(WaitFor(Function() MenuFiles(f).First() = newest, 5))
        Assert.Equal({newest}.Concat(files.Take(24)), MenuFiles(f))
        Assert.Equal(25, ContGlobal)
        Assert.Contains("<Path>\docs\newest.txt", File.ReadAllLines(Root & "/Shortcuts.xml")(3))
    End Sub
End Class
