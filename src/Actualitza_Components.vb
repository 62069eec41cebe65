Imports System.IO
''' <summary>
''' Reads Config.xml from the application folder line by line, relying on each element sitting on a
''' fixed line and at fixed character offsets, and stores the values in shared settings (LastDrive,
''' NotificationInterval, BlockShutdown, EnableRecent, Language). It also ticks the recent-files
''' checkbox on FormConfig. Any exception closes the reader and shows a critical message box.
''' </summary>
Module Actualitza_Components
    Public Sub CarregaConfigActualitzacio10_11()
        'Carrega la configuració del fitxer XML
        Dim FitxerXML As StreamReader = Nothing
        Try
            If File.Exists(My.Application.Info.DirectoryPath & "\Config.xml") Then
                FitxerXML = New StreamReader(My.Application.Info.DirectoryPath & "\Config.xml")
                Dim linia As String
                ' The first four lines are read and discarded, so the fields are found by their
                ' line position.
                linia = FitxerXML.ReadLine.ToString
                linia = FitxerXML.ReadLine.ToString()
                linia = FitxerXML.ReadLine.ToString
                linia = FitxerXML.ReadLine.ToString()
                linia = Trim(FitxerXML.ReadLine.ToString())
                LastDrive = Mid(linia, 12, 1)
                linia = Trim(FitxerXML.ReadLine.ToString())
                ' This removes a 22-character opening tag and 45 characters of tags in all; for
                ' example, a 50-character line yields 5 characters starting at position 23.
                NotificationInterval = CInt(Mid(linia, 23, Len(linia) - 45))
                linia = Trim(FitxerXML.ReadLine.ToString()) '<BlockShutdown>S</BlockShutdown>
                BlockShutdown = Mid(linia, 16, 1)
                linia = Trim(FitxerXML.ReadLine.ToString())
                EnableRecent = CInt(Mid(linia, 15, 1)) '<EnableRecent>1</EnableRecent>
                If EnableRecent = 1 Then
                    FormConfig.ChkEnableRecentFiles.Checked = True
                End If
                linia = Trim(FitxerXML.ReadLine.ToString())
                ' The line just read is discarded, and MaxAccessos is always set to 25.
                MaxAccessos = 25
                linia = Trim(FitxerXML.ReadLine.ToString())
                ' This removes a 10-character opening tag and 11 characters of closing tag, so
                ' "<Language>catalan</Language>" (28 characters) yields "catalan".
                Language = Mid(linia, 11, Len(linia) - 21)  '<Language>catalan</Language>
                FitxerXML.Close()
            End If
        Catch ex As Exception
            If FitxerXML IsNot Nothing Then FitxerXML.Close()
            MsgBox("Error in module: CarregaConfigActualitzacio10_11" & Err.Description, MsgBoxStyle.Critical, Application.ProductName)
            Exit Sub
        End Try
    End Sub
End Module
