' Stand-in for the updater agent Autoupdate.exe, another program of the maker's (not part of
' this one). It only writes the arguments it was started with, one line, to Autoupdate.log
' beside it, and exits.
Imports System.IO

Module Agent
    Sub Main()
        File.AppendAllText(Path.ChangeExtension(Environment.GetCommandLineArgs()(0), ".log"), Command() & Environment.NewLine)
    End Sub
End Module
