Partial Class Options
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton_Spe_DEL As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_Spe_ADD As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage_Transform As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewFlip As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTransform As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_ScanType As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxTestScan As System.Windows.Forms.PictureBox
    Friend WithEvents Label_ScanSize As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Token As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Token As System.Windows.Forms.ComboBox

End Class
