Imports System.Data.OleDb
Imports System.Windows
Imports System.Security.Principal
Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    Friend WithEvents playdiscf9ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents OnTopTToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents SortFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlphabeticalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChronologicalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ByFiletypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RandomizedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ByFilesizeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReverseOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeginPlaylistToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox4 As ToolStripComboBox
    Friend WithEvents Shuffleplayback As ToolStripMenuItem
    Friend WithEvents desiredduration As ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog5 As FolderBrowserDialog
    Friend WithEvents reloadfolder As ToolStripMenuItem
    Friend WithEvents Timer6 As Timer

End Class
