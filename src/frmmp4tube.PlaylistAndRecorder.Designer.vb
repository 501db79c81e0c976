Partial Class frmmp4tube
    Inherits System.Windows.Forms.Form

    Friend WithEvents SecToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents LocateGifInSpecificFolderinsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendcopyoffiletodesktopToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GifscreencapturetoolToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeDefaultFolderF4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog3 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ViewMultipleFoldersToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SkipForwardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseSkipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximizeRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PausePlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanFramesOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents changeuimodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mixvolumesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents loadplaylistToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents volumeupToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents volumedownToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents muteallvolumesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents saveplaylistToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jumptotrackToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editplaylistToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddContentCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveContentOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveItemLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveItemRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents createplaylistToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents workingfolderToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents openfolderexplorerToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Button1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label1 As System.Windows.Forms.ToolStripLabel
End Class
