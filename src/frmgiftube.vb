' Main MDI window of a GIF viewer. On load it checks a registration record kept as one line in a
' text file under the application data folder. It then builds a list of GIF paths from a file
' passed on the command line, the executable's folder, or a chosen or stored folder, and hosts
' frmblank child windows that show pictures from that list. Menu items and keys mostly act on the
' focused child or on every child, and many handlers reuse each other through PerformClick. Timer1
' polls state to keep the title, check marks, enabled items and layout in step, Timer2 runs a
' slideshow across all children, and Timer3 passes the selector flag to the focused child. The
' path list is shared by reference with the children, and several methods read or rewrite the
' start file in the same line format.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO

Public Class frmgiftube

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub
    ''' <summary>
    ''' Holds a separate copy of each frame of one randomly picked GIF, filled during Load. It is
    ''' cleared just before filling, so frames of two files never mix.
    ''' </summary>
    Public BitMaps As New List(Of Bitmap)
    Public MousePositionPoint As Point
    ''' <summary>
    ''' Folder the path list was built from. It is also written into the start file and handed to
    ''' children and dialogs as their starting folder.
    ''' </summary>
    Public pictureFolder As String
    Public a0 As String
    ''' <summary>
    ''' Paths of the GIF files found so far. Children are given this same list object rather than a
    ''' copy, so sorting or clearing it through any holder changes what every sharing window sees.
    ''' </summary>
    Public pictureFileList As New List(Of String)
    ''' <summary>
    ''' Index into pictureFileList of the randomly chosen file whose frames go into BitMaps.
    ''' </summary>
    Public selection As Integer
    Public rv As Integer
    Public bv As Integer
    Public wv As Integer
    ''' <summary>
    ''' Window number handed to each new child. It only grows while children exist and goes back to
    ''' 0 when the last child closes or Clear All runs.
    ''' </summary>
    Public count As Integer
    ''' <summary>
    ''' Colorize flag, 0 or 1. It decides whether children get ColorBackground or BlackBackground
    ''' and whether the MDI area gets a random color or black.
    ''' </summary>
    Public cv As Integer
    ''' <summary>
    ''' Error flag for folder scans. A failed trial scan sets it to 1 so the real scan is skipped,
    ''' and each scanning handler sets it back to 0 when done.
    ''' </summary>
    Public ec As Integer
    ''' <summary>
    ''' Selector flag, flipped by SelectorK. Timer3 copies it only to the focused child.
    ''' </summary>
    Public kv As Integer
    ''' <summary>
    ''' Subfolder flag: 1 means folders are scanned with all subdirectories and stored with '&lt;'
    ''' in the start file, 0 means top level only, stored with '&gt;'.
    ''' </summary>
    Public fv As Integer
    ''' <summary>
    ''' Passed to each new child as 0 or 1. Tiling sets every child's copy back to 0.
    ''' </summary>
    Public shapevar As Integer
    Public resizevar As Integer
    ''' <summary>
    ''' Title text being built: version, plus " PRO" once registered. Timer1 appends '*' while the
    ''' window is TopMost.
    ''' </summary>
    Public variable As String
    ''' <summary>
    ''' Separator last parsed from the start file, '&lt;' or '&gt;', set together with fv.
    ''' </summary>
    Public sv As Char
    Public version As String = "GARTAVIA Studio v1.0"
    ''' <summary>
    ''' Set to "PRO" by retrieveuserregistration when the key check passes. The title, the capture
    ''' tool and the About text all require it to be non-empty.
    ''' </summary>
    Public pt1029384756 As String = ""
    ''' <summary>
    ''' User name, parsed from between the first and last '*' of the start file.
    ''' </summary>
    Public rd0 As String = ""
    ''' <summary>
    ''' Key, parsed from everything after the last '*' of the start file.
    ''' </summary>
    Public key0 As String = ""
    Public auth0 As String = "Jordan Example"
    ''' <summary>
    ''' Each generator is seeded with the clock's ticks taken modulo Integer.MaxValue, so the seed
    ''' fits an Integer. g0 picks random colors and rn0 picks the random file for BitMaps.
    ''' </summary>
    Public g0 As New Random(DateTime.Now.Ticks Mod Integer.MaxValue)
    Public rn0 As New Random(DateTime.Now.Ticks Mod Integer.MaxValue)
    Public rn1 As New Random(DateTime.Now.Ticks Mod Integer.MaxValue)
    ''' <summary>
    ''' Either 0 or 1, read from the start file's "0:" or "1:" prefix. Load closes the window unless
    ''' this ends up 1 after the second read.
    ''' </summary>
    Dim securityvar As Integer = 0
    ''' <summary>
    ''' One registration form instance lives as long as this form, so the values
    ''' retrieveuserregistration pushes into it are still there when it is shown.
    ''' </summary>
    Dim registration As New frmregistration
    ''' <summary>
    ''' Becomes 1 once the stored key matches the key the registration form generates. It gates the
    ''' PRO title, the capture tool, save and the registered About text.
    ''' </summary>
    Public registered As Integer = 0
    ''' <summary>
    ''' Running total built by calculateserial and passed to the registration form as serialtemp.
    ''' </summary>
    Dim rd0serial As Integer = 0
    Dim regvar As Integer = 0
    ''' <summary>
    ''' Child count last seen by Timer1. When the live count differs, Timer1 retiles and stores the
    ''' new count.
    ''' </summary>
    Public mdicount As Integer
    ''' <summary>
    ''' Startup order: read the registration, show the registration form if needed, read again, and
    ''' only then pick the picture source and show the window. Each source branch ends by making the
    ''' window visible, coloring the MDI area and starting Timer1.
    ''' </summary>
    Private Sub frmgiftube_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first read creates the start file when it is missing and sets securityvar, rd0,
        ' key0, fv and pictureFolder from it.
        retrieveuserregistration()
        If securityvar = 0 Then
            ' Shown modally, so the rest of Load waits until the registration form closes.
            openregistration()
        End If
        ' securityvar is forced to 1 and the record read again. A "0:" in the file sets it back to
        ' 0, and a registration form flag of 1 raises it again, so Load closes the window unless
        ' the result is 1.
        securityvar = 1
        retrieveuserregistration()
        If securityvar = 1 Then
            variable = version
            ' " PRO" is added only when all three registration strings are filled and registered
            ' is 1.
            If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
                variable = version & " PRO"
            End If
            Me.Text = variable
            Me.ClientSize = New Size(1000, 500)
            ' The window starts fully transparent, and each branch below raises Opacity again once
            ' its content is ready.
            Me.Opacity = 0
            Me.DoubleBuffered = True
            Timer1.Enabled = True
            Me.Show()
            ' GetCommandLineArgs puts the executable path first, so a count of 2 means exactly one
            ' argument was passed.
            Dim args As String() = Environment.GetCommandLineArgs
            ' The extension test ignores case, so "x.GIF" opens as well.
            If args.Count = 2 AndAlso Path.GetExtension(args(1)).ToLower = ".gif" Then
                Me.Enabled = True
                ' Minimizing and then restoring leaves the window in the Normal state whatever
                ' state it had before.
                Me.WindowState = FormWindowState.Minimized
                Me.WindowState = FormWindowState.Normal
                Me.BackColor = Color.Black
                Me.Opacity = 100
                Me.Visible = True
                Me.Show()
                retrieveuserregistration()

                Try
                    ' Only the MdiClient control takes the implicit cast. Every other control
                    ' throws InvalidCastException, which is swallowed, so only the MDI background
                    ' takes the form's color.
                    For Each ctl As Control In Me.Controls
                        Try
                            Dim mdi As MdiClient = ctl
                            mdi.BackColor = BackColor
                        Catch ex As InvalidCastException
                        End Try
                    Next

                    ' The child gets the next window number and the argument file as its picture.
                    ' The folder's GIFs are filled into this form's list and, separately, into the
                    ' child's own list.
                    count += 1
                    Dim f As New frmblank
                    f.MdiParent = Me
                    f.windowcount = count
                    f.PictureBox1.ImageLocation = args(1)
                    ' The folder is everything before the last directory separator. An argument with no
                    ' separator makes LastIndexOf return -1, Substring throws, and the catch
                    ' reports an unsupported file and closes.
                    pictureFolder = args(1).Substring(0, args(1).LastIndexOf(IO.Path.DirectorySeparatorChar))
                    f.pictureFolder = args(1).Substring(0, args(1).LastIndexOf(IO.Path.DirectorySeparatorChar))

                    ' Both lists get the same top-level "*.gif" files. A non-empty main list is
                    ' what lets Timer1 enable the Add menu items.
                    For Each filee As String In My.Computer.FileSystem.GetFiles(args(1).Substring(0, args(1).LastIndexOf(IO.Path.DirectorySeparatorChar)), FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                        pictureFileList.Add(filee)
                    Next
                    For Each filee As String In My.Computer.FileSystem.GetFiles(args(1).Substring(0, args(1).LastIndexOf(IO.Path.DirectorySeparatorChar)), FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                        f.pictureFileList.Add(filee)
                    Next

                    ' The child takes the colorize flag as a plain copy of the current value.
                    If cv = 1 Then
                        f.cv = 1
                    Else
                        f.cv = 0
                    End If
                    ' Sorting before IndexOf makes selection the file's position in sorted order.
                    ' With b.gif, a.gif and c.gif and the argument b.gif, the list becomes a, b, c
                    ' and selection is 1. A path whose text differs from the listed one, for
                    ' example in letter case, gives -1.
                    f.pictureFileList.Sort()
                    f.selection = f.pictureFileList.IndexOf(args(1))
                    f.loading = 1
                    ' Sets a 500 ms interval on the child's Timer2 and starts its Timer1 before
                    ' the child is shown.
                    f.Timer2.Interval = 500
                    f.Timer1.Enabled = True
                    f.Show()
                    ' Clicking the tile item lays out the new child and removes its border.
                    ToolStripMenuItem5a.PerformClick()
                    args(1) = ""
                Catch ex As Exception
                    MsgBox("Filetype not supported.", MsgBoxStyle.Exclamation, " ")
                    Me.Close()
                End Try
            Else
                ' With no file argument, the list is first filled with GIFs sitting next to the
                ' executable. The three branches below choose the folder from whether any were
                ' found and whether the start file exists.
                Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                Dim startupFile = startupFolder & "\GARTAVIA_startfolder.txt"
                For Each filee As String In My.Computer.FileSystem.GetFiles(Application.StartupPath, FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                    pictureFileList.Add(filee)
                Next
                ' No GIFs beside the executable and no start file: the user picks a folder. The
                ' dialog starts at the folder createreadstartpath found, or at the desktop.
                If pictureFileList.Count = 0 AndAlso File.Exists(startupFile) = False Then
                    retrieveuserregistration()
                    pictureFileList.Clear()
                    ' createreadstartpath reads the stored folder and flags when the file exists,
                    ' and otherwise writes a fresh line with the desktop as folder.
                    createreadstartpath()
                    FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    If pictureFolder <> "" Then
                        FolderBrowserDialog1.SelectedPath = pictureFolder
                    Else
                        FolderBrowserDialog1.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    End If
                    If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' Yes scans all subdirectories and records '<', No scans only the top
                        ' level and records '>', and Cancel leaves no folder.
                        Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                            Case MsgBoxResult.Yes
                                pictureFolder = FolderBrowserDialog1.SelectedPath
                                fv = 1
                                Try
                                    For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                                        pictureFileList.Add(filee)
                                    Next
                                    updatestartpath()
                                    Me.Enabled = True
                                    Me.WindowState = FormWindowState.Minimized
                                    Me.WindowState = FormWindowState.Normal
                                    Me.BackColor = Color.Black
                                    Me.Opacity = 100
                                    Me.Visible = True
                                    Me.Show()
                                    retrieveuserregistration()
                                Catch ex As Exception
                                    ' A scan that throws reports the message, starts a new
                                    ' instance of the program and closes this one, so the choice
                                    ' can be made again from scratch.
                                    MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                                    Process.Start(Application.ExecutablePath)
                                    Me.Close()
                                End Try
                            Case MsgBoxResult.No
                                pictureFolder = FolderBrowserDialog1.SelectedPath
                                fv = 0
                                Try
                                    For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                                        pictureFileList.Add(filee)
                                    Next
                                    ' updatestartpath rewrites the line only when the start file
                                    ' already exists.
                                    updatestartpath()
                                    Me.Enabled = True
                                    Me.WindowState = FormWindowState.Minimized
                                    Me.WindowState = FormWindowState.Normal
                                    Me.BackColor = Color.Black
                                    Me.Opacity = 100
                                    Me.Visible = True
                                    Me.Show()
                                    retrieveuserregistration()
                                Catch ex As Exception

                                End Try
                            Case MsgBoxResult.Cancel
                                ' Cancel leaves pictureFolder empty, so the frame loading below is
                                ' skipped and the window opens with no pictures.
                                pictureFolder = ""
                                Me.Enabled = True
                                Me.WindowState = FormWindowState.Minimized
                                Me.WindowState = FormWindowState.Normal
                                Me.BackColor = Color.Black
                                Me.Opacity = 100
                                Me.Visible = True
                                Me.Show()
                        End Select
                    Else
                        ' Closing the folder dialog without OK behaves like Cancel and leaves no
                        ' folder.
                        pictureFolder = ""
                        Me.Enabled = True
                        Me.WindowState = FormWindowState.Minimized
                        Me.WindowState = FormWindowState.Normal
                        Me.BackColor = Color.Black
                        Me.Opacity = 100
                        Me.Visible = True
                        Me.Show()
                        retrieveuserregistration()
                    End If

                    ' Frames are loaded only when a folder was chosen and at least one GIF was
                    ' found. rn0.Next(0, n) returns 0 to n - 1, so with 7 files selection is 0 to
                    ' 6.
                    If pictureFolder <> "" AndAlso pictureFileList.Count <> 0 Then
                        BitMaps.Clear()
                        selection = rn0.Next(0, pictureFileList.Count)

                        ' Always true here, because the list was cleared just above.
                        If BitMaps.Count = 0 Then
                            Using b As New Bitmap(pictureFileList(selection))
                                ' GetFrameCount over the image's first frame dimension gives how
                                ' many frames that dimension holds.
                                Dim dimension As New FrameDimension(b.FrameDimensionsList(0))
                                Dim frameNum As Integer = b.GetFrameCount(dimension)

                                If (frameNum >= 1) Then
                                    For f As Integer = 0 To frameNum - 1
                                        ' SelectActiveFrame changes which frame b shows, and New
                                        ' Bitmap(b) copies that frame, so the copies remain valid
                                        ' after End Using disposes b. A 12-frame GIF yields
                                        ' BitMaps(0) to BitMaps(11).
                                        b.SelectActiveFrame(dimension, f)
                                        BitMaps.Add(New Bitmap(b))
                                    Next
                                End If
                                dimension = Nothing
                            End Using
                        End If
                    End If

                    For Each ctl As Control In Me.Controls
                        Try
                            Dim mdi As MdiClient = ctl
                            mdi.BackColor = BackColor
                        Catch ex As InvalidCastException
                        End Try
                    Next
                    Timer1.Enabled = True
                ElseIf pictureFileList.Count = 0 AndAlso File.Exists(startupFile) = True Then
                    retrieveuserregistration()
                    pictureFileList.Clear()
                    createreadstartpath()
                    ' fv = 0 scans the top level and ignores failures silently. fv = 1 scans all
                    ' subdirectories and shows a message on failure, keeping whatever was added
                    ' before the error.
                    If fv = 0 Then
                        Try
                            For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                                pictureFileList.Add(filee)
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                                pictureFileList.Add(filee)
                            Next
                        Catch ex As Exception
                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        End Try
                    End If
                    Me.Enabled = True
                    Me.WindowState = FormWindowState.Minimized
                    Me.WindowState = FormWindowState.Normal
                    Me.BackColor = Color.Black
                    Me.Opacity = 100
                    Me.Visible = True
                    Me.Show()
                    retrieveuserregistration()
                    For Each ctl As Control In Me.Controls
                        Try
                            Dim mdi As MdiClient = ctl
                            mdi.BackColor = BackColor
                        Catch ex As InvalidCastException
                        End Try
                    Next
                    Timer1.Enabled = True
                ElseIf pictureFileList.Count <> 0 Then
                    retrieveuserregistration()
                    ' The list filled above is cleared so the scan below does not add the same
                    ' files twice.
                    pictureFileList.Clear()
                    pictureFolder = Application.StartupPath
                    specialstartpath()
                    If fv = 0 Then
                        Try
                            For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                                pictureFileList.Add(filee)
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                                pictureFileList.Add(filee)
                            Next
                        Catch ex As Exception
                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        End Try
                    End If
                    Me.Enabled = True
                    Me.WindowState = FormWindowState.Minimized
                    Me.WindowState = FormWindowState.Normal
                    Me.BackColor = Color.Black
                    Me.Opacity = 100
                    Me.Visible = True
                    Me.Show()
                    retrieveuserregistration()
                    For Each ctl As Control In Me.Controls
                        Try
                            Dim mdi As MdiClient = ctl
                            mdi.BackColor = BackColor
                        Catch ex As InvalidCastException
                        End Try
                    Next
                    Timer1.Enabled = True
                End If
            End If
        Else
            ' Reached when securityvar is not 1 after the second read.
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Polls state on every tick rather than reacting to events, so changes made anywhere show in
    ''' the title, menus and layout on the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        variable = version
        If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
            variable = version & " PRO"
        End If

        ' A change in the number of children since the last tick retiles them all once and records
        ' the new count, so the next tick does not retile again.
        If mdicount <> Me.MdiChildren.Count Then
            ToolStripMenuItem5a.PerformClick()
            mdicount = Me.MdiChildren.Count
        End If

        If Me.TopMost = True Then
            Me.Text = variable & "*"
        Else
            Me.Text = variable
        End If

        ' Pauses and resumes the shared slideshow. When a child is maximized while Timer2 runs,
        ' Timer2 stops but the menu check stays on. When a child is Normal, Timer2 is stopped and
        ' the check is still on, Timer2 starts again, so the check mark remembers that the
        ' slideshow was running. Count <> Nothing tests for a non-zero count, since Nothing for
        ' Integer is 0.
        For Each f As frmblank In Me.MdiChildren
            If Me.MdiChildren.Count <> Nothing AndAlso f.WindowState = FormWindowState.Maximized AndAlso Timer2.Enabled Then
                Timer2.Enabled = False
                SlideshowAllEnterToolStripMenuItem.Checked = True
            ElseIf Me.MdiChildren.Count <> Nothing AndAlso f.WindowState = FormWindowState.Normal AndAlso Timer2.Enabled = False AndAlso SlideshowAllEnterToolStripMenuItem.Checked Then
                Timer2.Enabled = True
                SlideshowAllEnterToolStripMenuItem.Checked = True
            ElseIf Me.MdiChildren.Count <> Nothing AndAlso f.WindowState = FormWindowState.Maximized AndAlso Timer2.Enabled = False AndAlso SlideshowAllEnterToolStripMenuItem.Checked = False Then
                Timer2.Enabled = False
                SlideshowAllEnterToolStripMenuItem.Checked = False
            End If
        Next

        ' The Add items need paths to pick from, so they follow whether the list is empty.
        If pictureFileList.Count = 0 Then
            AddNewAToolStripMenuItem.Enabled = False
            MultipleNewMToolStripMenuItem.Enabled = False
        Else
            AddNewAToolStripMenuItem.Enabled = True
            MultipleNewMToolStripMenuItem.Enabled = True
        End If

        ' With no children the slideshow checks clear, and the window counter, colorize and
        ' selector flags and the MDI background return to their start values.
        If Me.MdiChildren.Count = Nothing Then
            IndividualSlideshowWToolStripMenuItem1.Checked = False
            SlideshowAllEnterToolStripMenuItem.Checked = False
        End If

        If Me.MdiChildren.Count = Nothing Then
            cv = 0
            kv = 0
            count = 0
            BackColor = Color.Black
            For Each ctl As Control In Me.Controls 'CONTROL WINDOW BACKGROUND COLOR
                Try
                    Dim mdi As MdiClient = ctl
                    mdi.BackColor = BackColor
                Catch ex As InvalidCastException
                End Try
            Next
        End If

        ' The capture tool item uses the same four-part registration test as the title.
        If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
            GifscreencapturetoolToolStripMenuItem1.Enabled = True
        Else
            GifscreencapturetoolToolStripMenuItem1.Enabled = False
        End If

        ' Per-child actions are enabled only while at least one child exists.
        If Me.MdiChildren.Count = Nothing Then
            zoomintoolstripmenuitem.Enabled = False
            zoomouttoolstripmenuitem.Enabled = False
            CloseHToolStripMenuItem.Enabled = False
            RandomRToolStripMenuItem.Enabled = False
            NextImageRightToolStripMenuItem.Enabled = False
            PreviousImageLeftToolStripMenuItem.Enabled = False
            IndividualSlideshowWToolStripMenuItem1.Enabled = False
            AdjustDurationToolStripMenuItem.Enabled = False
            SortAllSToolStripMenuItem.Enabled = False
            RefreshAllControlToolStripMenuItem.Enabled = False
            ColorizeAllCToolStripMenuItem.Enabled = False
            ClearAllEToolStripMenuItem.Enabled = False
            SlideshowAllEnterToolStripMenuItem.Enabled = False
            SelectorKToolStripMenuItem.Enabled = False
            ZoomControlZToolStripMenuItem.Enabled = False
            SpeedControlVToolStripMenuItem.Enabled = False
            LocateGifInSpecificFolderinsertToolStripMenuItem.Enabled = False
            SendcopyoffiletodesktopToolStripMenuItem1.Enabled = False
        Else
            zoomintoolstripmenuitem.Enabled = True
            zoomouttoolstripmenuitem.Enabled = True
            CloseHToolStripMenuItem.Enabled = True
            RandomRToolStripMenuItem.Enabled = True
            NextImageRightToolStripMenuItem.Enabled = True
            PreviousImageLeftToolStripMenuItem.Enabled = True
            IndividualSlideshowWToolStripMenuItem1.Enabled = True
            AdjustDurationToolStripMenuItem.Enabled = True
            SortAllSToolStripMenuItem.Enabled = True
            RefreshAllControlToolStripMenuItem.Enabled = True
            ColorizeAllCToolStripMenuItem.Enabled = True
            ClearAllEToolStripMenuItem.Enabled = True
            SlideshowAllEnterToolStripMenuItem.Enabled = True
            SelectorKToolStripMenuItem.Enabled = True
            ZoomControlZToolStripMenuItem.Enabled = True
            SpeedControlVToolStripMenuItem.Enabled = True
            LocateGifInSpecificFolderinsertToolStripMenuItem.Enabled = True
            SendcopyoffiletodesktopToolStripMenuItem1.Enabled = True
        End If

        ' Zoom stays enabled only while the focused child is maximized. If no child has focus, the
        ' setting made just above is kept.
        For Each f As frmblank In Me.MdiChildren
            If Me.MdiChildren.Count <> Nothing AndAlso f.Focused AndAlso f.WindowState = FormWindowState.Maximized Then
                zoomintoolstripmenuitem.Enabled = True
                zoomouttoolstripmenuitem.Enabled = True
            ElseIf Me.MdiChildren.Count <> Nothing AndAlso f.Focused AndAlso f.WindowState <> FormWindowState.Maximized Then
                zoomintoolstripmenuitem.Enabled = False
                zoomouttoolstripmenuitem.Enabled = False
            End If
        Next

        ' A borderless window that is no longer maximized gets its sizable border back, so the
        ' borderless look lasts only while maximized.
        If Me.WindowState <> FormWindowState.Maximized AndAlso Me.FormBorderStyle <> FormBorderStyle.Sizable Then
            Me.FormBorderStyle = FormBorderStyle.Sizable
        End If

        ' Check marks mirror the focused child's own slideshow state and its Timer2 interval. The
        ' ten Sec items map to 500 ms steps from 500 to 5000, so an interval of 2500 checks only
        ' SecToolStripMenuItem4, and an interval off these steps clears all ten.
        If Me.MdiChildren.Count <> Nothing Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused AndAlso f.Timer2.Enabled = True Then
                    IndividualSlideshowWToolStripMenuItem1.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Enabled = False Then
                    IndividualSlideshowWToolStripMenuItem1.Checked = False

                End If
                If f.Focused AndAlso f.Timer2.Interval = 500 Then
                    SecToolStripMenuItem0.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 500 Then
                    SecToolStripMenuItem0.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 1000 Then
                    SecToolStripMenuItem1.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 1000 Then
                    SecToolStripMenuItem1.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 1500 Then
                    SecToolStripMenuItem2.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 1500 Then
                    SecToolStripMenuItem2.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 2000 Then
                    SecToolStripMenuItem3.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 2000 Then
                    SecToolStripMenuItem3.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 2500 Then
                    SecToolStripMenuItem4.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 2500 Then
                    SecToolStripMenuItem4.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 3000 Then
                    SecToolStripMenuItem5.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 3000 Then
                    SecToolStripMenuItem5.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 3500 Then
                    SecToolStripMenuItem6.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 3500 Then
                    SecToolStripMenuItem6.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 4000 Then
                    SecToolStripMenuItem7.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 4000 Then
                    SecToolStripMenuItem7.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 4500 Then
                    SecToolStripMenuItem8.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 4500 Then
                    SecToolStripMenuItem8.Checked = False
                End If
                If f.Focused AndAlso f.Timer2.Interval = 5000 Then
                    SecToolStripMenuItem9.Checked = True
                ElseIf f.Focused AndAlso f.Timer2.Interval <> 5000 Then
                    SecToolStripMenuItem9.Checked = False
                End If
            Next
        End If

        ' With no children the shared slideshow stops and its button text returns to "[]".
        If Me.MdiChildren.Count = Nothing Then
            SlideshowAllEnterToolStripMenuItem.Checked = False
            Timer2.Enabled = False
            ToolStripMenuItem10a.Text = "[]"
        End If

        If Me.TopMost = True Then
            OnTopIToolStripMenuItem.Checked = True
        Else
            OnTopIToolStripMenuItem.Checked = False
        End If

        If kv = 1 Then
            SelectorKToolStripMenuItem.Checked = True
        Else
            SelectorKToolStripMenuItem.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Shared slideshow step: every child loads a new picture and has its background redone. The
    ''' interval is 1000 ms per child, so with 3 children the next step comes 3000 ms later.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Me.MdiChildren.Count <> Nothing Then
            If Me.MdiChildren.Count <> Nothing Then
                ToolStripMenuItem10a.Text = "]["
                For Each f As frmblank In Me.MdiChildren
                    f.MdiParent = Me
                    f.NewPic()
                    If cv = 1 Then
                        f.ColorBackground()
                    Else
                        f.BlackBackground()
                    End If
                    Timer2.Interval = Me.MdiChildren.Count * 1000
                Next
                For Each ctl As Control In Me.MdiChildren
                    If TypeOf ctl Is PictureBox Then
                        ctl.Invalidate()
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the focused child receives kv = 1. Every other child is reset to 0, so the selector
    ''' follows focus.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        For Each f As frmblank In Me.MdiChildren
            If f.Focused AndAlso kv = 1 Then
                f.kv = 1
            Else
                f.kv = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens one child that shares this form's path list, folder and registration fields. Nothing
    ''' happens while the list is empty.
    ''' </summary>
    Private Sub MDIChildNew_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1a.Click
        If pictureFileList.Count <> 0 Then
            Dim f As New frmblank
            mdicount += 1
            count += 1
            f.MdiParent = Me
            f.rd0 = rd0
            f.pt1029384756 = pt1029384756
            f.pictureFolder = pictureFolder
            ' Assigning the list passes the same object, so the Sort below also reorders this
            ' form's list and the list of every other child holding it.
            f.pictureFileList = pictureFileList
            f.windowcount = count
            If cv = 1 Then
                f.ColorBackground()
            Else
                f.BlackBackground()
            End If
            If shapevar = 0 Then
                f.shapevar = 0
            Else
                f.shapevar = 1
            End If
            f.pictureFileList.Sort()
            f.Show()
            ' Retiles right after showing, which also removes the new child's border.
            ToolStripMenuItem5a.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Opens four children in a row (0 To 3), each set up as in MDIChildNew and retiled once it is
    ''' shown. Window numbers continue from count, so with count at 2 the new windows are numbered 3
    ''' to 6.
    ''' </summary>
    Private Sub ToolStripMenuItem2a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2a.Click
        If pictureFileList.Count <> 0 Then
            For i As Integer = 0 To 3
                Dim f As New frmblank
                mdicount += 1
                count += 1
                f.MdiParent = Me
                f.rd0 = rd0
                f.pt1029384756 = pt1029384756
                f.pictureFolder = pictureFolder
                f.pictureFileList = pictureFileList
                f.windowcount = count
                If cv = 1 Then
                    f.ColorBackground()
                Else
                    f.BlackBackground()
                End If
                If shapevar = 0 Then
                    f.shapevar = 0
                Else
                    f.shapevar = 1
                End If
                f.pictureFileList.Sort()
                f.Show()
                ToolStripMenuItem5a.PerformClick()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Closes every child and returns the window counter, colorize and selector flags, MDI
    ''' background and shared slideshow to their start values.
    ''' </summary>
    Private Sub ToolStripMenuItem7a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7a.Click
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
        count = 0
        BackColor = Color.Black
        cv = 0
        kv = 0
        For Each ctl As Control In Me.Controls 'CONTROL WINDOW BACKGROUND COLOR
            Try
                Dim mdi As MdiClient = ctl
                mdi.BackColor = BackColor
            Catch ex As InvalidCastException
            End Try
        Next
        Timer2.Enabled = False
        ToolStripMenuItem10a.Text = "[]"
    End Sub
    ''' <summary>
    ''' Gives every child a new picture and redoes its background. Nothing happens with no children
    ''' or with an empty list.
    ''' </summary>
    Private Sub ToolStripMenuItem3a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3a.Click
        If Me.MdiChildren.Count <> Nothing AndAlso pictureFileList.Count <> 0 Then
            For Each f As frmblank In Me.MdiChildren
                f.MdiParent = Me
                f.NewPic()
                If cv = 1 Then
                    f.ColorBackground()
                Else
                    f.BlackBackground()
                End If
            Next
            For Each ctl As Control In Me.MdiChildren
                If TypeOf ctl Is PictureBox Then
                    ctl.Invalidate()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Replaces the path list with the GIFs of a chosen folder, then points every child at the new
    ''' folder and list.
    ''' </summary>
    Private Sub ToolStripMenuItem4a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4a.Click
        FolderBrowserDialog1.SelectedPath = pictureFolder
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                Case MsgBoxResult.Yes
                    pictureFolder = FolderBrowserDialog1.SelectedPath
                    Try
                        ' The Yes branch first walks the whole subtree without keeping any
                        ' results. If that throws, ec becomes 1 and the list stays as it was, so a
                        ' failed deep scan does not leave it half filled.
                        Dim value As String
                        For Each value In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                        Next
                    Catch ex As Exception
                        MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                        ec = 1
                    End Try
                    If ec = 0 Then
                        ' Clear empties the shared list object in place, so children already
                        ' holding it see the change at once. The assignment below keeps them
                        ' pointed at it.
                        pictureFileList.Clear()
                        For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                            pictureFileList.Add(filee)
                        Next
                        If Me.MdiChildren.Count <> Nothing Then
                            For Each f As frmblank In Me.MdiChildren
                                f.pictureFolder = pictureFolder
                                f.pictureFileList = pictureFileList
                            Next
                        End If
                    End If

                Case MsgBoxResult.No
                    pictureFolder = FolderBrowserDialog1.SelectedPath
                    Try
                        ' This branch clears first, so a failing search leaves an empty or partial
                        ' list, and the message below tells of it.
                        pictureFileList.Clear()
                        For Each filee As String In My.Computer.FileSystem.GetFiles(pictureFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                            pictureFileList.Add(filee)
                            ' ec is set for each file found, but the method resets it at the end,
                            ' so it has no later effect.
                            ec = 1
                        Next
                    Catch ex As Exception
                        MsgBox("The selected folder cannot be read! Please choose a different folder.", MsgBoxStyle.Exclamation, "")

                    End Try
                    If Me.MdiChildren.Count <> Nothing Then
                        For Each f As frmblank In Me.MdiChildren
                            f.pictureFolder = pictureFolder
                            f.pictureFileList = pictureFileList
                        Next
                    End If
                Case MsgBoxResult.Cancel
            End Select
        End If
        ' Resetting ec lets the next scan start without a stale error flag.
        ec = 0
    End Sub
    ''' <summary>
    ''' Only sets closevar = 1 on the focused child. This method does not close the window itself.
    ''' </summary>
    Private Sub CloseHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseHToolStripMenuItem.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.closevar = 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' New picture and background for the focused child only.
    ''' </summary>
    Private Sub RandomRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RandomRToolStripMenuItem.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.MdiParent = Me
                f.NewPic()
                If cv = 1 Then
                    f.ColorBackground()
                Else
                    f.BlackBackground()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' These menu items forward to the toolbar items through PerformClick, so each action keeps one
    ''' handler.
    ''' </summary>
    Private Sub AddNewAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewAToolStripMenuItem.Click
        ToolStripMenuItem1a.PerformClick()
    End Sub
    Private Sub MultipleNewMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MultipleNewMToolStripMenuItem.Click
        ToolStripMenuItem2a.PerformClick()
    End Sub
    Private Sub SortAllSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortAllSToolStripMenuItem.Click
        ToolStripMenuItem5a.PerformClick()
    End Sub
    Private Sub RefreshAllControlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshAllControlToolStripMenuItem.Click
        ToolStripMenuItem3a.PerformClick()
    End Sub
    Private Sub ColorizeAllCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColorizeAllCToolStripMenuItem.Click
        ToolStripMenuItem6a.PerformClick()
    End Sub
    Private Sub SlideshowAllEnterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SlideshowAllEnterToolStripMenuItem.Click
        ToolStripMenuItem10a.PerformClick()
    End Sub
    Private Sub ClearAllEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllEToolStripMenuItem.Click
        ToolStripMenuItem7a.PerformClick()
    End Sub
    Private Sub SpeedControlVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeedControlVToolStripMenuItem.Click
        editorcontrolwindow()
    End Sub
    ''' <summary>
    ''' Starts or stops the focused child's Timer1. It has no Handles clause, so no event in this
    ''' file is routed to it.
    ''' </summary>
    Private Sub StartstopXToolStripMenuItem_Click(sender As Object, e As EventArgs)
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                If f.Timer1.Enabled = False Then
                    f.Timer1.Enabled = True
                Else
                    f.Timer1.Enabled = False
                End If
            End If
        Next
    End Sub
    Private Sub ZoomControlZToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomControlZToolStripMenuItem.Click
        zoomcontrolwindow()
    End Sub
    Private Sub FlowControlTToolStripMenuItem_Click(sender As Object, e As EventArgs)
        editorcontrolwindow()
    End Sub
    ''' <summary>
    ''' Closing the MDI parent also closes its children.
    ''' </summary>
    Private Sub ExitBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitBToolStripMenuItem.Click
        For Each ChildForm As Form In Me.MdiChildren
            Me.Close()
        Next
        Me.Close()
    End Sub

    Private Sub ViewFolderDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewFolderDToolStripMenuItem.Click
        ToolStripMenuItem4a.PerformClick()
    End Sub

    Private Sub OpenFileLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFileLToolStripMenuItem.Click
        ToolStripMenuItem11a.PerformClick()
    End Sub

    ''' <summary>
    ''' Toggles TopMost and switches the 12a item's text between "¿" and "?". Timer1 adds '*' to the
    ''' title while the window is TopMost.
    ''' </summary>
    Private Sub OnTopIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnTopIToolStripMenuItem.Click
        If Me.TopMost = False Then
            Me.TopMost = True
            ToolStripMenuItem12a.Text = "¿"
        Else
            Me.TopMost = False
            ToolStripMenuItem12a.Text = "?"
        End If
    End Sub
    Private Sub FullscreenFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullscreenFToolStripMenuItem.Click
        fullscreen()
    End Sub
    ''' <summary>
    ''' Flips kv between 0 and 1. Timer3 passes it on to the focused child.
    ''' </summary>
    Private Sub SelectorKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectorKToolStripMenuItem.Click
        If kv = 0 Then
            kv = 1
        Else
            kv = 0
        End If
    End Sub

    Private Sub AboutPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutPToolStripMenuItem.Click
        about()
    End Sub

    ''' <summary>
    ''' Left and right step the focused child backward or forward through its list.
    ''' </summary>
    Private Sub PreviousImageLeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousImageLeftToolStripMenuItem.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.NextPicLeft()
            End If
        Next
    End Sub

    Private Sub NextImageRightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextImageRightToolStripMenuItem.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.NextPicRight()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Toggles colorize. cv becomes 1 only while children exist, and with no children it stays at
    ''' or returns to 0.
    ''' </summary>
    Private Sub ToolStripMenuItem6a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6a.Click
        If cv = 0 AndAlso Me.MdiChildren.Count <> Nothing Then
            cv = 1
        Else
            cv = 0
        End If
        ' Each child's own cv is flipped separately, so a child whose cv already differed from
        ' this form's stays out of step with it.
        For Each f As frmblank In Me.MdiChildren
            If f.cv = 0 Then
                f.cv = 1
            Else
                f.cv = 0
            End If
        Next
        If cv = 1 AndAlso Me.MdiChildren.Count <> Nothing Then
            ' Next(0, 256) gives 0 to 255 for each of red, green and blue, covering every color
            ' channel value.
            BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
            For Each ctl As Control In Me.Controls 'CONTROL WINDOW BACKGROUND COLOR
                Try
                    Dim mdi As MdiClient = ctl
                    mdi.BackColor = BackColor
                Catch ex As InvalidCastException
                End Try
            Next
            ' For each child a new random color is set, then ColorBackground or BlackBackground
            ' runs on every child. With 3 children the background methods run 9 times in all.
            For Each f As frmblank In Me.MdiChildren
                f.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
                For Each ff As frmblank In Me.MdiChildren 'COLOR CONTROL VARIABLE TO CHILDREN
                    If cv = 1 Then
                        ff.ColorBackground()
                    Else
                        ff.BlackBackground()
                    End If
                Next
            Next
        Else
            ' Turning colorize off paints the MDI area and every child black.
            BackColor = Color.Black 'CONTROL WINDOW BACKGROUND COLOR
            For Each ctl As Control In Me.Controls 'CONTROL WINDOW BACKGROUND COLOR
                Try
                    Dim mdi As MdiClient = ctl
                    mdi.BackColor = BackColor
                Catch ex As InvalidCastException
                End Try
            Next
            For Each f As Form In Me.MdiChildren
                f.BackColor = Color.Black
            Next
        End If
    End Sub
    ''' <summary>
    ''' The ten Sec items set the focused child's Timer2 interval in 500 ms steps. Item n gives (n +
    ''' 1) × 500 ms, so item 4 gives 2500 ms.
    ''' </summary>
    Private Sub SecToolStripMenuItem0_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem0.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 500
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem1.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 1000
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem2.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 1500
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem3.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 2000
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem4.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 2500
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem5.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 3000
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem6.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 3500
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem7.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 4000
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem8.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 4500
            End If
        Next
    End Sub
    Private Sub SecToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles SecToolStripMenuItem9.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.Timer2.Interval = 5000
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts or stops the focused child's own slideshow timer, apart from the shared Timer2.
    ''' </summary>
    Private Sub IndividualSlideshowWToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles IndividualSlideshowWToolStripMenuItem1.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                If f.Timer2.Enabled = False Then
                    f.Timer2.Enabled = True
                Else
                    f.Timer2.Enabled = False
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Zoom acts only on the focused child. Timer1 keeps these items enabled only while that child
    ''' is maximized.
    ''' </summary>
    Private Sub zoomintoolstripmenuitem_Click(sender As Object, e As EventArgs) Handles zoomintoolstripmenuitem.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.zoomin()
            End If
        Next
    End Sub
    Private Sub zoomouttoolstripmenuitem_Click(sender As Object, e As EventArgs) Handles zoomouttoolstripmenuitem.Click
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                f.zoomout()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Children are made sizable before LayoutMdi arranges them side by side vertically, then made
    ''' borderless, so the tiles are sized with borders and shown without them. shapevar is reset to
    ''' 0 on every child.
    ''' </summary>
    Protected Sub TileWindows_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5a.Click
        For Each f As frmblank In Me.MdiChildren
            f.FormBorderStyle = FormBorderStyle.Sizable
            f.shapevar = 0
        Next
        LayoutMdi(MdiLayout.TileVertical)
        For Each f As frmblank In Me.MdiChildren
            f.FormBorderStyle = FormBorderStyle.None
            Me.Focus()
        Next
    End Sub

    ''' <summary>
    ''' Starts the shared slideshow when it is stopped and children exist, at 1000 ms per child, so
    ''' 4 children give 4000 ms. Any other case stops it. The item shows "][" while running and "[]"
    ''' while stopped.
    ''' </summary>
    Private Sub ToolStripMenuItem10a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10a.Click
        If Timer2.Enabled = False AndAlso Me.MdiChildren.Count <> Nothing Then
            Timer2.Interval = Me.MdiChildren.Count * 1000
            Timer2.Enabled = True
            SlideshowAllEnterToolStripMenuItem.Checked = True
            ToolStripMenuItem10a.Text = "]["
        Else
            Timer2.Enabled = False
            SlideshowAllEnterToolStripMenuItem.Checked = False
            ToolStripMenuItem10a.Text = "[]"
        End If
    End Sub

    Private Sub LocateGifInSpecificFolderinsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LocateGifInSpecificFolderinsertToolStripMenuItem.Click
        openlocation()
    End Sub
    ''' <summary>
    ''' Opens frmgartavia as a new window on the current folder and passes it the colorize flag.
    ''' </summary>
    Private Sub ToolStripMenuItem9a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9a.Click
        Dim fg As New frmgartavia
        fg.basepath = pictureFolder
        If cv = 1 Then
            fg.cv = 1
        Else
            fg.cv = 0
        End If
        fg.nw = True
        fg.Show()
    End Sub

    Private Sub SendcopyoffiletodesktopToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SendcopyoffiletodesktopToolStripMenuItem1.Click
        copyfile()
    End Sub
    ''' <summary>
    ''' Opens frmgartavia with its folder dialog preset to the current folder. A failure to show it
    ''' is swallowed.
    ''' </summary>
    Private Sub ToolStripMenuItem8a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8a.Click
        Dim fg As New frmgartavia
        fg.FolderBrowserDialog1.SelectedPath = pictureFolder
        If cv = 1 Then
            fg.cv = 1
        Else
            fg.cv = 0
        End If
        Try
            fg.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GifscreencapturetoolToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GifscreencapturetoolToolStripMenuItem1.Click
        save()
    End Sub
    ''' <summary>
    ''' Keyboard shortcuts mirror the menu. Number keys 0 to 9 set the focused child's interval to
    ''' (n + 1) × 500 ms, so key 3 gives 2000 ms. Letter keys fire the matching menu items, and
    ''' several keys call the shared methods directly.
    ''' </summary>
    Private Sub frmgiftube_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.D0 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 500
                End If
            Next
        End If
        If e.KeyCode = Keys.D1 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 1000
                End If
            Next
        End If
        If e.KeyCode = Keys.D2 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 1500
                End If
            Next
        End If
        If e.KeyCode = Keys.D3 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 2000
                End If
            Next
        End If
        If e.KeyCode = Keys.D4 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 2500
                End If
            Next
        End If
        If e.KeyCode = Keys.D5 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 3000
                End If
            Next
        End If
        If e.KeyCode = Keys.D6 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 3500
                End If
            Next
        End If
        If e.KeyCode = Keys.D7 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 4000
                End If
            Next
        End If
        If e.KeyCode = Keys.D8 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 4500
                End If
            Next
        End If
        If e.KeyCode = Keys.D9 Then
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    f.Timer2.Interval = 5000
                End If
            Next
        End If


        If e.KeyCode = Keys.F1 Then
            about()
        End If
        If e.KeyCode = Keys.F4 Then
            newhomefolder()
        End If
        If e.KeyCode = Keys.F5 Then
            multipleyes()
        End If

        ' Pressing Shift alone calls save, which opens the capture tool only when registered.
        If e.KeyCode = Keys.ShiftKey Then
            save()
        End If

        If e.KeyCode = Keys.F2 Then
            copyfile()
        End If

        If e.KeyCode = Keys.Insert Then
            openlocation()
        End If

        If e.KeyCode = Keys.Back Then
            editorcontrolwindow()
        End If

        If e.KeyCode = Keys.U Then
            For Each f As frmblank In Me.MdiChildren
                f.NewPic()
            Next
        End If

        If e.KeyCode = Keys.T Then
            If Me.TopMost = False Then
                Me.TopMost = True
                ToolStripMenuItem12a.Text = "¿"
            Else
                Me.TopMost = False
                ToolStripMenuItem12a.Text = "?"
            End If
        End If

        ' FormBorderStyle.None is 0, so only one of these two tests can pass: Escape closes a
        ' bordered window and leaves fullscreen when the window is borderless.
        If e.KeyCode = Keys.Escape AndAlso FormBorderStyle <> 0 Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Escape AndAlso FormBorderStyle = FormBorderStyle.None Then
            fullscreen()
        End If

        ' Pressing Ctrl alone gives every child a new picture.
        If e.KeyCode = Keys.ControlKey Then
            ToolStripMenuItem3a.PerformClick()
        End If

        If e.KeyCode = Keys.Enter AndAlso Me.MdiChildren.Count <> Nothing Then
            ToolStripMenuItem10a.PerformClick()
        End If

        If e.KeyCode = Keys.K Then
            SelectorKToolStripMenuItem.PerformClick()
        End If

        If e.KeyCode = Keys.J Then
            Me.WindowState = FormWindowState.Normal
        End If

        If e.KeyCode = Keys.A Then
            ToolStripMenuItem1a.PerformClick()
        End If

        If e.KeyCode = Keys.S Then
            ToolStripMenuItem5a.PerformClick()
        End If
        If e.KeyCode = Keys.M Then
            ToolStripMenuItem2a.PerformClick()
        End If
        If e.KeyCode = Keys.D Then
            ToolStripMenuItem4a.PerformClick()
        End If
        If e.KeyCode = Keys.L Then
            ToolStripMenuItem11a.PerformClick()
        End If
        If e.KeyCode = Keys.C Then
            ToolStripMenuItem6a.PerformClick()
        End If
        If e.KeyCode = Keys.E Then
            ToolStripMenuItem7a.PerformClick()
        End If


        If e.KeyCode = Keys.X Then
            Me.WindowState = FormWindowState.Maximized
        End If
        If e.KeyCode = Keys.N Then
            Me.WindowState = FormWindowState.Minimized
        End If
        ' B closes the main window, and the children close with it.
        If e.KeyCode = Keys.B Then
            For Each ChildForm As Form In Me.MdiChildren
                Me.Close()
            Next
            Me.Close()
        End If
        ' O redoes each child's background from that child's own cv, not from this form's.
        If e.KeyCode = Keys.O Then
            For Each f As frmblank In Me.MdiChildren
                If f.cv = 0 Then
                    f.BlackBackground()
                ElseIf f.cv = 1 Then
                    f.ColorBackground()
                End If
            Next
        End If
        If e.KeyCode = Keys.F Then
            fullscreen()
        End If
    End Sub

    ''' <summary>
    ''' Opens one chosen GIF in a new child. The child gets its own list of that file's folder
    ''' rather than the shared list.
    ''' </summary>
    Private Sub ToolStripMenuItem11a_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11a.Click
        OpenFileDialog1.Title = "Open"
        OpenFileDialog1.InitialDirectory = pictureFolder
        OpenFileDialog1.Filter = "gif files (*.gif)|*.gif"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim f As New frmblank
            mdicount += 1
            count += 1
            f.MdiParent = Me
            f.rd0 = rd0
            f.pt1029384756 = pt1029384756
            f.windowcount = count
            f.PictureBox1.ImageLocation = OpenFileDialog1.FileName
            ' The folder is the path up to the last separator, so C:\Pics\a.gif gives C:\Pics.
            f.pictureFolder = f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(IO.Path.DirectorySeparatorChar))
            For Each filee As String In My.Computer.FileSystem.GetFiles(f.PictureBox1.ImageLocation.Substring(0, f.PictureBox1.ImageLocation.LastIndexOf(IO.Path.DirectorySeparatorChar)), FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                f.pictureFileList.Add(filee)
            Next

            If cv = 1 Then
                f.cv = 1
            Else
                f.cv = 0
            End If
            f.pictureFileList.Sort()
            ' After sorting, selection is the file's index. The title shows it counting from one,
            ' so index 4 in a list of 20 reads "[5/20]".
            f.selection = f.pictureFileList.IndexOf(OpenFileDialog1.FileName)
            f.Text = "[" & f.selection + 1 & "/" & f.pictureFileList.Count & "] ~ " & OpenFileDialog1.FileName & " ~ Window #" & f.windowcount & " ~ Zoom: " & f.zv
            f.loading = 1
            If cv = 1 Then
                f.ColorBackground()
            Else
                f.BlackBackground()
            End If
            f.Show()
            ToolStripMenuItem5a.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Toggles borderless fullscreen. A Normal window is maximized first, then the border flips:
    ''' from Normal and Sizable the window ends Maximized with no border, and the next call gives
    ''' back Sizable and Normal. Every child is set to Normal each time.
    ''' </summary>
    Public Sub fullscreen()
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized
        End If
        If Me.FormBorderStyle = FormBorderStyle.Sizable Then
            Me.FormBorderStyle = FormBorderStyle.None
        Else
            Me.FormBorderStyle = FormBorderStyle.Sizable
            Me.WindowState = FormWindowState.Normal
        End If
        For Each f As frmblank In Me.MdiChildren
            f.WindowState = FormWindowState.Normal
        Next
    End Sub
    Private Sub ChangeDefaultFolderF4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeDefaultFolderF4ToolStripMenuItem.Click
        newhomefolder()
    End Sub

    ''' <summary>
    ''' Retiles on each size change while the focused child is Normal.
    ''' </summary>
    Private Sub frmgiftube_ClientSizeChanged(sender As Object, e As EventArgs) Handles MyBase.ClientSizeChanged
        For Each f As frmblank In Me.MdiChildren
            If f.Focused AndAlso f.WindowState = FormWindowState.Normal Then
                ToolStripMenuItem5a.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggles the focused child between Normal and Maximized. While a child is maximized, Timer1
    ''' pauses the shared slideshow.
    ''' </summary>
    Public Sub zoomcontrolwindow()
        For Each f As frmblank In Me.MdiChildren
            If f.Focused Then
                If f.WindowState = FormWindowState.Normal Then
                    f.WindowState = FormWindowState.Maximized
                Else
                    f.WindowState = FormWindowState.Normal
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens frmgartavia for the focused child and hands it the registration fields, the current
    ''' folder, the child's list and its selected file. Children with an empty list are skipped, and
    ''' any exception is swallowed.
    ''' </summary>
    Public Sub editorcontrolwindow()
        For Each f As frmblank In Me.MdiChildren
            Try
                If f.Focused AndAlso f.pictureFileList.Count <> 0 Then
                    Dim frm As New frmgartavia
                    frm.ClientSize = New Size(900, 400)
                    frm.rd0 = rd0.ToString
                    frm.key0 = key0.ToString
                    frm.registered = registered
                    frm.pt1029384756 = pt1029384756.ToString
                    frm.basepath = pictureFolder
                    frm.imagelocation = f.filelocation
                    frm.totalfilecount = f.totalfilecount
                    ' The editor gets the child's list object itself, not a copy.
                    frm.pictureFileList = f.pictureFileList
                    frm.selection = f.selectedfile
                    frm.selectedfile = f.selectedfile
                    If cv = 1 Then
                        frm.cv = 1
                    Else
                        frm.cv = 0
                    End If
                    frm.nw = True
                    frm.loading = 1
                    frm.Show()
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
    Private Sub ViewMultipleFoldersToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ViewMultipleFoldersToolStripMenuItem1.Click
        multipleyes()
    End Sub

    ''' <summary>
    ''' Opens Explorer with the focused child's file selected. The quotes around the path keep a
    ''' path with spaces as one argument. TopMost is cleared first, so this window no longer stays
    ''' above other windows. Errors are swallowed.
    ''' </summary>
    Public Sub openlocation()
        Try
            Me.TopMost = False
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    Process.Start("explorer.exe", "/select,""" & f.filelocation & """")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The substring keeps its leading separator. CopyFile does not overwrite, so an existing
    ''' desktop file throws, and every exception from the copy shows the same message.
    ''' </summary>
    Public Sub copyfile()
        Try
            For Each f As frmblank In Me.MdiChildren
                If f.Focused Then
                    Try
                        My.Computer.FileSystem.CopyFile(f.filelocation, Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & f.filelocation.Substring(f.filelocation.LastIndexOf(IO.Path.DirectorySeparatorChar)))
                    Catch ex As Exception
                        MsgBox("The file already exists!", MsgBoxStyle.Exclamation, "")
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the recording form only under the full registration test, and otherwise does nothing.
    ''' </summary>
    Public Sub save()
        If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
            Dim recordgif As New frmrecordgif
            recordgif.Show()
        End If
    End Sub
    ''' <summary>
    ''' The start file holds one line: the securityvar digit, ':', the folder, '&lt;' for all
    ''' subdirectories or '&gt;' for top level only, then '*', user, '*', key. So
    ''' "1:C:\Pics&lt;*name*abc" gives securityvar 1, fv 1, pictureFolder C:\Pics, rd0 "name" and
    ''' key0 "abc". A missing file is created with the desktop as folder.
    ''' </summary>
    Public Sub createreadstartpath()
        Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim startupFile = startupFolder & "\GARTAVIA_startfolder.txt"

        If File.Exists(startupFile) = True Then
            Dim sfile As System.IO.StreamReader
            Dim buffer As String
            sfile = My.Computer.FileSystem.OpenTextFileReader(startupFile)
            buffer = sfile.ReadLine()
            If buffer <> "" Then
                If buffer.Contains("0:") AndAlso buffer <> "" Then
                    securityvar = 0
                ElseIf buffer.Contains("1:") AndAlso buffer <> "" Then
                    securityvar = 1
                End If
                If buffer.Contains("*") AndAlso buffer <> "" Then
                    ' rd0 is the text between the first and last '*', and key0 is everything after
                    ' the last. In "1:C:\Pics<*name*abc" the stars are at 10 and 15, so rd0 =
                    ' Substring(11, 4) = "name" and key0 = Substring(16) = "abc".
                    rd0 = buffer.Substring(buffer.IndexOf("*") + 1, buffer.LastIndexOf("*") - buffer.IndexOf("*") - 1)
                    key0 = buffer.Substring(buffer.LastIndexOf("*") + 1)
                End If
                If buffer.Contains("<") AndAlso buffer <> "" Then
                    sv = "<"
                    fv = 1
                    ' Starting at 2 skips the digit and the colon. With '<' at index 9,
                    ' Substring(2, 7) gives "C:\Pics".
                    pictureFolder = buffer.Substring(2, buffer.IndexOf("<") - 2)
                ElseIf buffer.Contains(">") AndAlso buffer <> "" Then
                    sv = ">"
                    fv = 0
                    pictureFolder = buffer.Substring(2, buffer.IndexOf(">") - 2)
                End If
            End If
            sfile.Close()
        Else
            Dim value As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Dim sfile As System.IO.StreamWriter
            sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)
            If fv = 1 Then
                sfile.Write(securityvar & ":" & value.ToString & "<*" & rd0 & "*" & key0)
            Else
                sfile.Write(securityvar & ":" & value.ToString & ">*" & rd0 & "*" & key0)
            End If
            sfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the line like createreadstartpath, but a missing file is created with the current
    ''' pictureFolder instead of the desktop.
    ''' </summary>
    Public Sub specialstartpath()
        Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim startupFile = startupFolder & "\GARTAVIA_startfolder.txt"

        If File.Exists(startupFile) = True Then
            Dim sfile As System.IO.StreamReader
            Dim buffer As String
            sfile = My.Computer.FileSystem.OpenTextFileReader(startupFile)
            buffer = sfile.ReadLine()
            If buffer <> "" Then
                If buffer.Contains("0:") AndAlso buffer <> "" Then
                    securityvar = 0
                ElseIf buffer.Contains("1:") AndAlso buffer <> "" Then
                    securityvar = 1
                End If
                If buffer.Contains("*") AndAlso buffer <> "" Then
                    rd0 = buffer.Substring(buffer.IndexOf("*") + 1, buffer.LastIndexOf("*") - buffer.IndexOf("*") - 1)
                    key0 = buffer.Substring(buffer.LastIndexOf("*") + 1)
                End If
                If buffer.Contains("<") AndAlso buffer <> "" Then
                    sv = "<"
                    fv = 1
                    pictureFolder = buffer.Substring(2, buffer.IndexOf("<") - 2)
                ElseIf buffer.Contains(">") AndAlso buffer <> "" Then
                    sv = ">"
                    fv = 0
                    pictureFolder = buffer.Substring(2, buffer.IndexOf(">") - 2)
                End If
            End If
            sfile.Close()
        Else
            Dim value As String = pictureFolder
            Dim sfile As System.IO.StreamWriter
            sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)

            If fv = 1 Then
                sfile.Write(securityvar & ":" & value.ToString & "<*" & rd0 & "*" & key0)
            Else
                sfile.Write(securityvar & ":" & value.ToString & ">*" & rd0 & "*" & key0)
            End If
            sfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the whole line from the current pictureFolder, fv separator and registration
    ''' fields. It does nothing when the file is missing, so it never creates it.
    ''' </summary>
    Public Sub updatestartpath()
        Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim startupFile = startupFolder & "\GARTAVIA_startfolder.txt"
        If File.Exists(startupFile) = True Then
            Dim value As String = pictureFolder
            Dim sfile As System.IO.StreamWriter
            sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)
            If fv = 1 Then
                sfile.Write(securityvar & ":" & pictureFolder.ToString & "<*" & rd0 & "*" & key0)
            Else
                sfile.Write(securityvar & ":" & pictureFolder.ToString & ">*" & rd0 & "*" & key0)
            End If
            sfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads or creates the start file, then lets the user pick a new default folder and rewrites
    ''' the line with it. pictureFolder and fv change, but the path list is not rescanned here.
    ''' </summary>
    Public Sub newhomefolder()
        Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim startupFile = startupFolder & "\GARTAVIA_startfolder.txt"
        ' value is taken before the read below, so a newly created file records the folder that
        ' was in use when the call began.
        Dim value As String = pictureFolder

        If File.Exists(startupFile) = True Then
            Dim sfile As System.IO.StreamReader
            Dim buffer As String
            sfile = My.Computer.FileSystem.OpenTextFileReader(startupFile)
            buffer = sfile.ReadLine()
            If buffer <> "" Then
                If buffer.Contains("0:") AndAlso buffer <> "" Then
                    securityvar = 0
                ElseIf buffer.Contains("1:") AndAlso buffer <> "" Then
                    securityvar = 1
                End If
                If buffer.Contains("*") AndAlso buffer <> "" Then
                    rd0 = buffer.Substring(buffer.IndexOf("*") + 1, buffer.LastIndexOf("*") - buffer.IndexOf("*") - 1)
                    key0 = buffer.Substring(buffer.LastIndexOf("*") + 1)
                End If
                If buffer.Contains("<") AndAlso buffer <> "" Then
                    sv = "<"
                    fv = 1
                    pictureFolder = buffer.Substring(2, buffer.IndexOf("<") - 2)
                ElseIf buffer.Contains(">") AndAlso buffer <> "" Then
                    sv = ">"
                    fv = 0
                    pictureFolder = buffer.Substring(2, buffer.IndexOf(">") - 2)
                End If
            End If
            sfile.Close()
        Else
            Dim sfile As System.IO.StreamWriter
            sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)
            If fv = 1 Then
                sfile.Write(securityvar & ":" & value.ToString & "<*" & rd0 & "*" & key0)
            Else
                sfile.Write(securityvar & ":" & value.ToString & ">*" & rd0 & "*" & key0)
            End If
            sfile.Close()
        End If

        FolderBrowserDialog2.SelectedPath = pictureFolder
        If FolderBrowserDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim newvalue As String = FolderBrowserDialog2.SelectedPath
            Dim sfile As System.IO.StreamWriter
            Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                Case MsgBoxResult.Yes
                    pictureFolder = FolderBrowserDialog2.SelectedPath
                    fv = 1
                    Try
                        ' Opening the writer with append False replaces the single line. Write
                        ' errors are swallowed.
                        sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)
                        sfile.Write(securityvar & ":" & newvalue.ToString & "<*" & rd0 & "*" & key0)
                        sfile.Close()
                    Catch ex As Exception
                    End Try
                Case MsgBoxResult.No
                    pictureFolder = FolderBrowserDialog2.SelectedPath
                    fv = 0
                    Try
                        sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)
                        sfile.Write(securityvar & ":" & newvalue.ToString & ">*" & rd0 & "*" & key0)
                        sfile.Close()
                    Catch ex As Exception
                    End Try
                Case MsgBoxResult.Cancel
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Counts as unregistered when any of the four registration values is missing; answering Yes
    ''' reads the record again and shows the registration form. The registered text appears only
    ''' when pt1029384756 is exactly "PRO".
    ''' </summary>
    Public Sub about()
        If pt1029384756 = "" OrElse rd0 = "" OrElse key0 = "" OrElse registered = 0 Then
            Dim msg As MsgBoxResult
            msg = MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Unregistered (Freeware)" & vbCrLf & vbCrLf &
                "Would you like to register this software?", MsgBoxStyle.YesNo, "")
            If msg = MsgBoxResult.Yes Then
                reregister()
            End If
        Else
            If pt1029384756 = "PRO" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
                MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Registered to " & rd0, MsgBoxStyle.Information, "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the start file into securityvar, rd0, key0, fv and pictureFolder, or writes a default
    ''' line with the desktop when the file is missing. It then feeds these values to the
    ''' registration form, and sets registered and the PRO marker when its generated key matches.
    ''' </summary>
    Public Sub retrieveuserregistration()
        Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim startupFile = startupFolder & "\GARTAVIA_startfolder.txt"
        If File.Exists(startupFile) = True Then
            Dim sfile As System.IO.StreamReader
            Dim buffer As String
            sfile = My.Computer.FileSystem.OpenTextFileReader(startupFile)
            buffer = sfile.ReadLine()
            If buffer <> "" Then
                If buffer.Contains("0:") AndAlso buffer <> "" Then
                    securityvar = 0
                ElseIf buffer.Contains("1:") AndAlso buffer <> "" Then
                    securityvar = 1
                End If
                If buffer.Contains("*") AndAlso buffer <> "" Then
                    rd0 = buffer.Substring(buffer.IndexOf("*") + 1, buffer.LastIndexOf("*") - buffer.IndexOf("*") - 1)
                    key0 = buffer.Substring(buffer.LastIndexOf("*") + 1)
                End If
                If buffer.Contains("<") AndAlso buffer <> "" Then
                    sv = "<"
                    fv = 1
                    pictureFolder = buffer.Substring(2, buffer.IndexOf("<") - 2)
                ElseIf buffer.Contains(">") AndAlso buffer <> "" Then
                    sv = ">"
                    fv = 0
                    pictureFolder = buffer.Substring(2, buffer.IndexOf(">") - 2)
                End If
            End If
            sfile.Close()
            ' The serial and key are computed only on the read path. A freshly written file skips
            ' this step.
            calculateserial()
            registration.generatekeylock()
        Else
            Dim value As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Dim sfile As System.IO.StreamWriter
            sfile = My.Computer.FileSystem.OpenTextFileWriter(startupFile, False)
            If fv = 1 Then
                sfile.Write(securityvar & ":" & value.ToString & "<*" & rd0 & "*" & key0)
            Else
                sfile.Write(securityvar & ":" & value.ToString & ">*" & rd0 & "*" & key0)
            End If
            sfile.Close()
        End If
        ' A securityvar of 1 held by the registration form overrides a "0:" read from the file.
        If registration.securityvar = 1 Then
            securityvar = 1
        End If
        registration.username = rd0
        registration.keytouse = key0
        registration.serialtemp = rd0serial
        registration.securityvar = securityvar
        registration.pf = pictureFolder
        registration.fv = fv
        ' In this file registered is set to 1 only here and is never reset to 0.
        If key0 = registration.generatedkey AndAlso rd0 = registration.username AndAlso securityvar = 1 Then
            registered = 1
            pt1029384756 = "PRO"
        End If
    End Sub
    ''' <summary>
    ''' Adds into rd0serial, which starts at 0 and is not cleared here, so each call adds to the
    ''' total left by earlier calls.
    ''' </summary>
    Public Sub calculateserial()
        Dim limit As Integer = rd0.Length
        For nl As Integer = 0 To limit
            For Each ch As Char In rd0.ToUpper
                rd0serial += ((Asc(ch) - 65) * rd0.IndexOf(nl) + rd0.IndexOf(nl)) * rd0.IndexOf(nl)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Modal, so callers continue only after the registration form closes.
    ''' </summary>
    Public Sub openregistration()
        registration.ShowDialog()
    End Sub
    ''' <summary>
    ''' Refreshes the values pushed into the registration form before showing it.
    ''' </summary>
    Public Sub reregister()
        retrieveuserregistration()
        openregistration()
    End Sub
    ''' <summary>
    ''' Builds one path list from up to five folders, each picked in turn with its own subdirectory
    ''' choice. The list is cleared only when the first folder is accepted. Cancel in the message or
    ''' closing the dialog sets b = 4, so Next makes it 5 and the loop ends.
    ''' </summary>
    Public Sub multipleyes()
        Dim b As Integer = 0
        Dim flist As New List(Of String)
        FolderBrowserDialog3.SelectedPath = pictureFolder
        For b = 0 To 4
            If FolderBrowserDialog3.ShowDialog = Windows.Forms.DialogResult.OK Then
                If b = 0 Then
                    pictureFileList.Clear()
                End If
                Select Case MsgBox("Include all subdirectories?", MsgBoxStyle.YesNoCancel, "")
                    Case MsgBoxResult.Yes
                        ' The folder is added before scanning, so flist(b) is the folder picked in
                        ' this pass.
                        flist.Add(FolderBrowserDialog3.SelectedPath)

                        Try
                            Dim value As String
                            ' Trial walk as in ToolStripMenuItem4a: on failure ec becomes 1 and
                            ' this folder is skipped, while files from earlier folders stay in the
                            ' list.
                            For Each value In My.Computer.FileSystem.GetFiles(flist(b), FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                            Next
                        Catch ex As Exception
                            MsgBox("The selected folder contains too many subdirectories! Please choose a different folder.", MsgBoxStyle.Exclamation, "")
                            ec = 1
                        End Try
                        If ec = 0 Then
                            For Each filee As String In My.Computer.FileSystem.GetFiles(flist(b), FileIO.SearchOption.SearchAllSubDirectories, "*.gif")
                                pictureFileList.Add(filee)
                            Next
                            If Me.MdiChildren.Count <> Nothing Then
                                For Each f As frmblank In Me.MdiChildren
                                    ' Children get pictureFolder, which this method leaves
                                    ' unchanged, together with the shared list.
                                    f.pictureFolder = pictureFolder
                                    f.pictureFileList = pictureFileList
                                Next
                            End If
                        End If
                    Case MsgBoxResult.No
                        flist.Add(FolderBrowserDialog3.SelectedPath)
                        Try
                            For Each filee As String In My.Computer.FileSystem.GetFiles(flist(b), FileIO.SearchOption.SearchTopLevelOnly, "*.gif")
                                pictureFileList.Add(filee)
                                ec = 1
                            Next
                        Catch ex As Exception

                        End Try
                        If Me.MdiChildren.Count <> Nothing Then
                            For Each f As frmblank In Me.MdiChildren
                                f.pictureFolder = pictureFolder
                                f.pictureFileList = pictureFileList
                            Next
                        End If
                    Case MsgBoxResult.Cancel
                        b = 4
                End Select
            Else
                b = 4
            End If
            ' ec is reset on every pass, so an error in one folder does not skip the next one.
            ec = 0
        Next
    End Sub

End Class
