Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.addressTextBox = New System.Windows.Forms.TextBox()
        Me.lnksListBox = New System.Windows.Forms.ListBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClpbrdCpyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrbPagImgsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrntMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrntSlctdImgMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.stwllpprMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.xitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClrAlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClrSlctdMenuI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CnvrtAlComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.CnvrtComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DltSlctdMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DltAlMenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.xprtAlmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.xprslctdMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlctMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlctAlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnSlctlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CnvrtedImgsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.VwAlCnvrtdMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.VwCnvrtdByTypMenu = New System.Windows.Forms.ToolStripComboBox()
        Me.DwnldImgsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.VwAlDwnldsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VwDwnldsBytypMenu = New System.Windows.Forms.ToolStripComboBox()
        Me.wnvrsn = New System.Windows.Forms.TextBox()
        Me.tmpaglnksListBox = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.siteTextBox = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CpyMwsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExprtSlctdMwsMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EprtAlMwseMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClrAlMwsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClrSlctdMwsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelctAlMwsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.unSlctAlMwsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.paidBox = New System.Windows.Forms.CheckBox()
        Me.FlowoneToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.clrtxtButton = New System.Windows.Forms.Button()
        Me.tmpfleListBox = New System.Windows.Forms.ListBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.FrwrdButton = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.dstfldrTextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuyNowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HlpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnlckMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.localregval = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'addressTextBox
        '
        Me.addressTextBox.Location = New System.Drawing.Point(447, 4)
        Me.addressTextBox.Name = "addressTextBox"
        Me.addressTextBox.Size = New System.Drawing.Size(464, StandardHeight)
        Me.addressTextBox.TabIndex = 26
        '
        'lnksListBox
        '
        Me.lnksListBox.BackColor = System.Drawing.Color.SaddleBrown
        Me.lnksListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnksListBox.ForeColor = System.Drawing.Color.White
        Me.lnksListBox.FormattingEnabled = True
        Me.lnksListBox.Location = New System.Drawing.Point(537, 24)
        Me.lnksListBox.Name = "lnksListBox"
        Me.lnksListBox.Size = New System.Drawing.Size(178, 303)
        Me.lnksListBox.TabIndex = 27
        Me.lnksListBox.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem4, Me.ViewToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1171, 24)
        Me.MenuStrip1.TabIndex = 28
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.StartToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClpbrdCpyMenuItem, Me.GrbPagImgsMenuItem, Me.PrntMenuItem, Me.stwllpprMenuItem, Me.xitMenuItem})
        Me.StartToolStripMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        Me.StartToolStripMenuItem.Size = New System.Drawing.Size(61, StandardHeight)
        Me.StartToolStripMenuItem.Text = "Capture"
        '
        'ClpbrdCpyMenuItem
        '
        Me.ClpbrdCpyMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.ClpbrdCpyMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ClpbrdCpyMenuItem.Name = "ClpbrdCpyMenuItem"
        Me.ClpbrdCpyMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ClpbrdCpyMenuItem.Text = "Copy To Clipboard"
        '
        'GrbPagImgsMenuItem
        '
        Me.GrbPagImgsMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.GrbPagImgsMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.GrbPagImgsMenuItem.Name = "GrbPagImgsMenuItem"
        Me.GrbPagImgsMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.GrbPagImgsMenuItem.Text = "Page Images"
        '
        'PrntMenuItem
        '
        Me.PrntMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.PrntMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrntSlctdImgMenu})
        Me.PrntMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.PrntMenuItem.Name = "PrntMenuItem"
        Me.PrntMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.PrntMenuItem.Text = "Print"
        '
        'PrntSlctdImgMenu
        '
        Me.PrntSlctdImgMenu.Name = "PrntSlctdImgMenu"
        Me.PrntSlctdImgMenu.Size = New System.Drawing.Size(154, 22)
        Me.PrntSlctdImgMenu.Text = "Selected Image"
        '
        'stwllpprMenuItem
        '
        Me.stwllpprMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.stwllpprMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.stwllpprMenuItem.Name = "stwllpprMenuItem"
        Me.stwllpprMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.stwllpprMenuItem.Text = "Set As Wallpaper"
        '
        'xitMenuItem
        '
        Me.xitMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.xitMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.xitMenuItem.Name = "xitMenuItem"
        Me.xitMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.xitMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.Khaki
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClrAlMenu, Me.ClrSlctdMenuI})
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(46, StandardHeight)
        Me.ToolStripMenuItem3.Text = "Clear"
        '
        'ClrAlMenu
        '
        Me.ClrAlMenu.BackColor = System.Drawing.Color.Khaki
        Me.ClrAlMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ClrAlMenu.Name = "ClrAlMenu"
        Me.ClrAlMenu.Size = New System.Drawing.Size(148, 22)
        Me.ClrAlMenu.Text = "Clear All"
        '
        'ClrSlctdMenuI
        '
        Me.ClrSlctdMenuI.BackColor = System.Drawing.Color.Khaki
        Me.ClrSlctdMenuI.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ClrSlctdMenuI.Name = "ClrSlctdMenuI"
        Me.ClrSlctdMenuI.Size = New System.Drawing.Size(148, 22)
        Me.ClrSlctdMenuI.Text = "Clear Selected"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.Khaki
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CnvrtAlComboBox, Me.CnvrtComboBox})
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(61, StandardHeight)
        Me.ToolStripMenuItem2.Text = "Convert"
        '
        'CnvrtAlComboBox
        '
        Me.CnvrtAlComboBox.BackColor = System.Drawing.Color.Khaki
        Me.CnvrtAlComboBox.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CnvrtAlComboBox.Items.AddRange(New Object() {"BMP", "GIF", "JPG", "PNG"})
        Me.CnvrtAlComboBox.Name = "CnvrtAlComboBox"
        Me.CnvrtAlComboBox.Size = New System.Drawing.Size(85, 23)
        Me.CnvrtAlComboBox.Text = "Convert All"
        Me.CnvrtAlComboBox.ToolTipText = "Convert All Images"
        '
        'CnvrtComboBox
        '
        Me.CnvrtComboBox.BackColor = System.Drawing.Color.Khaki
        Me.CnvrtComboBox.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CnvrtComboBox.Items.AddRange(New Object() {"BMP", "GIF", "JPG", "PNG"})
        Me.CnvrtComboBox.Name = "CnvrtComboBox"
        Me.CnvrtComboBox.Size = New System.Drawing.Size(115, 23)
        Me.CnvrtComboBox.Text = "Convert Selected"
        Me.CnvrtComboBox.ToolTipText = "Convert Selected Images"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.Khaki
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DltSlctdMenuItem, Me.DltAlMenuitem})
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(52, StandardHeight)
        Me.ToolStripMenuItem1.Text = "Delete"
        '
        'DltSlctdMenuItem
        '
        Me.DltSlctdMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.DltSlctdMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.DltSlctdMenuItem.Name = "DltSlctdMenuItem"
        Me.DltSlctdMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DltSlctdMenuItem.Text = "Delete Selected"
        '
        'DltAlMenuitem
        '
        Me.DltAlMenuitem.BackColor = System.Drawing.Color.Khaki
        Me.DltAlMenuitem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.DltAlMenuitem.Name = "DltAlMenuitem"
        Me.DltAlMenuitem.Size = New System.Drawing.Size(154, 22)
        Me.DltAlMenuitem.Text = "Delete All"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.BackColor = System.Drawing.Color.Khaki
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.xprtAlmenu, Me.xprslctdMenu})
        Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(52, StandardHeight)
        Me.ToolStripMenuItem5.Text = "Export"
        '
        'xprtAlmenu
        '
        Me.xprtAlmenu.BackColor = System.Drawing.Color.Khaki
        Me.xprtAlmenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.xprtAlmenu.Name = "xprtAlmenu"
        Me.xprtAlmenu.Size = New System.Drawing.Size(154, 22)
        Me.xprtAlmenu.Text = "Export All"
        '
        'xprslctdMenu
        '
        Me.xprslctdMenu.BackColor = System.Drawing.Color.Khaki
        Me.xprslctdMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.xprslctdMenu.Name = "xprslctdMenu"
        Me.xprslctdMenu.Size = New System.Drawing.Size(154, 22)
        Me.xprslctdMenu.Text = "Export Selected"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.Khaki
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SlctMenu, Me.SlctAlMenu, Me.UnSlctlMenu})
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(50, StandardHeight)
        Me.ToolStripMenuItem4.Text = "Select"
        '
        'SlctMenu
        '
        Me.SlctMenu.BackColor = System.Drawing.Color.Khaki
        Me.SlctMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.SlctMenu.Name = "SlctMenu"
        Me.SlctMenu.Size = New System.Drawing.Size(152, 22)
        Me.SlctMenu.Text = "Select"
        '
        'SlctAlMenu
        '
        Me.SlctAlMenu.BackColor = System.Drawing.Color.Khaki
        Me.SlctAlMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.SlctAlMenu.Name = "SlctAlMenu"
        Me.SlctAlMenu.Size = New System.Drawing.Size(152, 22)
        Me.SlctAlMenu.Text = "Select All"
        '
        'UnSlctlMenu
        '
        Me.UnSlctlMenu.BackColor = System.Drawing.Color.Khaki
        Me.UnSlctlMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.UnSlctlMenu.Name = "UnSlctlMenu"
        Me.UnSlctlMenu.Size = New System.Drawing.Size(152, 22)
        Me.UnSlctlMenu.Text = "UnSelectall"
        '
        'ViewToolStripMenuItem1
        '
        Me.ViewToolStripMenuItem1.BackColor = System.Drawing.Color.Khaki
        Me.ViewToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CnvrtedImgsMenu, Me.DwnldImgsMenu})
        Me.ViewToolStripMenuItem1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ViewToolStripMenuItem1.Name = "ViewToolStripMenuItem1"
        Me.ViewToolStripMenuItem1.Size = New System.Drawing.Size(44, StandardHeight)
        Me.ViewToolStripMenuItem1.Text = "View"
        '
        'CnvrtedImgsMenu
        '
        Me.CnvrtedImgsMenu.BackColor = System.Drawing.Color.Khaki
        Me.CnvrtedImgsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VwAlCnvrtdMenu, Me.VwCnvrtdByTypMenu})
        Me.CnvrtedImgsMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.CnvrtedImgsMenu.Name = "CnvrtedImgsMenu"
        Me.CnvrtedImgsMenu.Size = New System.Drawing.Size(182, 22)
        Me.CnvrtedImgsMenu.Text = "Converted Images"
        '
        'VwAlCnvrtdMenu
        '
        Me.VwAlCnvrtdMenu.BackColor = System.Drawing.Color.Khaki
        Me.VwAlCnvrtdMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.VwAlCnvrtdMenu.Name = "VwAlCnvrtdMenu"
        Me.VwAlCnvrtdMenu.Size = New System.Drawing.Size(146, 22)
        Me.VwAlCnvrtdMenu.Text = "All Converted"
        '
        'VwCnvrtdByTypMenu
        '
        Me.VwCnvrtdByTypMenu.BackColor = System.Drawing.Color.Khaki
        Me.VwCnvrtdByTypMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.VwCnvrtdByTypMenu.Items.AddRange(New Object() {"BMP", "GIF", "JPG", "PNG"})
        Me.VwCnvrtdByTypMenu.Name = "VwCnvrtdByTypMenu"
        Me.VwCnvrtdByTypMenu.Size = New System.Drawing.Size(75, 23)
        Me.VwCnvrtdByTypMenu.Text = "By Type"
        Me.VwCnvrtdByTypMenu.ToolTipText = "Coverted Type"
        '
        'DwnldImgsMenu
        '
        Me.DwnldImgsMenu.BackColor = System.Drawing.Color.Khaki
        Me.DwnldImgsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VwAlDwnldsMenuItem, Me.VwDwnldsBytypMenu})
        Me.DwnldImgsMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.DwnldImgsMenu.Name = "DwnldImgsMenu"
        Me.DwnldImgsMenu.Size = New System.Drawing.Size(182, 22)
        Me.DwnldImgsMenu.Text = "Downloaded Images"
        '
        'VwAlDwnldsMenuItem
        '
        Me.VwAlDwnldsMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.VwAlDwnldsMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.VwAlDwnldsMenuItem.Name = "VwAlDwnldsMenuItem"
        Me.VwAlDwnldsMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.VwAlDwnldsMenuItem.Text = "All Downloads"
        '
        'VwDwnldsBytypMenu
        '
        Me.VwDwnldsBytypMenu.BackColor = System.Drawing.Color.Khaki
        Me.VwDwnldsBytypMenu.ForeColor = System.Drawing.Color.SaddleBrown
        Me.VwDwnldsBytypMenu.Items.AddRange(New Object() {"BMP", "GIF", "JPG", "PNG"})
        Me.VwDwnldsBytypMenu.Name = "VwDwnldsBytypMenu"
        Me.VwDwnldsBytypMenu.Size = New System.Drawing.Size(75, 23)
        Me.VwDwnldsBytypMenu.Text = "Bytpe"
        '
        'wnvrsn
        '
        Me.wnvrsn.Location = New System.Drawing.Point(951, 1)
        Me.wnvrsn.Name = "wnvrsn"
        Me.wnvrsn.Size = New System.Drawing.Size(32, StandardHeight)
        Me.wnvrsn.TabIndex = 175
        Me.wnvrsn.Visible = False
        '
        'tmpaglnksListBox
        '
        Me.tmpaglnksListBox.BackColor = System.Drawing.Color.SaddleBrown
        Me.tmpaglnksListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmpaglnksListBox.ForeColor = System.Drawing.Color.White
        Me.tmpaglnksListBox.FormattingEnabled = True
        Me.tmpaglnksListBox.Location = New System.Drawing.Point(538, 574)
        Me.tmpaglnksListBox.Name = "tmpaglnksListBox"
        Me.tmpaglnksListBox.Size = New System.Drawing.Size(200, 303)
        Me.tmpaglnksListBox.TabIndex = 177
        Me.tmpaglnksListBox.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'siteTextBox
        '
        Me.siteTextBox.Location = New System.Drawing.Point(1048, 40)
        Me.siteTextBox.Name = "siteTextBox"
        Me.siteTextBox.Size = New System.Drawing.Size(82, StandardHeight)
        Me.siteTextBox.TabIndex = 179
        Me.siteTextBox.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Wheat
        Me.FlowLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.FlowLayoutPanel1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1, 26)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(530, 668)
        Me.FlowLayoutPanel1.TabIndex = 186
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.SpringGreen
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CpyMwsMenu, Me.ExprtSlctdMwsMenu1, Me.EprtAlMwseMenuItem1, Me.ClrAlMwsMenu, Me.ClrSlctdMwsMenu, Me.SelctAlMwsMenu, Me.unSlctAlMwsMenu})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(155, 158)
        '
        'CpyMwsMenu
        '
        Me.CpyMwsMenu.BackColor = System.Drawing.Color.Wheat
        Me.CpyMwsMenu.ForeColor = System.Drawing.Color.Maroon
        Me.CpyMwsMenu.Name = "CpyMwsMenu"
        Me.CpyMwsMenu.Size = New System.Drawing.Size(154, 22)
        Me.CpyMwsMenu.Text = "Copy Image"
        Me.CpyMwsMenu.ToolTipText = "Copy to clipboard"
        '
        'ExprtSlctdMwsMenu1
        '
        Me.ExprtSlctdMwsMenu1.BackColor = System.Drawing.Color.Wheat
        Me.ExprtSlctdMwsMenu1.ForeColor = System.Drawing.Color.Maroon
        Me.ExprtSlctdMwsMenu1.Name = "ExprtSlctdMwsMenu1"
        Me.ExprtSlctdMwsMenu1.Size = New System.Drawing.Size(154, 22)
        Me.ExprtSlctdMwsMenu1.Text = "Export Selected"
        '
        'EprtAlMwseMenuItem1
        '
        Me.EprtAlMwseMenuItem1.BackColor = System.Drawing.Color.Wheat
        Me.EprtAlMwseMenuItem1.ForeColor = System.Drawing.Color.Maroon
        Me.EprtAlMwseMenuItem1.Name = "EprtAlMwseMenuItem1"
        Me.EprtAlMwseMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.EprtAlMwseMenuItem1.Text = "Export All"
        '
        'ClrAlMwsMenu
        '
        Me.ClrAlMwsMenu.BackColor = System.Drawing.Color.Wheat
        Me.ClrAlMwsMenu.ForeColor = System.Drawing.Color.Maroon
        Me.ClrAlMwsMenu.Name = "ClrAlMwsMenu"
        Me.ClrAlMwsMenu.Size = New System.Drawing.Size(154, 22)
        Me.ClrAlMwsMenu.Text = "Clear All"
        '
        'ClrSlctdMwsMenu
        '
        Me.ClrSlctdMwsMenu.BackColor = System.Drawing.Color.Wheat
        Me.ClrSlctdMwsMenu.ForeColor = System.Drawing.Color.Maroon
        Me.ClrSlctdMwsMenu.Name = "ClrSlctdMwsMenu"
        Me.ClrSlctdMwsMenu.Size = New System.Drawing.Size(154, 22)
        Me.ClrSlctdMwsMenu.Text = "Clear Selected"
        '
        'SelctAlMwsMenu
        '
        Me.SelctAlMwsMenu.BackColor = System.Drawing.Color.Wheat
        Me.SelctAlMwsMenu.ForeColor = System.Drawing.Color.Maroon
        Me.SelctAlMwsMenu.Name = "SelctAlMwsMenu"
        Me.SelctAlMwsMenu.Size = New System.Drawing.Size(154, 22)
        Me.SelctAlMwsMenu.Text = "Select All"
        '
        'unSlctAlMwsMenu
        '
        Me.unSlctAlMwsMenu.BackColor = System.Drawing.Color.Wheat
        Me.unSlctAlMwsMenu.ForeColor = System.Drawing.Color.Maroon
        Me.unSlctAlMwsMenu.Name = "unSlctAlMwsMenu"
        Me.unSlctAlMwsMenu.Size = New System.Drawing.Size(154, 22)
        Me.unSlctAlMwsMenu.Text = "Unselect All"
        '
        'paidBox
        '
        Me.paidBox.AutoSize = True
        Me.paidBox.Location = New System.Drawing.Point(987, 4)
        Me.paidBox.Name = "paidBox"
        Me.paidBox.Size = New System.Drawing.Size(64, 17)
        Me.paidBox.TabIndex = 168
        Me.paidBox.Text = "paidBox"
        Me.paidBox.UseVisualStyleBackColor = True
        Me.paidBox.Visible = False
        '
        'FlowoneToolTip
        '
        Me.FlowoneToolTip.AutoPopDelay = 2000
        Me.FlowoneToolTip.InitialDelay = 500
        Me.FlowoneToolTip.ReshowDelay = 100
        '
        'clrtxtButton
        '
        Me.clrtxtButton.BackgroundImage = CType(resources.GetObject("clrtxtButton.BackgroundImage"), System.Drawing.Image)
        Me.clrtxtButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.clrtxtButton.Location = New System.Drawing.Point(421, 0)
        Me.clrtxtButton.Name = "clrtxtButton"
        Me.clrtxtButton.Size = New System.Drawing.Size(26, 26)
        Me.clrtxtButton.TabIndex = 193
        Me.FlowoneToolTip.SetToolTip(Me.clrtxtButton, "Clear link text")
        Me.clrtxtButton.UseVisualStyleBackColor = True
        '
        'tmpfleListBox
        '
        Me.tmpfleListBox.BackColor = System.Drawing.Color.SaddleBrown
        Me.tmpfleListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmpfleListBox.ForeColor = System.Drawing.Color.White
        Me.tmpfleListBox.FormattingEnabled = True
        Me.tmpfleListBox.Location = New System.Drawing.Point(538, 299)
        Me.tmpfleListBox.Name = "tmpfleListBox"
        Me.tmpfleListBox.Size = New System.Drawing.Size(163, 303)
        Me.tmpfleListBox.TabIndex = 178
        Me.tmpfleListBox.Visible = False
        '
        'FrwrdButton
        '
        Me.FrwrdButton.BackColor = System.Drawing.Color.Blue
        Me.FrwrdButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FrwrdButton.Image = CType(resources.GetObject("FrwrdButton.Image"), System.Drawing.Image)
        Me.FrwrdButton.Location = New System.Drawing.Point(917, -4)
        Me.FrwrdButton.Name = "FrwrdButton"
        Me.FrwrdButton.Size = New System.Drawing.Size(28, 30)
        Me.FrwrdButton.TabIndex = 187
        Me.FrwrdButton.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        '
        'dstfldrTextBox
        '
        Me.dstfldrTextBox.Location = New System.Drawing.Point(917, 154)
        Me.dstfldrTextBox.Name = "dstfldrTextBox"
        Me.dstfldrTextBox.Size = New System.Drawing.Size(136, StandardHeight)
        Me.dstfldrTextBox.TabIndex = 191
        Me.dstfldrTextBox.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(747, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(393, 575)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 192
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.BackColor = System.Drawing.Color.Khaki
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMenuItem, Me.BuyNowMenuItem, Me.HlpMenuItem, Me.UnlckMenuItem})
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Maroon
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(44, StandardHeight)
        Me.ToolStripMenuItem6.Text = "Help"
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.AboutMenuItem.ForeColor = System.Drawing.Color.Maroon
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.AboutMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutMenuItem.Text = "About"
        '
        'BuyNowMenuItem
        '
        Me.BuyNowMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.BuyNowMenuItem.ForeColor = System.Drawing.Color.Maroon
        Me.BuyNowMenuItem.Name = "BuyNowMenuItem"
        Me.BuyNowMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BuyNowMenuItem.Text = "Buy Now"
        '
        'HlpMenuItem
        '
        Me.HlpMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.HlpMenuItem.ForeColor = System.Drawing.Color.Maroon
        Me.HlpMenuItem.Name = "HlpMenuItem"
        Me.HlpMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HlpMenuItem.Text = "Help"
        '
        'UnlckMenuItem
        '
        Me.UnlckMenuItem.BackColor = System.Drawing.Color.Khaki
        Me.UnlckMenuItem.ForeColor = System.Drawing.Color.Maroon
        Me.UnlckMenuItem.Name = "UnlckMenuItem"
        Me.UnlckMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UnlckMenuItem.Text = "Unlock"
        '
        'txtTime
        '
        Me.txtTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtTime.Location = New System.Drawing.Point(1055, 1)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(26, StandardHeight)
        Me.txtTime.TabIndex = 167
        Me.txtTime.Text = "0"
        Me.txtTime.Visible = False
        '
        'localregval
        '
        Me.localregval.Location = New System.Drawing.Point(1084, 2)
        Me.localregval.Name = "localregval"
        Me.localregval.Size = New System.Drawing.Size(85, StandardHeight)
        Me.localregval.TabIndex = 194
        Me.localregval.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(1171, 855)
        Me.Controls.Add(Me.localregval)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.clrtxtButton)
        Me.Controls.Add(Me.tmpaglnksListBox)
        Me.Controls.Add(Me.lnksListBox)
        Me.Controls.Add(Me.tmpfleListBox)
        Me.Controls.Add(Me.FrwrdButton)
        Me.Controls.Add(Me.paidBox)
        Me.Controls.Add(Me.siteTextBox)
        Me.Controls.Add(Me.wnvrsn)
        Me.Controls.Add(Me.addressTextBox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.dstfldrTextBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Web Page Scraper Pro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents addressTextBox As System.Windows.Forms.TextBox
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
    Friend WithEvents ClrSlctdMwsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CnvrtAlComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DltSlctdMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DltAlMenuitem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents BuyNowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnlckMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HlpMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
