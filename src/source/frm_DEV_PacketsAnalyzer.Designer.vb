Namespace source
Partial Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.DGV = New System.Windows.Forms.DataGridView()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Num_ТипПакета = New System.Windows.Forms.NumericUpDown()
		Me.Num_ДлинаПакета = New System.Windows.Forms.NumericUpDown()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label_текущийПакет = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.ComboBox_Len = New System.Windows.Forms.ComboBox()
		Me.Label_AboutPackets = New System.Windows.Forms.Label()
		Me.ComboBox_Type = New System.Windows.Forms.ComboBox()
		Me.Button_AddBattleID = New System.Windows.Forms.Button()
		Me.Button_ClearBattleID = New System.Windows.Forms.Button()
		Me.TextBox_BattleID = New System.Windows.Forms.TextBox()
		Me.RadioButton_NotThisID = New System.Windows.Forms.RadioButton()
		Me.RadioButton_OnlyThisID = New System.Windows.Forms.RadioButton()
		Me.Button_LenZero = New System.Windows.Forms.Button()
		Me.Button_TypeZero = New System.Windows.Forms.Button()
		Me.Button_LenCopy = New System.Windows.Forms.Button()
		Me.Button_TypeCopy = New System.Windows.Forms.Button()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Button_beginAgain = New System.Windows.Forms.Button()
		Me.Button_InterpretPackage = New System.Windows.Forms.Button()
		Me.Button_LoadNext = New System.Windows.Forms.Button()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.CheckBox_ShowCharsForm = New System.Windows.Forms.CheckBox()
		Me.Button_InterpretBlanckAsDouble = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsSingle = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsInt64 = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsInt32 = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsInt16 = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsByte = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsChar = New System.Windows.Forms.Button()
		Me.Button_InterpretBlanckAsNothing = New System.Windows.Forms.Button()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.Button_InterpretOneBlanckAsDouble = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsSingle = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsInt64 = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsInt32 = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsInt16 = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsByte = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsChar = New System.Windows.Forms.Button()
		Me.Button_InterpretOneBlanckAsNothing = New System.Windows.Forms.Button()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.CheckBox_OnlyBig = New System.Windows.Forms.CheckBox()
		Me.Button_LoadBefore = New System.Windows.Forms.Button()
		Me.Button_FirstKill = New System.Windows.Forms.Button()
		Me.Button_ViewMap = New System.Windows.Forms.Button()
		Me.PictureBox_PacketsMap = New System.Windows.Forms.PictureBox()
		Me.Timer_MapPainter = New System.Windows.Forms.Timer(Me.components)
		Me.BW_MapPainter = New System.ComponentModel.BackgroundWorker()
		Me.Button_АвтоРазмер = New System.Windows.Forms.Button()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.CheckBox1 = New System.Windows.Forms.CheckBox()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.DataGridView1 = New System.Windows.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
		Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Num_ТипПакета, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Num_ДлинаПакета, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		CType(Me.PictureBox_PacketsMap, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel3.SuspendLayout()
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'DGV
		'
		Me.DGV.AllowUserToAddRows = False
		Me.DGV.AllowUserToDeleteRows = False
		Me.DGV.AllowUserToResizeColumns = False
		Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DGV.Location = New System.Drawing.Point(0, 0)
		Me.DGV.Name = "DGV"
		Me.DGV.Size = New System.Drawing.Size(459, 825)
		Me.DGV.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(19, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(26, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Тип"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Num_ТипПакета
		'
		Me.Num_ТипПакета.Location = New System.Drawing.Point(48, 61)
		Me.Num_ТипПакета.Name = "Num_ТипПакета"
		Me.Num_ТипПакета.Size = New System.Drawing.Size(49, 20)
		Me.Num_ТипПакета.TabIndex = 2
		Me.Num_ТипПакета.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.Num_ТипПакета.Visible = False
		'
		'Num_ДлинаПакета
		'
		Me.Num_ДлинаПакета.Location = New System.Drawing.Point(48, 87)
		Me.Num_ДлинаПакета.Name = "Num_ДлинаПакета"
		Me.Num_ДлинаПакета.Size = New System.Drawing.Size(49, 20)
		Me.Num_ДлинаПакета.TabIndex = 4
		Me.Num_ДлинаПакета.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.Num_ДлинаПакета.Visible = False
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(5, 47)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(40, 13)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Длина"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label_текущийПакет
		'
		Me.Label_текущийПакет.AutoSize = True
		Me.Label_текущийПакет.Location = New System.Drawing.Point(6, 22)
		Me.Label_текущийПакет.Name = "Label_текущийПакет"
		Me.Label_текущийПакет.Size = New System.Drawing.Size(156, 13)
		Me.Label_текущийПакет.TabIndex = 5
		Me.Label_текущийПакет.Text = "Номер загруженного пакета:"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.ComboBox_Len)
		Me.GroupBox1.Controls.Add(Me.Label_AboutPackets)
		Me.GroupBox1.Controls.Add(Me.ComboBox_Type)
		Me.GroupBox1.Controls.Add(Me.Button_AddBattleID)
		Me.GroupBox1.Controls.Add(Me.Button_ClearBattleID)
		Me.GroupBox1.Controls.Add(Me.TextBox_BattleID)
		Me.GroupBox1.Controls.Add(Me.RadioButton_NotThisID)
		Me.GroupBox1.Controls.Add(Me.RadioButton_OnlyThisID)
		Me.GroupBox1.Controls.Add(Me.Button_LenZero)
		Me.GroupBox1.Controls.Add(Me.Button_TypeZero)
		Me.GroupBox1.Controls.Add(Me.Button_LenCopy)
		Me.GroupBox1.Controls.Add(Me.Button_TypeCopy)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Location = New System.Drawing.Point(3, 281)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(168, 162)
		Me.GroupBox1.TabIndex = 6
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Фильтр пакетов"
		'
		'ComboBox_Len
		'
		Me.ComboBox_Len.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_Len.FormattingEnabled = True
		Me.ComboBox_Len.Location = New System.Drawing.Point(48, 45)
		Me.ComboBox_Len.Name = "ComboBox_Len"
		Me.ComboBox_Len.Size = New System.Drawing.Size(49, 21)
		Me.ComboBox_Len.TabIndex = 12
		'
		'Label_AboutPackets
		'
		Me.Label_AboutPackets.AutoSize = True
		Me.Label_AboutPackets.Location = New System.Drawing.Point(6, 73)
		Me.Label_AboutPackets.Name = "Label_AboutPackets"
		Me.Label_AboutPackets.Size = New System.Drawing.Size(118, 13)
		Me.Label_AboutPackets.TabIndex = 34
		Me.Label_AboutPackets.Text = "Всего таких пакетов: "
		'
		'ComboBox_Type
		'
		Me.ComboBox_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_Type.FormattingEnabled = True
		Me.ComboBox_Type.Location = New System.Drawing.Point(48, 18)
		Me.ComboBox_Type.Name = "ComboBox_Type"
		Me.ComboBox_Type.Size = New System.Drawing.Size(49, 21)
		Me.ComboBox_Type.TabIndex = 11
		'
		'Button_AddBattleID
		'
		Me.Button_AddBattleID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Button_AddBattleID.Location = New System.Drawing.Point(8, 131)
		Me.Button_AddBattleID.Name = "Button_AddBattleID"
		Me.Button_AddBattleID.Size = New System.Drawing.Size(23, 22)
		Me.Button_AddBattleID.TabIndex = 33
		Me.Button_AddBattleID.Text = "+"
		Me.Button_AddBattleID.UseVisualStyleBackColor = True
		'
		'Button_ClearBattleID
		'
		Me.Button_ClearBattleID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Button_ClearBattleID.Location = New System.Drawing.Point(132, 131)
		Me.Button_ClearBattleID.Name = "Button_ClearBattleID"
		Me.Button_ClearBattleID.Size = New System.Drawing.Size(23, 22)
		Me.Button_ClearBattleID.TabIndex = 32
		Me.Button_ClearBattleID.Text = "X"
		Me.Button_ClearBattleID.UseVisualStyleBackColor = True
		'
		'TextBox_BattleID
		'
		Me.TextBox_BattleID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.TextBox_BattleID.Location = New System.Drawing.Point(32, 132)
		Me.TextBox_BattleID.Name = "TextBox_BattleID"
		Me.TextBox_BattleID.Size = New System.Drawing.Size(100, 20)
		Me.TextBox_BattleID.TabIndex = 30
		Me.TextBox_BattleID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RadioButton_NotThisID
		'
		Me.RadioButton_NotThisID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.RadioButton_NotThisID.AutoSize = True
		Me.RadioButton_NotThisID.Location = New System.Drawing.Point(11, 112)
		Me.RadioButton_NotThisID.Name = "RadioButton_NotThisID"
		Me.RadioButton_NotThisID.Size = New System.Drawing.Size(146, 17)
		Me.RadioButton_NotThisID.TabIndex = 29
		Me.RadioButton_NotThisID.Text = "Исключить этот battleID"
		Me.RadioButton_NotThisID.UseVisualStyleBackColor = True
		'
		'RadioButton_OnlyThisID
		'
		Me.RadioButton_OnlyThisID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.RadioButton_OnlyThisID.AutoSize = True
		Me.RadioButton_OnlyThisID.Checked = True
		Me.RadioButton_OnlyThisID.Location = New System.Drawing.Point(11, 94)
		Me.RadioButton_OnlyThisID.Name = "RadioButton_OnlyThisID"
		Me.RadioButton_OnlyThisID.Size = New System.Drawing.Size(152, 17)
		Me.RadioButton_OnlyThisID.TabIndex = 28
		Me.RadioButton_OnlyThisID.TabStop = True
		Me.RadioButton_OnlyThisID.Text = "Ограничить этим battleID"
		Me.RadioButton_OnlyThisID.UseVisualStyleBackColor = True
		'
		'Button_LenZero
		'
		Me.Button_LenZero.Location = New System.Drawing.Point(131, 44)
		Me.Button_LenZero.Name = "Button_LenZero"
		Me.Button_LenZero.Size = New System.Drawing.Size(23, 23)
		Me.Button_LenZero.TabIndex = 27
		Me.Button_LenZero.Text = "--"
		Me.Button_LenZero.UseVisualStyleBackColor = True
		'
		'Button_TypeZero
		'
		Me.Button_TypeZero.Location = New System.Drawing.Point(131, 17)
		Me.Button_TypeZero.Name = "Button_TypeZero"
		Me.Button_TypeZero.Size = New System.Drawing.Size(23, 23)
		Me.Button_TypeZero.TabIndex = 26
		Me.Button_TypeZero.Text = "--"
		Me.Button_TypeZero.UseVisualStyleBackColor = True
		'
		'Button_LenCopy
		'
		Me.Button_LenCopy.Location = New System.Drawing.Point(103, 44)
		Me.Button_LenCopy.Name = "Button_LenCopy"
		Me.Button_LenCopy.Size = New System.Drawing.Size(23, 23)
		Me.Button_LenCopy.TabIndex = 25
		Me.Button_LenCopy.Text = "+"
		Me.Button_LenCopy.UseVisualStyleBackColor = True
		'
		'Button_TypeCopy
		'
		Me.Button_TypeCopy.Location = New System.Drawing.Point(103, 17)
		Me.Button_TypeCopy.Name = "Button_TypeCopy"
		Me.Button_TypeCopy.Size = New System.Drawing.Size(23, 23)
		Me.Button_TypeCopy.TabIndex = 24
		Me.Button_TypeCopy.Text = "+"
		Me.Button_TypeCopy.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label_текущийПакет)
		Me.GroupBox2.Controls.Add(Me.Num_ТипПакета)
		Me.GroupBox2.Controls.Add(Me.Num_ДлинаПакета)
		Me.GroupBox2.Controls.Add(Me.Button_beginAgain)
		Me.GroupBox2.Controls.Add(Me.Button_InterpretPackage)
		Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(168, 181)
		Me.GroupBox2.TabIndex = 7
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Текущий пакет"
		'
		'Button_beginAgain
		'
		Me.Button_beginAgain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_beginAgain.Location = New System.Drawing.Point(89, 149)
		Me.Button_beginAgain.Name = "Button_beginAgain"
		Me.Button_beginAgain.Size = New System.Drawing.Size(74, 26)
		Me.Button_beginAgain.TabIndex = 9
		Me.Button_beginAgain.Text = "К первому"
		Me.Button_beginAgain.UseVisualStyleBackColor = True
		'
		'Button_InterpretPackage
		'
		Me.Button_InterpretPackage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretPackage.Location = New System.Drawing.Point(6, 149)
		Me.Button_InterpretPackage.Name = "Button_InterpretPackage"
		Me.Button_InterpretPackage.Size = New System.Drawing.Size(74, 26)
		Me.Button_InterpretPackage.TabIndex = 10
		Me.Button_InterpretPackage.Text = "Обновить"
		Me.Button_InterpretPackage.UseVisualStyleBackColor = True
		'
		'Button_LoadNext
		'
		Me.Button_LoadNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_LoadNext.Location = New System.Drawing.Point(89, 19)
		Me.Button_LoadNext.Name = "Button_LoadNext"
		Me.Button_LoadNext.Size = New System.Drawing.Size(72, 26)
		Me.Button_LoadNext.TabIndex = 8
		Me.Button_LoadNext.Text = "Вперёд"
		Me.Button_LoadNext.UseVisualStyleBackColor = True
		'
		'GroupBox3
		'
		Me.GroupBox3.BackColor = System.Drawing.Color.LightYellow
		Me.GroupBox3.Controls.Add(Me.CheckBox_ShowCharsForm)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsDouble)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsSingle)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsInt64)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsInt32)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsInt16)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsByte)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsChar)
		Me.GroupBox3.Controls.Add(Me.Button_InterpretBlanckAsNothing)
		Me.GroupBox3.Location = New System.Drawing.Point(3, 449)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(168, 173)
		Me.GroupBox3.TabIndex = 13
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Все пустые значения как"
		'
		'CheckBox_ShowCharsForm
		'
		Me.CheckBox_ShowCharsForm.AutoSize = True
		Me.CheckBox_ShowCharsForm.Location = New System.Drawing.Point(13, 20)
		Me.CheckBox_ShowCharsForm.Name = "CheckBox_ShowCharsForm"
		Me.CheckBox_ShowCharsForm.Size = New System.Drawing.Size(152, 17)
		Me.CheckBox_ShowCharsForm.TabIndex = 22
		Me.CheckBox_ShowCharsForm.Text = "Показать Chars в строке"
		Me.CheckBox_ShowCharsForm.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsDouble
		'
		Me.Button_InterpretBlanckAsDouble.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsDouble.Location = New System.Drawing.Point(7, 137)
		Me.Button_InterpretBlanckAsDouble.Name = "Button_InterpretBlanckAsDouble"
		Me.Button_InterpretBlanckAsDouble.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsDouble.TabIndex = 21
		Me.Button_InterpretBlanckAsDouble.Text = "Double"
		Me.Button_InterpretBlanckAsDouble.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsSingle
		'
		Me.Button_InterpretBlanckAsSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsSingle.Location = New System.Drawing.Point(7, 105)
		Me.Button_InterpretBlanckAsSingle.Name = "Button_InterpretBlanckAsSingle"
		Me.Button_InterpretBlanckAsSingle.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsSingle.TabIndex = 20
		Me.Button_InterpretBlanckAsSingle.Text = "Single"
		Me.Button_InterpretBlanckAsSingle.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsInt64
		'
		Me.Button_InterpretBlanckAsInt64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsInt64.Location = New System.Drawing.Point(85, 137)
		Me.Button_InterpretBlanckAsInt64.Name = "Button_InterpretBlanckAsInt64"
		Me.Button_InterpretBlanckAsInt64.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsInt64.TabIndex = 19
		Me.Button_InterpretBlanckAsInt64.Text = "Int64"
		Me.Button_InterpretBlanckAsInt64.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsInt32
		'
		Me.Button_InterpretBlanckAsInt32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsInt32.Location = New System.Drawing.Point(85, 105)
		Me.Button_InterpretBlanckAsInt32.Name = "Button_InterpretBlanckAsInt32"
		Me.Button_InterpretBlanckAsInt32.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsInt32.TabIndex = 18
		Me.Button_InterpretBlanckAsInt32.Text = "Int32"
		Me.Button_InterpretBlanckAsInt32.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsInt16
		'
		Me.Button_InterpretBlanckAsInt16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsInt16.Location = New System.Drawing.Point(85, 73)
		Me.Button_InterpretBlanckAsInt16.Name = "Button_InterpretBlanckAsInt16"
		Me.Button_InterpretBlanckAsInt16.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsInt16.TabIndex = 17
		Me.Button_InterpretBlanckAsInt16.Text = "Int16"
		Me.Button_InterpretBlanckAsInt16.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsByte
		'
		Me.Button_InterpretBlanckAsByte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsByte.Location = New System.Drawing.Point(85, 41)
		Me.Button_InterpretBlanckAsByte.Name = "Button_InterpretBlanckAsByte"
		Me.Button_InterpretBlanckAsByte.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsByte.TabIndex = 16
		Me.Button_InterpretBlanckAsByte.Text = "Byte"
		Me.Button_InterpretBlanckAsByte.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsChar
		'
		Me.Button_InterpretBlanckAsChar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsChar.Location = New System.Drawing.Point(7, 73)
		Me.Button_InterpretBlanckAsChar.Name = "Button_InterpretBlanckAsChar"
		Me.Button_InterpretBlanckAsChar.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsChar.TabIndex = 15
		Me.Button_InterpretBlanckAsChar.Text = "Char"
		Me.Button_InterpretBlanckAsChar.UseVisualStyleBackColor = True
		'
		'Button_InterpretBlanckAsNothing
		'
		Me.Button_InterpretBlanckAsNothing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretBlanckAsNothing.Location = New System.Drawing.Point(7, 41)
		Me.Button_InterpretBlanckAsNothing.Name = "Button_InterpretBlanckAsNothing"
		Me.Button_InterpretBlanckAsNothing.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretBlanckAsNothing.TabIndex = 14
		Me.Button_InterpretBlanckAsNothing.Text = "----"
		Me.Button_InterpretBlanckAsNothing.UseVisualStyleBackColor = True
		'
		'GroupBox4
		'
		Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.GroupBox4.BackColor = System.Drawing.Color.Honeydew
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsDouble)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsSingle)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsInt64)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsInt32)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsInt16)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsByte)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsChar)
		Me.GroupBox4.Controls.Add(Me.Button_InterpretOneBlanckAsNothing)
		Me.GroupBox4.Location = New System.Drawing.Point(4, 665)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(168, 157)
		Me.GroupBox4.TabIndex = 22
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Выделенную строку как"
		'
		'Button_InterpretOneBlanckAsDouble
		'
		Me.Button_InterpretOneBlanckAsDouble.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsDouble.Location = New System.Drawing.Point(7, 118)
		Me.Button_InterpretOneBlanckAsDouble.Name = "Button_InterpretOneBlanckAsDouble"
		Me.Button_InterpretOneBlanckAsDouble.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsDouble.TabIndex = 21
		Me.Button_InterpretOneBlanckAsDouble.Text = "Double"
		Me.Button_InterpretOneBlanckAsDouble.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsSingle
		'
		Me.Button_InterpretOneBlanckAsSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsSingle.Location = New System.Drawing.Point(7, 86)
		Me.Button_InterpretOneBlanckAsSingle.Name = "Button_InterpretOneBlanckAsSingle"
		Me.Button_InterpretOneBlanckAsSingle.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsSingle.TabIndex = 20
		Me.Button_InterpretOneBlanckAsSingle.Text = "Single"
		Me.Button_InterpretOneBlanckAsSingle.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsInt64
		'
		Me.Button_InterpretOneBlanckAsInt64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsInt64.Location = New System.Drawing.Point(85, 118)
		Me.Button_InterpretOneBlanckAsInt64.Name = "Button_InterpretOneBlanckAsInt64"
		Me.Button_InterpretOneBlanckAsInt64.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsInt64.TabIndex = 19
		Me.Button_InterpretOneBlanckAsInt64.Text = "Int64"
		Me.Button_InterpretOneBlanckAsInt64.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsInt32
		'
		Me.Button_InterpretOneBlanckAsInt32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsInt32.Location = New System.Drawing.Point(85, 86)
		Me.Button_InterpretOneBlanckAsInt32.Name = "Button_InterpretOneBlanckAsInt32"
		Me.Button_InterpretOneBlanckAsInt32.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsInt32.TabIndex = 18
		Me.Button_InterpretOneBlanckAsInt32.Text = "Int32"
		Me.Button_InterpretOneBlanckAsInt32.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsInt16
		'
		Me.Button_InterpretOneBlanckAsInt16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsInt16.Location = New System.Drawing.Point(85, 54)
		Me.Button_InterpretOneBlanckAsInt16.Name = "Button_InterpretOneBlanckAsInt16"
		Me.Button_InterpretOneBlanckAsInt16.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsInt16.TabIndex = 17
		Me.Button_InterpretOneBlanckAsInt16.Text = "Int16"
		Me.Button_InterpretOneBlanckAsInt16.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsByte
		'
		Me.Button_InterpretOneBlanckAsByte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsByte.Location = New System.Drawing.Point(85, 22)
		Me.Button_InterpretOneBlanckAsByte.Name = "Button_InterpretOneBlanckAsByte"
		Me.Button_InterpretOneBlanckAsByte.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsByte.TabIndex = 16
		Me.Button_InterpretOneBlanckAsByte.Text = "Byte"
		Me.Button_InterpretOneBlanckAsByte.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsChar
		'
		Me.Button_InterpretOneBlanckAsChar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsChar.Location = New System.Drawing.Point(7, 54)
		Me.Button_InterpretOneBlanckAsChar.Name = "Button_InterpretOneBlanckAsChar"
		Me.Button_InterpretOneBlanckAsChar.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsChar.TabIndex = 15
		Me.Button_InterpretOneBlanckAsChar.Text = "Char"
		Me.Button_InterpretOneBlanckAsChar.UseVisualStyleBackColor = True
		'
		'Button_InterpretOneBlanckAsNothing
		'
		Me.Button_InterpretOneBlanckAsNothing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_InterpretOneBlanckAsNothing.Location = New System.Drawing.Point(7, 22)
		Me.Button_InterpretOneBlanckAsNothing.Name = "Button_InterpretOneBlanckAsNothing"
		Me.Button_InterpretOneBlanckAsNothing.Size = New System.Drawing.Size(72, 26)
		Me.Button_InterpretOneBlanckAsNothing.TabIndex = 14
		Me.Button_InterpretOneBlanckAsNothing.Text = "----"
		Me.Button_InterpretOneBlanckAsNothing.UseVisualStyleBackColor = True
		'
		'GroupBox5
		'
		Me.GroupBox5.Controls.Add(Me.CheckBox_OnlyBig)
		Me.GroupBox5.Controls.Add(Me.Button_LoadBefore)
		Me.GroupBox5.Controls.Add(Me.Button_LoadNext)
		Me.GroupBox5.Controls.Add(Me.Button_FirstKill)
		Me.GroupBox5.Location = New System.Drawing.Point(3, 203)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Size = New System.Drawing.Size(168, 73)
		Me.GroupBox5.TabIndex = 23
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "Сменить пакет"
		'
		'CheckBox_OnlyBig
		'
		Me.CheckBox_OnlyBig.AutoSize = True
		Me.CheckBox_OnlyBig.Location = New System.Drawing.Point(12, 50)
		Me.CheckBox_OnlyBig.Name = "CheckBox_OnlyBig"
		Me.CheckBox_OnlyBig.Size = New System.Drawing.Size(62, 17)
		Me.CheckBox_OnlyBig.TabIndex = 28
		Me.CheckBox_OnlyBig.Text = "OnlyBig"
		Me.CheckBox_OnlyBig.UseVisualStyleBackColor = True
		'
		'Button_LoadBefore
		'
		Me.Button_LoadBefore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_LoadBefore.Location = New System.Drawing.Point(11, 19)
		Me.Button_LoadBefore.Name = "Button_LoadBefore"
		Me.Button_LoadBefore.Size = New System.Drawing.Size(72, 26)
		Me.Button_LoadBefore.TabIndex = 9
		Me.Button_LoadBefore.Text = "Назад"
		Me.Button_LoadBefore.UseVisualStyleBackColor = True
		'
		'Button_FirstKill
		'
		Me.Button_FirstKill.Location = New System.Drawing.Point(100, 46)
		Me.Button_FirstKill.Name = "Button_FirstKill"
		Me.Button_FirstKill.Size = New System.Drawing.Size(61, 22)
		Me.Button_FirstKill.TabIndex = 26
		Me.Button_FirstKill.Text = "1st kill"
		Me.Button_FirstKill.UseVisualStyleBackColor = True
		'
		'Button_ViewMap
		'
		Me.Button_ViewMap.Location = New System.Drawing.Point(89, 626)
		Me.Button_ViewMap.Name = "Button_ViewMap"
		Me.Button_ViewMap.Size = New System.Drawing.Size(61, 22)
		Me.Button_ViewMap.TabIndex = 11
		Me.Button_ViewMap.Text = "save map"
		Me.Button_ViewMap.UseVisualStyleBackColor = True
		'
		'PictureBox_PacketsMap
		'
		Me.PictureBox_PacketsMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
		Me.PictureBox_PacketsMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.PictureBox_PacketsMap.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PictureBox_PacketsMap.Location = New System.Drawing.Point(0, 0)
		Me.PictureBox_PacketsMap.Name = "PictureBox_PacketsMap"
		Me.PictureBox_PacketsMap.Size = New System.Drawing.Size(258, 825)
		Me.PictureBox_PacketsMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.PictureBox_PacketsMap.TabIndex = 24
		Me.PictureBox_PacketsMap.TabStop = False
		'
		'Timer_MapPainter
		'
		Me.Timer_MapPainter.Enabled = True
		'
		'Button_АвтоРазмер
		'
		Me.Button_АвтоРазмер.Location = New System.Drawing.Point(22, 626)
		Me.Button_АвтоРазмер.Name = "Button_АвтоРазмер"
		Me.Button_АвтоРазмер.Size = New System.Drawing.Size(61, 22)
		Me.Button_АвтоРазмер.TabIndex = 25
		Me.Button_АвтоРазмер.Text = "autosize"
		Me.Button_АвтоРазмер.UseVisualStyleBackColor = True
		'
		'Panel1
		'
		Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.Panel1.Controls.Add(Me.DataGridView1)
		Me.Panel1.Controls.Add(Me.DGV)
		Me.Panel1.Location = New System.Drawing.Point(9, 12)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(459, 825)
		Me.Panel1.TabIndex = 26
		'
		'Panel2
		'
		Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.Panel2.Controls.Add(Me.CheckBox1)
		Me.Panel2.Controls.Add(Me.GroupBox2)
		Me.Panel2.Controls.Add(Me.Button_ViewMap)
		Me.Panel2.Controls.Add(Me.Button_АвтоРазмер)
		Me.Panel2.Controls.Add(Me.GroupBox5)
		Me.Panel2.Controls.Add(Me.GroupBox3)
		Me.Panel2.Controls.Add(Me.GroupBox4)
		Me.Panel2.Controls.Add(Me.GroupBox1)
		Me.Panel2.Location = New System.Drawing.Point(474, 12)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(175, 825)
		Me.Panel2.TabIndex = 27
		'
		'CheckBox1
		'
		Me.CheckBox1.AutoSize = True
		Me.CheckBox1.Location = New System.Drawing.Point(106, 186)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(68, 17)
		Me.CheckBox1.TabIndex = 27
		Me.CheckBox1.Text = "TopMost"
		Me.CheckBox1.UseVisualStyleBackColor = True
		'
		'Panel3
		'
		Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.Panel3.Controls.Add(Me.PictureBox_PacketsMap)
		Me.Panel3.Location = New System.Drawing.Point(656, 12)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(258, 825)
		Me.Panel3.TabIndex = 28
		'
		'DataGridView1
		'
		Me.DataGridView1.AllowUserToAddRows = False
		Me.DataGridView1.AllowUserToDeleteRows = False
		Me.DataGridView1.AllowUserToResizeColumns = False
		Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewComboBoxColumn1, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
		Me.DataGridView1.Location = New System.Drawing.Point(65, 152)
		Me.DataGridView1.Name = "DataGridView1"
		Me.DataGridView1.Size = New System.Drawing.Size(286, 479)
		Me.DataGridView1.TabIndex = 1
		Me.DataGridView1.Visible = False
		'
		'DataGridViewTextBoxColumn1
		'
		Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.DataGridViewTextBoxColumn1.HeaderText = "ByteNum"
		Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
		Me.DataGridViewTextBoxColumn1.Width = 75
		'
		'DataGridViewTextBoxColumn2
		'
		Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.DataGridViewTextBoxColumn2.HeaderText = "ByteValue"
		Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
		Me.DataGridViewTextBoxColumn2.Width = 80
		'
		'DataGridViewComboBoxColumn1
		'
		Me.DataGridViewComboBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.DataGridViewComboBoxColumn1.HeaderText = "Interpretator"
		Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"----", "Byte", "Char", "Double", "Int16", "Int32", "Int64", "Single"})
		Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
		Me.DataGridViewComboBoxColumn1.Width = 70
		'
		'DataGridViewTextBoxColumn3
		'
		Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.DataGridViewTextBoxColumn3.HeaderText = "ReadedValue"
		Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
		Me.DataGridViewTextBoxColumn3.Width = 97
		'
		'DataGridViewTextBoxColumn4
		'
		Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.DataGridViewTextBoxColumn4.HeaderText = "Description"
		Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
		Me.DataGridViewTextBoxColumn4.Width = 85
		'
		'frm_DEV_PacketsAnalyzer
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(934, 852)
		Me.Controls.Add(Me.Panel3)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.MinimumSize = New System.Drawing.Size(950, 891)
		Me.Name = "frm_DEV_PacketsAnalyzer"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "frm_DEV_PacketsAnalyzer"
		CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Num_ТипПакета, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Num_ДлинаПакета, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox5.PerformLayout()
		CType(Me.PictureBox_PacketsMap, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel3.ResumeLayout(False)
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
End Namespace
