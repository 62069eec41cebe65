<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDriveInfo
    Inherits System.Windows.Forms.Form

    'Form esborra a Dispose la llista de components.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerit per a Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: el procediment que segueix és necessari per al Disseny de Windows Form.
    'Es pot modificar amb el Disseny de Windows Form.  
    'No el modifiqui amb l'editor de codi.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDriveInfo))
        Me.TxtDriveInfo = New System.Windows.Forms.TextBox
        Me.BotOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButRefresh = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TxtDriveInfo
        '
        Me.TxtDriveInfo.HideSelection = False
        Me.TxtDriveInfo.Location = New System.Drawing.Point(3, 111)
        Me.TxtDriveInfo.Multiline = True
        Me.TxtDriveInfo.Name = "TxtDriveInfo"
        Me.TxtDriveInfo.ReadOnly = True
        Me.TxtDriveInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtDriveInfo.Size = New System.Drawing.Size(204, 81)
        Me.TxtDriveInfo.TabIndex = 0
        '
        'BotOK
        '
        Me.BotOK.Location = New System.Drawing.Point(150, 198)
        Me.BotOK.Name = "BotOK"
        Me.BotOK.Size = New System.Drawing.Size(57, 22)
        Me.BotOK.TabIndex = 24
        Me.BotOK.Text = "OK"
        Me.BotOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Available space:"
        '
        'ButRefresh
        '
        Me.ButRefresh.Location = New System.Drawing.Point(3, 198)
        Me.ButRefresh.Name = "ButRefresh"
        Me.ButRefresh.Size = New System.Drawing.Size(64, 22)
        Me.ButRefresh.TabIndex = 27
        Me.ButRefresh.Text = "Refresh"
        Me.ButRefresh.UseVisualStyleBackColor = True
        '
        'FormDriveInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(210, 223)
        Me.Controls.Add(Me.ButRefresh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BotOK)
        Me.Controls.Add(Me.TxtDriveInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormDriveInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drive Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtDriveInfo As System.Windows.Forms.TextBox
    Friend WithEvents BotOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButRefresh As System.Windows.Forms.Button
End Class
