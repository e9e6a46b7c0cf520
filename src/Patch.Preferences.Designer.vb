Partial Class Patch
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtBump15 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents PrintSettings As System.Windows.Forms.Label
    Friend WithEvents txtFirstCue As System.Windows.Forms.TextBox
    Friend WithEvents txtLastCue As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBlack As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtStartup As System.Windows.Forms.TextBox
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents btnOtherDefault As System.Windows.Forms.Button
    Friend WithEvents btnPrintDefault As System.Windows.Forms.Button
    Friend WithEvents btnKeyboardDefault As System.Windows.Forms.Button
    Friend WithEvents KeyMapMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClearBackup As System.Windows.Forms.Button
    Friend WithEvents SaveAsDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtFTBTime As System.Windows.Forms.TextBox
End Class
