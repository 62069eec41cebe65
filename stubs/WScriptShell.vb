' Stand-in for the Windows shell object WScript.Shell (not part of the program; there is no COM
' here). The vbproj compiles it into the program, and CreateObject("WScript.Shell") makes it by
' its ProgId. It holds only what the program calls: CreateShortcut(path).TargetPath, read from
' the .lnk file (Shell Link binary format: header, optional ID list, then LinkInfo's local base
' path and common path suffix).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

<ProgId("WScript.Shell")> _
Public Class WScriptShell
    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut(File.ReadAllBytes(path))
    End Function
End Class

Public Class WshShortcut
    Private Const HasLinkTargetIDList As Integer = &H1
    Private Const HasLinkInfo As Integer = &H2
    Private Const VolumeIDAndLocalBasePath As Integer = &H1
    Private Const HeaderSize As Integer = &H4C

    Public ReadOnly TargetPath As String = ""

    Public Sub New(ByVal link As Byte())
        Dim flags = BitConverter.ToInt32(link, 20)
        Dim at = HeaderSize
        If (flags And HasLinkTargetIDList) <> 0 Then at += 2 + BitConverter.ToUInt16(link, at)
        If (flags And HasLinkInfo) = 0 Then Return
        If (BitConverter.ToInt32(link, at + 8) And VolumeIDAndLocalBasePath) = 0 Then Return
        TargetPath = Text(link, at + BitConverter.ToInt32(link, at + 16)) & Text(link, at + BitConverter.ToInt32(link, at + 24))
    End Sub

    ''' <summary>The NUL-terminated string in the system code page that starts at start.</summary>
    Private Shared Function Text(ByVal link As Byte(), ByVal start As Integer) As String
        Dim ending = Array.IndexOf(link, CByte(0), start)
        Return Encoding.Default.GetString(link, start, ending - start)
    End Function
End Class
