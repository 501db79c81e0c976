Partial Class frmmp4tube
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip2 As MenuStrip
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents LightModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DarkModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColorModeToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents openhlsstreamerToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ExitEscapeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents setnewfoldersourceToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents fullscreenToolStripMenuItemSmall As ToolStripMenuItem
    Friend WithEvents CustomIntervalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OverlayImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog4 As OpenFileDialog
    Friend WithEvents AdjustPlaybackSpeedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents MinimizerestoreNToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button4 As ToolStripButton
    Friend WithEvents HoldMixAllVolumesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NormalPlaybackToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SlowPlaybackToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog4 As FolderBrowserDialog
    Friend WithEvents loaddiscplayerToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents stopToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents BrightModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TransparentModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents playorderToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents zoominToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents zoomoutToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents FullAspectRatioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomAspectRatioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents preserveAspectRatioToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents RandomAspectRatioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetAspectRatioToolStripMenuItem As ToolStripMenuItem
End Class
