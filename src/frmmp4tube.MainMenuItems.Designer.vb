Partial Class frmmp4tube
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStripMenuItem7a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenuItem6a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem10a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem12a As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RandomRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortAllSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshAllControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlideshowAllEnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearAllEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFolderDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnTopIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fullscreenToolStripMenuItemBig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdjustDurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextImageRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousImageLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndividualSlideshowWToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem

End Class
