<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmgartavia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmgartavia))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseEscapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnTopShiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Filter04ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoFilter0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Grayscale1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sepia2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Emboss8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XRay4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Invert9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Stereoscopic6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Luminescent7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StaticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OilCanvas9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceColorsYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseplayPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReversePlayIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddframeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DropframeStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CropToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncreaseSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlipVerticallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlipHorizontallyGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateClockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateCounterclockwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextImageRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousImageLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorizeinvisibleTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartstopSlideshowEnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximizeminimizeSpacebarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocateGifInSpecificFolderInsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyFileToDesktopF2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GifscreencapturetoolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveGifToFileF3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutF1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.CaptionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(0, 1)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(298, 224)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseEscapeToolStripMenuItem, Me.RandomToolStripMenuItem, Me.OnTopShiftToolStripMenuItem, Me.Filter04ToolStripMenuItem, Me.ReplaceColorsYToolStripMenuItem, Me.PauseplayPToolStripMenuItem, Me.ReversePlayIToolStripMenuItem, Me.AddframeToolStripMenuItem, Me.DropframeStripMenuItem, Me.CropToolStripMenuItem1, Me.CaptionToolStripMenuItem1, Me.IncreaseSpeedToolStripMenuItem, Me.DecreaseSpeedToolStripMenuItem, Me.FlipVerticallyToolStripMenuItem, Me.FlipHorizontallyGToolStripMenuItem, Me.RotateClockwiseToolStripMenuItem, Me.RotateCounterclockwiseToolStripMenuItem, Me.NextImageRightToolStripMenuItem, Me.PreviousImageLeftToolStripMenuItem, Me.ColorizeinvisibleTabToolStripMenuItem, Me.StartstopSlideshowEnterToolStripMenuItem, Me.MaximizeminimizeSpacebarToolStripMenuItem, Me.LocateGifInSpecificFolderInsertToolStripMenuItem, Me.CopyFileToDesktopF2ToolStripMenuItem, Me.GifscreencapturetoolToolStripMenuItem, Me.SaveGifToFileF3ToolStripMenuItem, Me.AboutF1ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(254, 620)
        '
        'CloseEscapeToolStripMenuItem
        '
        Me.CloseEscapeToolStripMenuItem.Name = "CloseEscapeToolStripMenuItem"
        Me.CloseEscapeToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.CloseEscapeToolStripMenuItem.Text = "close (Escape)"
        '
        'RandomToolStripMenuItem
        '
        Me.RandomToolStripMenuItem.Name = "RandomToolStripMenuItem"
        Me.RandomToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.RandomToolStripMenuItem.Text = "random (R)"
        '
        'OnTopShiftToolStripMenuItem
        '
        Me.OnTopShiftToolStripMenuItem.Checked = True
        Me.OnTopShiftToolStripMenuItem.CheckOnClick = True
        Me.OnTopShiftToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OnTopShiftToolStripMenuItem.Name = "OnTopShiftToolStripMenuItem"
        Me.OnTopShiftToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.OnTopShiftToolStripMenuItem.Text = "on top (Backspace)"
        '
        'Filter04ToolStripMenuItem
        '
        Me.Filter04ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoFilter0ToolStripMenuItem, Me.Grayscale1ToolStripMenuItem, Me.Sepia2ToolStripMenuItem, Me.Emboss8ToolStripMenuItem, Me.XRay4ToolStripMenuItem, Me.Invert9ToolStripMenuItem, Me.Stereoscopic6ToolStripMenuItem, Me.Luminescent7ToolStripMenuItem, Me.StaticToolStripMenuItem, Me.OilCanvas9ToolStripMenuItem})
        Me.Filter04ToolStripMenuItem.Name = "Filter04ToolStripMenuItem"
        Me.Filter04ToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.Filter04ToolStripMenuItem.Text = "filter (0-9)"
        '
        'NoFilter0ToolStripMenuItem
        '
        Me.NoFilter0ToolStripMenuItem.Name = "NoFilter0ToolStripMenuItem"
        Me.NoFilter0ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NoFilter0ToolStripMenuItem.Text = "No Filter (0)"
        '
        'Grayscale1ToolStripMenuItem
        '
        Me.Grayscale1ToolStripMenuItem.Name = "Grayscale1ToolStripMenuItem"
        Me.Grayscale1ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Grayscale1ToolStripMenuItem.Text = "Grayscale (1)"
        '
        'Sepia2ToolStripMenuItem
        '
        Me.Sepia2ToolStripMenuItem.Name = "Sepia2ToolStripMenuItem"
        Me.Sepia2ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Sepia2ToolStripMenuItem.Text = "Sepia (2)"
        '
        'Emboss8ToolStripMenuItem
        '
        Me.Emboss8ToolStripMenuItem.Name = "Emboss8ToolStripMenuItem"
        Me.Emboss8ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Emboss8ToolStripMenuItem.Text = "Emboss (3)"
        '
        'XRay4ToolStripMenuItem
        '
        Me.XRay4ToolStripMenuItem.Name = "XRay4ToolStripMenuItem"
        Me.XRay4ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.XRay4ToolStripMenuItem.Text = "X-Ray (4)"
        '
        'Invert9ToolStripMenuItem
        '
        Me.Invert9ToolStripMenuItem.Name = "Invert9ToolStripMenuItem"
        Me.Invert9ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Invert9ToolStripMenuItem.Text = "Invert (5)"
        '
        'Stereoscopic6ToolStripMenuItem
        '
        Me.Stereoscopic6ToolStripMenuItem.Name = "Stereoscopic6ToolStripMenuItem"
        Me.Stereoscopic6ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Stereoscopic6ToolStripMenuItem.Text = "Stereoscopic (6)"
        '
        'Luminescent7ToolStripMenuItem
        '
        Me.Luminescent7ToolStripMenuItem.Name = "Luminescent7ToolStripMenuItem"
        Me.Luminescent7ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Luminescent7ToolStripMenuItem.Text = "Luminescent (7)"
        '
        'StaticToolStripMenuItem
        '
        Me.StaticToolStripMenuItem.Name = "StaticToolStripMenuItem"
        Me.StaticToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StaticToolStripMenuItem.Text = "Static (8)"
        '
        'OilCanvas9ToolStripMenuItem
        '
        Me.OilCanvas9ToolStripMenuItem.Name = "OilCanvas9ToolStripMenuItem"
        Me.OilCanvas9ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.OilCanvas9ToolStripMenuItem.Text = "Oily (9)"
        '
        'ReplaceColorsYToolStripMenuItem
        '
        Me.ReplaceColorsYToolStripMenuItem.Name = "ReplaceColorsYToolStripMenuItem"
        Me.ReplaceColorsYToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ReplaceColorsYToolStripMenuItem.Text = "replace colors (Y)"
        '
        'PauseplayPToolStripMenuItem
        '
        Me.PauseplayPToolStripMenuItem.Name = "PauseplayPToolStripMenuItem"
        Me.PauseplayPToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.PauseplayPToolStripMenuItem.Text = "pause/play (P)"
        '
        'ReversePlayIToolStripMenuItem
        '
        Me.ReversePlayIToolStripMenuItem.CheckOnClick = True
        Me.ReversePlayIToolStripMenuItem.Name = "ReversePlayIToolStripMenuItem"
        Me.ReversePlayIToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ReversePlayIToolStripMenuItem.Text = "reverse play (I)"
        '
        'AddframeToolStripMenuItem
        '
        Me.AddframeToolStripMenuItem.Name = "AddframeToolStripMenuItem"
        Me.AddframeToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.AddframeToolStripMenuItem.Text = "add frame (+)"
        '
        'DropframeStripMenuItem
        '
        Me.DropframeStripMenuItem.Name = "DropframeStripMenuItem"
        Me.DropframeStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.DropframeStripMenuItem.Text = "drop frame (-)"
        '
        'CropToolStripMenuItem1
        '
        Me.CropToolStripMenuItem1.Name = "CropToolStripMenuItem1"
        Me.CropToolStripMenuItem1.Size = New System.Drawing.Size(253, 22)
        Me.CropToolStripMenuItem1.Text = "crop image (V)"
        '
        'IncreaseSpeedToolStripMenuItem
        '
        Me.IncreaseSpeedToolStripMenuItem.Name = "IncreaseSpeedToolStripMenuItem"
        Me.IncreaseSpeedToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.IncreaseSpeedToolStripMenuItem.Text = "increase speed (Up)"
        '
        'DecreaseSpeedToolStripMenuItem
        '
        Me.DecreaseSpeedToolStripMenuItem.Name = "DecreaseSpeedToolStripMenuItem"
        Me.DecreaseSpeedToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.DecreaseSpeedToolStripMenuItem.Text = "decrease speed (Down)"
        '
        'FlipVerticallyToolStripMenuItem
        '
        Me.FlipVerticallyToolStripMenuItem.Name = "FlipVerticallyToolStripMenuItem"
        Me.FlipVerticallyToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.FlipVerticallyToolStripMenuItem.Text = "flip vertically (Q)"
        '
        'FlipHorizontallyGToolStripMenuItem
        '
        Me.FlipHorizontallyGToolStripMenuItem.Name = "FlipHorizontallyGToolStripMenuItem"
        Me.FlipHorizontallyGToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.FlipHorizontallyGToolStripMenuItem.Text = "flip horizontally (G)"
        '
        'RotateClockwiseToolStripMenuItem
        '
        Me.RotateClockwiseToolStripMenuItem.Name = "RotateClockwiseToolStripMenuItem"
        Me.RotateClockwiseToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.RotateClockwiseToolStripMenuItem.Text = "rotate clockwise (])"
        '
        'RotateCounterclockwiseToolStripMenuItem
        '
        Me.RotateCounterclockwiseToolStripMenuItem.Name = "RotateCounterclockwiseToolStripMenuItem"
        Me.RotateCounterclockwiseToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.RotateCounterclockwiseToolStripMenuItem.Text = "rotate counterclockwise ([)"
        '
        'NextImageRightToolStripMenuItem
        '
        Me.NextImageRightToolStripMenuItem.Name = "NextImageRightToolStripMenuItem"
        Me.NextImageRightToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.NextImageRightToolStripMenuItem.Text = "next image (Right)"
        '
        'PreviousImageLeftToolStripMenuItem
        '
        Me.PreviousImageLeftToolStripMenuItem.Name = "PreviousImageLeftToolStripMenuItem"
        Me.PreviousImageLeftToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.PreviousImageLeftToolStripMenuItem.Text = "previous image (Left)"
        '
        'ColorizeinvisibleTabToolStripMenuItem
        '
        Me.ColorizeinvisibleTabToolStripMenuItem.Name = "ColorizeinvisibleTabToolStripMenuItem"
        Me.ColorizeinvisibleTabToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ColorizeinvisibleTabToolStripMenuItem.Text = "colorize/invisible (Tab)"
        '
        'StartstopSlideshowEnterToolStripMenuItem
        '
        Me.StartstopSlideshowEnterToolStripMenuItem.CheckOnClick = True
        Me.StartstopSlideshowEnterToolStripMenuItem.Name = "StartstopSlideshowEnterToolStripMenuItem"
        Me.StartstopSlideshowEnterToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.StartstopSlideshowEnterToolStripMenuItem.Text = "start/stop slideshow (Enter)"
        '
        'MaximizeminimizeSpacebarToolStripMenuItem
        '
        Me.MaximizeminimizeSpacebarToolStripMenuItem.Name = "MaximizeminimizeSpacebarToolStripMenuItem"
        Me.MaximizeminimizeSpacebarToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.MaximizeminimizeSpacebarToolStripMenuItem.Text = "maximize/restore (Spacebar)"
        '
        'LocateGifInSpecificFolderInsertToolStripMenuItem
        '
        Me.LocateGifInSpecificFolderInsertToolStripMenuItem.Name = "LocateGifInSpecificFolderInsertToolStripMenuItem"
        Me.LocateGifInSpecificFolderInsertToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.LocateGifInSpecificFolderInsertToolStripMenuItem.Text = "locate gif in specific folder (Insert)"
        '
        'CopyFileToDesktopF2ToolStripMenuItem
        '
        Me.CopyFileToDesktopF2ToolStripMenuItem.Name = "CopyFileToDesktopF2ToolStripMenuItem"
        Me.CopyFileToDesktopF2ToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.CopyFileToDesktopF2ToolStripMenuItem.Text = "send copy of file to desktop (F2)"
        '
        'GifscreencapturetoolToolStripMenuItem
        '
        Me.GifscreencapturetoolToolStripMenuItem.Enabled = False
        Me.GifscreencapturetoolToolStripMenuItem.Name = "GifscreencapturetoolToolStripMenuItem"
        Me.GifscreencapturetoolToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.GifscreencapturetoolToolStripMenuItem.Text = "gif screen capture tool (Shift)"
        '
        'SaveGifToFileF3ToolStripMenuItem
        '
        Me.SaveGifToFileF3ToolStripMenuItem.Enabled = False
        Me.SaveGifToFileF3ToolStripMenuItem.Name = "SaveGifToFileF3ToolStripMenuItem"
        Me.SaveGifToFileF3ToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.SaveGifToFileF3ToolStripMenuItem.Text = "save gif to file (F3)"
        '
        'AboutF1ToolStripMenuItem
        '
        Me.AboutF1ToolStripMenuItem.Name = "AboutF1ToolStripMenuItem"
        Me.AboutF1ToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.AboutF1ToolStripMenuItem.Text = "about (F1)"
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1
        '
        'CaptionToolStripMenuItem1
        '
        Me.CaptionToolStripMenuItem1.Name = "CaptionToolStripMenuItem1"
        Me.CaptionToolStripMenuItem1.Size = New System.Drawing.Size(253, 22)
        Me.CaptionToolStripMenuItem1.Text = "enter a caption (B)"
        '
        'frmgartavia
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(298, 225)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.PictureBox1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Name = "frmgartavia"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "GARTAVIA Studio v1.0"
        Me.TransparencyKey = System.Drawing.Color.Gray
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CloseEscapeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RandomToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnTopShiftToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Filter04ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NoFilter0ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Grayscale1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Sepia2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XRay4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NextImageRightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PreviousImageLeftToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColorizeinvisibleTabToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StartstopSlideshowEnterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MaximizeminimizeSpacebarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FlipHorizontallyGToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FlipVerticallyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RotateClockwiseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RotateCounterclockwiseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReversePlayIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PauseplayPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncreaseSpeedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DecreaseSpeedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReplaceColorsYToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GifscreencapturetoolToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LocateGifInSpecificFolderInsertToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyFileToDesktopF2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveGifToFileF3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutF1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Stereoscopic6ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Luminescent7ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Emboss8ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Invert9ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddframeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DropframeStripMenuItem As ToolStripMenuItem
    Friend WithEvents StaticToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OilCanvas9ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CropToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Timer3 As Timer
    Friend WithEvents CaptionToolStripMenuItem1 As ToolStripMenuItem
End Class
