<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcolors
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcolors))
        Me.btnGo = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YellowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VioletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picToColor4 = New System.Windows.Forms.PictureBox()
        Me.picToColor3 = New System.Windows.Forms.PictureBox()
        Me.picFromColor4 = New System.Windows.Forms.PictureBox()
        Me.picFromColor3 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.picToColor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(90, 31)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(82, 82)
        Me.btnGo.TabIndex = 0
        Me.btnGo.Text = "Go"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedToolStripMenuItem, Me.OrangeToolStripMenuItem, Me.YellowToolStripMenuItem, Me.GreenToolStripMenuItem, Me.BlueToolStripMenuItem, Me.VioletToolStripMenuItem, Me.RandomOutputToolStripMenuItem, Me.CurrentSettingsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(157, 180)
        '
        'RedToolStripMenuItem
        '
        Me.RedToolStripMenuItem.Name = "RedToolStripMenuItem"
        Me.RedToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.RedToolStripMenuItem.Text = "red"
        '
        'OrangeToolStripMenuItem
        '
        Me.OrangeToolStripMenuItem.Name = "OrangeToolStripMenuItem"
        Me.OrangeToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.OrangeToolStripMenuItem.Text = "orange"
        '
        'YellowToolStripMenuItem
        '
        Me.YellowToolStripMenuItem.Name = "YellowToolStripMenuItem"
        Me.YellowToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.YellowToolStripMenuItem.Text = "yellow"
        '
        'GreenToolStripMenuItem
        '
        Me.GreenToolStripMenuItem.Name = "GreenToolStripMenuItem"
        Me.GreenToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GreenToolStripMenuItem.Text = "green"
        '
        'BlueToolStripMenuItem
        '
        Me.BlueToolStripMenuItem.Name = "BlueToolStripMenuItem"
        Me.BlueToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.BlueToolStripMenuItem.Text = "blue"
        '
        'VioletToolStripMenuItem
        '
        Me.VioletToolStripMenuItem.Name = "VioletToolStripMenuItem"
        Me.VioletToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.VioletToolStripMenuItem.Text = "violet"
        '
        'RandomOutputToolStripMenuItem
        '
        Me.RandomOutputToolStripMenuItem.Name = "RandomOutputToolStripMenuItem"
        Me.RandomOutputToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.RandomOutputToolStripMenuItem.Text = "random colors"
        '
        'CurrentSettingsToolStripMenuItem
        '
        Me.CurrentSettingsToolStripMenuItem.Name = "CurrentSettingsToolStripMenuItem"
        Me.CurrentSettingsToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.CurrentSettingsToolStripMenuItem.Text = "current settings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Please select the colors to use:"
        '
        'picToColor4
        '
        Me.picToColor4.BackColor = System.Drawing.Color.White
        Me.picToColor4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picToColor4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picToColor4.Location = New System.Drawing.Point(52, 81)
        Me.picToColor4.Name = "picToColor4"
        Me.picToColor4.Size = New System.Drawing.Size(32, 32)
        Me.picToColor4.TabIndex = 36
        Me.picToColor4.TabStop = False
        '
        'picToColor3
        '
        Me.picToColor3.BackColor = System.Drawing.Color.White
        Me.picToColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picToColor3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picToColor3.Location = New System.Drawing.Point(14, 81)
        Me.picToColor3.Name = "picToColor3"
        Me.picToColor3.Size = New System.Drawing.Size(32, 32)
        Me.picToColor3.TabIndex = 35
        Me.picToColor3.TabStop = False
        '
        'picFromColor4
        '
        Me.picFromColor4.BackColor = System.Drawing.Color.White
        Me.picFromColor4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFromColor4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picFromColor4.Location = New System.Drawing.Point(52, 31)
        Me.picFromColor4.Name = "picFromColor4"
        Me.picFromColor4.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor4.TabIndex = 31
        Me.picFromColor4.TabStop = False
        '
        'picFromColor3
        '
        Me.picFromColor3.BackColor = System.Drawing.Color.White
        Me.picFromColor3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFromColor3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picFromColor3.Location = New System.Drawing.Point(14, 31)
        Me.picFromColor3.Name = "picFromColor3"
        Me.picFromColor3.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor3.TabIndex = 30
        Me.picFromColor3.TabStop = False
        '
        'frmcolors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(185, 129)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.picToColor4)
        Me.Controls.Add(Me.picToColor3)
        Me.Controls.Add(Me.picFromColor4)
        Me.Controls.Add(Me.picFromColor3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcolors"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Color Input"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.picToColor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToColor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnGo As System.Windows.Forms.Button
    Private WithEvents picToColor4 As System.Windows.Forms.PictureBox
    Private WithEvents picToColor3 As System.Windows.Forms.PictureBox
    Private WithEvents picFromColor4 As System.Windows.Forms.PictureBox
    Private WithEvents picFromColor3 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YellowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VioletToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RandomOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CurrentSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
