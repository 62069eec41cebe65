Option Explicit On

Imports System
Imports System.Security
Imports System.Windows.Forms
Imports System.Resources

Module Module1

    Public Drive As String
    Public LastDrive As String

    ' · Versió del format de configuració  · ·
    Public Const ConfigVersion = 11

    ' · Configuració del registre · ·
    Public NotificationInterval As Integer = 5 '<Min(1), Max(30)>
    ''' <summary>
    ''' The literal 1 is stored here as the text "1".
    ''' </summary>
    Public BlockShutdown As String = 1
    Public EnableRecent As Integer = 1 '<Min(1), Max(30)> (aquesta entrada és només per compatibilitat amb versions menors de la 2.0)

    ' · Configuració del fitxer XML · ·
    Public Language As String = "English"
    Public SistOpe As String = "n/a"
    ' · Configuració en memòria · ·
    Public ShortcutsXML(24) As String
    Public ContXML As Integer = 0

    ''' <summary>
    ''' Each array declared with (24) has 25 slots, indices 0 to 24, the same count as MaxAccessos.
    ''' </summary>
    Public ShortcutsGlobal(24) As String
    Public ComparaShortcutsGlobal(24) As String
    ''' <summary>
    ''' Sizes are in MB; FormDriveInfo divides them by 1024 to show GB.
    ''' </summary>
    Public EspaiTotalMB As Double
    Public EspaiUsatMB As Double

    Public ContLNK As Integer = 0
    Public ContRecent As Integer = 0
    Public ContGlobal As Integer = 0

    Public MaxAccessos As Integer = 25
    Public m_WatchDirectory As String   'Al·locacio espai pel search on es fara la cerca
    Public ErrorEnBotoApp As Boolean

End Module
