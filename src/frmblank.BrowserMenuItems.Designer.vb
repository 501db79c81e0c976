Partial Class frmblank
    Inherits System.Windows.Forms.Form

    Friend WithEvents FolderBrowserDialog4 As FolderBrowserDialog
    Friend WithEvents loadfilemanagerToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents exitToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents addnewToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents RandomizeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FirstToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents LastToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents JumpToSelectionToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ViewInFolderExplorerToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents clearallToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents slideshowallToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ontopToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents refreshallToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents loadplaylistToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents loadfolderordiscToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents refreshcontentToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox2 As ToolStripComboBox
    Friend WithEvents SkipTrackForwardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SkipTrackBackwardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PauseplayToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents StopMediaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer5 As Timer
    Friend WithEvents ToolStripComboBox3 As ToolStripComboBox
    Friend WithEvents OpenFileDialog6 As OpenFileDialog
    Friend WithEvents SortFolderDeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HidePdfViewerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog7 As OpenFileDialog
    Friend WithEvents loadasetoffilesToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents loadstreamToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As ToolStripMenuItem
    Friend WithEvents openfileL2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents addnewfordvdToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents folderexplorerToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents movearounditemsToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents ExitEscapeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents dvdexitToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents playdvdToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents loadplaylistb2ToolStripMenuItem14 As ToolStripMenuItem
End Class
