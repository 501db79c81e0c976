Partial Class frmmp4tube
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmp4tube))
        MenuStrip1 = New MenuStrip()
        ToolStripMenuItem1a = New ToolStripMenuItem()
        ToolStripMenuItem2a = New ToolStripMenuItem()
        ToolStripMenuItem3a = New ToolStripMenuItem()
        ToolStripMenuItem4a = New ToolStripMenuItem()
        ToolStripMenuItem5a = New ToolStripMenuItem()
        ToolStripMenuItem6a = New ToolStripMenuItem()
        ToolStripMenuItem7a = New ToolStripMenuItem()
        ToolStripMenuItem8a = New ToolStripMenuItem()
        ToolStripMenuItem9a = New ToolStripMenuItem()
        ToolStripMenuItem10a = New ToolStripMenuItem()
        ToolStripMenuItem11a = New ToolStripMenuItem()
        ToolStripMenuItem12a = New ToolStripMenuItem()
        FolderBrowserDialog1 = New FolderBrowserDialog()
        OpenFileDialog1 = New OpenFileDialog()
        Timer1 = New Timer(components)
        Timer2 = New Timer(components)
        ContextMenuStrip1 = New ContextMenuStrip(components)
        CloseHToolStripMenuItem = New ToolStripMenuItem()
        RandomRToolStripMenuItem = New ToolStripMenuItem()
        PausePlayToolStripMenuItem = New ToolStripMenuItem()
        stopToolStripMenuItem9 = New ToolStripMenuItem()
        volumeupToolStripMenuItem1 = New ToolStripMenuItem()
        volumedownToolStripMenuItem1 = New ToolStripMenuItem()
        SkipForwardToolStripMenuItem = New ToolStripMenuItem()
        ReverseSkipToolStripMenuItem = New ToolStripMenuItem()
        zoominToolStripMenuItem9 = New ToolStripMenuItem()
        zoomoutToolStripMenuItem9 = New ToolStripMenuItem()
        playorderToolStripMenuItem9 = New ToolStripMenuItem()
        NextImageRightToolStripMenuItem = New ToolStripMenuItem()
        PreviousImageLeftToolStripMenuItem = New ToolStripMenuItem()
        jumptotrackToolStripMenuItem1 = New ToolStripMenuItem()
        ScanFramesOnToolStripMenuItem = New ToolStripMenuItem()
        changeuimodeToolStripMenuItem = New ToolStripMenuItem()
        ToolStripMenuItem8 = New ToolStripMenuItem()
        loaddiscplayerToolStripMenuItem8 = New ToolStripMenuItem()
        openhlsstreamerToolStripMenuItem7 = New ToolStripMenuItem()
        openfolderexplorerToolStripMenuItem3 = New ToolStripMenuItem()
        IndividualSlideshowWToolStripMenuItem1 = New ToolStripMenuItem()
        AdjustDurationToolStripMenuItem = New ToolStripMenuItem()
        SecToolStripMenuItem0 = New ToolStripMenuItem()
        SecToolStripMenuItem1 = New ToolStripMenuItem()
        SecToolStripMenuItem2 = New ToolStripMenuItem()
        SecToolStripMenuItem3 = New ToolStripMenuItem()
        SecToolStripMenuItem4 = New ToolStripMenuItem()
        SecToolStripMenuItem5 = New ToolStripMenuItem()
        SecToolStripMenuItem6 = New ToolStripMenuItem()
        SecToolStripMenuItem7 = New ToolStripMenuItem()
        SecToolStripMenuItem8 = New ToolStripMenuItem()
        SecToolStripMenuItem9 = New ToolStripMenuItem()
        CustomIntervalToolStripMenuItem = New ToolStripMenuItem()
        MaximizeRestoreToolStripMenuItem = New ToolStripMenuItem()
        fullscreenToolStripMenuItemBig = New ToolStripMenuItem()
        ToolStripMenuItem7 = New ToolStripMenuItem()
        OnTopIToolStripMenuItem = New ToolStripMenuItem()
        ClearAllEToolStripMenuItem = New ToolStripMenuItem()
        AddNewAToolStripMenuItem = New ToolStripMenuItem()
        RandomToolStripMenuItem = New ToolStripMenuItem()
        FirstToolStripMenuItem = New ToolStripMenuItem()
        LastToolStripMenuItem = New ToolStripMenuItem()
        CloneToolStripMenuItem = New ToolStripMenuItem()
        ToolStripComboBox1 = New ToolStripComboBox()
        ViewInFoderExplorerToolStripMenuItem = New ToolStripMenuItem()
        JumpToSelectionToolStripMenuItem = New ToolStripMenuItem()
        WebsiteOrStreamToolStripMenuItem = New ToolStripMenuItem()
        FileExplorerToolStripMenuItem = New ToolStripMenuItem()
        PdfContentToolStripMenuItem = New ToolStripMenuItem()
        loadplaylistToolStripMenuItem1 = New ToolStripMenuItem()
        ViewFolderDToolStripMenuItem = New ToolStripMenuItem()
        OpenFileLToolStripMenuItem = New ToolStripMenuItem()
        ToolStripComboBox2 = New ToolStripComboBox()
        saveplaylistToolStripMenuItem1 = New ToolStripMenuItem()
        editplaylistToolStripMenuItem1 = New ToolStripMenuItem()
        createplaylistToolStripMenuItem3 = New ToolStripMenuItem()
        setnewfoldersourceToolStripMenuItem7 = New ToolStripMenuItem()
        workingfolderToolStripMenuItem3 = New ToolStripMenuItem()
        ToolStripMenuItem1 = New ToolStripMenuItem()
        ToolStripMenuItem2 = New ToolStripMenuItem()
        AddContentCToolStripMenuItem = New ToolStripMenuItem()
        RemoveContentOToolStripMenuItem = New ToolStripMenuItem()
        MoveItemLeftToolStripMenuItem = New ToolStripMenuItem()
        MoveItemRightToolStripMenuItem = New ToolStripMenuItem()
        mixvolumesToolStripMenuItem = New ToolStripMenuItem()
        muteallvolumesToolStripMenuItem1 = New ToolStripMenuItem()
        SortAllSToolStripMenuItem = New ToolStripMenuItem()
        RefreshAllControlToolStripMenuItem = New ToolStripMenuItem()
        SlideshowAllEnterToolStripMenuItem = New ToolStripMenuItem()
        interactiveitemsToolStripMenuItem9 = New ToolStripMenuItem()
        ViewMultipleFoldersToolStripMenuItem1 = New ToolStripMenuItem()
        ChangeDefaultFolderF4ToolStripMenuItem = New ToolStripMenuItem()
        LocateGifInSpecificFolderinsertToolStripMenuItem = New ToolStripMenuItem()
        SendcopyoffiletodesktopToolStripMenuItem1 = New ToolStripMenuItem()
        GifscreencapturetoolToolStripMenuItem1 = New ToolStripMenuItem()
        AboutPToolStripMenuItem = New ToolStripMenuItem()
        ExitBToolStripMenuItem = New ToolStripMenuItem()
        Timer3 = New Timer(components)
        FolderBrowserDialog2 = New FolderBrowserDialog()
        FolderBrowserDialog3 = New FolderBrowserDialog()
        OpenFileDialog2 = New OpenFileDialog()
        Timer4 = New Timer(components)
        Timer5 = New Timer(components)
        ToolStrip2 = New ToolStrip()
        Button1 = New ToolStripButton()
        Button2 = New ToolStripButton()
        Button3 = New ToolStripButton()
        Button4 = New ToolStripButton()
        Button6 = New ToolStripButton()
        Button5 = New ToolStripDropDownButton()
        AVIToolStripMenuItem = New ToolStripMenuItem()
        GIFToolStripMenuItem = New ToolStripMenuItem()
        ToolStripComboBox3 = New ToolStripComboBox()
        ToolStripLabel1 = New ToolStripLabel()
        Label1 = New ToolStripLabel()
        ToolStripButton1 = New ToolStripButton()
        NotifyIcon1 = New NotifyIcon(components)
        ContextMenuStrip2 = New ContextMenuStrip(components)
        ExitEscapeToolStripMenuItem = New ToolStripMenuItem()
        fullscreenToolStripMenuItemSmall = New ToolStripMenuItem()
        MinimizerestoreNToolStripMenuItem = New ToolStripMenuItem()
        OpenFileDialog4 = New OpenFileDialog()
        Timer6 = New Timer(components)
        FolderBrowserDialog4 = New FolderBrowserDialog()
        MenuStrip2 = New MenuStrip()
        ToolStripMenuItem6 = New ToolStripMenuItem()
        ToolStripMenuItem5 = New ToolStripMenuItem()
        ToolStripMenuItem4 = New ToolStripMenuItem()
        ToolStripMenuItem3 = New ToolStripMenuItem()
        BrightModeToolStripMenuItem = New ToolStripMenuItem()
        LightModeToolStripMenuItem = New ToolStripMenuItem()
        DarkModeToolStripMenuItem = New ToolStripMenuItem()
        ColorModeToolStripMenuItem7 = New ToolStripMenuItem()
        TransparentModeToolStripMenuItem = New ToolStripMenuItem()
        OverlayImageToolStripMenuItem = New ToolStripMenuItem()
        SlowPlaybackToolStripMenuItem = New ToolStripMenuItem()
        NormalPlaybackToolStripMenuItem = New ToolStripMenuItem()
        AdjustPlaybackSpeedToolStripMenuItem = New ToolStripMenuItem()
        HoldMixAllVolumesToolStripMenuItem = New ToolStripMenuItem()
        FullAspectRatioToolStripMenuItem = New ToolStripMenuItem()
        ZoomAspectRatioToolStripMenuItem = New ToolStripMenuItem()
        preserveAspectRatioToolStripMenuItem1 = New ToolStripMenuItem()
        RandomAspectRatioToolStripMenuItem = New ToolStripMenuItem()
        SetAspectRatioToolStripMenuItem = New ToolStripMenuItem()
        AscendingSortOrderToolStripMenuItem = New ToolStripMenuItem()
        DescendingSortOrderToolStripMenuItem = New ToolStripMenuItem()
        SquareCornersToolStripMenuItem = New ToolStripMenuItem()
        RoundedCornersToolStripMenuItem = New ToolStripMenuItem()
        CircularCornersToolStripMenuItem = New ToolStripMenuItem()
        WebFocusOnToolStripMenuItem = New ToolStripMenuItem()
        WebFocusOffToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        AboutToolStripMenuItem = New ToolStripMenuItem()
        OpenFileDialog3 = New OpenFileDialog()
        FolderBrowserDialog5 = New FolderBrowserDialog()
        MenuStrip1.SuspendLayout()
        ContextMenuStrip1.SuspendLayout()
        ToolStrip2.SuspendLayout()
        ContextMenuStrip2.SuspendLayout()
        MenuStrip2.SuspendLayout()
        SuspendLayout()
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.BackColor = Color.White
        MenuStrip1.Font = New Font("Arial", 6.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MenuStrip1.GripMargin = New Padding(0)
        MenuStrip1.Items.AddRange(New ToolStripItem() {ToolStripMenuItem1a, ToolStripMenuItem2a, ToolStripMenuItem3a, ToolStripMenuItem4a, ToolStripMenuItem5a, ToolStripMenuItem6a, ToolStripMenuItem7a, ToolStripMenuItem8a, ToolStripMenuItem9a, ToolStripMenuItem10a, ToolStripMenuItem11a, ToolStripMenuItem12a})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.MdiWindowListItem = ToolStripMenuItem1a
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Padding = New Padding(0)
        MenuStrip1.Size = New Size(1005, 24)
        MenuStrip1.TabIndex = 0
        MenuStrip1.Visible = False
        ' 
        ' ToolStripMenuItem1a
        ' 
        ToolStripMenuItem1a.Name = "ToolStripMenuItem1a"
        ToolStripMenuItem1a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem1a.ToolTipText = "zoom/filter new (A)"
        ' 
        ' ToolStripMenuItem2a
        ' 
        ToolStripMenuItem2a.Name = "ToolStripMenuItem2a"
        ToolStripMenuItem2a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem2a.ToolTipText = "multiple new (M)"
        ' 
        ' ToolStripMenuItem3a
        ' 
        ToolStripMenuItem3a.Name = "ToolStripMenuItem3a"
        ToolStripMenuItem3a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem3a.ToolTipText = "refresh all (Control)"
        ' 
        ' ToolStripMenuItem4a
        ' 
        ToolStripMenuItem4a.Name = "ToolStripMenuItem4a"
        ToolStripMenuItem4a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem4a.ToolTipText = "view folder (D)"
        ' 
        ' ToolStripMenuItem5a
        ' 
        ToolStripMenuItem5a.Name = "ToolStripMenuItem5a"
        ToolStripMenuItem5a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem5a.ToolTipText = "sort all (S)"
        ' 
        ' ToolStripMenuItem6a
        ' 
        ToolStripMenuItem6a.Name = "ToolStripMenuItem6a"
        ToolStripMenuItem6a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem6a.ToolTipText = "colorize all (C)"
        ' 
        ' ToolStripMenuItem7a
        ' 
        ToolStripMenuItem7a.Name = "ToolStripMenuItem7a"
        ToolStripMenuItem7a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem7a.ToolTipText = "clear all (E)"
        ' 
        ' ToolStripMenuItem8a
        ' 
        ToolStripMenuItem8a.Name = "ToolStripMenuItem8a"
        ToolStripMenuItem8a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem8a.ToolTipText = "speed control (V)"
        ' 
        ' ToolStripMenuItem9a
        ' 
        ToolStripMenuItem9a.Name = "ToolStripMenuItem9a"
        ToolStripMenuItem9a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem9a.ToolTipText = "flow control (T)"
        ' 
        ' ToolStripMenuItem10a
        ' 
        ToolStripMenuItem10a.Name = "ToolStripMenuItem10a"
        ToolStripMenuItem10a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem10a.ToolTipText = "slideshow all (Enter)"
        ' 
        ' ToolStripMenuItem11a
        ' 
        ToolStripMenuItem11a.Name = "ToolStripMenuItem11a"
        ToolStripMenuItem11a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem11a.ToolTipText = "open file (L)"
        ' 
        ' ToolStripMenuItem12a
        ' 
        ToolStripMenuItem12a.Name = "ToolStripMenuItem12a"
        ToolStripMenuItem12a.Size = New Size(HTTOP, 24)
        ToolStripMenuItem12a.ToolTipText = "about (Shift)"
        ' 
        ' Timer1
        ' 
        Timer1.Interval = 1
        ' 
        ' Timer2
        ' 
        Timer2.Interval = 1000
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {CloseHToolStripMenuItem, RandomRToolStripMenuItem, PausePlayToolStripMenuItem, stopToolStripMenuItem9, volumeupToolStripMenuItem1, volumedownToolStripMenuItem1, SkipForwardToolStripMenuItem, ReverseSkipToolStripMenuItem, zoominToolStripMenuItem9, zoomoutToolStripMenuItem9, playorderToolStripMenuItem9, NextImageRightToolStripMenuItem, PreviousImageLeftToolStripMenuItem, jumptotrackToolStripMenuItem1, ScanFramesOnToolStripMenuItem, changeuimodeToolStripMenuItem, ToolStripMenuItem8, loaddiscplayerToolStripMenuItem8, openhlsstreamerToolStripMenuItem7, openfolderexplorerToolStripMenuItem3, IndividualSlideshowWToolStripMenuItem1, AdjustDurationToolStripMenuItem, MaximizeRestoreToolStripMenuItem, fullscreenToolStripMenuItemBig, ToolStripMenuItem7, OnTopIToolStripMenuItem, ClearAllEToolStripMenuItem, AddNewAToolStripMenuItem, loadplaylistToolStripMenuItem1, ViewFolderDToolStripMenuItem, OpenFileLToolStripMenuItem, ToolStripComboBox2, saveplaylistToolStripMenuItem1, editplaylistToolStripMenuItem1, mixvolumesToolStripMenuItem, muteallvolumesToolStripMenuItem1, SortAllSToolStripMenuItem, RefreshAllControlToolStripMenuItem, SlideshowAllEnterToolStripMenuItem, interactiveitemsToolStripMenuItem9, ViewMultipleFoldersToolStripMenuItem1, ChangeDefaultFolderF4ToolStripMenuItem, LocateGifInSpecificFolderinsertToolStripMenuItem, SendcopyoffiletodesktopToolStripMenuItem1, GifscreencapturetoolToolStripMenuItem1, AboutPToolStripMenuItem, ExitBToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(264, 766)
        ' 
        ' CloseHToolStripMenuItem
        ' 
        CloseHToolStripMenuItem.Name = "CloseHToolStripMenuItem"
        CloseHToolStripMenuItem.Size = New Size(263, 22)
        CloseHToolStripMenuItem.Text = "close (H)"
        ' 
        ' RandomRToolStripMenuItem
        ' 
        RandomRToolStripMenuItem.Name = "RandomRToolStripMenuItem"
        RandomRToolStripMenuItem.Size = New Size(263, 22)
        RandomRToolStripMenuItem.Text = "random (R)"
        ' 
        ' PausePlayToolStripMenuItem
        ' 
        PausePlayToolStripMenuItem.Name = "PausePlayToolStripMenuItem"
        PausePlayToolStripMenuItem.Size = New Size(263, 22)
        PausePlayToolStripMenuItem.Text = "pause/play (P)"
        ' 
        ' stopToolStripMenuItem9
        ' 
        stopToolStripMenuItem9.Enabled = False
        stopToolStripMenuItem9.Name = "stopToolStripMenuItem9"
        stopToolStripMenuItem9.Size = New Size(263, 22)
        stopToolStripMenuItem9.Text = "stop media (J)"
        ' 
        ' volumeupToolStripMenuItem1
        ' 
        volumeupToolStripMenuItem1.Enabled = False
        volumeupToolStripMenuItem1.Name = "volumeupToolStripMenuItem1"
        volumeupToolStripMenuItem1.Size = New Size(263, 22)
        volumeupToolStripMenuItem1.Text = "volume up (+)"
        ' 
        ' volumedownToolStripMenuItem1
        ' 
        volumedownToolStripMenuItem1.Enabled = False
        volumedownToolStripMenuItem1.Name = "volumedownToolStripMenuItem1"
        volumedownToolStripMenuItem1.Size = New Size(263, 22)
        volumedownToolStripMenuItem1.Text = "volume down (-)"
        ' 
        ' SkipForwardToolStripMenuItem
        ' 
        SkipForwardToolStripMenuItem.Name = "SkipForwardToolStripMenuItem"
        SkipForwardToolStripMenuItem.Size = New Size(263, 22)
        SkipForwardToolStripMenuItem.Text = "skip frames forward (])"
        ' 
        ' ReverseSkipToolStripMenuItem
        ' 
        ReverseSkipToolStripMenuItem.Name = "ReverseSkipToolStripMenuItem"
        ReverseSkipToolStripMenuItem.Size = New Size(263, 22)
        ReverseSkipToolStripMenuItem.Text = "reverse frames skip ([)"
        ' 
        ' zoominToolStripMenuItem9
        ' 
        zoominToolStripMenuItem9.Enabled = False
        zoominToolStripMenuItem9.Name = "zoominToolStripMenuItem9"
        zoominToolStripMenuItem9.Size = New Size(263, 22)
        zoominToolStripMenuItem9.Text = "zoom in (Alt + Mousewheel)"
        ' 
        ' zoomoutToolStripMenuItem9
        ' 
        zoomoutToolStripMenuItem9.Enabled = False
        zoomoutToolStripMenuItem9.Name = "zoomoutToolStripMenuItem9"
        zoomoutToolStripMenuItem9.Size = New Size(263, 22)
        zoomoutToolStripMenuItem9.Text = "zoom out (Alt + Mousewheel)"
        ' 
        ' playorderToolStripMenuItem9
        ' 
        playorderToolStripMenuItem9.Enabled = False
        playorderToolStripMenuItem9.Name = "playorderToolStripMenuItem9"
        playorderToolStripMenuItem9.Size = New Size(263, 22)
        playorderToolStripMenuItem9.Text = "selection order [random] (/)"
        ' 
        ' NextImageRightToolStripMenuItem
        ' 
        NextImageRightToolStripMenuItem.Name = "NextImageRightToolStripMenuItem"
        NextImageRightToolStripMenuItem.Size = New Size(263, 22)
        NextImageRightToolStripMenuItem.Text = "next image/video/audio (Right)"
        ' 
        ' PreviousImageLeftToolStripMenuItem
        ' 
        PreviousImageLeftToolStripMenuItem.Name = "PreviousImageLeftToolStripMenuItem"
        PreviousImageLeftToolStripMenuItem.Size = New Size(263, 22)
        PreviousImageLeftToolStripMenuItem.Text = "previous image/video/audio (Left)"
        ' 
        ' jumptotrackToolStripMenuItem1
        ' 
        jumptotrackToolStripMenuItem1.Enabled = False
        jumptotrackToolStripMenuItem1.Name = "jumptotrackToolStripMenuItem1"
        jumptotrackToolStripMenuItem1.Size = New Size(263, 22)
        jumptotrackToolStripMenuItem1.Text = "load a specific track (K)"
        ' 
        ' ScanFramesOnToolStripMenuItem
        ' 
        ScanFramesOnToolStripMenuItem.CheckOnClick = True
        ScanFramesOnToolStripMenuItem.Name = "ScanFramesOnToolStripMenuItem"
        ScanFramesOnToolStripMenuItem.Size = New Size(263, 22)
        ScanFramesOnToolStripMenuItem.Text = "play random frames (I)"
        ' 
        ' changeuimodeToolStripMenuItem
        ' 
        changeuimodeToolStripMenuItem.Enabled = False
        changeuimodeToolStripMenuItem.Name = "changeuimodeToolStripMenuItem"
        changeuimodeToolStripMenuItem.Size = New Size(263, 22)
        changeuimodeToolStripMenuItem.Text = "change UI mode (F3)"
        ' 
        ' ToolStripMenuItem8
        ' 
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New Size(263, 22)
        ToolStripMenuItem8.Text = "switch audio visualizer (F6)"
        ' 
        ' loaddiscplayerToolStripMenuItem8
        ' 
        loaddiscplayerToolStripMenuItem8.Name = "loaddiscplayerToolStripMenuItem8"
        loaddiscplayerToolStripMenuItem8.Size = New Size(263, 22)
        loaddiscplayerToolStripMenuItem8.Text = "play custom dvd/blu-ray disc (F9)"
        ' 
        ' openhlsstreamerToolStripMenuItem7
        ' 
        openhlsstreamerToolStripMenuItem7.Name = "openhlsstreamerToolStripMenuItem7"
        openhlsstreamerToolStripMenuItem7.Size = New Size(263, 22)
        openhlsstreamerToolStripMenuItem7.Text = "load stream in web browser (F7)"
        ' 
        ' openfolderexplorerToolStripMenuItem3
        ' 
        openfolderexplorerToolStripMenuItem3.Name = "openfolderexplorerToolStripMenuItem3"
        openfolderexplorerToolStripMenuItem3.Size = New Size(263, 22)
        openfolderexplorerToolStripMenuItem3.Text = "open the folder explorer (X)"
        ' 
        ' IndividualSlideshowWToolStripMenuItem1
        ' 
        IndividualSlideshowWToolStripMenuItem1.CheckOnClick = True
        IndividualSlideshowWToolStripMenuItem1.Name = "IndividualSlideshowWToolStripMenuItem1"
        IndividualSlideshowWToolStripMenuItem1.Size = New Size(263, 22)
        IndividualSlideshowWToolStripMenuItem1.Text = "individual slideshow (W)"
        ' 
        ' AdjustDurationToolStripMenuItem
        ' 
        AdjustDurationToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {SecToolStripMenuItem0, SecToolStripMenuItem1, SecToolStripMenuItem2, SecToolStripMenuItem3, SecToolStripMenuItem4, SecToolStripMenuItem5, SecToolStripMenuItem6, SecToolStripMenuItem7, SecToolStripMenuItem8, SecToolStripMenuItem9, CustomIntervalToolStripMenuItem})
        AdjustDurationToolStripMenuItem.Name = "AdjustDurationToolStripMenuItem"
        AdjustDurationToolStripMenuItem.Size = New Size(263, 22)
        AdjustDurationToolStripMenuItem.Text = "adjust transition interval (Up/Down)"
        ' 
        ' SecToolStripMenuItem0
        ' 
        SecToolStripMenuItem0.Checked = True
        SecToolStripMenuItem0.CheckOnClick = True
        SecToolStripMenuItem0.CheckState = CheckState.Checked
        SecToolStripMenuItem0.Name = "SecToolStripMenuItem0"
        SecToolStripMenuItem0.Size = New Size(172, 22)
        SecToolStripMenuItem0.Text = "0.5 sec. (0)"
        ' 
        ' SecToolStripMenuItem1
        ' 
        SecToolStripMenuItem1.CheckOnClick = True
        SecToolStripMenuItem1.Name = "SecToolStripMenuItem1"
        SecToolStripMenuItem1.Size = New Size(172, 22)
        SecToolStripMenuItem1.Text = "1.0 sec. (1)"
        ' 
        ' SecToolStripMenuItem2
        ' 
        SecToolStripMenuItem2.CheckOnClick = True
        SecToolStripMenuItem2.Name = "SecToolStripMenuItem2"
        SecToolStripMenuItem2.Size = New Size(172, 22)
        SecToolStripMenuItem2.Text = "1.5 sec. (2)"
        ' 
        ' SecToolStripMenuItem3
        ' 
        SecToolStripMenuItem3.CheckOnClick = True
        SecToolStripMenuItem3.Name = "SecToolStripMenuItem3"
        SecToolStripMenuItem3.Size = New Size(172, 22)
        SecToolStripMenuItem3.Text = "2.0 sec. (3)"
        ' 
        ' SecToolStripMenuItem4
        ' 
        SecToolStripMenuItem4.CheckOnClick = True
        SecToolStripMenuItem4.Name = "SecToolStripMenuItem4"
        SecToolStripMenuItem4.Size = New Size(172, 22)
        SecToolStripMenuItem4.Text = "2.5 sec. (4)"
        ' 
        ' SecToolStripMenuItem5
        ' 
        SecToolStripMenuItem5.CheckOnClick = True
        SecToolStripMenuItem5.Name = "SecToolStripMenuItem5"
        SecToolStripMenuItem5.Size = New Size(172, 22)
        SecToolStripMenuItem5.Text = "3.0 sec. (5)"
        ' 
        ' SecToolStripMenuItem6
        ' 
        SecToolStripMenuItem6.CheckOnClick = True
        SecToolStripMenuItem6.Name = "SecToolStripMenuItem6"
        SecToolStripMenuItem6.Size = New Size(172, 22)
        SecToolStripMenuItem6.Text = "3.5 sec. (6)"
        ' 
        ' SecToolStripMenuItem7
        ' 
        SecToolStripMenuItem7.CheckOnClick = True
        SecToolStripMenuItem7.Name = "SecToolStripMenuItem7"
        SecToolStripMenuItem7.Size = New Size(172, 22)
        SecToolStripMenuItem7.Text = "4.0 sec. (7)"
        ' 
        ' SecToolStripMenuItem8
        ' 
        SecToolStripMenuItem8.CheckOnClick = True
        SecToolStripMenuItem8.Name = "SecToolStripMenuItem8"
        SecToolStripMenuItem8.Size = New Size(172, 22)
        SecToolStripMenuItem8.Text = "4.5 sec. (8)"
        ' 
        ' SecToolStripMenuItem9
        ' 
        SecToolStripMenuItem9.CheckOnClick = True
        SecToolStripMenuItem9.Name = "SecToolStripMenuItem9"
        SecToolStripMenuItem9.Size = New Size(172, 22)
        SecToolStripMenuItem9.Text = "5.0 sec. (9)"
        ' 
        ' CustomIntervalToolStripMenuItem
        ' 
        CustomIntervalToolStripMenuItem.Name = "CustomIntervalToolStripMenuItem"
        CustomIntervalToolStripMenuItem.Size = New Size(172, 22)
        CustomIntervalToolStripMenuItem.Text = "custom interval ("")"
        ' 
        ' MaximizeRestoreToolStripMenuItem
        ' 
        MaximizeRestoreToolStripMenuItem.Name = "MaximizeRestoreToolStripMenuItem"
        MaximizeRestoreToolStripMenuItem.Size = New Size(263, 22)
        MaximizeRestoreToolStripMenuItem.Text = "maximize/restore (Spacebar)"
        ' 
        ' fullscreenToolStripMenuItemBig
        ' 
        fullscreenToolStripMenuItemBig.Name = "fullscreenToolStripMenuItemBig"
        fullscreenToolStripMenuItemBig.Size = New Size(263, 22)
        fullscreenToolStripMenuItemBig.Text = "fullscreen (F)"
        ' 
        ' ToolStripMenuItem7
        ' 
        ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        ToolStripMenuItem7.Size = New Size(263, 22)
        ToolStripMenuItem7.Text = "minimize (N)"
        ' 
        ' OnTopIToolStripMenuItem
        ' 
        OnTopIToolStripMenuItem.CheckOnClick = True
        OnTopIToolStripMenuItem.Name = "OnTopIToolStripMenuItem"
        OnTopIToolStripMenuItem.Size = New Size(263, 22)
        OnTopIToolStripMenuItem.Text = "on top (T)"
        ' 
        ' ClearAllEToolStripMenuItem
        ' 
        ClearAllEToolStripMenuItem.Name = "ClearAllEToolStripMenuItem"
        ClearAllEToolStripMenuItem.Size = New Size(263, 22)
        ClearAllEToolStripMenuItem.Text = "clear all (E)"
        ' 
        ' AddNewAToolStripMenuItem
        ' 
        AddNewAToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {RandomToolStripMenuItem, FirstToolStripMenuItem, LastToolStripMenuItem, CloneToolStripMenuItem, ToolStripComboBox1, ViewInFoderExplorerToolStripMenuItem, JumpToSelectionToolStripMenuItem, WebsiteOrStreamToolStripMenuItem, FileExplorerToolStripMenuItem, PdfContentToolStripMenuItem})
        AddNewAToolStripMenuItem.Name = "AddNewAToolStripMenuItem"
        AddNewAToolStripMenuItem.Size = New Size(263, 22)
        AddNewAToolStripMenuItem.Text = "add new (A)"
        ' 
        ' RandomToolStripMenuItem
        ' 
        RandomToolStripMenuItem.Name = "RandomToolStripMenuItem"
        RandomToolStripMenuItem.Size = New Size(191, 22)
        RandomToolStripMenuItem.Text = "randomize"
        ' 
        ' FirstToolStripMenuItem
        ' 
        FirstToolStripMenuItem.Name = "FirstToolStripMenuItem"
        FirstToolStripMenuItem.Size = New Size(191, 22)
        FirstToolStripMenuItem.Text = "first"
        ' 
        ' LastToolStripMenuItem
        ' 
        LastToolStripMenuItem.Name = "LastToolStripMenuItem"
        LastToolStripMenuItem.Size = New Size(191, 22)
        LastToolStripMenuItem.Text = "last"
        ' 
        ' CloneToolStripMenuItem
        ' 
        CloneToolStripMenuItem.Enabled = False
        CloneToolStripMenuItem.Name = "CloneToolStripMenuItem"
        CloneToolStripMenuItem.Size = New Size(191, 22)
        CloneToolStripMenuItem.Text = "clone"
        ' 
        ' ToolStripComboBox1
        ' 
        ToolStripComboBox1.Enabled = False
        ToolStripComboBox1.Name = "ToolStripComboBox1"
        ToolStripComboBox1.Size = New Size(121, 23)
        ToolStripComboBox1.Text = "select current file"
        ' 
        ' ViewInFoderExplorerToolStripMenuItem
        ' 
        ViewInFoderExplorerToolStripMenuItem.Enabled = False
        ViewInFoderExplorerToolStripMenuItem.Name = "ViewInFoderExplorerToolStripMenuItem"
        ViewInFoderExplorerToolStripMenuItem.Size = New Size(191, 22)
        ViewInFoderExplorerToolStripMenuItem.Text = "view in folder explorer"
        ' 
        ' JumpToSelectionToolStripMenuItem
        ' 
        JumpToSelectionToolStripMenuItem.Name = "JumpToSelectionToolStripMenuItem"
        JumpToSelectionToolStripMenuItem.Size = New Size(191, 22)
        JumpToSelectionToolStripMenuItem.Text = "jump to selection"
        ' 
        ' WebsiteOrStreamToolStripMenuItem
        ' 
        WebsiteOrStreamToolStripMenuItem.Name = "WebsiteOrStreamToolStripMenuItem"
        WebsiteOrStreamToolStripMenuItem.Size = New Size(191, 22)
        WebsiteOrStreamToolStripMenuItem.Text = "website content"
        ' 
        ' FileExplorerToolStripMenuItem
        ' 
        FileExplorerToolStripMenuItem.Enabled = False
        FileExplorerToolStripMenuItem.Name = "FileExplorerToolStripMenuItem"
        FileExplorerToolStripMenuItem.Size = New Size(191, 22)
        FileExplorerToolStripMenuItem.Text = "file manager"
        ' 
        ' PdfContentToolStripMenuItem
        ' 
        PdfContentToolStripMenuItem.Enabled = False
        PdfContentToolStripMenuItem.Name = "PdfContentToolStripMenuItem"
        PdfContentToolStripMenuItem.Size = New Size(191, 22)
        PdfContentToolStripMenuItem.Text = "pdf editor"
        ' 
        ' loadplaylistToolStripMenuItem1
        ' 
        loadplaylistToolStripMenuItem1.Name = "loadplaylistToolStripMenuItem1"
        loadplaylistToolStripMenuItem1.Size = New Size(263, 22)
        loadplaylistToolStripMenuItem1.Text = "load playlist (B)"
        ' 
        ' ViewFolderDToolStripMenuItem
        ' 
        ViewFolderDToolStripMenuItem.Name = "ViewFolderDToolStripMenuItem"
        ViewFolderDToolStripMenuItem.Size = New Size(263, 22)
        ViewFolderDToolStripMenuItem.Text = "view folder or disc (D)"
        ' 
        ' OpenFileLToolStripMenuItem
        ' 
        OpenFileLToolStripMenuItem.Name = "OpenFileLToolStripMenuItem"
        OpenFileLToolStripMenuItem.Size = New Size(263, 22)
        OpenFileLToolStripMenuItem.Text = "open file (L)"
        ' 
        ' ToolStripComboBox2
        ' 
        ToolStripComboBox2.Enabled = False
        ToolStripComboBox2.Name = "ToolStripComboBox2"
        ToolStripComboBox2.Size = New Size(121, 23)
        ToolStripComboBox2.Text = "playlist state (M)"
        ' 
        ' saveplaylistToolStripMenuItem1
        ' 
        saveplaylistToolStripMenuItem1.Enabled = False
        saveplaylistToolStripMenuItem1.Name = "saveplaylistToolStripMenuItem1"
        saveplaylistToolStripMenuItem1.Size = New Size(263, 22)
        saveplaylistToolStripMenuItem1.Text = "save playlist (G)"
        ' 
        ' editplaylistToolStripMenuItem1
        ' 
        editplaylistToolStripMenuItem1.DropDownItems.AddRange(New ToolStripItem() {createplaylistToolStripMenuItem3, setnewfoldersourceToolStripMenuItem7, workingfolderToolStripMenuItem3, ToolStripMenuItem1, ToolStripMenuItem2, AddContentCToolStripMenuItem, RemoveContentOToolStripMenuItem, MoveItemLeftToolStripMenuItem, MoveItemRightToolStripMenuItem})
        editplaylistToolStripMenuItem1.Enabled = False
        editplaylistToolStripMenuItem1.Name = "editplaylistToolStripMenuItem1"
        editplaylistToolStripMenuItem1.Size = New Size(263, 22)
        editplaylistToolStripMenuItem1.Text = "edit playlist options"
        ' 
        ' createplaylistToolStripMenuItem3
        ' 
        createplaylistToolStripMenuItem3.Name = "createplaylistToolStripMenuItem3"
        createplaylistToolStripMenuItem3.Size = New Size(215, 22)
        createplaylistToolStripMenuItem3.Text = "create new playlist (U)"
        ' 
        ' setnewfoldersourceToolStripMenuItem7
        ' 
        setnewfoldersourceToolStripMenuItem7.Name = "setnewfoldersourceToolStripMenuItem7"
        setnewfoldersourceToolStripMenuItem7.Size = New Size(215, 22)
        setnewfoldersourceToolStripMenuItem7.Text = "set new player source (;)"
        ' 
        ' workingfolderToolStripMenuItem3
        ' 
        workingfolderToolStripMenuItem3.Name = "workingfolderToolStripMenuItem3"
        workingfolderToolStripMenuItem3.Size = New Size(215, 22)
        workingfolderToolStripMenuItem3.Text = "update working source (Z)"
        ' 
        ' ToolStripMenuItem1
        ' 
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New Size(215, 22)
        ToolStripMenuItem1.Text = "add sequential content (Q)"
        ' 
        ' ToolStripMenuItem2
        ' 
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New Size(215, 22)
        ToolStripMenuItem2.Text = "add identical content (Y)"
        ' 
        ' AddContentCToolStripMenuItem
        ' 
        AddContentCToolStripMenuItem.Name = "AddContentCToolStripMenuItem"
        AddContentCToolStripMenuItem.Size = New Size(215, 22)
        AddContentCToolStripMenuItem.Text = "add new content (C)"
        ' 
        ' RemoveContentOToolStripMenuItem
        ' 
        RemoveContentOToolStripMenuItem.Name = "RemoveContentOToolStripMenuItem"
        RemoveContentOToolStripMenuItem.Size = New Size(215, 22)
        RemoveContentOToolStripMenuItem.Text = "remove content (O)"
        ' 
        ' MoveItemLeftToolStripMenuItem
        ' 
        MoveItemLeftToolStripMenuItem.Name = "MoveItemLeftToolStripMenuItem"
        MoveItemLeftToolStripMenuItem.Size = New Size(215, 22)
        MoveItemLeftToolStripMenuItem.Text = "move item left (<)"
        ' 
        ' MoveItemRightToolStripMenuItem
        ' 
        MoveItemRightToolStripMenuItem.Name = "MoveItemRightToolStripMenuItem"
        MoveItemRightToolStripMenuItem.Size = New Size(215, 22)
        MoveItemRightToolStripMenuItem.Text = "move item right (>)"
        ' 
        ' mixvolumesToolStripMenuItem
        ' 
        mixvolumesToolStripMenuItem.Enabled = False
        mixvolumesToolStripMenuItem.Name = "mixvolumesToolStripMenuItem"
        mixvolumesToolStripMenuItem.Size = New Size(263, 22)
        mixvolumesToolStripMenuItem.Text = "mix all volumes (V)"
        ' 
        ' muteallvolumesToolStripMenuItem1
        ' 
        muteallvolumesToolStripMenuItem1.Enabled = False
        muteallvolumesToolStripMenuItem1.Name = "muteallvolumesToolStripMenuItem1"
        muteallvolumesToolStripMenuItem1.Size = New Size(263, 22)
        muteallvolumesToolStripMenuItem1.Text = "mute all volumes (Backspace)"
        ' 
        ' SortAllSToolStripMenuItem
        ' 
        SortAllSToolStripMenuItem.Enabled = False
        SortAllSToolStripMenuItem.Name = "SortAllSToolStripMenuItem"
        SortAllSToolStripMenuItem.Size = New Size(263, 22)
        SortAllSToolStripMenuItem.Text = "restart media (S)"
        ' 
        ' RefreshAllControlToolStripMenuItem
        ' 
        RefreshAllControlToolStripMenuItem.Name = "RefreshAllControlToolStripMenuItem"
        RefreshAllControlToolStripMenuItem.Size = New Size(263, 22)
        RefreshAllControlToolStripMenuItem.Text = "refresh all (Control)"
        ' 
        ' SlideshowAllEnterToolStripMenuItem
        ' 
        SlideshowAllEnterToolStripMenuItem.Name = "SlideshowAllEnterToolStripMenuItem"
        SlideshowAllEnterToolStripMenuItem.Size = New Size(263, 22)
        SlideshowAllEnterToolStripMenuItem.Text = "slideshow all (Enter)"
        ' 
        ' interactiveitemsToolStripMenuItem9
        ' 
        interactiveitemsToolStripMenuItem9.Enabled = False
        interactiveitemsToolStripMenuItem9.Name = "interactiveitemsToolStripMenuItem9"
        interactiveitemsToolStripMenuItem9.Size = New Size(263, 22)
        interactiveitemsToolStripMenuItem9.Text = "move around items (\)"
        ' 
        ' ViewMultipleFoldersToolStripMenuItem1
        ' 
        ViewMultipleFoldersToolStripMenuItem1.Name = "ViewMultipleFoldersToolStripMenuItem1"
        ViewMultipleFoldersToolStripMenuItem1.Size = New Size(263, 22)
        ViewMultipleFoldersToolStripMenuItem1.Text = "select multiple view folders (F5)"
        ' 
        ' ChangeDefaultFolderF4ToolStripMenuItem
        ' 
        ChangeDefaultFolderF4ToolStripMenuItem.Name = "ChangeDefaultFolderF4ToolStripMenuItem"
        ChangeDefaultFolderF4ToolStripMenuItem.Size = New Size(263, 22)
        ChangeDefaultFolderF4ToolStripMenuItem.Text = "change default startup folder (F4)"
        ' 
        ' LocateGifInSpecificFolderinsertToolStripMenuItem
        ' 
        LocateGifInSpecificFolderinsertToolStripMenuItem.Name = "LocateGifInSpecificFolderinsertToolStripMenuItem"
        LocateGifInSpecificFolderinsertToolStripMenuItem.Size = New Size(263, 22)
        LocateGifInSpecificFolderinsertToolStripMenuItem.Text = "locate file in specific folder (Insert)"
        ' 
        ' SendcopyoffiletodesktopToolStripMenuItem1
        ' 
        SendcopyoffiletodesktopToolStripMenuItem1.Name = "SendcopyoffiletodesktopToolStripMenuItem1"
        SendcopyoffiletodesktopToolStripMenuItem1.Size = New Size(263, 22)
        SendcopyoffiletodesktopToolStripMenuItem1.Text = "send copy of file to desktop (F2)"
        ' 
        ' GifscreencapturetoolToolStripMenuItem1
        ' 
        GifscreencapturetoolToolStripMenuItem1.Enabled = False
        GifscreencapturetoolToolStripMenuItem1.Name = "GifscreencapturetoolToolStripMenuItem1"
        GifscreencapturetoolToolStripMenuItem1.Size = New Size(263, 22)
        GifscreencapturetoolToolStripMenuItem1.Text = "gif/mp4 screen capture tool (Shift)"
        ' 
        ' AboutPToolStripMenuItem
        ' 
        AboutPToolStripMenuItem.Name = "AboutPToolStripMenuItem"
        AboutPToolStripMenuItem.Size = New Size(263, 22)
        AboutPToolStripMenuItem.Text = "about (F1)"
        ' 
        ' ExitBToolStripMenuItem
        ' 
        ExitBToolStripMenuItem.Name = "ExitBToolStripMenuItem"
        ExitBToolStripMenuItem.Size = New Size(263, 22)
        ExitBToolStripMenuItem.Text = "exit (Escape)"
        ' 
        ' Timer3
        ' 
        Timer3.Enabled = True
        Timer3.Interval = 1
        ' 
        ' Timer4
        ' 
        Timer4.Interval = 1000
        ' 
        ' Timer5
        ' 
        Timer5.Interval = 1
        ' 
        ' ToolStrip2
        ' 
        ToolStrip2.BackColor = Color.Black
        ToolStrip2.Dock = DockStyle.Bottom
        ToolStrip2.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New ToolStripItem() {Button1, Button2, Button3, Button4, Button6, Button5, ToolStripComboBox3, ToolStripLabel1, Label1, ToolStripButton1})
        ToolStrip2.Location = New Point(0, 308)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.ShowItemToolTips = False
        ToolStrip2.Size = New Size(673, 25)
        ToolStrip2.TabIndex = 4
        ToolStrip2.Visible = False
        ' 
        ' Button1
        ' 
        Button1.DisplayStyle = ToolStripItemDisplayStyle.Text
        Button1.Enabled = False
        Button1.ForeColor = Color.White
        Button1.Image = CType(resources.GetObject("Button1.Image"), Image)
        Button1.ImageTransparentColor = Color.Magenta
        Button1.Name = "Button1"
        Button1.Size = New Size(77, 22)
        Button1.Text = "Record (F12)"
        Button1.ToolTipText = "Record"
        ' 
        ' Button2
        ' 
        Button2.DisplayStyle = ToolStripItemDisplayStyle.Text
        Button2.Enabled = False
        Button2.ForeColor = Color.White
        Button2.Image = CType(resources.GetObject("Button2.Image"), Image)
        Button2.ImageTransparentColor = Color.Magenta
        Button2.Name = "Button2"
        Button2.Size = New Size(70, 22)
        Button2.Text = "Stop (Shift)"
        Button2.ToolTipText = "Stop"
        ' 
        ' Button3
        ' 
        Button3.DisplayStyle = ToolStripItemDisplayStyle.Text
        Button3.ForeColor = Color.White
        Button3.Image = CType(resources.GetObject("Button3.Image"), Image)
        Button3.ImageTransparentColor = Color.Magenta
        Button3.Name = "Button3"
        Button3.Size = New Size(126, 22)
        Button3.Text = "Select Recording Area"
        ' 
        ' Button4
        ' 
        Button4.CheckOnClick = True
        Button4.DisplayStyle = ToolStripItemDisplayStyle.Text
        Button4.ForeColor = Color.White
        Button4.Image = CType(resources.GetObject("Button4.Image"), Image)
        Button4.ImageTransparentColor = Color.Magenta
        Button4.Name = "Button4"
        Button4.Size = New Size(78, 22)
        Button4.Text = "Show Cursor"
        ' 
        ' Button6
        ' 
        Button6.CheckOnClick = True
        Button6.DisplayStyle = ToolStripItemDisplayStyle.Text
        Button6.Enabled = False
        Button6.ForeColor = Color.White
        Button6.Image = CType(resources.GetObject("Button6.Image"), Image)
        Button6.ImageTransparentColor = Color.Magenta
        Button6.Name = "Button6"
        Button6.Size = New Size(76, 22)
        Button6.Text = "Microphone"
        ' 
        ' Button5
        ' 
        Button5.DisplayStyle = ToolStripItemDisplayStyle.Text
        Button5.DropDownItems.AddRange(New ToolStripItem() {AVIToolStripMenuItem, GIFToolStripMenuItem})
        Button5.ForeColor = Color.White
        Button5.Image = CType(resources.GetObject("Button5.Image"), Image)
        Button5.ImageTransparentColor = Color.Magenta
        Button5.Name = "Button5"
        Button5.Size = New Size(91, 22)
        Button5.Text = "Video Format"
        ' 
        ' AVIToolStripMenuItem
        ' 
        AVIToolStripMenuItem.Name = "AVIToolStripMenuItem"
        AVIToolStripMenuItem.Size = New Size(98, 22)
        AVIToolStripMenuItem.Text = "MP4"
        ' 
        ' GIFToolStripMenuItem
        ' 
        GIFToolStripMenuItem.Checked = True
        GIFToolStripMenuItem.CheckState = CheckState.Checked
        GIFToolStripMenuItem.Name = "GIFToolStripMenuItem"
        GIFToolStripMenuItem.Size = New Size(98, 22)
        GIFToolStripMenuItem.Text = "GIF"
        ' 
        ' ToolStripComboBox3
        ' 
        ToolStripComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
        ToolStripComboBox3.Enabled = False
        ToolStripComboBox3.FlatStyle = FlatStyle.System
        ToolStripComboBox3.Name = "ToolStripComboBox3"
        ToolStripComboBox3.Size = New Size(121, 25)
        ' 
        ' ToolStripLabel1
        ' 
        ToolStripLabel1.ForeColor = Color.White
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(67, HTBOTTOM)
        ToolStripLabel1.Text = "- Duration: "
        ' 
        ' Label1
        ' 
        Label1.ForeColor = Color.White
        Label1.Name = "Label1"
        Label1.Size = New Size(36, HTBOTTOM)
        Label1.Text = "0 sec."
        ' 
        ' ToolStripButton1
        ' 
        ToolStripButton1.Alignment = ToolStripItemAlignment.Right
        ToolStripButton1.BackColor = Color.Black
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripButton1.Font = New Font("Consolas", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ToolStripButton1.ForeColor = Color.White
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(23, HTBORDER)
        ToolStripButton1.Text = "X"
        ' 
        ' NotifyIcon1
        ' 
        NotifyIcon1.ContextMenuStrip = ContextMenuStrip2
        NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), Icon)
        NotifyIcon1.Visible = True
        ' 
        ' ContextMenuStrip2
        ' 
        ContextMenuStrip2.Items.AddRange(New ToolStripItem() {ExitEscapeToolStripMenuItem, fullscreenToolStripMenuItemSmall, MinimizerestoreNToolStripMenuItem})
        ContextMenuStrip2.Name = "ContextMenuStrip2"
        ContextMenuStrip2.Size = New Size(144, 70)
        ' 
        ' ExitEscapeToolStripMenuItem
        ' 
        ExitEscapeToolStripMenuItem.Name = "ExitEscapeToolStripMenuItem"
        ExitEscapeToolStripMenuItem.Size = New Size(143, 22)
        ExitEscapeToolStripMenuItem.Text = "exit (Escape)"
        ' 
        ' fullscreenToolStripMenuItemSmall
        ' 
        fullscreenToolStripMenuItemSmall.Name = "fullscreenToolStripMenuItemSmall"
        fullscreenToolStripMenuItemSmall.Size = New Size(143, 22)
        fullscreenToolStripMenuItemSmall.Text = "fullscreen (F)"
        ' 
        ' MinimizerestoreNToolStripMenuItem
        ' 
        MinimizerestoreNToolStripMenuItem.Name = "MinimizerestoreNToolStripMenuItem"
        MinimizerestoreNToolStripMenuItem.Size = New Size(143, 22)
        MinimizerestoreNToolStripMenuItem.Text = "minimize (N)"
        ' 
        ' OpenFileDialog4
        ' 
        OpenFileDialog4.FileName = "OpenFileDialog4"
        ' 
        ' Timer6
        ' 
        Timer6.Enabled = True
        Timer6.Interval = 1
        ' 
        ' MenuStrip2
        ' 
        MenuStrip2.BackColor = Color.Black
        MenuStrip2.BackgroundImageLayout = ImageLayout.Stretch
        MenuStrip2.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MenuStrip2.GripMargin = New Padding(0)
        MenuStrip2.Items.AddRange(New ToolStripItem() {ToolStripMenuItem6, ToolStripMenuItem5, ToolStripMenuItem4, ToolStripMenuItem3})
        MenuStrip2.Location = New Point(0, 0)
        MenuStrip2.Name = "MenuStrip2"
        MenuStrip2.Padding = New Padding(0)
        MenuStrip2.Size = New Size(100, 24)
        MenuStrip2.TabIndex = 0
        MenuStrip2.Text = "MenuStrip2"
        ' 
        ' ToolStripMenuItem6
        ' 
        ToolStripMenuItem6.Alignment = ToolStripItemAlignment.Right
        ToolStripMenuItem6.Font = New Font("Arial Narrow", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ToolStripMenuItem6.ForeColor = Color.White
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        ToolStripMenuItem6.Padding = New Padding(0)
        ToolStripMenuItem6.Size = New Size(21, 24)
        ToolStripMenuItem6.Text = "X "
        ' 
        ' ToolStripMenuItem5
        ' 
        ToolStripMenuItem5.Alignment = ToolStripItemAlignment.Right
        ToolStripMenuItem5.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ToolStripMenuItem5.ForeColor = Color.White
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        ToolStripMenuItem5.Padding = New Padding(0)
        ToolStripMenuItem5.Size = New Size(22, 24)
        ToolStripMenuItem5.Text = "❐"
        ' 
        ' ToolStripMenuItem4
        ' 
        ToolStripMenuItem4.Alignment = ToolStripItemAlignment.Right
        ToolStripMenuItem4.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ToolStripMenuItem4.ForeColor = Color.White
        ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        ToolStripMenuItem4.Padding = New Padding(0)
        ToolStripMenuItem4.Size = New Size(21, 24)
        ToolStripMenuItem4.Text = "__"
        ToolStripMenuItem4.TextAlign = ContentAlignment.TopCenter
        ' 
        ' ToolStripMenuItem3
        ' 
        ToolStripMenuItem3.AutoSize = False
        ToolStripMenuItem3.DropDownItems.AddRange(New ToolStripItem() {BrightModeToolStripMenuItem, LightModeToolStripMenuItem, DarkModeToolStripMenuItem, ColorModeToolStripMenuItem7, TransparentModeToolStripMenuItem, OverlayImageToolStripMenuItem, SlowPlaybackToolStripMenuItem, NormalPlaybackToolStripMenuItem, AdjustPlaybackSpeedToolStripMenuItem, HoldMixAllVolumesToolStripMenuItem, FullAspectRatioToolStripMenuItem, ZoomAspectRatioToolStripMenuItem, preserveAspectRatioToolStripMenuItem1, RandomAspectRatioToolStripMenuItem, SetAspectRatioToolStripMenuItem, AscendingSortOrderToolStripMenuItem, DescendingSortOrderToolStripMenuItem, SquareCornersToolStripMenuItem, RoundedCornersToolStripMenuItem, CircularCornersToolStripMenuItem, WebFocusOnToolStripMenuItem, WebFocusOffToolStripMenuItem, ToolStripSeparator1, AboutToolStripMenuItem})
        ToolStripMenuItem3.ForeColor = Color.White
        ToolStripMenuItem3.Image = My.Resources.Resources.favicon2
        ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        ToolStripMenuItem3.Padding = New Padding(0)
        ToolStripMenuItem3.Size = New Size(29, 20)
        ' 
        ' BrightModeToolStripMenuItem
        ' 
        BrightModeToolStripMenuItem.Name = "BrightModeToolStripMenuItem"
        BrightModeToolStripMenuItem.Size = New Size(191, 22)
        BrightModeToolStripMenuItem.Text = "bright mode"
        ' 
        ' LightModeToolStripMenuItem
        ' 
        LightModeToolStripMenuItem.Checked = True
        LightModeToolStripMenuItem.CheckOnClick = True
        LightModeToolStripMenuItem.CheckState = CheckState.Checked
        LightModeToolStripMenuItem.Name = "LightModeToolStripMenuItem"
        LightModeToolStripMenuItem.Size = New Size(191, 22)
        LightModeToolStripMenuItem.Text = "light mode"
        LightModeToolStripMenuItem.Visible = False
        ' 
        ' DarkModeToolStripMenuItem
        ' 
        DarkModeToolStripMenuItem.CheckOnClick = True
        DarkModeToolStripMenuItem.Name = "DarkModeToolStripMenuItem"
        DarkModeToolStripMenuItem.Size = New Size(191, 22)
        DarkModeToolStripMenuItem.Text = "dark mode"
        DarkModeToolStripMenuItem.Visible = False
        ' 
        ' ColorModeToolStripMenuItem7
        ' 
        ColorModeToolStripMenuItem7.CheckOnClick = True
        ColorModeToolStripMenuItem7.Name = "ColorModeToolStripMenuItem7"
        ColorModeToolStripMenuItem7.Size = New Size(191, 22)
        ColorModeToolStripMenuItem7.Text = "color mode"
        ColorModeToolStripMenuItem7.Visible = False
        ' 
        ' TransparentModeToolStripMenuItem
        ' 
        TransparentModeToolStripMenuItem.Name = "TransparentModeToolStripMenuItem"
        TransparentModeToolStripMenuItem.Size = New Size(191, 22)
        TransparentModeToolStripMenuItem.Text = "transparent mode"
        ' 
        ' OverlayImageToolStripMenuItem
        ' 
        OverlayImageToolStripMenuItem.Name = "OverlayImageToolStripMenuItem"
        OverlayImageToolStripMenuItem.Size = New Size(191, 22)
        OverlayImageToolStripMenuItem.Text = "overlay image"
        ' 
        ' SlowPlaybackToolStripMenuItem
        ' 
        SlowPlaybackToolStripMenuItem.Name = "SlowPlaybackToolStripMenuItem"
        SlowPlaybackToolStripMenuItem.Size = New Size(191, 22)
        SlowPlaybackToolStripMenuItem.Text = "slow playback"
        ' 
        ' NormalPlaybackToolStripMenuItem
        ' 
        NormalPlaybackToolStripMenuItem.Checked = True
        NormalPlaybackToolStripMenuItem.CheckState = CheckState.Checked
        NormalPlaybackToolStripMenuItem.Name = "NormalPlaybackToolStripMenuItem"
        NormalPlaybackToolStripMenuItem.Size = New Size(191, 22)
        NormalPlaybackToolStripMenuItem.Text = "normal playback"
        ' 
        ' AdjustPlaybackSpeedToolStripMenuItem
        ' 
        AdjustPlaybackSpeedToolStripMenuItem.Name = "AdjustPlaybackSpeedToolStripMenuItem"
        AdjustPlaybackSpeedToolStripMenuItem.Size = New Size(191, 22)
        AdjustPlaybackSpeedToolStripMenuItem.Text = "quick playback"
        ' 
        ' HoldMixAllVolumesToolStripMenuItem
        ' 
        HoldMixAllVolumesToolStripMenuItem.CheckOnClick = True
        HoldMixAllVolumesToolStripMenuItem.Name = "HoldMixAllVolumesToolStripMenuItem"
        HoldMixAllVolumesToolStripMenuItem.Size = New Size(191, 22)
        HoldMixAllVolumesToolStripMenuItem.Text = "mix all audio"
        ' 
        ' FullAspectRatioToolStripMenuItem
        ' 
        FullAspectRatioToolStripMenuItem.Name = "FullAspectRatioToolStripMenuItem"
        FullAspectRatioToolStripMenuItem.Size = New Size(191, 22)
        FullAspectRatioToolStripMenuItem.Text = "full aspect ratio"
        ' 
        ' ZoomAspectRatioToolStripMenuItem
        ' 
        ZoomAspectRatioToolStripMenuItem.Name = "ZoomAspectRatioToolStripMenuItem"
        ZoomAspectRatioToolStripMenuItem.Size = New Size(191, 22)
        ZoomAspectRatioToolStripMenuItem.Text = "zoom aspect ratio"
        ' 
        ' preserveAspectRatioToolStripMenuItem1
        ' 
        preserveAspectRatioToolStripMenuItem1.Name = "preserveAspectRatioToolStripMenuItem1"
        preserveAspectRatioToolStripMenuItem1.Size = New Size(191, 22)
        preserveAspectRatioToolStripMenuItem1.Text = "preserve aspect ratio"
        ' 
        ' RandomAspectRatioToolStripMenuItem
        ' 
        RandomAspectRatioToolStripMenuItem.Name = "RandomAspectRatioToolStripMenuItem"
        RandomAspectRatioToolStripMenuItem.Size = New Size(191, 22)
        RandomAspectRatioToolStripMenuItem.Text = "random aspect ratio"
        ' 
        ' SetAspectRatioToolStripMenuItem
        ' 
        SetAspectRatioToolStripMenuItem.Name = "SetAspectRatioToolStripMenuItem"
        SetAspectRatioToolStripMenuItem.Size = New Size(191, 22)
        SetAspectRatioToolStripMenuItem.Text = "input aspect ratio"
        ' 
        ' AscendingSortOrderToolStripMenuItem
        ' 
        AscendingSortOrderToolStripMenuItem.Checked = True
        AscendingSortOrderToolStripMenuItem.CheckState = CheckState.Checked
        AscendingSortOrderToolStripMenuItem.Name = "AscendingSortOrderToolStripMenuItem"
        AscendingSortOrderToolStripMenuItem.Size = New Size(191, 22)
        AscendingSortOrderToolStripMenuItem.Text = "ascending sort order"
        ' 
        ' DescendingSortOrderToolStripMenuItem
        ' 
        DescendingSortOrderToolStripMenuItem.Name = "DescendingSortOrderToolStripMenuItem"
        DescendingSortOrderToolStripMenuItem.Size = New Size(191, 22)
        DescendingSortOrderToolStripMenuItem.Text = "descending sort order"
        ' 
        ' SquareCornersToolStripMenuItem
        ' 
        SquareCornersToolStripMenuItem.Checked = True
        SquareCornersToolStripMenuItem.CheckState = CheckState.Checked
        SquareCornersToolStripMenuItem.Name = "SquareCornersToolStripMenuItem"
        SquareCornersToolStripMenuItem.Size = New Size(191, 22)
        SquareCornersToolStripMenuItem.Text = "square corners"
        ' 
        ' RoundedCornersToolStripMenuItem
        ' 
        RoundedCornersToolStripMenuItem.Name = "RoundedCornersToolStripMenuItem"
        RoundedCornersToolStripMenuItem.Size = New Size(191, 22)
        RoundedCornersToolStripMenuItem.Text = "rounded corners"
        ' 
        ' CircularCornersToolStripMenuItem
        ' 
        CircularCornersToolStripMenuItem.Name = "CircularCornersToolStripMenuItem"
        CircularCornersToolStripMenuItem.Size = New Size(191, 22)
        CircularCornersToolStripMenuItem.Text = "circular corners"
        ' 
        ' WebFocusOnToolStripMenuItem
        ' 
        WebFocusOnToolStripMenuItem.CheckOnClick = True
        WebFocusOnToolStripMenuItem.Name = "WebFocusOnToolStripMenuItem"
        WebFocusOnToolStripMenuItem.Size = New Size(191, 22)
        WebFocusOnToolStripMenuItem.Text = "web browser focus on"
        ' 
        ' WebFocusOffToolStripMenuItem
        ' 
        WebFocusOffToolStripMenuItem.Checked = True
        WebFocusOffToolStripMenuItem.CheckOnClick = True
        WebFocusOffToolStripMenuItem.CheckState = CheckState.Checked
        WebFocusOffToolStripMenuItem.Name = "WebFocusOffToolStripMenuItem"
        WebFocusOffToolStripMenuItem.Size = New Size(191, 22)
        WebFocusOffToolStripMenuItem.Text = "web browser focus off"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(188, 6)
        ' 
        ' AboutToolStripMenuItem
        ' 
        AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        AboutToolStripMenuItem.Size = New Size(191, 22)
        AboutToolStripMenuItem.Text = "about (F1)"
        ' 
        ' OpenFileDialog3
        ' 
        OpenFileDialog3.FileName = "OpenFileDialog3"
        ' 
        ' frmmp4tube
        ' 
        AutoScaleMode = AutoScaleMode.None
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        AutoValidate = AutoValidate.EnablePreventFocusChange
        BackColor = Color.Black
        ClientSize = New Size(100, 100)
        ContextMenuStrip = ContextMenuStrip1
        Controls.Add(MenuStrip2)
        Controls.Add(ToolStrip2)
        Controls.Add(MenuStrip1)
        DoubleBuffered = True
        Enabled = False
        FormBorderStyle = FormBorderStyle.None
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        IsMdiContainer = True
        KeyPreview = True
        MainMenuStrip = MenuStrip2
        MinimumSize = New Size(100, 100)
        Name = "frmmp4tube"
        Opacity = 0R
        SizeGripStyle = SizeGripStyle.Show
        TransparencyKey = Color.Gray
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        ContextMenuStrip1.ResumeLayout(False)
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        ContextMenuStrip2.ResumeLayout(False)
        MenuStrip2.ResumeLayout(False)
        MenuStrip2.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
