Partial Class frmblank
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opendiscplayerToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents openHLSstreamerToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents openexplorerToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndividualSlideshowWToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdjustDurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomIntervalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximizeRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents loadplaylistToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editplaylistToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents createplaylistToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents setnewfoldersourceToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents workingfolderToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddContentCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveContentOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveItemLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveItemRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents saveplaylistToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mixvolumesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents muteallvolumesToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlideshowAllEnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearAllEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullscreenFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
End Class
