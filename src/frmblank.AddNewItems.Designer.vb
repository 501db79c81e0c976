Partial Class frmblank
    Inherits System.Windows.Forms.Form

    Friend WithEvents MaximizerestoreSpacebarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnTopTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stopToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents downloadfileToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aboutToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opennewtablinkToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents playorderToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stopdiscmediaToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opentabToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closetabToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents newtabToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents copyfileaddressToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutF1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aboutf1ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog5 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents openthepdfeditorToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoominToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoomoutToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaylistToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewinfolderexplorerToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RandomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewInFolderExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximizerestoreToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents JumpToSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebsiteContentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PdfContentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenNewWebBrowserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents movearounditemsToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
End Class
