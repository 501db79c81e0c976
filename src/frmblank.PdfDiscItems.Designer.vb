Partial Class frmblank
    Inherits System.Windows.Forms.Form

    Friend WithEvents OnTopIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFolderDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMultipleFoldersToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeDefaultFolderF4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocateGifInSpecificFolderinsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendcopyoffiletodesktopToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GifscreencapturetoolToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MaximizerestoreToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeLayoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadAPdfFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullscreenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimizeNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoomoutToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoominToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip5 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RandomRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PauseplayPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumeUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumeDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents muteToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SkipFramesForwardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseFramesSkipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestartMediaSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JumpToTrackKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextChapterRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousChapterLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents changedisplaymodeToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GifScreenCaptureToolShiftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
