Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents SlctMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlctAlMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnSlctlMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CnvrtedImgsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VwAlCnvrtdMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VwCnvrtdByTypMenu As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DwnldImgsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VwAlDwnldsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VwDwnldsBytypMenu As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents PrntMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrntSlctdImgMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrbPagImgsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClrAlMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClrSlctdMenuI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents xprtAlmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents xprslctdMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dstfldrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents stwllpprMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents clrtxtButton As System.Windows.Forms.Button
    Friend WithEvents CpyMwsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
