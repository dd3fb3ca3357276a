Imports Localization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.PanelHolder = New System.Windows.Forms.Panel()
        Me.PanelContent = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.PanelHolder.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Location = New System.Drawing.Point(1021, 12)
        Me.Panel3.Name = StringTable.CachedString139()
        Me.Panel3.Size = New System.Drawing.Size(500, 500)
        Me.Panel3.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(40, 80)
        Me.Label13.Name = StringTable.CachedString140()
        Me.Label13.Size = New System.Drawing.Size(420, 78)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = StringTable.CachedString141()
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font(StringTable.CachedString0(), 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Button4.Location = New System.Drawing.Point(174, 430)
        Me.Button4.Name = StringTable.CachedString142()
        Me.Button4.Size = New System.Drawing.Size(140, 35)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = StringTable.CachedString143()
        Me.Button4.UseVisualStyleBackColor = true
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font(StringTable.CachedString0(), 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Button3.Location = New System.Drawing.Point(320, 430)
        Me.Button3.Name = StringTable.CachedString144()
        Me.Button3.Size = New System.Drawing.Size(140, 35)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = StringTable.CachedString145()
        Me.Button3.UseVisualStyleBackColor = true
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font(StringTable.CachedString0(), 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label4.Location = New System.Drawing.Point(37, 40)
        Me.Label4.Name = StringTable.CachedString146()
        Me.Label4.Size = New System.Drawing.Size(178, 27)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = StringTable.CachedString147()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.PanelHolder)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Location = New System.Drawing.Point(515, 12)
        Me.Panel2.Name = StringTable.CachedString148()
        Me.Panel2.Size = New System.Drawing.Size(500, 500)
        Me.Panel2.TabIndex = 4
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font(StringTable.CachedString0(), 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Button6.Location = New System.Drawing.Point(174, 430)
        Me.Button6.Name = StringTable.CachedString149()
        Me.Button6.Size = New System.Drawing.Size(140, 35)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = StringTable.CachedString143()
        Me.Button6.UseVisualStyleBackColor = true
        '
        'PanelHolder
        '
        Me.PanelHolder.AutoScroll = true
        Me.PanelHolder.Controls.Add(Me.PanelContent)
        Me.PanelHolder.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.PanelHolder.Location = New System.Drawing.Point(43, 150)
        Me.PanelHolder.Name = StringTable.CachedString150()
        Me.PanelHolder.Size = New System.Drawing.Size(417, 255)
        Me.PanelHolder.TabIndex = 5
        '
        'PanelContent
        '
        Me.PanelContent.BackColor = System.Drawing.Color.White
        Me.PanelContent.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.PanelContent.Location = New System.Drawing.Point(3, 3)
        Me.PanelContent.Name = StringTable.CachedString151()
        Me.PanelContent.Size = New System.Drawing.Size(372, 99)
        Me.PanelContent.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(40, 80)
        Me.Label3.Name = StringTable.CachedString152()
        Me.Label3.Size = New System.Drawing.Size(420, 67)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = StringTable.CachedString153()
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font(StringTable.CachedString0(), 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 40)
        Me.Label2.Name = StringTable.CachedString154()
        Me.Label2.Size = New System.Drawing.Size(113, 27)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = StringTable.CachedString155()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font(StringTable.CachedString0(), 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Button2.Location = New System.Drawing.Point(320, 430)
        Me.Button2.Name = StringTable.CachedString156()
        Me.Button2.Size = New System.Drawing.Size(140, 35)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = StringTable.CachedString157()
        Me.Button2.UseVisualStyleBackColor = true
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(9, 12)
        Me.Panel1.Name = StringTable.CachedString158()
        Me.Panel1.Size = New System.Drawing.Size(500, 500)
        Me.Panel1.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(200, 130)
        Me.PictureBox1.Name = StringTable.CachedString159()
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = false
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = true
        Me.LinkLabel2.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(115, 390)
        Me.LinkLabel2.Name = StringTable.CachedString160()
        Me.LinkLabel2.Size = New System.Drawing.Size(279, 16)
        Me.LinkLabel2.TabIndex = 4
        Me.LinkLabel2.TabStop = true
        Me.LinkLabel2.Text = StringTable.CachedString161()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = true
        Me.CheckBox1.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(90, 365)
        Me.CheckBox1.Name = StringTable.CachedString162()
        Me.CheckBox1.Size = New System.Drawing.Size(331, 20)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = StringTable.CachedString163()
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBox1.UseVisualStyleBackColor = true
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font(StringTable.CachedString0(), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.DarkGray
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 20)
        Me.LinkLabel1.Name = StringTable.CachedString164()
        Me.LinkLabel1.Size = New System.Drawing.Size(494, 20)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = true
        Me.LinkLabel1.Text = StringTable.CachedString165()
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font(StringTable.CachedString0(), 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Button1.Location = New System.Drawing.Point(180, 430)
        Me.Button1.Name = StringTable.CachedString166()
        Me.Button1.Size = New System.Drawing.Size(140, 35)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = StringTable.CachedString157()
        Me.Button1.UseVisualStyleBackColor = true
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font(StringTable.CachedString0(), 24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 250)
        Me.Label1.Name = StringTable.CachedString167()
        Me.Label1.Size = New System.Drawing.Size(494, 83)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = StringTable.CachedString168()
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'InstallerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1392, 541)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.Name = StringTable.CachedString169()
        Me.Text = StringTable.CachedString169()
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.PanelHolder.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents PanelHolder As System.Windows.Forms.Panel
    Friend WithEvents PanelContent As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
