<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmcolors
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcolors))
        Me.btnGo = New System.Windows.Forms.Button()
        Me.picToColor4 = New System.Windows.Forms.PictureBox()
        Me.picToColor3 = New System.Windows.Forms.PictureBox()
        Me.picToColor2 = New System.Windows.Forms.PictureBox()
        Me.picToColor1 = New System.Windows.Forms.PictureBox()
        Me.picToColor0 = New System.Windows.Forms.PictureBox()
        Me.picFromColor4 = New System.Windows.Forms.PictureBox()
        Me.picFromColor3 = New System.Windows.Forms.PictureBox()
        Me.picFromColor2 = New System.Windows.Forms.PictureBox()
        Me.picFromColor1 = New System.Windows.Forms.PictureBox()
        Me.picFromColor0 = New System.Windows.Forms.PictureBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YellowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VioletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EqualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OppositeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomInputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.picToColor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToColor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picToColor0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFromColor0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(200, 12)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(75, 70)
        Me.btnGo.TabIndex = 0
        Me.btnGo.Text = "Go"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'picToColor4
        '
        Me.picToColor4.BackColor = System.Drawing.Color.White
        Me.picToColor4.Location = New System.Drawing.Point(162, 50)
        Me.picToColor4.Name = "picToColor4"
        Me.picToColor4.Size = New System.Drawing.Size(32, 32)
        Me.picToColor4.TabIndex = 36
        Me.picToColor4.TabStop = False
        '
        'picToColor3
        '
        Me.picToColor3.BackColor = System.Drawing.Color.Black
        Me.picToColor3.Location = New System.Drawing.Point(124, 50)
        Me.picToColor3.Name = "picToColor3"
        Me.picToColor3.Size = New System.Drawing.Size(32, 32)
        Me.picToColor3.TabIndex = 35
        Me.picToColor3.TabStop = False
        '
        'picToColor2
        '
        Me.picToColor2.BackColor = System.Drawing.Color.Blue
        Me.picToColor2.Location = New System.Drawing.Point(86, 50)
        Me.picToColor2.Name = "picToColor2"
        Me.picToColor2.Size = New System.Drawing.Size(32, 32)
        Me.picToColor2.TabIndex = 34
        Me.picToColor2.TabStop = False
        '
        'picToColor1
        '
        Me.picToColor1.BackColor = System.Drawing.Color.Green
        Me.picToColor1.Location = New System.Drawing.Point(48, 50)
        Me.picToColor1.Name = "picToColor1"
        Me.picToColor1.Size = New System.Drawing.Size(32, 32)
        Me.picToColor1.TabIndex = 33
        Me.picToColor1.TabStop = False
        '
        'picToColor0
        '
        Me.picToColor0.BackColor = System.Drawing.Color.Red
        Me.picToColor0.Location = New System.Drawing.Point(10, 50)
        Me.picToColor0.Name = "picToColor0"
        Me.picToColor0.Size = New System.Drawing.Size(32, 32)
        Me.picToColor0.TabIndex = 32
        Me.picToColor0.TabStop = False
        '
        'picFromColor4
        '
        Me.picFromColor4.BackColor = System.Drawing.Color.White
        Me.picFromColor4.Location = New System.Drawing.Point(162, 12)
        Me.picFromColor4.Name = "picFromColor4"
        Me.picFromColor4.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor4.TabIndex = 31
        Me.picFromColor4.TabStop = False
        '
        'picFromColor3
        '
        Me.picFromColor3.BackColor = System.Drawing.Color.Black
        Me.picFromColor3.Location = New System.Drawing.Point(124, 12)
        Me.picFromColor3.Name = "picFromColor3"
        Me.picFromColor3.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor3.TabIndex = 30
        Me.picFromColor3.TabStop = False
        '
        'picFromColor2
        '
        Me.picFromColor2.BackColor = System.Drawing.Color.Blue
        Me.picFromColor2.Location = New System.Drawing.Point(86, 12)
        Me.picFromColor2.Name = "picFromColor2"
        Me.picFromColor2.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor2.TabIndex = 29
        Me.picFromColor2.TabStop = False
        '
        'picFromColor1
        '
        Me.picFromColor1.BackColor = System.Drawing.Color.Green
        Me.picFromColor1.Location = New System.Drawing.Point(48, 12)
        Me.picFromColor1.Name = "picFromColor1"
        Me.picFromColor1.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor1.TabIndex = 28
        Me.picFromColor1.TabStop = False
        '
        'picFromColor0
        '
        Me.picFromColor0.BackColor = System.Drawing.Color.Red
        Me.picFromColor0.Location = New System.Drawing.Point(10, 12)
        Me.picFromColor0.Name = "picFromColor0"
        Me.picFromColor0.Size = New System.Drawing.Size(32, 32)
        Me.picFromColor0.TabIndex = 27
        Me.picFromColor0.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedToolStripMenuItem, Me.OrangeToolStripMenuItem, Me.YellowToolStripMenuItem, Me.GreenToolStripMenuItem, Me.BlueToolStripMenuItem, Me.VioletToolStripMenuItem, Me.EqualToolStripMenuItem, Me.OppositeToolStripMenuItem, Me.RandomInputToolStripMenuItem, Me.RandomOutputToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 224)
        '
        'RedToolStripMenuItem
        '
        Me.RedToolStripMenuItem.Name = "RedToolStripMenuItem"
        Me.RedToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RedToolStripMenuItem.Text = "Red"
        '
        'OrangeToolStripMenuItem
        '
        Me.OrangeToolStripMenuItem.Name = "OrangeToolStripMenuItem"
        Me.OrangeToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.OrangeToolStripMenuItem.Text = "Orange"
        '
        'YellowToolStripMenuItem
        '
        Me.YellowToolStripMenuItem.Name = "YellowToolStripMenuItem"
        Me.YellowToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.YellowToolStripMenuItem.Text = "Yellow"
        '
        'GreenToolStripMenuItem
        '
        Me.GreenToolStripMenuItem.Name = "GreenToolStripMenuItem"
        Me.GreenToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.GreenToolStripMenuItem.Text = "Green"
        '
        'BlueToolStripMenuItem
        '
        Me.BlueToolStripMenuItem.Name = "BlueToolStripMenuItem"
        Me.BlueToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.BlueToolStripMenuItem.Text = "Blue"
        '
        'VioletToolStripMenuItem
        '
        Me.VioletToolStripMenuItem.Name = "VioletToolStripMenuItem"
        Me.VioletToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.VioletToolStripMenuItem.Text = "Violet"
        '
        'EqualToolStripMenuItem
        '
        Me.EqualToolStripMenuItem.Name = "EqualToolStripMenuItem"
        Me.EqualToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.EqualToolStripMenuItem.Text = "Equal"
        '
        'OppositeToolStripMenuItem
        '
        Me.OppositeToolStripMenuItem.Name = "OppositeToolStripMenuItem"
        Me.OppositeToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.OppositeToolStripMenuItem.Text = "Opposite"
        '
        'RandomInputToolStripMenuItem
        '
        Me.RandomInputToolStripMenuItem.Name = "RandomInputToolStripMenuItem"
        Me.RandomInputToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RandomInputToolStripMenuItem.Text = "Random Input"
        '
        'RandomOutputToolStripMenuItem
        '
        Me.RandomOutputToolStripMenuItem.Name = "RandomOutputToolStripMenuItem"
        Me.RandomOutputToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RandomOutputToolStripMenuItem.Text = "Random Output"
        '
        'frmcolors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 94)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.picToColor4)
        Me.Controls.Add(Me.picToColor3)
        Me.Controls.Add(Me.picToColor2)
        Me.Controls.Add(Me.picToColor1)
        Me.Controls.Add(Me.picToColor0)
        Me.Controls.Add(Me.picFromColor4)
        Me.Controls.Add(Me.picFromColor3)
        Me.Controls.Add(Me.picFromColor2)
        Me.Controls.Add(Me.picFromColor1)
        Me.Controls.Add(Me.picFromColor0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmcolors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please select the colors to replace:"
        Me.TopMost = True
        CType(Me.picToColor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToColor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToColor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picToColor0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFromColor0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnGo As Button
    Private WithEvents picToColor4 As PictureBox
    Private WithEvents picToColor3 As PictureBox
    Private WithEvents picToColor2 As PictureBox
    Private WithEvents picToColor1 As PictureBox
    Private WithEvents picToColor0 As PictureBox
    Private WithEvents picFromColor4 As PictureBox
    Private WithEvents picFromColor3 As PictureBox
    Private WithEvents picFromColor2 As PictureBox
    Private WithEvents picFromColor1 As PictureBox
    Private WithEvents picFromColor0 As PictureBox
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents RedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OrangeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents YellowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GreenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VioletToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EqualToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OppositeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RandomOutputToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RandomInputToolStripMenuItem As ToolStripMenuItem
End Class
