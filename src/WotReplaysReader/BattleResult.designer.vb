Namespace WotReplaysReader
Partial Class BattleResult
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BattleResult))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Sorting = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Player = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.platoon1pic = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Vehicle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Damage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Xp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Frags = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stats = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.eff1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEST1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.platoon1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Sorting2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Player2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.platoon2pic = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Vehicle2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Damage2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Xp2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Frags2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stats2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.eff2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEST2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.platoon2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureTank = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LabelЗапросСтаты1 = New System.Windows.Forms.Label()
        Me.Stata_1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.WIN_1 = New System.Windows.Forms.Label()
        Me.WN_1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.РЭ_1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.WG_1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BTTL_1 = New System.Windows.Forms.Label()
        Me.TimerЗагрузкиСтатистики = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TimerПоказатьСтатку = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.LabelHP1 = New System.Windows.Forms.Label()
        Me.LabelHP2 = New System.Windows.Forms.Label()
        Me.LabelTypes2 = New System.Windows.Forms.Label()
        Me.LabelTypes1 = New System.Windows.Forms.Label()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker5 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker6 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker7 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker8 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker9 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker10 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker11 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker12 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker13 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker14 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker15 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker16 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker17 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker18 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker19 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker20 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker21 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker22 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker23 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker24 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker25 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker26 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker27 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker28 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker29 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker30 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker31 = New System.ComponentModel.BackgroundWorker()
        Me.BW_0 = New System.ComponentModel.BackgroundWorker()
        Me.BW_1 = New System.ComponentModel.BackgroundWorker()
        Me.BW_2 = New System.ComponentModel.BackgroundWorker()
        Me.BW_3 = New System.ComponentModel.BackgroundWorker()
        Me.BW_4 = New System.ComponentModel.BackgroundWorker()
        Me.BW_5 = New System.ComponentModel.BackgroundWorker()
        Me.BW_6 = New System.ComponentModel.BackgroundWorker()
        Me.BW_7 = New System.ComponentModel.BackgroundWorker()
        Me.BW_8 = New System.ComponentModel.BackgroundWorker()
        Me.BW_9 = New System.ComponentModel.BackgroundWorker()
        Me.BW_10 = New System.ComponentModel.BackgroundWorker()
        Me.BW_11 = New System.ComponentModel.BackgroundWorker()
        Me.BW_12 = New System.ComponentModel.BackgroundWorker()
        Me.BW_13 = New System.ComponentModel.BackgroundWorker()
        Me.BW_14 = New System.ComponentModel.BackgroundWorker()
        Me.BW_15 = New System.ComponentModel.BackgroundWorker()
        Me.BW_16 = New System.ComponentModel.BackgroundWorker()
        Me.BW_17 = New System.ComponentModel.BackgroundWorker()
        Me.BW_18 = New System.ComponentModel.BackgroundWorker()
        Me.BW_19 = New System.ComponentModel.BackgroundWorker()
        Me.BW_20 = New System.ComponentModel.BackgroundWorker()
        Me.BW_21 = New System.ComponentModel.BackgroundWorker()
        Me.BW_22 = New System.ComponentModel.BackgroundWorker()
        Me.BW_23 = New System.ComponentModel.BackgroundWorker()
        Me.BW_24 = New System.ComponentModel.BackgroundWorker()
        Me.BW_25 = New System.ComponentModel.BackgroundWorker()
        Me.BW_26 = New System.ComponentModel.BackgroundWorker()
        Me.BW_27 = New System.ComponentModel.BackgroundWorker()
        Me.BW_28 = New System.ComponentModel.BackgroundWorker()
        Me.BW_xx = New System.ComponentModel.BackgroundWorker()
        Me.TimerЗагрузкиСтатистики_версия2 = New System.Windows.Forms.Timer(Me.components)
        Me.BW_АвторРеплея = New System.ComponentModel.BackgroundWorker()
        Me.BW_взводный1 = New System.ComponentModel.BackgroundWorker()
        Me.BW_взводный2 = New System.ComponentModel.BackgroundWorker()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Stata_1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sorting, Me.Player, Me.platoon1pic, Me.Vehicle, Me.Damage, Me.Xp, Me.ID, Me.Frags, Me.stats, Me.eff1, Me.TEST1, Me.platoon1})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(12, 35)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(573, 353)
        Me.DataGridView1.TabIndex = 0
        '
        'Sorting
        '
        Me.Sorting.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Sorting.HeaderText = "Sorting"
        Me.Sorting.Name = "Sorting"
        Me.Sorting.ReadOnly = True
        Me.Sorting.Width = 5
        '
        'Player
        '
        Me.Player.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Player.HeaderText = "Боец"
        Me.Player.Name = "Player"
        Me.Player.ReadOnly = True
        Me.Player.Width = 57
        '
        'platoon1pic
        '
        Me.platoon1pic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.platoon1pic.HeaderText = ""
        Me.platoon1pic.Name = "platoon1pic"
        Me.platoon1pic.Width = 5
        '
        'Vehicle
        '
        Me.Vehicle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Vehicle.HeaderText = "Машина"
        Me.Vehicle.Name = "Vehicle"
        Me.Vehicle.ReadOnly = True
        '
        'Damage
        '
        Me.Damage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Damage.HeaderText = "Урон"
        Me.Damage.MinimumWidth = 50
        Me.Damage.Name = "Damage"
        Me.Damage.ReadOnly = True
        Me.Damage.Width = 58
        '
        'Xp
        '
        Me.Xp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Xp.DefaultCellStyle = DataGridViewCellStyle1
        Me.Xp.HeaderText = "Опыт"
        Me.Xp.MinimumWidth = 50
        Me.Xp.Name = "Xp"
        Me.Xp.ReadOnly = True
        Me.Xp.Width = 59
        '
        'ID
        '
        Me.ID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ID.HeaderText = "ID в бою"
        Me.ID.MinimumWidth = 50
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'Frags
        '
        Me.Frags.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Frags.DefaultCellStyle = DataGridViewCellStyle2
        Me.Frags.FillWeight = 15.0!
        Me.Frags.HeaderText = "Фраги"
        Me.Frags.MinimumWidth = 50
        Me.Frags.Name = "Frags"
        Me.Frags.ReadOnly = True
        Me.Frags.Width = 66
        '
        'stats
        '
        Me.stats.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.stats.HeaderText = "Х"
        Me.stats.MinimumWidth = 20
        Me.stats.Name = "stats"
        Me.stats.ReadOnly = True
        Me.stats.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.stats.Width = 20
        '
        'eff1
        '
        Me.eff1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.eff1.HeaderText = "eff"
        Me.eff1.MinimumWidth = 20
        Me.eff1.Name = "eff1"
        Me.eff1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.eff1.Width = 20
        '
        'TEST1
        '
        Me.TEST1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TEST1.HeaderText = "TEST1"
        Me.TEST1.Name = "TEST1"
        Me.TEST1.Width = 66
        '
        'platoon1
        '
        Me.platoon1.HeaderText = "platoon1"
        Me.platoon1.Name = "platoon1"
        Me.platoon1.Visible = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sorting2, Me.Player2, Me.platoon2pic, Me.Vehicle2, Me.Damage2, Me.Xp2, Me.ID2, Me.Frags2, Me.stats2, Me.eff2, Me.TEST2, Me.platoon2})
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.Location = New System.Drawing.Point(591, 35)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(573, 353)
        Me.DataGridView2.TabIndex = 1
        '
        'Sorting2
        '
        Me.Sorting2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Sorting2.HeaderText = "Sorting"
        Me.Sorting2.Name = "Sorting2"
        Me.Sorting2.ReadOnly = True
        Me.Sorting2.Width = 5
        '
        'Player2
        '
        Me.Player2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Player2.HeaderText = "Боец"
        Me.Player2.Name = "Player2"
        Me.Player2.ReadOnly = True
        Me.Player2.Width = 57
        '
        'platoon2pic
        '
        Me.platoon2pic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.platoon2pic.HeaderText = ""
        Me.platoon2pic.Name = "platoon2pic"
        Me.platoon2pic.Width = 5
        '
        'Vehicle2
        '
        Me.Vehicle2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Vehicle2.HeaderText = "Машина"
        Me.Vehicle2.Name = "Vehicle2"
        Me.Vehicle2.ReadOnly = True
        '
        'Damage2
        '
        Me.Damage2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Damage2.HeaderText = "Урон"
        Me.Damage2.MinimumWidth = 50
        Me.Damage2.Name = "Damage2"
        Me.Damage2.ReadOnly = True
        Me.Damage2.Width = 58
        '
        'Xp2
        '
        Me.Xp2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Xp2.HeaderText = "Опыт"
        Me.Xp2.MinimumWidth = 50
        Me.Xp2.Name = "Xp2"
        Me.Xp2.ReadOnly = True
        Me.Xp2.Width = 59
        '
        'ID2
        '
        Me.ID2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ID2.HeaderText = "ID в бою"
        Me.ID2.MinimumWidth = 50
        Me.ID2.Name = "ID2"
        Me.ID2.ReadOnly = True
        Me.ID2.Visible = False
        '
        'Frags2
        '
        Me.Frags2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Frags2.FillWeight = 15.0!
        Me.Frags2.HeaderText = "Фраги"
        Me.Frags2.MinimumWidth = 50
        Me.Frags2.Name = "Frags2"
        Me.Frags2.ReadOnly = True
        Me.Frags2.Width = 66
        '
        'stats2
        '
        Me.stats2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.stats2.HeaderText = "Х"
        Me.stats2.MinimumWidth = 20
        Me.stats2.Name = "stats2"
        Me.stats2.ReadOnly = True
        Me.stats2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.stats2.Width = 20
        '
        'eff2
        '
        Me.eff2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.eff2.HeaderText = "eff"
        Me.eff2.MinimumWidth = 20
        Me.eff2.Name = "eff2"
        Me.eff2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.eff2.Width = 20
        '
        'TEST2
        '
        Me.TEST2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TEST2.HeaderText = "TEST2"
        Me.TEST2.Name = "TEST2"
        Me.TEST2.Width = 66
        '
        'platoon2
        '
        Me.platoon2.HeaderText = "platoon2"
        Me.platoon2.Name = "platoon2"
        Me.platoon2.Visible = False
        '
        'PictureTank
        '
        Me.PictureTank.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureTank.Location = New System.Drawing.Point(502, 425)
        Me.PictureTank.Name = "PictureTank"
        Me.PictureTank.Size = New System.Drawing.Size(160, 100)
        Me.PictureTank.TabIndex = 5
        Me.PictureTank.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Союзники"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(1066, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Противники"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(696, 404)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(108, 404)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Label3"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(481, 405)
        Me.LinkLabel1.MinimumSize = New System.Drawing.Size(200, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(200, 13)
        Me.LinkLabel1.TabIndex = 11
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelЗапросСтаты1
        '
        Me.LabelЗапросСтаты1.AutoSize = True
        Me.LabelЗапросСтаты1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelЗапросСтаты1.Location = New System.Drawing.Point(477, 566)
        Me.LabelЗапросСтаты1.Name = "LabelЗапросСтаты1"
        Me.LabelЗапросСтаты1.Size = New System.Drawing.Size(217, 14)
        Me.LabelЗапросСтаты1.TabIndex = 31
        Me.LabelЗапросСтаты1.Text = ".............................."
        Me.LabelЗапросСтаты1.Visible = False
        '
        'Stata_1
        '
        Me.Stata_1.Controls.Add(Me.Label9)
        Me.Stata_1.Controls.Add(Me.WIN_1)
        Me.Stata_1.Controls.Add(Me.WN_1)
        Me.Stata_1.Controls.Add(Me.Label10)
        Me.Stata_1.Controls.Add(Me.РЭ_1)
        Me.Stata_1.Controls.Add(Me.Label7)
        Me.Stata_1.Controls.Add(Me.WG_1)
        Me.Stata_1.Controls.Add(Me.Label5)
        Me.Stata_1.Controls.Add(Me.BTTL_1)
        Me.Stata_1.Location = New System.Drawing.Point(469, 534)
        Me.Stata_1.Name = "Stata_1"
        Me.Stata_1.Size = New System.Drawing.Size(227, 56)
        Me.Stata_1.TabIndex = 30
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(103, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 14)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Побед"
        '
        'WIN_1
        '
        Me.WIN_1.AutoSize = True
        Me.WIN_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WIN_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WIN_1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WIN_1.Location = New System.Drawing.Point(145, 3)
        Me.WIN_1.Name = "WIN_1"
        Me.WIN_1.Size = New System.Drawing.Size(30, 13)
        Me.WIN_1.TabIndex = 24
        Me.WIN_1.Text = "47%"
        '
        'WN_1
        '
        Me.WN_1.AutoSize = True
        Me.WN_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WN_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WN_1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WN_1.Location = New System.Drawing.Point(140, 18)
        Me.WN_1.Name = "WN_1"
        Me.WN_1.Size = New System.Drawing.Size(35, 13)
        Me.WN_1.TabIndex = 22
        Me.WN_1.Text = "2222"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(113, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 14)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "WN8"
        '
        'РЭ_1
        '
        Me.РЭ_1.AutoSize = True
        Me.РЭ_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.РЭ_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.РЭ_1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.РЭ_1.Location = New System.Drawing.Point(61, 18)
        Me.РЭ_1.Name = "РЭ_1"
        Me.РЭ_1.Size = New System.Drawing.Size(35, 13)
        Me.РЭ_1.TabIndex = 20
        Me.РЭ_1.Text = "2222"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(41, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 14)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "РЭ"
        '
        'WG_1
        '
        Me.WG_1.AutoSize = True
        Me.WG_1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WG_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WG_1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WG_1.Location = New System.Drawing.Point(61, 3)
        Me.WG_1.Name = "WG_1"
        Me.WG_1.Size = New System.Drawing.Size(35, 13)
        Me.WG_1.TabIndex = 18
        Me.WG_1.Text = "5555"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(41, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 14)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "WG"
        '
        'BTTL_1
        '
        Me.BTTL_1.AutoSize = True
        Me.BTTL_1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BTTL_1.Location = New System.Drawing.Point(1, 32)
        Me.BTTL_1.MinimumSize = New System.Drawing.Size(220, 0)
        Me.BTTL_1.Name = "BTTL_1"
        Me.BTTL_1.Size = New System.Drawing.Size(220, 14)
        Me.BTTL_1.TabIndex = 25
        Me.BTTL_1.Text = "26549 боёв на 2016-02-15"
        Me.BTTL_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TimerЗагрузкиСтатистики
        '
        Me.TimerЗагрузкиСтатистики.Interval = 10
        '
        'LabelHP1
        '
        Me.LabelHP1.AutoSize = True
        Me.LabelHP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelHP1.Location = New System.Drawing.Point(476, 9)
        Me.LabelHP1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LabelHP1.Name = "LabelHP1"
        Me.LabelHP1.Size = New System.Drawing.Size(100, 16)
        Me.LabelHP1.TabIndex = 32
        Me.LabelHP1.Text = "все хп"
        Me.LabelHP1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelHP2
        '
        Me.LabelHP2.AutoSize = True
        Me.LabelHP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelHP2.Location = New System.Drawing.Point(599, 9)
        Me.LabelHP2.Name = "LabelHP2"
        Me.LabelHP2.Size = New System.Drawing.Size(54, 16)
        Me.LabelHP2.TabIndex = 33
        Me.LabelHP2.Text = "все хп"
        '
        'LabelTypes2
        '
        Me.LabelTypes2.AutoSize = True
        Me.LabelTypes2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelTypes2.Location = New System.Drawing.Point(591, 12)
        Me.LabelTypes2.MinimumSize = New System.Drawing.Size(550, 0)
        Me.LabelTypes2.Name = "LabelTypes2"
        Me.LabelTypes2.Size = New System.Drawing.Size(550, 13)
        Me.LabelTypes2.TabIndex = 35
        Me.LabelTypes2.Text = "Противники"
        Me.LabelTypes2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelTypes1
        '
        Me.LabelTypes1.AutoSize = True
        Me.LabelTypes1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelTypes1.Location = New System.Drawing.Point(12, 10)
        Me.LabelTypes1.MinimumSize = New System.Drawing.Size(573, 0)
        Me.LabelTypes1.Name = "LabelTypes1"
        Me.LabelTypes1.Size = New System.Drawing.Size(573, 13)
        Me.LabelTypes1.TabIndex = 34
        Me.LabelTypes1.Text = "Союзники"
        Me.LabelTypes1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TimerЗагрузкиСтатистики_версия2
        '
        Me.TimerЗагрузкиСтатистики_версия2.Interval = 70
        '
        'BattleResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1175, 595)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelHP2)
        Me.Controls.Add(Me.LabelHP1)
        Me.Controls.Add(Me.LabelЗапросСтаты1)
        Me.Controls.Add(Me.Stata_1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureTank)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.LabelTypes2)
        Me.Controls.Add(Me.LabelTypes1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BattleResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Результаты боя"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Stata_1.ResumeLayout(False)
        Me.Stata_1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
