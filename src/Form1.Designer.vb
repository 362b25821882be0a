Option Explicit On

Imports System
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.CatLab = New System.Windows.Forms.Label
        Me.NamLab = New System.Windows.Forms.Label
        Me.NumLab = New System.Windows.Forms.Label
        Me.SDlab = New System.Windows.Forms.Label
        Me.HDlab = New System.Windows.Forms.Label
        Me.CatNam = New System.Windows.Forms.Label
        Me.SDnum = New System.Windows.Forms.Label
        Me.HDnum = New System.Windows.Forms.Label
        Me.CatBox = New System.Windows.Forms.ListBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.IntroBox = New System.Windows.Forms.PictureBox
        Me.copyrt = New System.Windows.Forms.Label
        Me.Logobox = New System.Windows.Forms.PictureBox
        Me.versionLabel = New System.Windows.Forms.Label
        Me.TitleLab = New System.Windows.Forms.Label
        Me.DemoLab = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItemF = New System.Windows.Forms.MenuItem
        Me.MenuItemF1 = New System.Windows.Forms.MenuItem
        Me.MenuItemF1_1 = New System.Windows.Forms.MenuItem
        Me.MenuItemF1_2 = New System.Windows.Forms.MenuItem
        Me.MenuItemF2 = New System.Windows.Forms.MenuItem
        Me.MenuItemF3 = New System.Windows.Forms.MenuItem
        Me.MenuItemF3_1 = New System.Windows.Forms.MenuItem
        Me.MenuItemF3_2 = New System.Windows.Forms.MenuItem
        Me.MenuItemF4 = New System.Windows.Forms.MenuItem
        Me.MenuItemD = New System.Windows.Forms.MenuItem
        Me.MenuItemD1 = New System.Windows.Forms.MenuItem
        Me.MenuItemD2 = New System.Windows.Forms.MenuItem
        Me.MenuItemH = New System.Windows.Forms.MenuItem
        Me.MenuItemH1 = New System.Windows.Forms.MenuItem
        Me.MenuItemH2 = New System.Windows.Forms.MenuItem
        Me.MenuItemH3 = New System.Windows.Forms.MenuItem
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.DateLab = New System.Windows.Forms.Label
        Me.VarLab = New System.Windows.Forms.Label
        Me.ChNamBox = New System.Windows.Forms.CheckedListBox
        Me.ChNam = New System.Windows.Forms.Label
        Me.ChVar = New System.Windows.Forms.Label
        Me.ChVarBox = New System.Windows.Forms.ListBox
        Me.gvarLab = New System.Windows.Forms.Label
        Me.FavLab = New System.Windows.Forms.Label
        Me.FavBox = New System.Windows.Forms.ListBox
        Me.AddBton = New System.Windows.Forms.Button
        Me.ChLupLab = New System.Windows.Forms.Label
        Me.idLab = New System.Windows.Forms.Label
        Me.gmultLab = New System.Windows.Forms.Label
        Me.srchbox = New System.Windows.Forms.TextBox
        Me.srchLab = New System.Windows.Forms.Label
        Me.srchListBox = New System.Windows.Forms.ListBox
        Me.DverLab = New System.Windows.Forms.Label
        Me.FamLogo = New System.Windows.Forms.PictureBox
        Me.SavBtn = New System.Windows.Forms.Button
        Me.ChgBtn = New System.Windows.Forms.Button
        Me.ChSDbox = New System.Windows.Forms.TextBox
        Me.ChHDbox = New System.Windows.Forms.TextBox
        Me.RestBtn = New System.Windows.Forms.Button
        Me.NomLab = New System.Windows.Forms.Label
        Me.RadioChan = New System.Windows.Forms.RadioButton
        Me.RadioShow = New System.Windows.Forms.RadioButton
        Me.ShverLab = New System.Windows.Forms.Label
        Me.NchLab = New System.Windows.Forms.Label
        Me.NshoLab = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'CatLab
        '
        Me.CatLab.Enabled = False
        Me.CatLab.Location = New System.Drawing.Point(56, 64)
        Me.CatLab.Name = "CatLab"
        Me.CatLab.Size = New System.Drawing.Size(56, 16)
        Me.CatLab.TabIndex = 0
        Me.CatLab.Text = "Category"
        Me.CatLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NamLab
        '
        Me.NamLab.Enabled = False
        Me.NamLab.Location = New System.Drawing.Point(160, 64)
        Me.NamLab.Name = "NamLab"
        Me.NamLab.Size = New System.Drawing.Size(120, 16)
        Me.NamLab.TabIndex = 0
        Me.NamLab.Text = "Channel Name/Genus"
        Me.NamLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumLab
        '
        Me.NumLab.Enabled = False
        Me.NumLab.Location = New System.Drawing.Point(441, 88)
        Me.NumLab.Name = "NumLab"
        Me.NumLab.Size = New System.Drawing.Size(108, 14)
        Me.NumLab.TabIndex = 0
        Me.NumLab.Text = "Channel Numbers"
        Me.NumLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SDlab
        '
        Me.SDlab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SDlab.Enabled = False
        Me.SDlab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SDlab.Location = New System.Drawing.Point(444, 104)
        Me.SDlab.Name = "SDlab"
        Me.SDlab.Size = New System.Drawing.Size(40, 30)
        Me.SDlab.TabIndex = 0
        Me.SDlab.Text = "STD Def"
        Me.SDlab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HDlab
        '
        Me.HDlab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HDlab.Enabled = False
        Me.HDlab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HDlab.Location = New System.Drawing.Point(507, 104)
        Me.HDlab.Name = "HDlab"
        Me.HDlab.Size = New System.Drawing.Size(40, 30)
        Me.HDlab.TabIndex = 0
        Me.HDlab.Text = "HI Def"
        Me.HDlab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CatNam
        '
        Me.CatNam.BackColor = System.Drawing.Color.Blue
        Me.CatNam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CatNam.ForeColor = System.Drawing.Color.White
        Me.CatNam.Location = New System.Drawing.Point(24, 32)
        Me.CatNam.Name = "CatNam"
        Me.CatNam.Size = New System.Drawing.Size(120, 32)
        Me.CatNam.TabIndex = 0
        Me.CatNam.Text = "Categories"
        Me.CatNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SDnum
        '
        Me.SDnum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SDnum.Enabled = False
        Me.SDnum.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SDnum.ForeColor = System.Drawing.Color.Black
        Me.SDnum.Location = New System.Drawing.Point(434, 144)
        Me.SDnum.Name = "SDnum"
        Me.SDnum.Size = New System.Drawing.Size(56, 32)
        Me.SDnum.TabIndex = 0
        Me.SDnum.Text = "--"
        Me.SDnum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HDnum
        '
        Me.HDnum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.HDnum.Enabled = False
        Me.HDnum.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HDnum.ForeColor = System.Drawing.Color.Black
        Me.HDnum.Location = New System.Drawing.Point(502, 144)
        Me.HDnum.Name = "HDnum"
        Me.HDnum.Size = New System.Drawing.Size(56, 32)
        Me.HDnum.TabIndex = 0
        Me.HDnum.Text = "--"
        Me.HDnum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CatBox
        '
        Me.CatBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CatBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CatBox.ItemHeight = 15
        Me.CatBox.Items.AddRange(New Object() {"Arts & Entertain", "Family/Kids", "Local", "Movies-Free", "Movies-Premium", "Music", "Network", "News", "Info/Edu", "Pop & Culture", "Shopping", "Sports", "Women/Home", "PPV", "Spanish"})
        Me.CatBox.Location = New System.Drawing.Point(24, 80)
        Me.CatBox.Name = "CatBox"
        Me.CatBox.Size = New System.Drawing.Size(120, 229)
        Me.CatBox.TabIndex = 0
        Me.CatBox.TabStop = False
        Me.CatBox.UseTabStops = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(424, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(144, 120)
        Me.Panel1.TabIndex = 0
        '
        'IntroBox
        '
        Me.IntroBox.Image = CType(resources.GetObject("IntroBox.Image"), System.Drawing.Image)
        Me.IntroBox.Location = New System.Drawing.Point(24, 48)
        Me.IntroBox.Name = "IntroBox"
        Me.IntroBox.Size = New System.Drawing.Size(536, 344)
        Me.IntroBox.TabIndex = 1
        Me.IntroBox.TabStop = False
        '
        'copyrt
        '
        Me.copyrt.Enabled = False
        Me.copyrt.ForeColor = System.Drawing.SystemColors.GrayText
        Me.copyrt.Location = New System.Drawing.Point(448, 408)
        Me.copyrt.Name = "copyrt"
        Me.copyrt.Size = New System.Drawing.Size(112, 16)
        Me.copyrt.TabIndex = 0
        Me.copyrt.Text = "Copyright(c) 2009-12"
        Me.copyrt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Logobox
        '
        Me.Logobox.Enabled = False
        Me.Logobox.Image = CType(resources.GetObject("Logobox.Image"), System.Drawing.Image)
        Me.Logobox.Location = New System.Drawing.Point(416, 424)
        Me.Logobox.Name = "Logobox"
        Me.Logobox.Size = New System.Drawing.Size(168, 64)
        Me.Logobox.TabIndex = 2
        Me.Logobox.TabStop = False
        '
        'versionLabel
        '
        Me.versionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.versionLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.versionLabel.Location = New System.Drawing.Point(120, 4)
        Me.versionLabel.Name = "versionLabel"
        Me.versionLabel.Size = New System.Drawing.Size(120, 16)
        Me.versionLabel.TabIndex = 0
        Me.versionLabel.Text = "Version"
        Me.versionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TitleLab
        '
        Me.TitleLab.Enabled = False
        Me.TitleLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLab.ForeColor = System.Drawing.Color.Teal
        Me.TitleLab.Location = New System.Drawing.Point(0, 0)
        Me.TitleLab.Name = "TitleLab"
        Me.TitleLab.Size = New System.Drawing.Size(112, 24)
        Me.TitleLab.TabIndex = 0
        Me.TitleLab.Text = "Channel 88"
        '
        'DemoLab
        '
        Me.DemoLab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DemoLab.Enabled = False
        Me.DemoLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DemoLab.ForeColor = System.Drawing.Color.Maroon
        Me.DemoLab.Location = New System.Drawing.Point(264, 0)
        Me.DemoLab.Name = "DemoLab"
        Me.DemoLab.Size = New System.Drawing.Size(80, 32)
        Me.DemoLab.TabIndex = 0
        Me.DemoLab.Text = "DEMO"
        Me.DemoLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemF, Me.MenuItemD, Me.MenuItemH})
        '
        'MenuItemF
        '
        Me.MenuItemF.Index = 0
        Me.MenuItemF.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemF1, Me.MenuItemF2, Me.MenuItemF3, Me.MenuItemF4})
        Me.MenuItemF.Text = "File"
        '
        'MenuItemF1
        '
        Me.MenuItemF1.Index = 0
        Me.MenuItemF1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemF1_1, Me.MenuItemF1_2})
        Me.MenuItemF1.Text = "Open..."
        '
        'MenuItemF1_1
        '
        Me.MenuItemF1_1.Index = 0
        Me.MenuItemF1_1.Text = "Main"
        '
        'MenuItemF1_2
        '
        Me.MenuItemF1_2.Index = 1
        Me.MenuItemF1_2.Text = "User"
        '
        'MenuItemF2
        '
        Me.MenuItemF2.Index = 1
        Me.MenuItemF2.Text = "Save As..."
        '
        'MenuItemF3
        '
        Me.MenuItemF3.Index = 2
        Me.MenuItemF3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemF3_1, Me.MenuItemF3_2})
        Me.MenuItemF3.Text = "Print..."
        '
        'MenuItemF3_1
        '
        Me.MenuItemF3_1.Index = 0
        Me.MenuItemF3_1.Text = "Form"
        '
        'MenuItemF3_2
        '
        Me.MenuItemF3_2.Index = 1
        Me.MenuItemF3_2.Text = "Favorites+patches"
        '
        'MenuItemF4
        '
        Me.MenuItemF4.Index = 3
        Me.MenuItemF4.Text = "Print Preview"
        '
        'MenuItemD
        '
        Me.MenuItemD.Index = 1
        Me.MenuItemD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemD1, Me.MenuItemD2})
        Me.MenuItemD.Text = "Database"
        '
        'MenuItemD1
        '
        Me.MenuItemD1.Index = 0
        Me.MenuItemD1.Text = "No. of Channels"
        '
        'MenuItemD2
        '
        Me.MenuItemD2.Index = 1
        Me.MenuItemD2.Text = "No. of Shows"
        '
        'MenuItemH
        '
        Me.MenuItemH.Index = 2
        Me.MenuItemH.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemH1, Me.MenuItemH2, Me.MenuItemH3})
        Me.MenuItemH.Text = "Help"
        '
        'MenuItemH1
        '
        Me.MenuItemH1.Index = 0
        Me.MenuItemH1.Text = "Help Info"
        '
        'MenuItemH2
        '
        Me.MenuItemH2.Index = 1
        Me.MenuItemH2.Text = "License"
        '
        'MenuItemH3
        '
        Me.MenuItemH3.Index = 2
        Me.MenuItemH3.Text = "About Channel 88"
        '
        'DateLab
        '
        Me.DateLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateLab.ForeColor = System.Drawing.Color.Teal
        Me.DateLab.Location = New System.Drawing.Point(416, 0)
        Me.DateLab.Name = "DateLab"
        Me.DateLab.Size = New System.Drawing.Size(160, 16)
        Me.DateLab.TabIndex = 0
        Me.DateLab.Text = "date"
        Me.DateLab.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'VarLab
        '
        Me.VarLab.Enabled = False
        Me.VarLab.Location = New System.Drawing.Point(304, 64)
        Me.VarLab.Name = "VarLab"
        Me.VarLab.Size = New System.Drawing.Size(96, 16)
        Me.VarLab.TabIndex = 0
        Me.VarLab.Text = "Variant"
        Me.VarLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChNamBox
        '
        Me.ChNamBox.AllowDrop = True
        Me.ChNamBox.BackColor = System.Drawing.Color.White
        Me.ChNamBox.Location = New System.Drawing.Point(160, 80)
        Me.ChNamBox.Name = "ChNamBox"
        Me.ChNamBox.Size = New System.Drawing.Size(120, 229)
        Me.ChNamBox.TabIndex = 0
        Me.ChNamBox.TabStop = False
        Me.ChNamBox.UseTabStops = False
        '
        'ChNam
        '
        Me.ChNam.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChNam.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChNam.ForeColor = System.Drawing.Color.Black
        Me.ChNam.Location = New System.Drawing.Point(160, 32)
        Me.ChNam.Name = "ChNam"
        Me.ChNam.Size = New System.Drawing.Size(120, 32)
        Me.ChNam.TabIndex = 0
        Me.ChNam.Text = "Channels"
        Me.ChNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChVar
        '
        Me.ChVar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChVar.ForeColor = System.Drawing.Color.Black
        Me.ChVar.Location = New System.Drawing.Point(288, 32)
        Me.ChVar.Name = "ChVar"
        Me.ChVar.Size = New System.Drawing.Size(120, 32)
        Me.ChVar.TabIndex = 0
        Me.ChVar.Text = "Variant"
        Me.ChVar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChVarBox
        '
        Me.ChVarBox.BackColor = System.Drawing.Color.White
        Me.ChVarBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChVarBox.ItemHeight = 15
        Me.ChVarBox.Location = New System.Drawing.Point(288, 80)
        Me.ChVarBox.Name = "ChVarBox"
        Me.ChVarBox.Size = New System.Drawing.Size(120, 139)
        Me.ChVarBox.TabIndex = 0
        Me.ChVarBox.TabStop = False
        Me.ChVarBox.UseTabStops = False
        '
        'gvarLab
        '
        Me.gvarLab.Enabled = False
        Me.gvarLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gvarLab.Location = New System.Drawing.Point(160, 312)
        Me.gvarLab.Name = "gvarLab"
        Me.gvarLab.Size = New System.Drawing.Size(80, 16)
        Me.gvarLab.TabIndex = 0
        Me.gvarLab.Text = "*has variants"
        Me.gvarLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FavLab
        '
        Me.FavLab.BackColor = System.Drawing.Color.Red
        Me.FavLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FavLab.ForeColor = System.Drawing.Color.White
        Me.FavLab.Location = New System.Drawing.Point(292, 224)
        Me.FavLab.Name = "FavLab"
        Me.FavLab.Size = New System.Drawing.Size(112, 24)
        Me.FavLab.TabIndex = 0
        Me.FavLab.Text = "Favorites"
        Me.FavLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FavBox
        '
        Me.FavBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FavBox.ItemHeight = 15
        Me.FavBox.Location = New System.Drawing.Point(288, 248)
        Me.FavBox.Name = "FavBox"
        Me.FavBox.Size = New System.Drawing.Size(120, 124)
        Me.FavBox.TabIndex = 0
        Me.FavBox.TabStop = False
        Me.FavBox.UseTabStops = False
        '
        'AddBton
        '
        Me.AddBton.Enabled = False
        Me.AddBton.ForeColor = System.Drawing.Color.DarkGray
        Me.AddBton.Location = New System.Drawing.Point(416, 280)
        Me.AddBton.Name = "AddBton"
        Me.AddBton.Size = New System.Drawing.Size(56, 24)
        Me.AddBton.TabIndex = 0
        Me.AddBton.TabStop = False
        Me.AddBton.Text = "ADD"
        '
        'ChLupLab
        '
        Me.ChLupLab.Enabled = False
        Me.ChLupLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChLupLab.ForeColor = System.Drawing.Color.Gray
        Me.ChLupLab.Location = New System.Drawing.Point(448, 48)
        Me.ChLupLab.Name = "ChLupLab"
        Me.ChLupLab.Size = New System.Drawing.Size(96, 16)
        Me.ChLupLab.TabIndex = 0
        Me.ChLupLab.Text = "Channel Lineup"
        Me.ChLupLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idLab
        '
        Me.idLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.idLab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.idLab.Location = New System.Drawing.Point(416, 24)
        Me.idLab.Name = "idLab"
        Me.idLab.Size = New System.Drawing.Size(160, 24)
        Me.idLab.TabIndex = 0
        Me.idLab.Text = "Channel 88"
        Me.idLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gmultLab
        '
        Me.gmultLab.Enabled = False
        Me.gmultLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gmultLab.Location = New System.Drawing.Point(160, 328)
        Me.gmultLab.Name = "gmultLab"
        Me.gmultLab.Size = New System.Drawing.Size(120, 16)
        Me.gmultLab.TabIndex = 0
        Me.gmultLab.Text = "+in multiple categories"
        Me.gmultLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'srchbox
        '
        Me.srchbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.srchbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.srchbox.ForeColor = System.Drawing.Color.White
        Me.srchbox.Location = New System.Drawing.Point(72, 336)
        Me.srchbox.Name = "srchbox"
        Me.srchbox.Size = New System.Drawing.Size(40, 22)
        Me.srchbox.TabIndex = 0
        Me.srchbox.TabStop = False
        Me.srchbox.Text = ""
        '
        'srchLab
        '
        Me.srchLab.Enabled = False
        Me.srchLab.Location = New System.Drawing.Point(56, 358)
        Me.srchLab.Name = "srchLab"
        Me.srchLab.Size = New System.Drawing.Size(72, 16)
        Me.srchLab.TabIndex = 0
        Me.srchLab.Text = "SEARCH"
        Me.srchLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'srchListBox
        '
        Me.srchListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.srchListBox.ItemHeight = 15
        Me.srchListBox.Location = New System.Drawing.Point(160, 344)
        Me.srchListBox.Name = "srchListBox"
        Me.srchListBox.Size = New System.Drawing.Size(120, 139)
        Me.srchListBox.TabIndex = 0
        Me.srchListBox.TabStop = False
        Me.srchListBox.UseTabStops = False
        Me.srchListBox.Visible = False
        '
        'DverLab
        '
        Me.DverLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DverLab.ForeColor = System.Drawing.Color.DarkGray
        Me.DverLab.Location = New System.Drawing.Point(0, 456)
        Me.DverLab.Name = "DverLab"
        Me.DverLab.Size = New System.Drawing.Size(80, 29)
        Me.DverLab.TabIndex = 0
        Me.DverLab.Text = "Chan Data Ver"
        '
        'FamLogo
        '
        Me.FamLogo.Image = CType(resources.GetObject("FamLogo.Image"), System.Drawing.Image)
        Me.FamLogo.Location = New System.Drawing.Point(504, 320)
        Me.FamLogo.Name = "FamLogo"
        Me.FamLogo.Size = New System.Drawing.Size(80, 80)
        Me.FamLogo.TabIndex = 3
        Me.FamLogo.TabStop = False
        '
        'SavBtn
        '
        Me.SavBtn.Enabled = False
        Me.SavBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SavBtn.ForeColor = System.Drawing.Color.LightGray
        Me.SavBtn.Location = New System.Drawing.Point(488, 280)
        Me.SavBtn.Name = "SavBtn"
        Me.SavBtn.Size = New System.Drawing.Size(48, 24)
        Me.SavBtn.TabIndex = 0
        Me.SavBtn.TabStop = False
        Me.SavBtn.Text = "SAVE"
        '
        'ChgBtn
        '
        Me.ChgBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChgBtn.Enabled = False
        Me.ChgBtn.ForeColor = System.Drawing.Color.Black
        Me.ChgBtn.Location = New System.Drawing.Point(470, 208)
        Me.ChgBtn.Name = "ChgBtn"
        Me.ChgBtn.Size = New System.Drawing.Size(54, 20)
        Me.ChgBtn.TabIndex = 0
        Me.ChgBtn.TabStop = False
        Me.ChgBtn.Text = "Change"
        '
        'ChSDbox
        '
        Me.ChSDbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChSDbox.Location = New System.Drawing.Point(416, 184)
        Me.ChSDbox.Name = "ChSDbox"
        Me.ChSDbox.Size = New System.Drawing.Size(48, 26)
        Me.ChSDbox.TabIndex = 1
        Me.ChSDbox.Text = ""
        Me.ChSDbox.Visible = False
        Me.ChSDbox.WordWrap = False
        '
        'ChHDbox
        '
        Me.ChHDbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChHDbox.Location = New System.Drawing.Point(528, 184)
        Me.ChHDbox.Name = "ChHDbox"
        Me.ChHDbox.Size = New System.Drawing.Size(48, 26)
        Me.ChHDbox.TabIndex = 2
        Me.ChHDbox.Text = ""
        Me.ChHDbox.Visible = False
        Me.ChHDbox.WordWrap = False
        '
        'RestBtn
        '
        Me.RestBtn.Enabled = False
        Me.RestBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RestBtn.Location = New System.Drawing.Point(469, 232)
        Me.RestBtn.Name = "RestBtn"
        Me.RestBtn.Size = New System.Drawing.Size(57, 16)
        Me.RestBtn.TabIndex = 0
        Me.RestBtn.TabStop = False
        Me.RestBtn.Text = "Restore All"
        '
        'NomLab
        '
        Me.NomLab.BackColor = System.Drawing.Color.Red
        Me.NomLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomLab.ForeColor = System.Drawing.Color.White
        Me.NomLab.Location = New System.Drawing.Point(24, 320)
        Me.NomLab.Name = "NomLab"
        Me.NomLab.Size = New System.Drawing.Size(128, 16)
        Me.NomLab.TabIndex = 0
        Me.NomLab.Text = "NO match found"
        Me.NomLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.NomLab.Visible = False
        '
        'RadioChan
        '
        Me.RadioChan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RadioChan.Checked = True
        Me.RadioChan.Location = New System.Drawing.Point(56, 392)
        Me.RadioChan.Name = "RadioChan"
        Me.RadioChan.Size = New System.Drawing.Size(80, 16)
        Me.RadioChan.TabIndex = 0
        Me.RadioChan.TabStop = True
        Me.RadioChan.Text = "Channels"
        '
        'RadioShow
        '
        Me.RadioShow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RadioShow.Location = New System.Drawing.Point(56, 408)
        Me.RadioShow.Name = "RadioShow"
        Me.RadioShow.Size = New System.Drawing.Size(80, 16)
        Me.RadioShow.TabIndex = 0
        Me.RadioShow.Text = "Shows"
        '
        'ShverLab
        '
        Me.ShverLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShverLab.ForeColor = System.Drawing.Color.DarkGray
        Me.ShverLab.Location = New System.Drawing.Point(280, 456)
        Me.ShverLab.Name = "ShverLab"
        Me.ShverLab.Size = New System.Drawing.Size(72, 29)
        Me.ShverLab.TabIndex = 0
        Me.ShverLab.Text = "Show Ver"
        '
        'NchLab
        '
        Me.NchLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NchLab.ForeColor = System.Drawing.Color.DarkGray
        Me.NchLab.Location = New System.Drawing.Point(82, 456)
        Me.NchLab.Name = "NchLab"
        Me.NchLab.Size = New System.Drawing.Size(78, 29)
        Me.NchLab.TabIndex = 0
        Me.NchLab.Text = "No. Channels"
        '
        'NshoLab
        '
        Me.NshoLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NshoLab.ForeColor = System.Drawing.Color.DarkGray
        Me.NshoLab.Location = New System.Drawing.Point(352, 456)
        Me.NshoLab.Name = "NshoLab"
        Me.NshoLab.Size = New System.Drawing.Size(64, 29)
        Me.NshoLab.TabIndex = 0
        Me.NshoLab.Text = "No. shows"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 484)
        Me.Controls.Add(Me.NshoLab)
        Me.Controls.Add(Me.NchLab)
        Me.Controls.Add(Me.ShverLab)
        Me.Controls.Add(Me.RadioShow)
        Me.Controls.Add(Me.RadioChan)
        Me.Controls.Add(Me.NomLab)
        Me.Controls.Add(Me.RestBtn)
        Me.Controls.Add(Me.ChHDbox)
        Me.Controls.Add(Me.ChSDbox)
        Me.Controls.Add(Me.ChgBtn)
        Me.Controls.Add(Me.SavBtn)
        Me.Controls.Add(Me.FamLogo)
        Me.Controls.Add(Me.DverLab)
        Me.Controls.Add(Me.srchListBox)
        Me.Controls.Add(Me.srchLab)
        Me.Controls.Add(Me.srchbox)
        Me.Controls.Add(Me.gmultLab)
        Me.Controls.Add(Me.idLab)
        Me.Controls.Add(Me.ChLupLab)
        Me.Controls.Add(Me.AddBton)
        Me.Controls.Add(Me.FavBox)
        Me.Controls.Add(Me.FavLab)
        Me.Controls.Add(Me.gvarLab)
        Me.Controls.Add(Me.ChVarBox)
        Me.Controls.Add(Me.ChVar)
        Me.Controls.Add(Me.ChNam)
        Me.Controls.Add(Me.ChNamBox)
        Me.Controls.Add(Me.VarLab)
        Me.Controls.Add(Me.DateLab)
        Me.Controls.Add(Me.DemoLab)
        Me.Controls.Add(Me.TitleLab)
        Me.Controls.Add(Me.versionLabel)
        Me.Controls.Add(Me.Logobox)
        Me.Controls.Add(Me.copyrt)
        Me.Controls.Add(Me.CatBox)
        Me.Controls.Add(Me.HDnum)
        Me.Controls.Add(Me.SDnum)
        Me.Controls.Add(Me.CatNam)
        Me.Controls.Add(Me.HDlab)
        Me.Controls.Add(Me.SDlab)
        Me.Controls.Add(Me.NumLab)
        Me.Controls.Add(Me.NamLab)
        Me.Controls.Add(Me.CatLab)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.IntroBox)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "Channel 88"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
