''' <summary>
''' Fills its labels with the application's product name and "Version" plus product version on load,
''' and closes itself when OK is clicked.
''' </summary>
Public Class FrmAbout

    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblName.Text = Application.ProductName
        LblVersion.Text = "Version " & Application.ProductVersion
    End Sub

    Private Sub BotOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotOK.Click
        Me.Close()
    End Sub
End Class
