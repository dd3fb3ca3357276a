<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UpdateForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.mainPanel = New System.Windows.Forms.Panel()
		Me.logoPictureBox = New System.Windows.Forms.PictureBox()
		Me.statusLabel = New System.Windows.Forms.Label()
		Me.progressBar = New System.Windows.Forms.ProgressBar()
		Me.headingLabel = New System.Windows.Forms.Label()
		Me.watermarkLabel = New System.Windows.Forms.Label()
		Me.infoLinkLabel = New System.Windows.Forms.LinkLabel()
		Me.mainPanel.SuspendLayout()
		CType(Me.logoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'mainPanel
		'
		Me.mainPanel.Controls.Add(Me.logoPictureBox)
		Me.mainPanel.Controls.Add(Me.statusLabel)
		Me.mainPanel.Controls.Add(Me.progressBar)
		Me.mainPanel.Controls.Add(Me.headingLabel)
		Me.mainPanel.Controls.Add(Me.watermarkLabel)
		Me.mainPanel.Controls.Add(Me.infoLinkLabel)
		Me.mainPanel.Location = New System.Drawing.Point(12, 12)
		Me.mainPanel.Name = Localization.StringTable.CachedString240()
		Me.mainPanel.Size = New System.Drawing.Size(500, 500)
		Me.mainPanel.TabIndex = 6
		'
		'logoPictureBox
		'
		Me.logoPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
		Me.logoPictureBox.Image = Global.Installer.Resources2.GetLogoBitmap()
		Me.logoPictureBox.Location = New System.Drawing.Point(376, 40)
		Me.logoPictureBox.Name = Localization.StringTable.CachedString159()
		Me.logoPictureBox.Size = New System.Drawing.Size(80, 80)
		Me.logoPictureBox.TabIndex = 12
		Me.logoPictureBox.TabStop = False
		'
		'statusLabel
		'
		Me.statusLabel.AutoSize = True
		Me.statusLabel.Font = New System.Drawing.Font(Localization.StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.statusLabel.Location = New System.Drawing.Point(39, 410)
		Me.statusLabel.Name = Localization.StringTable.CachedString241()
		Me.statusLabel.Size = New System.Drawing.Size(52, 16)
		Me.statusLabel.TabIndex = 9
		Me.statusLabel.Text = Localization.StringTable.CachedString241()
		'
		'progressBar
		'
		Me.progressBar.Location = New System.Drawing.Point(42, 440)
		Me.progressBar.MarqueeAnimationSpeed = 10
		Me.progressBar.Name = Localization.StringTable.CachedString242()
		Me.progressBar.Size = New System.Drawing.Size(414, 23)
		Me.progressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
		Me.progressBar.TabIndex = 8
		'
		'headingLabel
		'
		Me.headingLabel.BackColor = System.Drawing.Color.Transparent
		Me.headingLabel.Font = New System.Drawing.Font(Localization.StringTable.CachedString0(), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.headingLabel.Location = New System.Drawing.Point(37, 40)
		Me.headingLabel.Name = Localization.StringTable.CachedString243()
		Me.headingLabel.Size = New System.Drawing.Size(324, 54)
		Me.headingLabel.TabIndex = 5
		Me.headingLabel.Text = Localization.StringTable.CachedString244()
		'
		'watermarkLabel
		'
		Me.watermarkLabel.Font = New System.Drawing.Font(Localization.StringTable.CachedString0(), 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.watermarkLabel.ForeColor = System.Drawing.Color.Silver
		Me.watermarkLabel.Location = New System.Drawing.Point(313, 375)
		Me.watermarkLabel.Name = Localization.StringTable.CachedString245()
		Me.watermarkLabel.Size = New System.Drawing.Size(163, 69)
		Me.watermarkLabel.TabIndex = 10
		Me.watermarkLabel.Text = Localization.StringTable.CachedString204()
		Me.watermarkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'infoLinkLabel
		'
		Me.infoLinkLabel.AutoSize = True
		Me.infoLinkLabel.Font = New System.Drawing.Font(Localization.StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.infoLinkLabel.LinkColor = System.Drawing.Color.Black
		Me.infoLinkLabel.Location = New System.Drawing.Point(38, 119)
		Me.infoLinkLabel.Name = Localization.StringTable.CachedString160()
		Me.infoLinkLabel.Size = New System.Drawing.Size(167, 16)
		Me.infoLinkLabel.TabIndex = 11
		Me.infoLinkLabel.TabStop = True
		Me.infoLinkLabel.Text = Localization.StringTable.CachedString246()
		'
		'UpdateForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(530, 525)
		Me.Controls.Add(Me.mainPanel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.Name = Localization.StringTable.CachedString247()
		Me.Text = Localization.StringTable.CachedString247()
		Me.mainPanel.ResumeLayout(False)
		Me.mainPanel.PerformLayout()
		CType(Me.logoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents mainPanel As System.Windows.Forms.Panel
	Friend WithEvents statusLabel As System.Windows.Forms.Label
	Friend WithEvents progressBar As System.Windows.Forms.ProgressBar
	Friend WithEvents headingLabel As System.Windows.Forms.Label
	Friend WithEvents watermarkLabel As System.Windows.Forms.Label
	Friend WithEvents infoLinkLabel As System.Windows.Forms.LinkLabel
	Friend WithEvents logoPictureBox As System.Windows.Forms.PictureBox
End Class
