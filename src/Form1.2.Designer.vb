Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents imat As System.Windows.Forms.TextBox
    Friend WithEvents lnksListBox As System.Windows.Forms.ListBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents wnvrsn As System.Windows.Forms.TextBox
    Friend WithEvents tmpaglnksListBox As System.Windows.Forms.ListBox
    Friend WithEvents ClpbrdCpyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents xitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents siteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents paidBox As System.Windows.Forms.CheckBox
    Friend WithEvents FlowoneToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tmpfleListBox As System.Windows.Forms.ListBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExprtSlctdMwsMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EprtAlMwseMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelctAlMwsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents unSlctAlMwsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrwrdButton As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CnvrtComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ClrAlMwsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClrAlMwsTextBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CnvrtAlComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DltSlctdMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DltAlMenuitem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
End Class
