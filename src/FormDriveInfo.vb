Public Class FormDriveInfo

    Private Sub FormDriveInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Info()


    End Sub

    Private Sub FormDriveInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


        Dim g As Graphics = e.Graphics
        Dim drawBrush As New SolidBrush(Color.Azure)
        Dim pieFont As New Font("Arial", 7, FontStyle.Regular)

        Dim rectLeg1 As Rectangle
        Dim rectLeg2 As Rectangle
        Dim rectPie As Rectangle

        Dim LlargariaTotal As Integer = 360
        ' Used degrees are EspaiUsatMB * 360 / EspaiTotalMB, worked out in Double and rounded into
        ' the Integer; for example 3072 of 8192 MB gives 135, so GradesLliures becomes 225.
        Dim LlargariaUsada As Integer
        Dim GradesLliures As Integer

        'Calcul del tant x cent que hauria de tenir la gràfica 
        '(dades reals - per a que la Gràfica no s'estiri en funció del tamany de la finestra)
        LlargariaUsada = EspaiUsatMB * LlargariaTotal / EspaiTotalMB


        'Calcul del espais usats i lliures a representar
        GradesLliures = LlargariaTotal - LlargariaUsada


        rectPie = New Rectangle(20, 30, 75, 75)
        rectLeg1 = New Rectangle(120, 32, 10, 10)
        rectLeg2 = New Rectangle(120, 46, 10, 10)

        ' The whole disc is painted blue first and the magenta free wedge is drawn over it, so
        ' this order must be kept.
        drawBrush.Color = Color.Blue


        ' Draw pie. (Set start angle to 0 degrees and sweep angle to 360 degrees.)
        g.FillPie(drawBrush, rectPie, 0, LlargariaTotal)

        drawBrush.Color = Color.Magenta
        g.FillPie(drawBrush, rectPie, 0, GradesLliures)

        drawBrush.Color = Color.Blue
        g.FillRectangle(drawBrush, rectLeg1)

        drawBrush.Color = Color.Magenta
        g.FillRectangle(drawBrush, rectLeg2)


        'Creem la llegenda
        drawBrush.Color = Color.Blue
        g.DrawString("Used: " & FormatNumber(EspaiUsatMB / 1024, 2) & " GB.", pieFont, drawBrush, 130, 32)


        drawBrush.Color = Color.Magenta

        ' Free space comes from the MB totals, not from the rounded degrees, so the text can
        ' differ slightly from the pie.
        g.DrawString("Free: " & FormatNumber((EspaiTotalMB - EspaiUsatMB) / 1024, 2) & " GB.", pieFont, drawBrush, 130, 46)

        drawBrush.Color = Color.Black

        g.DrawString("Total: " & FormatNumber(EspaiTotalMB / 1024, 2) & " GB.", pieFont, drawBrush, 130, 60)
        drawBrush.Dispose() : pieFont.Dispose()

    End Sub

    Private Sub BotOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotOK.Click
        Me.Close()
    End Sub

    Private Sub ButRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRefresh.Click

        Form1.EscanejaUnitats()
        ' Refresh repaints at once, so Paint reads the module values again after the rescan.
        Me.Refresh()

    End Sub
End Class
