Imports System.IO
Imports System.Collections

Public Class clsCompareFileInfo
    Implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim fiX As FileInfo
        Dim fiY As FileInfo
        Dim iReturn As Integer

        ' Any item that is not a FileInfo makes the cast throw.
        fiX = CType(x, FileInfo)
        fiY = CType(y, FileInfo)
        ' Passing y before x reverses the order, so a newer LastWriteTime sorts first.
        iReturn = DateTime.Compare(fiY.LastWriteTime, fiX.LastWriteTime)
        Return iReturn
    End Function
End Class
