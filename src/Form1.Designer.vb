Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents ButtonLansano As Button
    Friend WithEvents ButtonGuardian As Button
    Friend WithEvents ButtonLansalio As Button
    Friend WithEvents ButtonGreenfield As Button
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents ButtonMultiTerminals As Button
    Friend WithEvents Label1 As Label
End Class
