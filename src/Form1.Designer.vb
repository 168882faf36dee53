Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FigyeltFájlokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HozzáadásToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MódosításToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElemTörléseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MegynyitásToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MásolatokTörléseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FigyeltMappákToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HozzáadásToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MódosításToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElemTörléseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MegnyitásToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MásolatokTörléseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EgyébToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MentésToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTPHelyMegnyitásaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FájlKüldéseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FelhasználóváltásToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeállításokToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SzinkronizálásIndításaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KilépésToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SúgóToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NévjegyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AProgramMegnyitásaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AProgramMegnyitásaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MentésToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeállításokToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeállításokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SúgóToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KilépésToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabel1 = New System.Windows.Forms.Button()
        Me.LinkLabel11 = New System.Windows.Forms.Button()
        Me.LinkLabel2 = New System.Windows.Forms.Button()
        Me.LinkLabel3 = New System.Windows.Forms.Button()
        Me.LinkLabel9 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkLabel7 = New System.Windows.Forms.Button()
        Me.LinkLabel12 = New System.Windows.Forms.Button()
        Me.LinkLabel6 = New System.Windows.Forms.Button()
        Me.LinkLabel4 = New System.Windows.Forms.Button()
        Me.LinkLabel10 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LinkLabel15 = New System.Windows.Forms.Button()
        Me.LinkLabel5 = New System.Windows.Forms.Button()
        Me.LinkLabel13 = New System.Windows.Forms.Button()
        Me.LinkLabel8 = New System.Windows.Forms.Button()
        Me.LinkLabel14 = New System.Windows.Forms.Button()
        Me.talca = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.checktimer = New System.Windows.Forms.Timer(Me.components)
        Me.letölttimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sendworker = New System.ComponentModel.BackgroundWorker()
        Me.checkworker = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FigyeltFájlokToolStripMenuItem, Me.FigyeltMappákToolStripMenuItem, Me.EgyébToolStripMenuItem, Me.SúgóToolStripMenuItem1, Me.NévjegyToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(624, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FigyeltFájlokToolStripMenuItem
        '
        Me.FigyeltFájlokToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HozzáadásToolStripMenuItem, Me.MódosításToolStripMenuItem, Me.ElemTörléseToolStripMenuItem, Me.MegynyitásToolStripMenuItem, Me.MásolatokTörléseToolStripMenuItem})
        Me.FigyeltFájlokToolStripMenuItem.Name = "FigyeltFájlokToolStripMenuItem"
        Me.FigyeltFájlokToolStripMenuItem.Text = "Figyelt fájlok"
        '
        'HozzáadásToolStripMenuItem
        '
        Me.HozzáadásToolStripMenuItem.Name = "HozzáadásToolStripMenuItem"
        Me.HozzáadásToolStripMenuItem.Text = "Hozzáadás"
        '
        'MódosításToolStripMenuItem
        '
        Me.MódosításToolStripMenuItem.Name = "MódosításToolStripMenuItem"
        Me.MódosításToolStripMenuItem.Text = "Módosítás"
        '
        'ElemTörléseToolStripMenuItem
        '
        Me.ElemTörléseToolStripMenuItem.Name = "ElemTörléseToolStripMenuItem"
        Me.ElemTörléseToolStripMenuItem.Text = "Elem törlése"
        '
        'MegynyitásToolStripMenuItem
        '
        Me.MegynyitásToolStripMenuItem.Name = "MegynyitásToolStripMenuItem"
        Me.MegynyitásToolStripMenuItem.Text = "Megnyitás"
        '
        'MásolatokTörléseToolStripMenuItem
        '
        Me.MásolatokTörléseToolStripMenuItem.Name = "MásolatokTörléseToolStripMenuItem"
        Me.MásolatokTörléseToolStripMenuItem.Text = "Másolatok törlése"
        '
        'FigyeltMappákToolStripMenuItem
        '
        Me.FigyeltMappákToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HozzáadásToolStripMenuItem1, Me.MódosításToolStripMenuItem1, Me.ElemTörléseToolStripMenuItem1, Me.MegnyitásToolStripMenuItem, Me.MásolatokTörléseToolStripMenuItem1})
        Me.FigyeltMappákToolStripMenuItem.Name = "FigyeltMappákToolStripMenuItem"
        Me.FigyeltMappákToolStripMenuItem.Text = "Figyelt mappák"
        '
        'HozzáadásToolStripMenuItem1
        '
        Me.HozzáadásToolStripMenuItem1.Name = "HozzáadásToolStripMenuItem1"
        Me.HozzáadásToolStripMenuItem1.Text = "Hozzáadás"
        '
        'MódosításToolStripMenuItem1
        '
        Me.MódosításToolStripMenuItem1.Name = "MódosításToolStripMenuItem1"
        Me.MódosításToolStripMenuItem1.Text = "Módosítás"
        '
        'ElemTörléseToolStripMenuItem1
        '
        Me.ElemTörléseToolStripMenuItem1.Name = "ElemTörléseToolStripMenuItem1"
        Me.ElemTörléseToolStripMenuItem1.Text = "Elem törlése"
        '
        'MegnyitásToolStripMenuItem
        '
        Me.MegnyitásToolStripMenuItem.Name = "MegnyitásToolStripMenuItem"
        Me.MegnyitásToolStripMenuItem.Text = "Megnyitás"
        '
        'MásolatokTörléseToolStripMenuItem1
        '
        Me.MásolatokTörléseToolStripMenuItem1.Name = "MásolatokTörléseToolStripMenuItem1"
        Me.MásolatokTörléseToolStripMenuItem1.Text = "Másolatok törlése"
        '
        'EgyébToolStripMenuItem
        '
        Me.EgyébToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MentésToolStripMenuItem1, Me.FTPHelyMegnyitásaToolStripMenuItem, Me.FájlKüldéseToolStripMenuItem, Me.FelhasználóváltásToolStripMenuItem, Me.BeállításokToolStripMenuItem2, Me.SzinkronizálásIndításaToolStripMenuItem, Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1, Me.KilépésToolStripMenuItem})
        Me.EgyébToolStripMenuItem.Name = "EgyébToolStripMenuItem"
        Me.EgyébToolStripMenuItem.Text = "Egyéb"
        '
        'MentésToolStripMenuItem1
        '
        Me.MentésToolStripMenuItem1.Name = "MentésToolStripMenuItem1"
        Me.MentésToolStripMenuItem1.Text = "Mentés"
        '
        'FTPHelyMegnyitásaToolStripMenuItem
        '
        Me.FTPHelyMegnyitásaToolStripMenuItem.Name = "FTPHelyMegnyitásaToolStripMenuItem"
        Me.FTPHelyMegnyitásaToolStripMenuItem.Text = "FTP hely megnyitása"
        '
        'FájlKüldéseToolStripMenuItem
        '
        Me.FájlKüldéseToolStripMenuItem.Name = "FájlKüldéseToolStripMenuItem"
        Me.FájlKüldéseToolStripMenuItem.Text = "Fájl küldése"
        '
        'FelhasználóváltásToolStripMenuItem
        '
        Me.FelhasználóváltásToolStripMenuItem.Name = "FelhasználóváltásToolStripMenuItem"
        Me.FelhasználóváltásToolStripMenuItem.Text = "Felhasználóváltás"
        '
        'BeállításokToolStripMenuItem2
        '
        Me.BeállításokToolStripMenuItem2.Name = "BeállításokToolStripMenuItem2"
        Me.BeállításokToolStripMenuItem2.Text = "Beállítások"
        '
        'SzinkronizálásIndításaToolStripMenuItem
        '
        Me.SzinkronizálásIndításaToolStripMenuItem.Name = "SzinkronizálásIndításaToolStripMenuItem"
        Me.SzinkronizálásIndításaToolStripMenuItem.Text = "Szinkronizálás indítása"
        '
        'FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1
        '
        Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Name = "FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1"
        Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Text = "Fájlok és mappák figyelésének szüneteltetése"
        '
        'KilépésToolStripMenuItem
        '
        Me.KilépésToolStripMenuItem.Name = "KilépésToolStripMenuItem"
        Me.KilépésToolStripMenuItem.Text = "Kilépés"
        '
        'SúgóToolStripMenuItem1
        '
        Me.SúgóToolStripMenuItem1.Name = "SúgóToolStripMenuItem1"
        Me.SúgóToolStripMenuItem1.Text = "Súgó"
        '
        'NévjegyToolStripMenuItem
        '
        Me.NévjegyToolStripMenuItem.Name = "NévjegyToolStripMenuItem"
        Me.NévjegyToolStripMenuItem.Text = "Névjegy"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AProgramMegnyitásaToolStripMenuItem1, Me.AProgramMegnyitásaToolStripMenuItem, Me.MentésToolStripMenuItem, Me.BeállításokToolStripMenuItem1, Me.BeállításokToolStripMenuItem, Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem, Me.SúgóToolStripMenuItem, Me.KilépésToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(300, 180)
        '
        'AProgramMegnyitásaToolStripMenuItem1
        '
        Me.AProgramMegnyitásaToolStripMenuItem1.Name = "AProgramMegnyitásaToolStripMenuItem1"
        Me.AProgramMegnyitásaToolStripMenuItem1.Text = "A program megjelenítése vagy elrejtése"
        '
        'AProgramMegnyitásaToolStripMenuItem
        '
        Me.AProgramMegnyitásaToolStripMenuItem.Name = "AProgramMegnyitásaToolStripMenuItem"
        Me.AProgramMegnyitásaToolStripMenuItem.Text = "A program megnyitása"
        '
        'MentésToolStripMenuItem
        '
        Me.MentésToolStripMenuItem.Name = "MentésToolStripMenuItem"
        Me.MentésToolStripMenuItem.Text = "Mentés"
        '
        'BeállításokToolStripMenuItem1
        '
        Me.BeállításokToolStripMenuItem1.Name = "BeállításokToolStripMenuItem1"
        Me.BeállításokToolStripMenuItem1.Text = "Beállítások"
        '
        'BeállításokToolStripMenuItem
        '
        Me.BeállításokToolStripMenuItem.Name = "BeállításokToolStripMenuItem"
        Me.BeállításokToolStripMenuItem.Text = "Beállítások"
        '
        'FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem
        '
        Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Name = "FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem"
        Me.FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Text = "Fájlok és mappák figyelésének szüneteltetése"
        '
        'SúgóToolStripMenuItem
        '
        Me.SúgóToolStripMenuItem.Name = "SúgóToolStripMenuItem"
        Me.SúgóToolStripMenuItem.Text = "Súgó"
        '
        'KilépésToolStripMenuItem1
        '
        Me.KilépésToolStripMenuItem1.Name = "KilépésToolStripMenuItem1"
        Me.KilépésToolStripMenuItem1.Text = "Kilépés"
        Me.AProgramMegnyitásaToolStripMenuItem.Visible = False
        Me.BeállításokToolStripMenuItem.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListBox3)
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 250)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Figyelt fájlok"
        '
        'ListBox3
        '
        Me.ListBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.HorizontalScrollbar = True
        Me.ListBox3.Location = New System.Drawing.Point(6, 16)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox3.Size = New System.Drawing.Size(288, 176)
        Me.ListBox3.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel11, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkLabel9, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 192)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(288, 54)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.Text = "Hozzáadás"
        Me.LinkLabel1.UseVisualStyleBackColor = True
        '
        'LinkLabel11
        '
        Me.LinkLabel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.TabIndex = 1
        Me.LinkLabel11.Text = "Módosítás"
        Me.LinkLabel11.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabIndex = 2
        Me.LinkLabel2.Text = "Törlés"
        Me.LinkLabel2.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabIndex = 3
        Me.LinkLabel3.Text = "Megnyitás"
        Me.LinkLabel3.UseVisualStyleBackColor = True
        '
        'LinkLabel9
        '
        Me.LinkLabel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.TabIndex = 4
        Me.LinkLabel9.Text = "Másolatok törlése"
        Me.LinkLabel9.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ListBox2)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox2.Location = New System.Drawing.Point(318, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 250)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Figyelt mappák"
        '
        'ListBox2
        '
        Me.ListBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.HorizontalScrollbar = True
        Me.ListBox2.Location = New System.Drawing.Point(6, 16)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox2.Size = New System.Drawing.Size(288, 176)
        Me.ListBox2.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel7, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel12, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel6, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LinkLabel10, 1, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 192)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(288, 54)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'LinkLabel7
        '
        Me.LinkLabel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.TabIndex = 0
        Me.LinkLabel7.Text = "Hozzáadás"
        Me.LinkLabel7.UseVisualStyleBackColor = True
        '
        'LinkLabel12
        '
        Me.LinkLabel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.TabIndex = 1
        Me.LinkLabel12.Text = "Módosítás"
        Me.LinkLabel12.UseVisualStyleBackColor = True
        '
        'LinkLabel6
        '
        Me.LinkLabel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.TabIndex = 2
        Me.LinkLabel6.Text = "Törlés"
        Me.LinkLabel6.UseVisualStyleBackColor = True
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.Text = "Megnyitás"
        Me.LinkLabel4.UseVisualStyleBackColor = True
        '
        'LinkLabel10
        '
        Me.LinkLabel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.TabIndex = 4
        Me.LinkLabel10.Text = "Másolatok törlése"
        Me.LinkLabel10.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 286)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(606, 84)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Egyéb"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel15, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel5, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel13, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel8, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkLabel14, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.00!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(594, 58)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Súgó"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LinkLabel15
        '
        Me.LinkLabel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel15.Name = "LinkLabel15"
        Me.LinkLabel15.TabIndex = 1
        Me.LinkLabel15.Text = "Számítógépnév megadása"
        Me.LinkLabel15.UseVisualStyleBackColor = True
        '
        'LinkLabel5
        '
        Me.LinkLabel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.TabIndex = 2
        Me.LinkLabel5.Text = "Beállítások"
        Me.LinkLabel5.UseVisualStyleBackColor = True
        '
        'LinkLabel13
        '
        Me.LinkLabel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.TabIndex = 3
        Me.LinkLabel13.Text = "Függőben levő fájlküldések"
        Me.LinkLabel13.UseVisualStyleBackColor = True
        '
        'LinkLabel8
        '
        Me.LinkLabel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.TabIndex = 4
        Me.LinkLabel8.Text = "Feltöltési hely megnyitása"
        Me.LinkLabel8.UseVisualStyleBackColor = True
        '
        'LinkLabel14
        '
        Me.LinkLabel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLabel14.Name = "LinkLabel14"
        Me.LinkLabel14.TabIndex = 5
        Me.LinkLabel14.Text = "Fájl küldése"
        Me.LinkLabel14.UseVisualStyleBackColor = True
        '
        'talca
        '
        Me.talca.Text = "Biztonsági másolat készítő"
        '
        'checktimer
        '
        Me.checktimer.Enabled = True
        Me.checktimer.Interval = 1000
        '
        'letölttimer
        '
        Me.letölttimer.Enabled = True
        Me.letölttimer.Interval = 60000
        '
        'Timer2
        '
        Me.Timer2.Interval = 50
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1000
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 500
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 380)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Biztonsági másolat készítő"
        Me.MenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents letölttimer As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents talca As System.Windows.Forms.NotifyIcon
    Friend WithEvents AProgramMegnyitásaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeállításokToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KilépésToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FigyeltFájlokToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HozzáadásToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MódosításToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElemTörléseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegynyitásToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MásolatokTörléseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FigyeltMappákToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HozzáadásToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MódosításToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElemTörléseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegnyitásToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MásolatokTörléseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EgyébToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MentésToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTPHelyMegnyitásaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FájlKüldéseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FelhasználóváltásToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeállításokToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SzinkronizálásIndításaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SúgóToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AProgramMegnyitásaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MentésToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeállításokToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents KilépésToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SúgóToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NévjegyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer3 As Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
