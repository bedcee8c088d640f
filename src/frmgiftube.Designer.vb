<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmgiftube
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmgiftube))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11a = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12a = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoomintoolstripmenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoomouttoolstripmenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextImageRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousImageLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndividualSlideshowWToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdjustDurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultipleNewMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortAllSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshAllControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorizeAllCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlideshowAllEnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearAllEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomControlZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeedControlVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendcopyoffiletodesktopToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GifscreencapturetoolToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeDefaultFolderF4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMultipleFoldersToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFolderDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnTopIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullscreenFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectorKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog3 = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1a, Me.ToolStripMenuItem2a, Me.ToolStripMenuItem3a, Me.ToolStripMenuItem4a, Me.ToolStripMenuItem5a, Me.ToolStripMenuItem6a, Me.ToolStripMenuItem7a, Me.ToolStripMenuItem8a, Me.ToolStripMenuItem9a, Me.ToolStripMenuItem10a, Me.ToolStripMenuItem11a, Me.ToolStripMenuItem12a})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.MdiWindowListItem = Me.ToolStripMenuItem1a
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Size = New System.Drawing.Size(524, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Visible = False
        '
        'ToolStripMenuItem1a
        '
        Me.ToolStripMenuItem1a.Name = "ToolStripMenuItem1a"
        Me.ToolStripMenuItem1a.Size = New System.Drawing.Size(22, 24)
        Me.ToolStripMenuItem1a.Text = "+"
        Me.ToolStripMenuItem1a.ToolTipText = "zoom/filter new (A)"
        '
        'ToolStripMenuItem2a
        '
        Me.ToolStripMenuItem2a.Name = "ToolStripMenuItem2a"
        Me.ToolStripMenuItem2a.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripMenuItem2a.Text = "::"
        Me.ToolStripMenuItem2a.ToolTipText = "multiple new (M)"
        '
        'ToolStripMenuItem3a
        '
        Me.ToolStripMenuItem3a.Name = "ToolStripMenuItem3a"
        Me.ToolStripMenuItem3a.Size = New System.Drawing.Size(22, 24)
        Me.ToolStripMenuItem3a.Text = "#"
        Me.ToolStripMenuItem3a.ToolTipText = "refresh all (Control)"
        '
        'ToolStripMenuItem4a
        '
        Me.ToolStripMenuItem4a.Name = "ToolStripMenuItem4a"
        Me.ToolStripMenuItem4a.Size = New System.Drawing.Size(25, 24)
        Me.ToolStripMenuItem4a.Text = "%"
        Me.ToolStripMenuItem4a.ToolTipText = "view folder (D)"
        '
        'ToolStripMenuItem5a
        '
        Me.ToolStripMenuItem5a.Name = "ToolStripMenuItem5a"
        Me.ToolStripMenuItem5a.Size = New System.Drawing.Size(27, 24)
        Me.ToolStripMenuItem5a.Text = "<>"
        Me.ToolStripMenuItem5a.ToolTipText = "sort all (S)"
        '
        'ToolStripMenuItem6a
        '
        Me.ToolStripMenuItem6a.Name = "ToolStripMenuItem6a"
        Me.ToolStripMenuItem6a.Size = New System.Drawing.Size(22, 24)
        Me.ToolStripMenuItem6a.Text = "="
        Me.ToolStripMenuItem6a.ToolTipText = "colorize all (C)"
        '
        'ToolStripMenuItem7a
        '
        Me.ToolStripMenuItem7a.Name = "ToolStripMenuItem7a"
        Me.ToolStripMenuItem7a.Size = New System.Drawing.Size(26, 24)
        Me.ToolStripMenuItem7a.Text = "..."
        Me.ToolStripMenuItem7a.ToolTipText = "clear all (E)"
        '
        'ToolStripMenuItem8a
        '
        Me.ToolStripMenuItem8a.Name = "ToolStripMenuItem8a"
        Me.ToolStripMenuItem8a.Size = New System.Drawing.Size(22, 24)
        Me.ToolStripMenuItem8a.Text = "~"
        Me.ToolStripMenuItem8a.ToolTipText = "speed control (V)"
        '
        'ToolStripMenuItem9a
        '
        Me.ToolStripMenuItem9a.Name = "ToolStripMenuItem9a"
        Me.ToolStripMenuItem9a.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripMenuItem9a.Text = "***"
        Me.ToolStripMenuItem9a.ToolTipText = "flow control (T)"
        '
        'ToolStripMenuItem10a
        '
        Me.ToolStripMenuItem10a.Name = "ToolStripMenuItem10a"
        Me.ToolStripMenuItem10a.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripMenuItem10a.Text = "[]"
        Me.ToolStripMenuItem10a.ToolTipText = "slideshow all (Enter)"
        '
        'ToolStripMenuItem11a
        '
        Me.ToolStripMenuItem11a.Name = "ToolStripMenuItem11a"
        Me.ToolStripMenuItem11a.Size = New System.Drawing.Size(20, 24)
        Me.ToolStripMenuItem11a.Text = "!"
        Me.ToolStripMenuItem11a.ToolTipText = "open file (L)"
        '
        'ToolStripMenuItem12a
        '
        Me.ToolStripMenuItem12a.Name = "ToolStripMenuItem12a"
        Me.ToolStripMenuItem12a.Size = New System.Drawing.Size(22, 24)
        Me.ToolStripMenuItem12a.Text = "?"
        Me.ToolStripMenuItem12a.ToolTipText = "about (Shift)"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseHToolStripMenuItem, Me.RandomRToolStripMenuItem, Me.zoomintoolstripmenuitem, Me.zoomouttoolstripmenuitem, Me.NextImageRightToolStripMenuItem, Me.PreviousImageLeftToolStripMenuItem, Me.IndividualSlideshowWToolStripMenuItem1, Me.AdjustDurationToolStripMenuItem, Me.AddNewAToolStripMenuItem, Me.MultipleNewMToolStripMenuItem, Me.SortAllSToolStripMenuItem, Me.RefreshAllControlToolStripMenuItem, Me.ColorizeAllCToolStripMenuItem, Me.SlideshowAllEnterToolStripMenuItem, Me.ClearAllEToolStripMenuItem, Me.ZoomControlZToolStripMenuItem, Me.SpeedControlVToolStripMenuItem, Me.LocateGifInSpecificFolderinsertToolStripMenuItem, Me.SendcopyoffiletodesktopToolStripMenuItem1, Me.GifscreencapturetoolToolStripMenuItem1, Me.ChangeDefaultFolderF4ToolStripMenuItem, Me.ViewMultipleFoldersToolStripMenuItem1, Me.ViewFolderDToolStripMenuItem, Me.OpenFileLToolStripMenuItem, Me.OnTopIToolStripMenuItem, Me.FullscreenFToolStripMenuItem, Me.SelectorKToolStripMenuItem, Me.AboutPToolStripMenuItem, Me.ExitBToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(266, 642)
        '
        'CloseHToolStripMenuItem
        '
        Me.CloseHToolStripMenuItem.Name = "CloseHToolStripMenuItem"
        Me.CloseHToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.CloseHToolStripMenuItem.Text = "close (H)"
        '
        'RandomRToolStripMenuItem
        '
        Me.RandomRToolStripMenuItem.Name = "RandomRToolStripMenuItem"
        Me.RandomRToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.RandomRToolStripMenuItem.Text = "random (R)"
        '
        'zoomintoolstripmenuitem
        '
        Me.zoomintoolstripmenuitem.Name = "zoomintoolstripmenuitem"
        Me.zoomintoolstripmenuitem.Size = New System.Drawing.Size(265, 22)
        Me.zoomintoolstripmenuitem.Text = "zoom in (+)"
        '
        'zoomouttoolstripmenuitem
        '
        Me.zoomouttoolstripmenuitem.Name = "zoomouttoolstripmenuitem"
        Me.zoomouttoolstripmenuitem.Size = New System.Drawing.Size(265, 22)
        Me.zoomouttoolstripmenuitem.Text = "zoom out (-)"
        '
        'NextImageRightToolStripMenuItem
        '
        Me.NextImageRightToolStripMenuItem.Name = "NextImageRightToolStripMenuItem"
        Me.NextImageRightToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.NextImageRightToolStripMenuItem.Text = "next image (Right)"
        '
        'PreviousImageLeftToolStripMenuItem
        '
        Me.PreviousImageLeftToolStripMenuItem.Name = "PreviousImageLeftToolStripMenuItem"
        Me.PreviousImageLeftToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.PreviousImageLeftToolStripMenuItem.Text = "previous image (Left)"
        '
        'IndividualSlideshowWToolStripMenuItem1
        '
        Me.IndividualSlideshowWToolStripMenuItem1.CheckOnClick = True
        Me.IndividualSlideshowWToolStripMenuItem1.Name = "IndividualSlideshowWToolStripMenuItem1"
        Me.IndividualSlideshowWToolStripMenuItem1.Size = New System.Drawing.Size(265, 22)
        Me.IndividualSlideshowWToolStripMenuItem1.Text = "individual slideshow (W)"
        '
        'AdjustDurationToolStripMenuItem
        '
        Me.AdjustDurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SecToolStripMenuItem0, Me.SecToolStripMenuItem1, Me.SecToolStripMenuItem2, Me.SecToolStripMenuItem3, Me.SecToolStripMenuItem4, Me.SecToolStripMenuItem5, Me.SecToolStripMenuItem6, Me.SecToolStripMenuItem7, Me.SecToolStripMenuItem8, Me.SecToolStripMenuItem9})
        Me.AdjustDurationToolStripMenuItem.Name = "AdjustDurationToolStripMenuItem"
        Me.AdjustDurationToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.AdjustDurationToolStripMenuItem.Text = "adjust slideshow interval (Up/Down)"
        '
        'SecToolStripMenuItem0
        '
        Me.SecToolStripMenuItem0.Checked = True
        Me.SecToolStripMenuItem0.CheckOnClick = True
        Me.SecToolStripMenuItem0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SecToolStripMenuItem0.Name = "SecToolStripMenuItem0"
        Me.SecToolStripMenuItem0.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem0.Text = "0.5 sec. (0)"
        '
        'SecToolStripMenuItem1
        '
        Me.SecToolStripMenuItem1.CheckOnClick = True
        Me.SecToolStripMenuItem1.Name = "SecToolStripMenuItem1"
        Me.SecToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem1.Text = "1.0 sec. (1)"
        '
        'SecToolStripMenuItem2
        '
        Me.SecToolStripMenuItem2.CheckOnClick = True
        Me.SecToolStripMenuItem2.Name = "SecToolStripMenuItem2"
        Me.SecToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem2.Text = "1.5 sec. (2)"
        '
        'SecToolStripMenuItem3
        '
        Me.SecToolStripMenuItem3.CheckOnClick = True
        Me.SecToolStripMenuItem3.Name = "SecToolStripMenuItem3"
        Me.SecToolStripMenuItem3.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem3.Text = "2.0 sec. (3)"
        '
        'SecToolStripMenuItem4
        '
        Me.SecToolStripMenuItem4.CheckOnClick = True
        Me.SecToolStripMenuItem4.Name = "SecToolStripMenuItem4"
        Me.SecToolStripMenuItem4.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem4.Text = "2.5 sec. (4)"
        '
        'SecToolStripMenuItem5
        '
        Me.SecToolStripMenuItem5.CheckOnClick = True
        Me.SecToolStripMenuItem5.Name = "SecToolStripMenuItem5"
        Me.SecToolStripMenuItem5.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem5.Text = "3.0 sec. (5)"
        '
        'SecToolStripMenuItem6
        '
        Me.SecToolStripMenuItem6.CheckOnClick = True
        Me.SecToolStripMenuItem6.Name = "SecToolStripMenuItem6"
        Me.SecToolStripMenuItem6.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem6.Text = "3.5 sec. (6)"
        '
        'SecToolStripMenuItem7
        '
        Me.SecToolStripMenuItem7.CheckOnClick = True
        Me.SecToolStripMenuItem7.Name = "SecToolStripMenuItem7"
        Me.SecToolStripMenuItem7.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem7.Text = "4.0 sec. (7)"
        '
        'SecToolStripMenuItem8
        '
        Me.SecToolStripMenuItem8.CheckOnClick = True
        Me.SecToolStripMenuItem8.Name = "SecToolStripMenuItem8"
        Me.SecToolStripMenuItem8.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem8.Text = "4.5 sec. (8)"
        '
        'SecToolStripMenuItem9
        '
        Me.SecToolStripMenuItem9.CheckOnClick = True
        Me.SecToolStripMenuItem9.Name = "SecToolStripMenuItem9"
        Me.SecToolStripMenuItem9.Size = New System.Drawing.Size(152, 22)
        Me.SecToolStripMenuItem9.Text = "5.0 sec. (9)"
        '
        'AddNewAToolStripMenuItem
        '
        Me.AddNewAToolStripMenuItem.Name = "AddNewAToolStripMenuItem"
        Me.AddNewAToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.AddNewAToolStripMenuItem.Text = "add new (A)"
        '
        'MultipleNewMToolStripMenuItem
        '
        Me.MultipleNewMToolStripMenuItem.Name = "MultipleNewMToolStripMenuItem"
        Me.MultipleNewMToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.MultipleNewMToolStripMenuItem.Text = "multiple new (M)"
        '
        'SortAllSToolStripMenuItem
        '
        Me.SortAllSToolStripMenuItem.Name = "SortAllSToolStripMenuItem"
        Me.SortAllSToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SortAllSToolStripMenuItem.Text = "sort all (S)"
        '
        'RefreshAllControlToolStripMenuItem
        '
        Me.RefreshAllControlToolStripMenuItem.Name = "RefreshAllControlToolStripMenuItem"
        Me.RefreshAllControlToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.RefreshAllControlToolStripMenuItem.Text = "refresh all (Control)"
        '
        'ColorizeAllCToolStripMenuItem
        '
        Me.ColorizeAllCToolStripMenuItem.Name = "ColorizeAllCToolStripMenuItem"
        Me.ColorizeAllCToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ColorizeAllCToolStripMenuItem.Text = "colorize all (C)"
        '
        'SlideshowAllEnterToolStripMenuItem
        '
        Me.SlideshowAllEnterToolStripMenuItem.CheckOnClick = True
        Me.SlideshowAllEnterToolStripMenuItem.Name = "SlideshowAllEnterToolStripMenuItem"
        Me.SlideshowAllEnterToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SlideshowAllEnterToolStripMenuItem.Text = "slideshow all (Enter)"
        '
        'ClearAllEToolStripMenuItem
        '
        Me.ClearAllEToolStripMenuItem.Name = "ClearAllEToolStripMenuItem"
        Me.ClearAllEToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ClearAllEToolStripMenuItem.Text = "clear all (E)"
        '
        'ZoomControlZToolStripMenuItem
        '
        Me.ZoomControlZToolStripMenuItem.Name = "ZoomControlZToolStripMenuItem"
        Me.ZoomControlZToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ZoomControlZToolStripMenuItem.Text = "zoom control (Spacebar)"
        '
        'SpeedControlVToolStripMenuItem
        '
        Me.SpeedControlVToolStripMenuItem.Name = "SpeedControlVToolStripMenuItem"
        Me.SpeedControlVToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SpeedControlVToolStripMenuItem.Text = "speed && filter control (Backspace)"
        '
        'LocateGifInSpecificFolderinsertToolStripMenuItem
        '
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem.Name = "LocateGifInSpecificFolderinsertToolStripMenuItem"
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem.Text = "locate gif in specific folder (Insert)"
        '
        'SendcopyoffiletodesktopToolStripMenuItem1
        '
        Me.SendcopyoffiletodesktopToolStripMenuItem1.Name = "SendcopyoffiletodesktopToolStripMenuItem1"
        Me.SendcopyoffiletodesktopToolStripMenuItem1.Size = New System.Drawing.Size(265, 22)
        Me.SendcopyoffiletodesktopToolStripMenuItem1.Text = "send copy of file to desktop (F2)"
        '
        'GifscreencapturetoolToolStripMenuItem1
        '
        Me.GifscreencapturetoolToolStripMenuItem1.Enabled = False
        Me.GifscreencapturetoolToolStripMenuItem1.Name = "GifscreencapturetoolToolStripMenuItem1"
        Me.GifscreencapturetoolToolStripMenuItem1.Size = New System.Drawing.Size(265, 22)
        Me.GifscreencapturetoolToolStripMenuItem1.Text = "gif screen capture tool (Shift)"
        '
        'ChangeDefaultFolderF4ToolStripMenuItem
        '
        Me.ChangeDefaultFolderF4ToolStripMenuItem.Name = "ChangeDefaultFolderF4ToolStripMenuItem"
        Me.ChangeDefaultFolderF4ToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ChangeDefaultFolderF4ToolStripMenuItem.Text = "change default startup folder (F4)"
        '
        'ViewMultipleFoldersToolStripMenuItem1
        '
        Me.ViewMultipleFoldersToolStripMenuItem1.Name = "ViewMultipleFoldersToolStripMenuItem1"
        Me.ViewMultipleFoldersToolStripMenuItem1.Size = New System.Drawing.Size(265, 22)
        Me.ViewMultipleFoldersToolStripMenuItem1.Text = "select multiple view folders (F5)"
        '
        'ViewFolderDToolStripMenuItem
        '
        Me.ViewFolderDToolStripMenuItem.Name = "ViewFolderDToolStripMenuItem"
        Me.ViewFolderDToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ViewFolderDToolStripMenuItem.Text = "view folder (D)"
        '
        'OpenFileLToolStripMenuItem
        '
        Me.OpenFileLToolStripMenuItem.Name = "OpenFileLToolStripMenuItem"
        Me.OpenFileLToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.OpenFileLToolStripMenuItem.Text = "open file (L)"
        '
        'OnTopIToolStripMenuItem
        '
        Me.OnTopIToolStripMenuItem.CheckOnClick = True
        Me.OnTopIToolStripMenuItem.Name = "OnTopIToolStripMenuItem"
        Me.OnTopIToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.OnTopIToolStripMenuItem.Text = "on top (T)"
        '
        'FullscreenFToolStripMenuItem
        '
        Me.FullscreenFToolStripMenuItem.Name = "FullscreenFToolStripMenuItem"
        Me.FullscreenFToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.FullscreenFToolStripMenuItem.Text = "fullscreen (F)"
        '
        'SelectorKToolStripMenuItem
        '
        Me.SelectorKToolStripMenuItem.CheckOnClick = True
        Me.SelectorKToolStripMenuItem.Name = "SelectorKToolStripMenuItem"
        Me.SelectorKToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SelectorKToolStripMenuItem.Text = "selector (K)"
        '
        'AboutPToolStripMenuItem
        '
        Me.AboutPToolStripMenuItem.Name = "AboutPToolStripMenuItem"
        Me.AboutPToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.AboutPToolStripMenuItem.Text = "about (F1)"
        '
        'ExitBToolStripMenuItem
        '
        Me.ExitBToolStripMenuItem.Name = "ExitBToolStripMenuItem"
        Me.ExitBToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ExitBToolStripMenuItem.Text = "exit (B)"
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1
        '
        'frmgiftube
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(359, 171)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.MenuStrip1)
        Me.Enabled = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmgiftube"
        Me.Opacity = 0R
        Me.Text = "GARTAVIA Studio v1.0"
        Me.TransparencyKey = System.Drawing.Color.Gray
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripMenuItem1a As ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ToolStripMenuItem7a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4a As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11a As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolStripMenuItem6a As ToolStripMenuItem
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ToolStripMenuItem10a As ToolStripMenuItem
    Friend WithEvents Timer2 As Timer
    Friend WithEvents ToolStripMenuItem12a As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CloseHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RandomRToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddNewAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MultipleNewMToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SortAllSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshAllControlToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColorizeAllCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SlideshowAllEnterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearAllEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeedControlVToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewFolderDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnTopIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FullscreenFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectorKToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomControlZToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdjustDurationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NextImageRightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PreviousImageLeftToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IndividualSlideshowWToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem0 As ToolStripMenuItem
    Friend WithEvents zoomintoolstripmenuitem As ToolStripMenuItem
    Friend WithEvents zoomouttoolstripmenuitem As ToolStripMenuItem
    Friend WithEvents Timer3 As Timer
    Friend WithEvents LocateGifInSpecificFolderinsertToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SendcopyoffiletodesktopToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GifscreencapturetoolToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ChangeDefaultFolderF4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog2 As FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog3 As FolderBrowserDialog
    Friend WithEvents ViewMultipleFoldersToolStripMenuItem1 As ToolStripMenuItem
End Class
