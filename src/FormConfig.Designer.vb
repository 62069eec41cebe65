<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfig))
        Me.ButAutorun = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BotoCancela = New System.Windows.Forms.Button()
        Me.RB75 = New System.Windows.Forms.RadioButton()
        Me.RB50 = New System.Windows.Forms.RadioButton()
        Me.RB25 = New System.Windows.Forms.RadioButton()
        Me.BotGuardaConfig = New System.Windows.Forms.Button()
        Me.ChkEnableRecentFiles = New System.Windows.Forms.CheckBox()
        Me.ChKBlockShutdown = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SelMin1 = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        CType(Me.SelMin1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButAutorun
        '
        Me.ButAutorun.Location = New System.Drawing.Point(6, 99)
        Me.ButAutorun.Name = "ButAutorun"
        Me.ButAutorun.Size = New System.Drawing.Size(85, 22)
        Me.ButAutorun.TabIndex = 18
        Me.ButAutorun.Text = "Install Autorun"
        Me.ButAutorun.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.BotoCancela)
        Me.Panel1.Controls.Add(Me.RB75)
        Me.Panel1.Controls.Add(Me.ButAutorun)
        Me.Panel1.Controls.Add(Me.RB50)
        Me.Panel1.Controls.Add(Me.RB25)
        Me.Panel1.Controls.Add(Me.BotGuardaConfig)
        Me.Panel1.Controls.Add(Me.ChkEnableRecentFiles)
        Me.Panel1.Controls.Add(Me.ChKBlockShutdown)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.SelMin1)
        Me.Panel1.Location = New System.Drawing.Point(5, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(172, 159)
        Me.Panel1.TabIndex = 19
        '
        'BotoCancela
        '
        Me.BotoCancela.Location = New System.Drawing.Point(99, 130)
        Me.BotoCancela.Name = "BotoCancela"
        Me.BotoCancela.Size = New System.Drawing.Size(57, 22)
        Me.BotoCancela.TabIndex = 29
        Me.BotoCancela.Text = "Close"
        Me.BotoCancela.UseVisualStyleBackColor = True
        '
        'RB75
        '
        Me.RB75.AutoSize = True
        Me.RB75.Enabled = False
        Me.RB75.Location = New System.Drawing.Point(99, 104)
        Me.RB75.Name = "RB75"
        Me.RB75.Size = New System.Drawing.Size(37, 17)
        Me.RB75.TabIndex = 28
        Me.RB75.TabStop = True
        Me.RB75.Text = "75"
        Me.RB75.UseVisualStyleBackColor = True
        Me.RB75.Visible = False
        '
        'RB50
        '
        Me.RB50.AutoSize = True
        Me.RB50.Enabled = False
        Me.RB50.Location = New System.Drawing.Point(56, 104)
        Me.RB50.Name = "RB50"
        Me.RB50.Size = New System.Drawing.Size(37, 17)
        Me.RB50.TabIndex = 27
        Me.RB50.TabStop = True
        Me.RB50.Text = "50"
        Me.RB50.UseVisualStyleBackColor = True
        Me.RB50.Visible = False
        '
        'RB25
        '
        Me.RB25.AutoSize = True
        Me.RB25.Enabled = False
        Me.RB25.Location = New System.Drawing.Point(13, 104)
        Me.RB25.Name = "RB25"
        Me.RB25.Size = New System.Drawing.Size(37, 17)
        Me.RB25.TabIndex = 26
        Me.RB25.TabStop = True
        Me.RB25.Text = "25"
        Me.RB25.UseVisualStyleBackColor = True
        Me.RB25.Visible = False
        '
        'BotGuardaConfig
        '
        Me.BotGuardaConfig.Location = New System.Drawing.Point(7, 130)
        Me.BotGuardaConfig.Name = "BotGuardaConfig"
        Me.BotGuardaConfig.Size = New System.Drawing.Size(57, 22)
        Me.BotGuardaConfig.TabIndex = 23
        Me.BotGuardaConfig.Text = "Save"
        Me.BotGuardaConfig.UseVisualStyleBackColor = True
        '
        'ChkEnableRecentFiles
        '
        Me.ChkEnableRecentFiles.AutoSize = True
        Me.ChkEnableRecentFiles.Location = New System.Drawing.Point(10, 76)
        Me.ChkEnableRecentFiles.Name = "ChkEnableRecentFiles"
        Me.ChkEnableRecentFiles.Size = New System.Drawing.Size(152, 17)
        Me.ChkEnableRecentFiles.TabIndex = 22
        Me.ChkEnableRecentFiles.Text = "Enable recent files feature."
        Me.ChkEnableRecentFiles.UseVisualStyleBackColor = True
        '
        'ChKBlockShutdown
        '
        Me.ChKBlockShutdown.AutoSize = True
        Me.ChKBlockShutdown.Location = New System.Drawing.Point(10, 53)
        Me.ChKBlockShutdown.Name = "ChKBlockShutdown"
        Me.ChKBlockShutdown.Size = New System.Drawing.Size(152, 17)
        Me.ChKBlockShutdown.TabIndex = 21
        Me.ChKBlockShutdown.Text = "Block Shutdown [XP only]."
        Me.ChKBlockShutdown.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(83, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "(Minutes)."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Interval between nudges:"
        '
        'SelMin1
        '
        Me.SelMin1.Location = New System.Drawing.Point(40, 28)
        Me.SelMin1.Margin = New System.Windows.Forms.Padding(2)
        Me.SelMin1.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.SelMin1.Name = "SelMin1"
        Me.SelMin1.ReadOnly = True
        Me.SelMin1.Size = New System.Drawing.Size(39, 20)
        Me.SelMin1.TabIndex = 18
        Me.SelMin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SelMin1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'FormConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(181, 176)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Config"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.SelMin1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButAutorun As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BotGuardaConfig As System.Windows.Forms.Button
    Friend WithEvents ChkEnableRecentFiles As System.Windows.Forms.CheckBox
    Friend WithEvents ChKBlockShutdown As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SelMin1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RB75 As System.Windows.Forms.RadioButton
    Friend WithEvents RB50 As System.Windows.Forms.RadioButton
    Friend WithEvents RB25 As System.Windows.Forms.RadioButton
    Friend WithEvents BotoCancela As System.Windows.Forms.Button
End Class
