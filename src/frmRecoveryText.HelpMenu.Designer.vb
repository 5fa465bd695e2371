Partial Class frmRecoveryText
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuHelpDescText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpToReach As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpRefObj As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpSpecNotes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpCreTemp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpUsingTemp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpFormatText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpSpell As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
