Partial Class frmblank
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmblank))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.flpGridPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.AxWindowsMediaPlayer2 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GoBackToPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximizerestoreToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenHereToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlphabeticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChronologicalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByFilesizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByFiletypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomizedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.newtabToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.closetabToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoBackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadUrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadfilemanagerToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyUrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.openthepdfeditorToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadPdfFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadasetoffilesToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.opentabToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.opennewtablinkToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.copyfileaddressToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.downloadfileToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.recorderToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximizerestoreToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.playdiscf9ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenNewBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideWebBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadfolderordiscToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.addnewToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.JumpToSelectionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewInFolderExplorerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.PauseplayToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkipTrackForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkipTrackBackwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeginPlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadplaylistToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.refreshcontentToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.clearallToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.refreshallToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.slideshowallToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullscreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.minimizeToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ontopToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.exitToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog3 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog4 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog3 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PausePlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.stopToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.vulumeupToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.volumedownToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoominToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoomoutToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.playorderToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextImageRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousImageLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.jumptotrackToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayRandomFramesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.changeuimodetoolstripmenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.opendiscplayerToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.openHLSstreamerToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.openexplorerToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.CustomIntervalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximizeRestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullscreenFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnTopIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearAllEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ViewInFolderExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JumpToSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PdfContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadplaylistToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFolderDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.saveplaylistToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.editplaylistToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.createplaylistToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.setnewfoldersourceToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.workingfolderToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaylistToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewinfolderexplorerToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddContentCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveContentOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveItemLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveItemRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortFolderDeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mixvolumesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.muteallvolumesToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlideshowAllEnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.movearounditemsToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMultipleFoldersToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeDefaultFolderF4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendcopyoffiletodesktopToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GifscreencapturetoolToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HidePdfViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximizerestoreToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenNewWebBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadAPdfFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoomoutToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoominToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullscreenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinimizeNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnTopTToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutF1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitEscapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RandomRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseplayPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.stopdiscmediaToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolumeUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolumeDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.muteToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkipFramesForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseFramesSkipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.desiredduration = New System.Windows.Forms.ToolStripMenuItem()
        Me.reloadfolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.Shuffleplayback = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.RestartMediaSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JumpToTrackKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextChapterRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousChapterLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.changedisplaymodeToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GifScreenCaptureToolShiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.playdvdToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadstreamToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.folderexplorerToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaximizerestoreSpacebarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.movearounditemsToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.loadplaylistb2ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.openfileL2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.addnewfordvdToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnTopTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutf1ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.dvdexitToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog5 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog4 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog6 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog7 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog5 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.ContextMenuStrip5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1
        '
        'Timer2
        '
        Me.Timer2.Interval = 3000
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(0, 0)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(HTLEFT, HTLEFT)
        Me.AxWindowsMediaPlayer1.TabIndex = 0
        Me.AxWindowsMediaPlayer1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Panel1.Controls.Add(Me.flpGridPanel)
        Me.Panel1.Controls.Add(Me.AxWindowsMediaPlayer2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(HTLEFT, HTLEFT)
        Me.Panel1.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.BackColor = System.Drawing.Color.Black
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 0)
        Me.Label8.TabIndex = HTLEFT
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.BackColor = System.Drawing.Color.Black
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 0)
        Me.Label7.TabIndex = 9
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 9)
        Me.Label6.TabIndex = 8
        Me.Label6.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.Label4.Location = New System.Drawing.Point(0, -53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(HTLEFT, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, -30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(HTLEFT, 40)
        Me.Label1.TabIndex = 1
        Me.Label1.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Location = New System.Drawing.Point(-19, -53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 62)
        Me.Label3.TabIndex = 3
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Location = New System.Drawing.Point(0, -53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 62)
        Me.Label2.TabIndex = 2
        Me.Label2.Visible = False
        '
        'flpGridPanel
        '
        Me.flpGridPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpGridPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpGridPanel.Location = New System.Drawing.Point(0, 0)
        Me.flpGridPanel.Name = "flpGridPanel"
        Me.flpGridPanel.Size = New System.Drawing.Size(21, 20)
        Me.flpGridPanel.TabIndex = 6
        '
        'AxWindowsMediaPlayer2
        '
        Me.AxWindowsMediaPlayer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxWindowsMediaPlayer2.Enabled = True
        Me.AxWindowsMediaPlayer2.Location = New System.Drawing.Point(-2, 0)
        Me.AxWindowsMediaPlayer2.Name = "AxWindowsMediaPlayer2"
        Me.AxWindowsMediaPlayer2.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer2.Size = New System.Drawing.Size(24, 20)
        Me.AxWindowsMediaPlayer2.TabIndex = 5
        Me.AxWindowsMediaPlayer2.TabStop = False
        Me.AxWindowsMediaPlayer2.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Enabled = False
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 9)
        Me.Label5.TabIndex = 7
        Me.Label5.Visible = False
        '
        'Timer3
        '
        Me.Timer3.Interval = 500
        '
        'Timer4
        '
        Me.Timer4.Interval = 3000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GoBackToPlayerToolStripMenuItem, Me.MaximizerestoreToolStripMenuItem3, Me.OpenHereToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SortFolderToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(253, 114)
        '
        'GoBackToPlayerToolStripMenuItem
        '
        Me.GoBackToPlayerToolStripMenuItem.Enabled = False
        Me.GoBackToPlayerToolStripMenuItem.Name = "GoBackToPlayerToolStripMenuItem"
        Me.GoBackToPlayerToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.GoBackToPlayerToolStripMenuItem.Text = "return to selected media (F11)"
        '
        'MaximizerestoreToolStripMenuItem3
        '
        Me.MaximizerestoreToolStripMenuItem3.Name = "MaximizerestoreToolStripMenuItem3"
        Me.MaximizerestoreToolStripMenuItem3.Size = New System.Drawing.Size(252, 22)
        Me.MaximizerestoreToolStripMenuItem3.Text = "maximize/restore view (Spacebar)"
        '
        'OpenHereToolStripMenuItem
        '
        Me.OpenHereToolStripMenuItem.Name = "OpenHereToolStripMenuItem"
        Me.OpenHereToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.OpenHereToolStripMenuItem.Text = "open from current"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.OpenToolStripMenuItem.Text = "open in new"
        '
        'SortFolderToolStripMenuItem
        '
        Me.SortFolderToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlphabeticalToolStripMenuItem, Me.ChronologicalToolStripMenuItem, Me.ByFilesizeToolStripMenuItem, Me.ByFiletypeToolStripMenuItem, Me.RandomizedToolStripMenuItem, Me.ReverseOrderToolStripMenuItem})
        Me.SortFolderToolStripMenuItem.Name = "SortFolderToolStripMenuItem"
        Me.SortFolderToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.SortFolderToolStripMenuItem.Text = "sort folder"
        '
        'AlphabeticalToolStripMenuItem
        '
        Me.AlphabeticalToolStripMenuItem.Name = "AlphabeticalToolStripMenuItem"
        Me.AlphabeticalToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AlphabeticalToolStripMenuItem.Text = "alphabetical"
        '
        'ChronologicalToolStripMenuItem
        '
        Me.ChronologicalToolStripMenuItem.Name = "ChronologicalToolStripMenuItem"
        Me.ChronologicalToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ChronologicalToolStripMenuItem.Text = "chronological"
        '
        'ByFilesizeToolStripMenuItem
        '
        Me.ByFilesizeToolStripMenuItem.Name = "ByFilesizeToolStripMenuItem"
        Me.ByFilesizeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ByFilesizeToolStripMenuItem.Text = "by filesize"
        '
        'ByFiletypeToolStripMenuItem
        '
        Me.ByFiletypeToolStripMenuItem.Name = "ByFiletypeToolStripMenuItem"
        Me.ByFiletypeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ByFiletypeToolStripMenuItem.Text = "by filetype"
        '
        'RandomizedToolStripMenuItem
        '
        Me.RandomizedToolStripMenuItem.Name = "RandomizedToolStripMenuItem"
        Me.RandomizedToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.RandomizedToolStripMenuItem.Text = "randomized"
        '
        'ReverseOrderToolStripMenuItem
        '
        Me.ReverseOrderToolStripMenuItem.Name = "ReverseOrderToolStripMenuItem"
        Me.ReverseOrderToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ReverseOrderToolStripMenuItem.Text = "reverse order"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newtabToolStripMenuItem14, Me.closetabToolStripMenuItem14, Me.GoBackToolStripMenuItem, Me.GoForwardToolStripMenuItem, Me.StopToolStripMenuItem, Me.RefreshToolStripMenuItem, Me.HomeToolStripMenuItem, Me.SearchToolStripMenuItem, Me.LoadUrlToolStripMenuItem, Me.loadfilemanagerToolStripMenuItem14, Me.CopyUrlToolStripMenuItem, Me.openthepdfeditorToolStripMenuItem14, Me.LoadPdfFileToolStripMenuItem, Me.loadasetoffilesToolStripMenuItem14, Me.opentabToolStripMenuItem14, Me.opennewtablinkToolStripMenuItem14, Me.copyfileaddressToolStripMenuItem14, Me.downloadfileToolStripMenuItem14, Me.recorderToolStripMenuItem11, Me.MaximizerestoreToolStripMenuItem1, Me.playdiscf9ToolStripMenuItem14, Me.ToolStripMenuItem14, Me.OpenNewBrowserToolStripMenuItem, Me.HideWebBrowserToolStripMenuItem, Me.loadfolderordiscToolStripMenuItem14, Me.addnewToolStripMenuItem14, Me.loadplaylistToolStripMenuItem14, Me.ToolStripMenuItem17, Me.refreshcontentToolStripMenuItem14, Me.clearallToolStripMenuItem14, Me.refreshallToolStripMenuItem14, Me.slideshowallToolStripMenuItem14, Me.FullscreenToolStripMenuItem, Me.minimizeToolStripMenuItem11, Me.ontopToolStripMenuItem14, Me.SelectAllToolStripMenuItem, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.aboutToolStripMenuItem14, Me.CloseToolStripMenuItem, Me.exitToolStripMenuItem14})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(257, 766)
        '
        'newtabToolStripMenuItem14
        '
        Me.newtabToolStripMenuItem14.Name = "newtabToolStripMenuItem14"
        Me.newtabToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.newtabToolStripMenuItem14.Text = "add new tab (Z)"
        '
        'closetabToolStripMenuItem14
        '
        Me.closetabToolStripMenuItem14.Name = "closetabToolStripMenuItem14"
        Me.closetabToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.closetabToolStripMenuItem14.Text = "close tab (J)"
        '
        'GoBackToolStripMenuItem
        '
        Me.GoBackToolStripMenuItem.Name = "GoBackToolStripMenuItem"
        Me.GoBackToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.GoBackToolStripMenuItem.Text = "go back (K)"
        '
        'GoForwardToolStripMenuItem
        '
        Me.GoForwardToolStripMenuItem.Name = "GoForwardToolStripMenuItem"
        Me.GoForwardToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.GoForwardToolStripMenuItem.Text = "go forward (G)"
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        Me.StopToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.StopToolStripMenuItem.Text = "stop (S)"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.RefreshToolStripMenuItem.Text = "refresh (R)"
        '
        'HomeToolStripMenuItem
        '
        Me.HomeToolStripMenuItem.Enabled = False
        Me.HomeToolStripMenuItem.Name = "HomeToolStripMenuItem"
        Me.HomeToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.HomeToolStripMenuItem.Text = "home (W)"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Enabled = False
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.SearchToolStripMenuItem.Text = "search (Q)"
        '
        'LoadUrlToolStripMenuItem
        '
        Me.LoadUrlToolStripMenuItem.Enabled = False
        Me.LoadUrlToolStripMenuItem.Name = "LoadUrlToolStripMenuItem"
        Me.LoadUrlToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.LoadUrlToolStripMenuItem.Text = "load URL (O)"
        '
        'loadfilemanagerToolStripMenuItem14
        '
        Me.loadfilemanagerToolStripMenuItem14.Enabled = False
        Me.loadfilemanagerToolStripMenuItem14.Name = "loadfilemanagerToolStripMenuItem14"
        Me.loadfilemanagerToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.loadfilemanagerToolStripMenuItem14.Text = "load directory (/)"
        '
        'CopyUrlToolStripMenuItem
        '
        Me.CopyUrlToolStripMenuItem.Enabled = False
        Me.CopyUrlToolStripMenuItem.Name = "CopyUrlToolStripMenuItem"
        Me.CopyUrlToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.CopyUrlToolStripMenuItem.Text = "copy link URL (;)"
        '
        'openthepdfeditorToolStripMenuItem14
        '
        Me.openthepdfeditorToolStripMenuItem14.Enabled = False
        Me.openthepdfeditorToolStripMenuItem14.Name = "openthepdfeditorToolStripMenuItem14"
        Me.openthepdfeditorToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.openthepdfeditorToolStripMenuItem14.Text = "load pdf editor (V)"
        '
        'LoadPdfFileToolStripMenuItem
        '
        Me.LoadPdfFileToolStripMenuItem.Enabled = False
        Me.LoadPdfFileToolStripMenuItem.Name = "LoadPdfFileToolStripMenuItem"
        Me.LoadPdfFileToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.LoadPdfFileToolStripMenuItem.Text = "load a document (Y)"
        '
        'loadasetoffilesToolStripMenuItem14
        '
        Me.loadasetoffilesToolStripMenuItem14.Enabled = False
        Me.loadasetoffilesToolStripMenuItem14.Name = "loadasetoffilesToolStripMenuItem14"
        Me.loadasetoffilesToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.loadasetoffilesToolStripMenuItem14.Text = "create gallery page (F8)"
        '
        'opentabToolStripMenuItem14
        '
        Me.opentabToolStripMenuItem14.Enabled = False
        Me.opentabToolStripMenuItem14.Name = "opentabToolStripMenuItem14"
        Me.opentabToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.opentabToolStripMenuItem14.Text = "open link in new tab (C)"
        '
        'opennewtablinkToolStripMenuItem14
        '
        Me.opennewtablinkToolStripMenuItem14.Enabled = False
        Me.opennewtablinkToolStripMenuItem14.Name = "opennewtablinkToolStripMenuItem14"
        Me.opennewtablinkToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.opennewtablinkToolStripMenuItem14.Text = "open link in new web browser (U)"
        '
        'copyfileaddressToolStripMenuItem14
        '
        Me.copyfileaddressToolStripMenuItem14.Enabled = False
        Me.copyfileaddressToolStripMenuItem14.Name = "copyfileaddressToolStripMenuItem14"
        Me.copyfileaddressToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.copyfileaddressToolStripMenuItem14.Text = "copy the selected file address (M)"
        '
        'downloadfileToolStripMenuItem14
        '
        Me.downloadfileToolStripMenuItem14.Enabled = False
        Me.downloadfileToolStripMenuItem14.Name = "downloadfileToolStripMenuItem14"
        Me.downloadfileToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.downloadfileToolStripMenuItem14.Text = "download the selected file (P)"
        '
        'recorderToolStripMenuItem11
        '
        Me.recorderToolStripMenuItem11.Enabled = False
        Me.recorderToolStripMenuItem11.Name = "recorderToolStripMenuItem11"
        Me.recorderToolStripMenuItem11.Size = New System.Drawing.Size(256, 22)
        Me.recorderToolStripMenuItem11.Text = "gif/mp4 screen capture tool (Shift)"
        '
        'MaximizerestoreToolStripMenuItem1
        '
        Me.MaximizerestoreToolStripMenuItem1.Name = "MaximizerestoreToolStripMenuItem1"
        Me.MaximizerestoreToolStripMenuItem1.Size = New System.Drawing.Size(256, 22)
        Me.MaximizerestoreToolStripMenuItem1.Text = "maximize/restore (Spacebar)"
        '
        'playdiscf9ToolStripMenuItem14
        '
        Me.playdiscf9ToolStripMenuItem14.Name = "playdiscf9ToolStripMenuItem14"
        Me.playdiscf9ToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.playdiscf9ToolStripMenuItem14.Text = "play custom dvd/blu-ray disc (F9)"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem14.Text = "open the folder explorer (X)"
        '
        'OpenNewBrowserToolStripMenuItem
        '
        Me.OpenNewBrowserToolStripMenuItem.Name = "OpenNewBrowserToolStripMenuItem"
        Me.OpenNewBrowserToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.OpenNewBrowserToolStripMenuItem.Text = "open new web browser ("")"
        '
        'HideWebBrowserToolStripMenuItem
        '
        Me.HideWebBrowserToolStripMenuItem.Name = "HideWebBrowserToolStripMenuItem"
        Me.HideWebBrowserToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.HideWebBrowserToolStripMenuItem.Text = "hide web browser (Insert)"
        '
        'loadfolderordiscToolStripMenuItem14
        '
        Me.loadfolderordiscToolStripMenuItem14.Name = "loadfolderordiscToolStripMenuItem14"
        Me.loadfolderordiscToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.loadfolderordiscToolStripMenuItem14.Text = "view folder or disc (D)"
        '
        'addnewToolStripMenuItem14
        '
        Me.addnewToolStripMenuItem14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RandomizeToolStripMenuItem, Me.FirstToolStripMenuItem1, Me.LastToolStripMenuItem1, Me.JumpToSelectionToolStripMenuItem1, Me.ViewInFolderExplorerToolStripMenuItem1, Me.ToolStripComboBox2, Me.PauseplayToolStripMenuItem1, Me.StopMediaToolStripMenuItem, Me.SkipTrackForwardToolStripMenuItem, Me.SkipTrackBackwardToolStripMenuItem, Me.BeginPlaylistToolStripMenuItem})
        Me.addnewToolStripMenuItem14.Name = "addnewToolStripMenuItem14"
        Me.addnewToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.addnewToolStripMenuItem14.Text = "add new (A)"
        '
        'RandomizeToolStripMenuItem
        '
        Me.RandomizeToolStripMenuItem.Name = "RandomizeToolStripMenuItem"
        Me.RandomizeToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RandomizeToolStripMenuItem.Text = "randomize"
        '
        'FirstToolStripMenuItem1
        '
        Me.FirstToolStripMenuItem1.Name = "FirstToolStripMenuItem1"
        Me.FirstToolStripMenuItem1.Size = New System.Drawing.Size(191, 22)
        Me.FirstToolStripMenuItem1.Text = "first"
        '
        'LastToolStripMenuItem1
        '
        Me.LastToolStripMenuItem1.Name = "LastToolStripMenuItem1"
        Me.LastToolStripMenuItem1.Size = New System.Drawing.Size(191, 22)
        Me.LastToolStripMenuItem1.Text = "last"
        '
        'JumpToSelectionToolStripMenuItem1
        '
        Me.JumpToSelectionToolStripMenuItem1.Name = "JumpToSelectionToolStripMenuItem1"
        Me.JumpToSelectionToolStripMenuItem1.Size = New System.Drawing.Size(191, 22)
        Me.JumpToSelectionToolStripMenuItem1.Text = "jump to selection"
        '
        'ViewInFolderExplorerToolStripMenuItem1
        '
        Me.ViewInFolderExplorerToolStripMenuItem1.Name = "ViewInFolderExplorerToolStripMenuItem1"
        Me.ViewInFolderExplorerToolStripMenuItem1.Size = New System.Drawing.Size(191, 22)
        Me.ViewInFolderExplorerToolStripMenuItem1.Text = "view in folder explorer"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(121, 23)
        Me.ToolStripComboBox2.Text = "select current file"
        '
        'PauseplayToolStripMenuItem1
        '
        Me.PauseplayToolStripMenuItem1.Name = "PauseplayToolStripMenuItem1"
        Me.PauseplayToolStripMenuItem1.Size = New System.Drawing.Size(191, 22)
        Me.PauseplayToolStripMenuItem1.Text = "pause/play"
        '
        'StopMediaToolStripMenuItem
        '
        Me.StopMediaToolStripMenuItem.Name = "StopMediaToolStripMenuItem"
        Me.StopMediaToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.StopMediaToolStripMenuItem.Text = "stop media"
        '
        'SkipTrackForwardToolStripMenuItem
        '
        Me.SkipTrackForwardToolStripMenuItem.Name = "SkipTrackForwardToolStripMenuItem"
        Me.SkipTrackForwardToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SkipTrackForwardToolStripMenuItem.Text = "next track"
        '
        'SkipTrackBackwardToolStripMenuItem
        '
        Me.SkipTrackBackwardToolStripMenuItem.Name = "SkipTrackBackwardToolStripMenuItem"
        Me.SkipTrackBackwardToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SkipTrackBackwardToolStripMenuItem.Text = "previous track"
        '
        'BeginPlaylistToolStripMenuItem
        '
        Me.BeginPlaylistToolStripMenuItem.Name = "BeginPlaylistToolStripMenuItem"
        Me.BeginPlaylistToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.BeginPlaylistToolStripMenuItem.Text = "begin playlist"
        '
        'loadplaylistToolStripMenuItem14
        '
        Me.loadplaylistToolStripMenuItem14.Name = "loadplaylistToolStripMenuItem14"
        Me.loadplaylistToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.loadplaylistToolStripMenuItem14.Text = "load playlist (B)"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem17.Text = "open file (L)"
        '
        'refreshcontentToolStripMenuItem14
        '
        Me.refreshcontentToolStripMenuItem14.Name = "refreshcontentToolStripMenuItem14"
        Me.refreshcontentToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.refreshcontentToolStripMenuItem14.Text = "random (~)"
        '
        'clearallToolStripMenuItem14
        '
        Me.clearallToolStripMenuItem14.Name = "clearallToolStripMenuItem14"
        Me.clearallToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.clearallToolStripMenuItem14.Text = "clear all (E)"
        '
        'refreshallToolStripMenuItem14
        '
        Me.refreshallToolStripMenuItem14.Name = "refreshallToolStripMenuItem14"
        Me.refreshallToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.refreshallToolStripMenuItem14.Text = "refresh all (Control)"
        '
        'slideshowallToolStripMenuItem14
        '
        Me.slideshowallToolStripMenuItem14.CheckOnClick = True
        Me.slideshowallToolStripMenuItem14.Name = "slideshowallToolStripMenuItem14"
        Me.slideshowallToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.slideshowallToolStripMenuItem14.Text = "slideshow all (Enter)"
        '
        'FullscreenToolStripMenuItem
        '
        Me.FullscreenToolStripMenuItem.CheckOnClick = True
        Me.FullscreenToolStripMenuItem.Name = "FullscreenToolStripMenuItem"
        Me.FullscreenToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.FullscreenToolStripMenuItem.Text = "fullscreen (F)"
        '
        'minimizeToolStripMenuItem11
        '
        Me.minimizeToolStripMenuItem11.Name = "minimizeToolStripMenuItem11"
        Me.minimizeToolStripMenuItem11.Size = New System.Drawing.Size(256, 22)
        Me.minimizeToolStripMenuItem11.Text = "minimize (N)"
        '
        'ontopToolStripMenuItem14
        '
        Me.ontopToolStripMenuItem14.CheckOnClick = True
        Me.ontopToolStripMenuItem14.Name = "ontopToolStripMenuItem14"
        Me.ontopToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.ontopToolStripMenuItem14.Text = "on top (T)"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.SelectAllToolStripMenuItem.Text = "select all (Control + A)"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.CutToolStripMenuItem.Text = "cut (Control + X)"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.CopyToolStripMenuItem.Text = "copy (Control + C)"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.PasteToolStripMenuItem.Text = "paste (Control + V)"
        '
        'aboutToolStripMenuItem14
        '
        Me.aboutToolStripMenuItem14.Name = "aboutToolStripMenuItem14"
        Me.aboutToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.aboutToolStripMenuItem14.Text = "about (F1)"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.CloseToolStripMenuItem.Text = "close (H)"
        '
        'exitToolStripMenuItem14
        '
        Me.exitToolStripMenuItem14.Name = "exitToolStripMenuItem14"
        Me.exitToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.exitToolStripMenuItem14.Text = "exit (Escape)"
        '
        'OpenFileDialog3
        '
        Me.OpenFileDialog3.FileName = "OpenFileDialog3"
        '
        'OpenFileDialog4
        '
        Me.OpenFileDialog4.FileName = "OpenFileDialog4"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.PictureBox1.ErrorImage = My.Resources.Resources.blank0
        Me.PictureBox1.InitialImage = My.Resources.Resources.blank0
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(HTLEFT, HTLEFT)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Button6
        '
        Me.Button6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button6.BackgroundImage = My.Resources.Resources.forward
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.FlatAppearance.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Location = New System.Drawing.Point(25, -114)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(25, 25)
        Me.Button6.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Button6, "Fast Forward")
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Button5
        '
        Me.Button5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button5.BackgroundImage = My.Resources.Resources.rewind
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Location = New System.Drawing.Point(HTBOTTOMRIGHT, -122)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(25, 25)
        Me.Button5.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button5, "Rewind")
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button4
        '
        Me.Button4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button4.BackgroundImage = My.Resources.Resources.loadeject
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Location = New System.Drawing.Point(9, -130)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(25, 25)
        Me.Button4.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button4, "Load Next")
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button3.BackgroundImage = My.Resources.Resources._stop
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(1, -138)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button3, "Stop")
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button2.BackgroundImage = My.Resources.Resources.play
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(-7, -146)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(25, 25)
        Me.Button2.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button2, "Play/Pause")
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.PausePlayToolStripMenuItem, Me.stopToolStripMenuItem14, Me.vulumeupToolStripMenuItem6, Me.volumedownToolStripMenuItem6, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.zoominToolStripMenuItem14, Me.zoomoutToolStripMenuItem14, Me.playorderToolStripMenuItem14, Me.NextImageRightToolStripMenuItem, Me.PreviousImageLeftToolStripMenuItem, Me.jumptotrackToolStripMenuItem6, Me.PlayRandomFramesToolStripMenuItem, Me.changeuimodetoolstripmenuitem, Me.ToolStripMenuItem13, Me.opendiscplayerToolStripMenuItem13, Me.openHLSstreamerToolStripMenuItem10, Me.openexplorerToolStripMenuItem10, Me.IndividualSlideshowWToolStripMenuItem1, Me.AdjustDurationToolStripMenuItem, Me.MaximizeRestoreToolStripMenuItem, Me.FullscreenFToolStripMenuItem, Me.ToolStripMenuItem10, Me.OnTopIToolStripMenuItem, Me.ClearAllEToolStripMenuItem, Me.ToolStripMenuItem5, Me.loadplaylistToolStripMenuItem6, Me.ViewFolderDToolStripMenuItem, Me.OpenFileLToolStripMenuItem, Me.ToolStripComboBox3, Me.saveplaylistToolStripMenuItem6, Me.editplaylistToolStripMenuItem6, Me.mixvolumesToolStripMenuItem, Me.muteallvolumesToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.SlideshowAllEnterToolStripMenuItem, Me.movearounditemsToolStripMenuItem14, Me.ViewMultipleFoldersToolStripMenuItem1, Me.ChangeDefaultFolderF4ToolStripMenuItem, Me.LocateGifInSpecificFolderinsertToolStripMenuItem, Me.SendcopyoffiletodesktopToolStripMenuItem1, Me.GifscreencapturetoolToolStripMenuItem1, Me.AboutPToolStripMenuItem, Me.ExitBToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(264, 766)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem1.Text = "close (H)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem2.Text = "random (R)"
        '
        'PausePlayToolStripMenuItem
        '
        Me.PausePlayToolStripMenuItem.CheckOnClick = True
        Me.PausePlayToolStripMenuItem.Name = "PausePlayToolStripMenuItem"
        Me.PausePlayToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.PausePlayToolStripMenuItem.Text = "pause/play (P)"
        '
        'stopToolStripMenuItem14
        '
        Me.stopToolStripMenuItem14.Name = "stopToolStripMenuItem14"
        Me.stopToolStripMenuItem14.Size = New System.Drawing.Size(263, 22)
        Me.stopToolStripMenuItem14.Text = "stop media (J)"
        '
        'vulumeupToolStripMenuItem6
        '
        Me.vulumeupToolStripMenuItem6.Name = "vulumeupToolStripMenuItem6"
        Me.vulumeupToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.vulumeupToolStripMenuItem6.Text = "volume up (+)"
        '
        'volumedownToolStripMenuItem6
        '
        Me.volumedownToolStripMenuItem6.Name = "volumedownToolStripMenuItem6"
        Me.volumedownToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.volumedownToolStripMenuItem6.Text = "volume down (-)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem3.Text = "skip frames forward (])"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem4.Text = "reverse frames skip ([)"
        '
        'zoominToolStripMenuItem14
        '
        Me.zoominToolStripMenuItem14.Name = "zoominToolStripMenuItem14"
        Me.zoominToolStripMenuItem14.Size = New System.Drawing.Size(263, 22)
        Me.zoominToolStripMenuItem14.Text = "zoom in (Alt + Mousewheel)"
        '
        'zoomoutToolStripMenuItem14
        '
        Me.zoomoutToolStripMenuItem14.Name = "zoomoutToolStripMenuItem14"
        Me.zoomoutToolStripMenuItem14.Size = New System.Drawing.Size(263, 22)
        Me.zoomoutToolStripMenuItem14.Text = "zoom out (Alt + Mousewheel)"
        '
        'playorderToolStripMenuItem14
        '
        Me.playorderToolStripMenuItem14.Name = "playorderToolStripMenuItem14"
        Me.playorderToolStripMenuItem14.Size = New System.Drawing.Size(263, 22)
        Me.playorderToolStripMenuItem14.Text = "selection order [random] (/)"
        '
        'NextImageRightToolStripMenuItem
        '
        Me.NextImageRightToolStripMenuItem.Name = "NextImageRightToolStripMenuItem"
        Me.NextImageRightToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.NextImageRightToolStripMenuItem.Text = "next image/video/audio (Right)"
        '
        'PreviousImageLeftToolStripMenuItem
        '
        Me.PreviousImageLeftToolStripMenuItem.Name = "PreviousImageLeftToolStripMenuItem"
        Me.PreviousImageLeftToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.PreviousImageLeftToolStripMenuItem.Text = "previous image/video/audio (Left)"
        '
        'jumptotrackToolStripMenuItem6
        '
        Me.jumptotrackToolStripMenuItem6.Name = "jumptotrackToolStripMenuItem6"
        Me.jumptotrackToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.jumptotrackToolStripMenuItem6.Text = "load a specific track (K)"
        '
        'PlayRandomFramesToolStripMenuItem
        '
        Me.PlayRandomFramesToolStripMenuItem.CheckOnClick = True
        Me.PlayRandomFramesToolStripMenuItem.Name = "PlayRandomFramesToolStripMenuItem"
        Me.PlayRandomFramesToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.PlayRandomFramesToolStripMenuItem.Text = "play random frames (I)"
        '
        'changeuimodetoolstripmenuitem
        '
        Me.changeuimodetoolstripmenuitem.Name = "changeuimodetoolstripmenuitem"
        Me.changeuimodetoolstripmenuitem.Size = New System.Drawing.Size(263, 22)
        Me.changeuimodetoolstripmenuitem.Text = "change UI mode (F3)"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem13.Text = "switch audio visualizer (F6)"
        '
        'opendiscplayerToolStripMenuItem13
        '
        Me.opendiscplayerToolStripMenuItem13.Name = "opendiscplayerToolStripMenuItem13"
        Me.opendiscplayerToolStripMenuItem13.Size = New System.Drawing.Size(263, 22)
        Me.opendiscplayerToolStripMenuItem13.Text = "play custom dvd/blu-ray disc (F9)"
        '
        'openHLSstreamerToolStripMenuItem10
        '
        Me.openHLSstreamerToolStripMenuItem10.Name = "openHLSstreamerToolStripMenuItem10"
        Me.openHLSstreamerToolStripMenuItem10.Size = New System.Drawing.Size(263, 22)
        Me.openHLSstreamerToolStripMenuItem10.Text = "load stream in web browser (F7)"
        '
        'openexplorerToolStripMenuItem10
        '
        Me.openexplorerToolStripMenuItem10.Name = "openexplorerToolStripMenuItem10"
        Me.openexplorerToolStripMenuItem10.Size = New System.Drawing.Size(263, 22)
        Me.openexplorerToolStripMenuItem10.Text = "open the folder explorer (X)"
        '
        'IndividualSlideshowWToolStripMenuItem1
        '
        Me.IndividualSlideshowWToolStripMenuItem1.Name = "IndividualSlideshowWToolStripMenuItem1"
        Me.IndividualSlideshowWToolStripMenuItem1.Size = New System.Drawing.Size(263, 22)
        Me.IndividualSlideshowWToolStripMenuItem1.Text = "individual slideshow (W)"
        '
        'AdjustDurationToolStripMenuItem
        '
        Me.AdjustDurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SecToolStripMenuItem0, Me.SecToolStripMenuItem1, Me.SecToolStripMenuItem2, Me.SecToolStripMenuItem3, Me.SecToolStripMenuItem4, Me.SecToolStripMenuItem5, Me.SecToolStripMenuItem6, Me.SecToolStripMenuItem7, Me.SecToolStripMenuItem8, Me.SecToolStripMenuItem9, Me.CustomIntervalToolStripMenuItem})
        Me.AdjustDurationToolStripMenuItem.Name = "AdjustDurationToolStripMenuItem"
        Me.AdjustDurationToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.AdjustDurationToolStripMenuItem.Text = "adjust transition interval (Up/Down)"
        '
        'SecToolStripMenuItem0
        '
        Me.SecToolStripMenuItem0.Checked = True
        Me.SecToolStripMenuItem0.CheckOnClick = True
        Me.SecToolStripMenuItem0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SecToolStripMenuItem0.Name = "SecToolStripMenuItem0"
        Me.SecToolStripMenuItem0.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem0.Text = "0.5 sec. (0)"
        '
        'SecToolStripMenuItem1
        '
        Me.SecToolStripMenuItem1.CheckOnClick = True
        Me.SecToolStripMenuItem1.Name = "SecToolStripMenuItem1"
        Me.SecToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem1.Text = "1.0 sec. (1)"
        '
        'SecToolStripMenuItem2
        '
        Me.SecToolStripMenuItem2.CheckOnClick = True
        Me.SecToolStripMenuItem2.Name = "SecToolStripMenuItem2"
        Me.SecToolStripMenuItem2.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem2.Text = "1.5 sec. (2)"
        '
        'SecToolStripMenuItem3
        '
        Me.SecToolStripMenuItem3.CheckOnClick = True
        Me.SecToolStripMenuItem3.Name = "SecToolStripMenuItem3"
        Me.SecToolStripMenuItem3.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem3.Text = "2.0 sec. (3)"
        '
        'SecToolStripMenuItem4
        '
        Me.SecToolStripMenuItem4.CheckOnClick = True
        Me.SecToolStripMenuItem4.Name = "SecToolStripMenuItem4"
        Me.SecToolStripMenuItem4.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem4.Text = "2.5 sec. (4)"
        '
        'SecToolStripMenuItem5
        '
        Me.SecToolStripMenuItem5.CheckOnClick = True
        Me.SecToolStripMenuItem5.Name = "SecToolStripMenuItem5"
        Me.SecToolStripMenuItem5.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem5.Text = "3.0 sec. (5)"
        '
        'SecToolStripMenuItem6
        '
        Me.SecToolStripMenuItem6.CheckOnClick = True
        Me.SecToolStripMenuItem6.Name = "SecToolStripMenuItem6"
        Me.SecToolStripMenuItem6.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem6.Text = "3.5 sec. (6)"
        '
        'SecToolStripMenuItem7
        '
        Me.SecToolStripMenuItem7.CheckOnClick = True
        Me.SecToolStripMenuItem7.Name = "SecToolStripMenuItem7"
        Me.SecToolStripMenuItem7.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem7.Text = "4.0 sec. (7)"
        '
        'SecToolStripMenuItem8
        '
        Me.SecToolStripMenuItem8.CheckOnClick = True
        Me.SecToolStripMenuItem8.Name = "SecToolStripMenuItem8"
        Me.SecToolStripMenuItem8.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem8.Text = "4.5 sec. (8)"
        '
        'SecToolStripMenuItem9
        '
        Me.SecToolStripMenuItem9.CheckOnClick = True
        Me.SecToolStripMenuItem9.Name = "SecToolStripMenuItem9"
        Me.SecToolStripMenuItem9.Size = New System.Drawing.Size(172, 22)
        Me.SecToolStripMenuItem9.Text = "5.0 sec. (9)"
        '
        'CustomIntervalToolStripMenuItem
        '
        Me.CustomIntervalToolStripMenuItem.Name = "CustomIntervalToolStripMenuItem"
        Me.CustomIntervalToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CustomIntervalToolStripMenuItem.Text = "custom interval ("")"
        '
        'MaximizeRestoreToolStripMenuItem
        '
        Me.MaximizeRestoreToolStripMenuItem.Name = "MaximizeRestoreToolStripMenuItem"
        Me.MaximizeRestoreToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.MaximizeRestoreToolStripMenuItem.Text = "maximize/restore (Spacebar)"
        '
        'FullscreenFToolStripMenuItem
        '
        Me.FullscreenFToolStripMenuItem.Name = "FullscreenFToolStripMenuItem"
        Me.FullscreenFToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.FullscreenFToolStripMenuItem.Text = "fullscreen (F)"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem10.Text = "minimize (N)"
        '
        'OnTopIToolStripMenuItem
        '
        Me.OnTopIToolStripMenuItem.CheckOnClick = True
        Me.OnTopIToolStripMenuItem.Name = "OnTopIToolStripMenuItem"
        Me.OnTopIToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.OnTopIToolStripMenuItem.Text = "on top (T)"
        '
        'ClearAllEToolStripMenuItem
        '
        Me.ClearAllEToolStripMenuItem.Name = "ClearAllEToolStripMenuItem"
        Me.ClearAllEToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ClearAllEToolStripMenuItem.Text = "clear all (E)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RandomToolStripMenuItem, Me.FirstToolStripMenuItem, Me.LastToolStripMenuItem, Me.CloneToolStripMenuItem, Me.ToolStripComboBox1, Me.ViewInFolderExplorerToolStripMenuItem, Me.JumpToSelectionToolStripMenuItem, Me.WebsiteContentToolStripMenuItem, Me.FileManagerToolStripMenuItem, Me.PdfContentToolStripMenuItem})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem5.Text = "add new (A)"
        '
        'RandomToolStripMenuItem
        '
        Me.RandomToolStripMenuItem.Name = "RandomToolStripMenuItem"
        Me.RandomToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RandomToolStripMenuItem.Text = "randomize"
        '
        'FirstToolStripMenuItem
        '
        Me.FirstToolStripMenuItem.Name = "FirstToolStripMenuItem"
        Me.FirstToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FirstToolStripMenuItem.Text = "first"
        '
        'LastToolStripMenuItem
        '
        Me.LastToolStripMenuItem.Name = "LastToolStripMenuItem"
        Me.LastToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LastToolStripMenuItem.Text = "last"
        '
        'CloneToolStripMenuItem
        '
        Me.CloneToolStripMenuItem.Name = "CloneToolStripMenuItem"
        Me.CloneToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CloneToolStripMenuItem.Text = "clone"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        Me.ToolStripComboBox1.Text = "select current file"
        '
        'ViewInFolderExplorerToolStripMenuItem
        '
        Me.ViewInFolderExplorerToolStripMenuItem.Name = "ViewInFolderExplorerToolStripMenuItem"
        Me.ViewInFolderExplorerToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ViewInFolderExplorerToolStripMenuItem.Text = "view in folder explorer"
        '
        'JumpToSelectionToolStripMenuItem
        '
        Me.JumpToSelectionToolStripMenuItem.Name = "JumpToSelectionToolStripMenuItem"
        Me.JumpToSelectionToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.JumpToSelectionToolStripMenuItem.Text = "jump to selection"
        '
        'WebsiteContentToolStripMenuItem
        '
        Me.WebsiteContentToolStripMenuItem.Name = "WebsiteContentToolStripMenuItem"
        Me.WebsiteContentToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.WebsiteContentToolStripMenuItem.Text = "website content"
        '
        'FileManagerToolStripMenuItem
        '
        Me.FileManagerToolStripMenuItem.Name = "FileManagerToolStripMenuItem"
        Me.FileManagerToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.FileManagerToolStripMenuItem.Text = "file manager"
        '
        'PdfContentToolStripMenuItem
        '
        Me.PdfContentToolStripMenuItem.Name = "PdfContentToolStripMenuItem"
        Me.PdfContentToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PdfContentToolStripMenuItem.Text = "pdf editor"
        '
        'loadplaylistToolStripMenuItem6
        '
        Me.loadplaylistToolStripMenuItem6.Name = "loadplaylistToolStripMenuItem6"
        Me.loadplaylistToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.loadplaylistToolStripMenuItem6.Text = "load playlist (B)"
        '
        'ViewFolderDToolStripMenuItem
        '
        Me.ViewFolderDToolStripMenuItem.Name = "ViewFolderDToolStripMenuItem"
        Me.ViewFolderDToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ViewFolderDToolStripMenuItem.Text = "view folder or disc (D)"
        '
        'OpenFileLToolStripMenuItem
        '
        Me.OpenFileLToolStripMenuItem.Name = "OpenFileLToolStripMenuItem"
        Me.OpenFileLToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.OpenFileLToolStripMenuItem.Text = "open file (L)"
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(121, 23)
        Me.ToolStripComboBox3.Text = "playlist state (M)"
        '
        'saveplaylistToolStripMenuItem6
        '
        Me.saveplaylistToolStripMenuItem6.Name = "saveplaylistToolStripMenuItem6"
        Me.saveplaylistToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.saveplaylistToolStripMenuItem6.Text = "save playlist (G)"
        '
        'editplaylistToolStripMenuItem6
        '
        Me.editplaylistToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.createplaylistToolStripMenuItem10, Me.setnewfoldersourceToolStripMenuItem10, Me.workingfolderToolStripMenuItem10, Me.viewinfolderexplorerToolStripMenuItem14, Me.ToolStripMenuItem6, Me.ToolStripMenuItem9, Me.AddContentCToolStripMenuItem, Me.RemoveContentOToolStripMenuItem, Me.MoveItemLeftToolStripMenuItem, Me.MoveItemRightToolStripMenuItem, Me.SortFolderDeleteToolStripMenuItem})
        Me.editplaylistToolStripMenuItem6.Name = "editplaylistToolStripMenuItem6"
        Me.editplaylistToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.editplaylistToolStripMenuItem6.Text = "edit playlist options"
        '
        'createplaylistToolStripMenuItem10
        '
        Me.createplaylistToolStripMenuItem10.Name = "createplaylistToolStripMenuItem10"
        Me.createplaylistToolStripMenuItem10.Size = New System.Drawing.Size(233, 22)
        Me.createplaylistToolStripMenuItem10.Text = "create new playlist (U)"
        '
        'setnewfoldersourceToolStripMenuItem10
        '
        Me.setnewfoldersourceToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FolderToolStripMenuItem, Me.PlaylistToolStripMenuItem})
        Me.setnewfoldersourceToolStripMenuItem10.Name = "setnewfoldersourceToolStripMenuItem10"
        Me.setnewfoldersourceToolStripMenuItem10.Size = New System.Drawing.Size(233, 22)
        Me.setnewfoldersourceToolStripMenuItem10.Text = "set new player source (;)"
        '
        'FolderToolStripMenuItem
        '
        Me.FolderToolStripMenuItem.Name = "FolderToolStripMenuItem"
        Me.FolderToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.FolderToolStripMenuItem.Text = "folder"
        '
        'PlaylistToolStripMenuItem
        '
        Me.PlaylistToolStripMenuItem.Name = "PlaylistToolStripMenuItem"
        Me.PlaylistToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.PlaylistToolStripMenuItem.Text = "playlist"
        '
        'workingfolderToolStripMenuItem10
        '
        Me.workingfolderToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FolderToolStripMenuItem1, Me.PlaylistToolStripMenuItem1})
        Me.workingfolderToolStripMenuItem10.Name = "workingfolderToolStripMenuItem10"
        Me.workingfolderToolStripMenuItem10.Size = New System.Drawing.Size(233, 22)
        Me.workingfolderToolStripMenuItem10.Text = "update working source (Z)"
        '
        'FolderToolStripMenuItem1
        '
        Me.FolderToolStripMenuItem1.Name = "FolderToolStripMenuItem1"
        Me.FolderToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
        Me.FolderToolStripMenuItem1.Text = "folder"
        '
        'PlaylistToolStripMenuItem1
        '
        Me.PlaylistToolStripMenuItem1.Name = "PlaylistToolStripMenuItem1"
        Me.PlaylistToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
        Me.PlaylistToolStripMenuItem1.Text = "playlist"
        '
        'viewinfolderexplorerToolStripMenuItem14
        '
        Me.viewinfolderexplorerToolStripMenuItem14.Name = "viewinfolderexplorerToolStripMenuItem14"
        Me.viewinfolderexplorerToolStripMenuItem14.Size = New System.Drawing.Size(233, 22)
        Me.viewinfolderexplorerToolStripMenuItem14.Text = "open in the folder explorer (~)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuItem6.Text = "add sequential content (Q)"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuItem9.Text = "add identical content (Y)"
        '
        'AddContentCToolStripMenuItem
        '
        Me.AddContentCToolStripMenuItem.Name = "AddContentCToolStripMenuItem"
        Me.AddContentCToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.AddContentCToolStripMenuItem.Text = "add new content (C)"
        '
        'RemoveContentOToolStripMenuItem
        '
        Me.RemoveContentOToolStripMenuItem.Name = "RemoveContentOToolStripMenuItem"
        Me.RemoveContentOToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.RemoveContentOToolStripMenuItem.Text = "remove content (O)"
        '
        'MoveItemLeftToolStripMenuItem
        '
        Me.MoveItemLeftToolStripMenuItem.Name = "MoveItemLeftToolStripMenuItem"
        Me.MoveItemLeftToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.MoveItemLeftToolStripMenuItem.Text = "move item left (<)"
        '
        'MoveItemRightToolStripMenuItem
        '
        Me.MoveItemRightToolStripMenuItem.Name = "MoveItemRightToolStripMenuItem"
        Me.MoveItemRightToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.MoveItemRightToolStripMenuItem.Text = "move item right (>)"
        '
        'SortFolderDeleteToolStripMenuItem
        '
        Me.SortFolderDeleteToolStripMenuItem.Name = "SortFolderDeleteToolStripMenuItem"
        Me.SortFolderDeleteToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SortFolderDeleteToolStripMenuItem.Text = "sort folder (Delete)"
        '
        'mixvolumesToolStripMenuItem
        '
        Me.mixvolumesToolStripMenuItem.Name = "mixvolumesToolStripMenuItem"
        Me.mixvolumesToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.mixvolumesToolStripMenuItem.Text = "mix all volumes (V)"
        '
        'muteallvolumesToolStripMenuItem6
        '
        Me.muteallvolumesToolStripMenuItem6.Name = "muteallvolumesToolStripMenuItem6"
        Me.muteallvolumesToolStripMenuItem6.Size = New System.Drawing.Size(263, 22)
        Me.muteallvolumesToolStripMenuItem6.Text = "mute all volumes (Backspace)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem7.Text = "restart media (S)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(263, 22)
        Me.ToolStripMenuItem8.Text = "refresh all (Control)"
        '
        'SlideshowAllEnterToolStripMenuItem
        '
        Me.SlideshowAllEnterToolStripMenuItem.Name = "SlideshowAllEnterToolStripMenuItem"
        Me.SlideshowAllEnterToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.SlideshowAllEnterToolStripMenuItem.Text = "slideshow all (Enter)"
        '
        'movearounditemsToolStripMenuItem14
        '
        Me.movearounditemsToolStripMenuItem14.Name = "movearounditemsToolStripMenuItem14"
        Me.movearounditemsToolStripMenuItem14.Size = New System.Drawing.Size(263, 22)
        Me.movearounditemsToolStripMenuItem14.Text = "move around items (\)"
        '
        'ViewMultipleFoldersToolStripMenuItem1
        '
        Me.ViewMultipleFoldersToolStripMenuItem1.Name = "ViewMultipleFoldersToolStripMenuItem1"
        Me.ViewMultipleFoldersToolStripMenuItem1.Size = New System.Drawing.Size(263, 22)
        Me.ViewMultipleFoldersToolStripMenuItem1.Text = "select multiple view folders (F5)"
        '
        'ChangeDefaultFolderF4ToolStripMenuItem
        '
        Me.ChangeDefaultFolderF4ToolStripMenuItem.Name = "ChangeDefaultFolderF4ToolStripMenuItem"
        Me.ChangeDefaultFolderF4ToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ChangeDefaultFolderF4ToolStripMenuItem.Text = "change default startup folder (F4)"
        '
        'LocateGifInSpecificFolderinsertToolStripMenuItem
        '
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem.Name = "LocateGifInSpecificFolderinsertToolStripMenuItem"
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.LocateGifInSpecificFolderinsertToolStripMenuItem.Text = "locate file in specific folder (Insert)"
        '
        'SendcopyoffiletodesktopToolStripMenuItem1
        '
        Me.SendcopyoffiletodesktopToolStripMenuItem1.Name = "SendcopyoffiletodesktopToolStripMenuItem1"
        Me.SendcopyoffiletodesktopToolStripMenuItem1.Size = New System.Drawing.Size(263, 22)
        Me.SendcopyoffiletodesktopToolStripMenuItem1.Text = "send copy of file to desktop (F2)"
        '
        'GifscreencapturetoolToolStripMenuItem1
        '
        Me.GifscreencapturetoolToolStripMenuItem1.Enabled = False
        Me.GifscreencapturetoolToolStripMenuItem1.Name = "GifscreencapturetoolToolStripMenuItem1"
        Me.GifscreencapturetoolToolStripMenuItem1.Size = New System.Drawing.Size(263, 22)
        Me.GifscreencapturetoolToolStripMenuItem1.Text = "gif/mp4 screen capture tool (Shift)"
        '
        'AboutPToolStripMenuItem
        '
        Me.AboutPToolStripMenuItem.Name = "AboutPToolStripMenuItem"
        Me.AboutPToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.AboutPToolStripMenuItem.Text = "about (F1)"
        '
        'ExitBToolStripMenuItem
        '
        Me.ExitBToolStripMenuItem.Name = "ExitBToolStripMenuItem"
        Me.ExitBToolStripMenuItem.Size = New System.Drawing.Size(263, 22)
        Me.ExitBToolStripMenuItem.Text = "exit (Escape)"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HidePdfViewerToolStripMenuItem, Me.MaximizerestoreToolStripMenuItem2, Me.OpenNewWebBrowserToolStripMenuItem, Me.ChangeLayoutToolStripMenuItem, Me.LoadAPdfFileToolStripMenuItem, Me.GoToPageToolStripMenuItem, Me.zoomoutToolStripMenuItem10, Me.zoominToolStripMenuItem, Me.FullscreenToolStripMenuItem1, Me.MinimizeNToolStripMenuItem, Me.OnTopTToolStripMenuItem1, Me.AboutF1ToolStripMenuItem, Me.CloseToolStripMenuItem1, Me.ExitEscapeToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(237, 312)
        '
        'HidePdfViewerToolStripMenuItem
        '
        Me.HidePdfViewerToolStripMenuItem.Name = "HidePdfViewerToolStripMenuItem"
        Me.HidePdfViewerToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.HidePdfViewerToolStripMenuItem.Text = "hide document viewer (Delete)"
        '
        'MaximizerestoreToolStripMenuItem2
        '
        Me.MaximizerestoreToolStripMenuItem2.Name = "MaximizerestoreToolStripMenuItem2"
        Me.MaximizerestoreToolStripMenuItem2.Size = New System.Drawing.Size(236, 22)
        Me.MaximizerestoreToolStripMenuItem2.Text = "maximize/restore (Spacebar)"
        '
        'OpenNewWebBrowserToolStripMenuItem
        '
        Me.OpenNewWebBrowserToolStripMenuItem.Name = "OpenNewWebBrowserToolStripMenuItem"
        Me.OpenNewWebBrowserToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.OpenNewWebBrowserToolStripMenuItem.Text = "open new web browser ("")"
        '
        'ChangeLayoutToolStripMenuItem
        '
        Me.ChangeLayoutToolStripMenuItem.Name = "ChangeLayoutToolStripMenuItem"
        Me.ChangeLayoutToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.ChangeLayoutToolStripMenuItem.Text = "change page layout (O)"
        '
        'LoadAPdfFileToolStripMenuItem
        '
        Me.LoadAPdfFileToolStripMenuItem.Name = "LoadAPdfFileToolStripMenuItem"
        Me.LoadAPdfFileToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.LoadAPdfFileToolStripMenuItem.Text = "load a document (Y)"
        '
        'GoToPageToolStripMenuItem
        '
        Me.GoToPageToolStripMenuItem.Name = "GoToPageToolStripMenuItem"
        Me.GoToPageToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.GoToPageToolStripMenuItem.Text = "go to page (P)"
        '
        'zoomoutToolStripMenuItem10
        '
        Me.zoomoutToolStripMenuItem10.Name = "zoomoutToolStripMenuItem10"
        Me.zoomoutToolStripMenuItem10.Size = New System.Drawing.Size(236, 22)
        Me.zoomoutToolStripMenuItem10.Text = "zoom out (-)"
        '
        'zoominToolStripMenuItem
        '
        Me.zoominToolStripMenuItem.Name = "zoominToolStripMenuItem"
        Me.zoominToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.zoominToolStripMenuItem.Text = "zoom in (+)"
        '
        'FullscreenToolStripMenuItem1
        '
        Me.FullscreenToolStripMenuItem1.CheckOnClick = True
        Me.FullscreenToolStripMenuItem1.Name = "FullscreenToolStripMenuItem1"
        Me.FullscreenToolStripMenuItem1.Size = New System.Drawing.Size(236, 22)
        Me.FullscreenToolStripMenuItem1.Text = "fullscreen (F)"
        '
        'MinimizeNToolStripMenuItem
        '
        Me.MinimizeNToolStripMenuItem.Name = "MinimizeNToolStripMenuItem"
        Me.MinimizeNToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.MinimizeNToolStripMenuItem.Text = "minimize (N)"
        '
        'OnTopTToolStripMenuItem1
        '
        Me.OnTopTToolStripMenuItem1.CheckOnClick = True
        Me.OnTopTToolStripMenuItem1.Name = "OnTopTToolStripMenuItem1"
        Me.OnTopTToolStripMenuItem1.Size = New System.Drawing.Size(236, 22)
        Me.OnTopTToolStripMenuItem1.Text = "on top (T)"
        '
        'AboutF1ToolStripMenuItem
        '
        Me.AboutF1ToolStripMenuItem.Name = "AboutF1ToolStripMenuItem"
        Me.AboutF1ToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.AboutF1ToolStripMenuItem.Text = "about (F1)"
        '
        'CloseToolStripMenuItem1
        '
        Me.CloseToolStripMenuItem1.Name = "CloseToolStripMenuItem1"
        Me.CloseToolStripMenuItem1.Size = New System.Drawing.Size(236, 22)
        Me.CloseToolStripMenuItem1.Text = "close viewer (J)"
        '
        'ExitEscapeToolStripMenuItem
        '
        Me.ExitEscapeToolStripMenuItem.Name = "ExitEscapeToolStripMenuItem"
        Me.ExitEscapeToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.ExitEscapeToolStripMenuItem.Text = "exit (Escape)"
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseHToolStripMenuItem, Me.RandomRToolStripMenuItem, Me.PauseplayPToolStripMenuItem, Me.stopdiscmediaToolStripMenuItem14, Me.VolumeUpToolStripMenuItem, Me.VolumeDownToolStripMenuItem, Me.muteToolStripMenuItem13, Me.SkipFramesForwardToolStripMenuItem, Me.ReverseFramesSkipToolStripMenuItem, Me.desiredduration, Me.reloadfolder, Me.Shuffleplayback, Me.ToolStripComboBox4, Me.RestartMediaSToolStripMenuItem, Me.JumpToTrackKToolStripMenuItem, Me.NextChapterRightToolStripMenuItem, Me.PreviousChapterLeftToolStripMenuItem, Me.changedisplaymodeToolStripMenuItem13, Me.GifScreenCaptureToolShiftToolStripMenuItem, Me.playdvdToolStripMenuItem14, Me.loadstreamToolStripMenuItem17, Me.folderexplorerToolStripMenuItem18, Me.MaximizerestoreSpacebarToolStripMenuItem, Me.movearounditemsToolStripMenuItem18, Me.ToolStripMenuItem16, Me.loadplaylistb2ToolStripMenuItem14, Me.openfileL2ToolStripMenuItem, Me.addnewfordvdToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.OnTopTToolStripMenuItem, Me.aboutf1ToolStripMenuItem14, Me.dvdexitToolStripMenuItem14})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(257, 757)
        '
        'CloseHToolStripMenuItem
        '
        Me.CloseHToolStripMenuItem.Name = "CloseHToolStripMenuItem"
        Me.CloseHToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.CloseHToolStripMenuItem.Text = "close (H)"
        '
        'RandomRToolStripMenuItem
        '
        Me.RandomRToolStripMenuItem.Name = "RandomRToolStripMenuItem"
        Me.RandomRToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.RandomRToolStripMenuItem.Text = "random (R)"
        '
        'PauseplayPToolStripMenuItem
        '
        Me.PauseplayPToolStripMenuItem.Name = "PauseplayPToolStripMenuItem"
        Me.PauseplayPToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.PauseplayPToolStripMenuItem.Text = "pause/play (P)"
        '
        'stopdiscmediaToolStripMenuItem14
        '
        Me.stopdiscmediaToolStripMenuItem14.Name = "stopdiscmediaToolStripMenuItem14"
        Me.stopdiscmediaToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.stopdiscmediaToolStripMenuItem14.Text = "stop media (J)"
        '
        'VolumeUpToolStripMenuItem
        '
        Me.VolumeUpToolStripMenuItem.Name = "VolumeUpToolStripMenuItem"
        Me.VolumeUpToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.VolumeUpToolStripMenuItem.Text = "volume up (+)"
        '
        'VolumeDownToolStripMenuItem
        '
        Me.VolumeDownToolStripMenuItem.Name = "VolumeDownToolStripMenuItem"
        Me.VolumeDownToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.VolumeDownToolStripMenuItem.Text = "volume down (-)"
        '
        'muteToolStripMenuItem13
        '
        Me.muteToolStripMenuItem13.Name = "muteToolStripMenuItem13"
        Me.muteToolStripMenuItem13.Size = New System.Drawing.Size(256, 22)
        Me.muteToolStripMenuItem13.Text = "mute audio (M)"
        '
        'SkipFramesForwardToolStripMenuItem
        '
        Me.SkipFramesForwardToolStripMenuItem.Name = "SkipFramesForwardToolStripMenuItem"
        Me.SkipFramesForwardToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.SkipFramesForwardToolStripMenuItem.Text = "skip frames forward (])"
        '
        'ReverseFramesSkipToolStripMenuItem
        '
        Me.ReverseFramesSkipToolStripMenuItem.Name = "ReverseFramesSkipToolStripMenuItem"
        Me.ReverseFramesSkipToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ReverseFramesSkipToolStripMenuItem.Text = "reverse frames skip ([)"
        '
        'desiredduration
        '
        Me.desiredduration.Name = "desiredduration"
        Me.desiredduration.Size = New System.Drawing.Size(256, 22)
        Me.desiredduration.Text = "start at desired time (O)"
        '
        'reloadfolder
        '
        Me.reloadfolder.Name = "reloadfolder"
        Me.reloadfolder.Size = New System.Drawing.Size(256, 22)
        Me.reloadfolder.Text = "change view folder (V)"
        '
        'Shuffleplayback
        '
        Me.Shuffleplayback.CheckOnClick = True
        Me.Shuffleplayback.Name = "Shuffleplayback"
        Me.Shuffleplayback.Size = New System.Drawing.Size(256, 22)
        Me.Shuffleplayback.Text = "shuffle playback (Z)"
        '
        'ToolStripComboBox4
        '
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(121, 23)
        Me.ToolStripComboBox4.Text = "select current file"
        '
        'RestartMediaSToolStripMenuItem
        '
        Me.RestartMediaSToolStripMenuItem.Name = "RestartMediaSToolStripMenuItem"
        Me.RestartMediaSToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.RestartMediaSToolStripMenuItem.Text = "restart chapter (S)"
        '
        'JumpToTrackKToolStripMenuItem
        '
        Me.JumpToTrackKToolStripMenuItem.Name = "JumpToTrackKToolStripMenuItem"
        Me.JumpToTrackKToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.JumpToTrackKToolStripMenuItem.Text = "jump to chapter (K)"
        '
        'NextChapterRightToolStripMenuItem
        '
        Me.NextChapterRightToolStripMenuItem.Name = "NextChapterRightToolStripMenuItem"
        Me.NextChapterRightToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.NextChapterRightToolStripMenuItem.Text = "next chapter (Right)"
        '
        'PreviousChapterLeftToolStripMenuItem
        '
        Me.PreviousChapterLeftToolStripMenuItem.Name = "PreviousChapterLeftToolStripMenuItem"
        Me.PreviousChapterLeftToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.PreviousChapterLeftToolStripMenuItem.Text = "previous chapter (Left)"
        '
        'changedisplaymodeToolStripMenuItem13
        '
        Me.changedisplaymodeToolStripMenuItem13.Name = "changedisplaymodeToolStripMenuItem13"
        Me.changedisplaymodeToolStripMenuItem13.Size = New System.Drawing.Size(256, 22)
        Me.changedisplaymodeToolStripMenuItem13.Text = "copy frame to clipboard (C)"
        '
        'GifScreenCaptureToolShiftToolStripMenuItem
        '
        Me.GifScreenCaptureToolShiftToolStripMenuItem.Enabled = False
        Me.GifScreenCaptureToolShiftToolStripMenuItem.Name = "GifScreenCaptureToolShiftToolStripMenuItem"
        Me.GifScreenCaptureToolShiftToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.GifScreenCaptureToolShiftToolStripMenuItem.Text = "gif/mp4 screen capture tool (Shift)"
        '
        'playdvdToolStripMenuItem14
        '
        Me.playdvdToolStripMenuItem14.Name = "playdvdToolStripMenuItem14"
        Me.playdvdToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.playdvdToolStripMenuItem14.Text = "play custom dvd/blu-ray disc (F9)"
        '
        'loadstreamToolStripMenuItem17
        '
        Me.loadstreamToolStripMenuItem17.Name = "loadstreamToolStripMenuItem17"
        Me.loadstreamToolStripMenuItem17.Size = New System.Drawing.Size(256, 22)
        Me.loadstreamToolStripMenuItem17.Text = "load stream in web browser (F7)"
        '
        'folderexplorerToolStripMenuItem18
        '
        Me.folderexplorerToolStripMenuItem18.Name = "folderexplorerToolStripMenuItem18"
        Me.folderexplorerToolStripMenuItem18.Size = New System.Drawing.Size(256, 22)
        Me.folderexplorerToolStripMenuItem18.Text = "open the folder explorer (X)"
        '
        'MaximizerestoreSpacebarToolStripMenuItem
        '
        Me.MaximizerestoreSpacebarToolStripMenuItem.Name = "MaximizerestoreSpacebarToolStripMenuItem"
        Me.MaximizerestoreSpacebarToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.MaximizerestoreSpacebarToolStripMenuItem.Text = "maximize/restore (Spacebar)"
        '
        'movearounditemsToolStripMenuItem18
        '
        Me.movearounditemsToolStripMenuItem18.CheckOnClick = True
        Me.movearounditemsToolStripMenuItem18.Name = "movearounditemsToolStripMenuItem18"
        Me.movearounditemsToolStripMenuItem18.Size = New System.Drawing.Size(256, 22)
        Me.movearounditemsToolStripMenuItem18.Text = "move around items (\)"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem16.Text = "view folder or disc (D)"
        '
        'loadplaylistb2ToolStripMenuItem14
        '
        Me.loadplaylistb2ToolStripMenuItem14.Name = "loadplaylistb2ToolStripMenuItem14"
        Me.loadplaylistb2ToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.loadplaylistb2ToolStripMenuItem14.Text = "load playlist (B)"
        '
        'openfileL2ToolStripMenuItem
        '
        Me.openfileL2ToolStripMenuItem.Name = "openfileL2ToolStripMenuItem"
        Me.openfileL2ToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.openfileL2ToolStripMenuItem.Text = "open file (L)"
        '
        'addnewfordvdToolStripMenuItem14
        '
        Me.addnewfordvdToolStripMenuItem14.Name = "addnewfordvdToolStripMenuItem14"
        Me.addnewfordvdToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.addnewfordvdToolStripMenuItem14.Text = "add new (A)"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem15.Text = "clear all (E)"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem11.Text = "fullscreen (F)"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem12.Text = "minimize (N)"
        '
        'OnTopTToolStripMenuItem
        '
        Me.OnTopTToolStripMenuItem.Name = "OnTopTToolStripMenuItem"
        Me.OnTopTToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.OnTopTToolStripMenuItem.Text = "on top (T)"
        '
        'aboutf1ToolStripMenuItem14
        '
        Me.aboutf1ToolStripMenuItem14.Name = "aboutf1ToolStripMenuItem14"
        Me.aboutf1ToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.aboutf1ToolStripMenuItem14.Text = "about (F1)"
        '
        'dvdexitToolStripMenuItem14
        '
        Me.dvdexitToolStripMenuItem14.Name = "dvdexitToolStripMenuItem14"
        Me.dvdexitToolStripMenuItem14.Size = New System.Drawing.Size(256, 22)
        Me.dvdexitToolStripMenuItem14.Text = "exit (Escape)"
        '
        'OpenFileDialog5
        '
        Me.OpenFileDialog5.FileName = "OpenFileDialog5"
        '
        'Timer5
        '
        Me.Timer5.Enabled = True
        Me.Timer5.Interval = 4000
        '
        'OpenFileDialog6
        '
        Me.OpenFileDialog6.Multiselect = True
        '
        'Timer6
        '
        Me.Timer6.Enabled = True
        Me.Timer6.Interval = 1
        '
        'frmblank
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(HTLEFT, HTLEFT)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-50, -50)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmblank"
        Me.Opacity = 0R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.White
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
