Namespace source
Partial Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    'NOTE: THE FOLLOWING PROCEDURE IS REQUIRED BY THE WINDOWS FORM DESIGNER
    'IT CAN BE MODIFIED USING THE WINDOWS FORM DESIGNER.  
    'DO NOT MODIFY IT USING THE CODE EDITOR.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Button_Обрезать = New System.Windows.Forms.Button()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_t1_База3 = New System.Windows.Forms.Button()
        Me.Btn_t1_База2 = New System.Windows.Forms.Button()
        Me.Btn_t1_База1 = New System.Windows.Forms.Button()
        Me.Btn_t1_респ4 = New System.Windows.Forms.Button()
        Me.Btn_t1_респ3 = New System.Windows.Forms.Button()
        Me.Btn_t1_респ2 = New System.Windows.Forms.Button()
        Me.Btn_t1_респ1 = New System.Windows.Forms.Button()
        Me.Btn_t1_База = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lbl_t1_База3 = New System.Windows.Forms.Label()
        Me.Lbl_t1_База = New System.Windows.Forms.Label()
        Me.Lbl_t1_респ1 = New System.Windows.Forms.Label()
        Me.Lbl_t1_База2 = New System.Windows.Forms.Label()
        Me.Lbl_t1_респ2 = New System.Windows.Forms.Label()
        Me.Lbl_t1_респ3 = New System.Windows.Forms.Label()
        Me.Lbl_t1_База1 = New System.Windows.Forms.Label()
        Me.Lbl_t1_респ4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Btn_t2_База3 = New System.Windows.Forms.Button()
        Me.Btn_t2_База2 = New System.Windows.Forms.Button()
        Me.Btn_t2_База1 = New System.Windows.Forms.Button()
        Me.Btn_t2_респ4 = New System.Windows.Forms.Button()
        Me.Btn_t2_респ3 = New System.Windows.Forms.Button()
        Me.Btn_t2_респ2 = New System.Windows.Forms.Button()
        Me.Btn_t2_респ1 = New System.Windows.Forms.Button()
        Me.Btn_t2_База = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl_t2_База3 = New System.Windows.Forms.Label()
        Me.Lbl_t2_База = New System.Windows.Forms.Label()
        Me.Lbl_t2_респ1 = New System.Windows.Forms.Label()
        Me.Lbl_t2_База2 = New System.Windows.Forms.Label()
        Me.Lbl_t2_респ2 = New System.Windows.Forms.Label()
        Me.Lbl_t2_респ3 = New System.Windows.Forms.Label()
        Me.Lbl_t2_База1 = New System.Windows.Forms.Label()
        Me.Lbl_t2_респ4 = New System.Windows.Forms.Label()
        Me.GroupBox0 = New System.Windows.Forms.GroupBox()
        Me.Lbl_neutal_База3 = New System.Windows.Forms.Label()
        Me.Btn_neutral_База3 = New System.Windows.Forms.Button()
        Me.Lbl_neutal_База2 = New System.Windows.Forms.Label()
        Me.Btn_neutral_База2 = New System.Windows.Forms.Button()
        Me.Lbl_neutal_База1 = New System.Windows.Forms.Label()
        Me.Btn_neutral_База1 = New System.Windows.Forms.Button()
        Me.Lbl_neutal_База = New System.Windows.Forms.Label()
        Me.Btn_neutral_База = New System.Windows.Forms.Button()
        Me.Btn_t1_imitate = New System.Windows.Forms.Button()
        Me.Btn_t2_imitate = New System.Windows.Forms.Button()
        Me.Button_Переснять = New System.Windows.Forms.Button()
        Me.Btn_delete_imitate = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ButtonSaveAndClose = New System.Windows.Forms.Button()
        Me.Label_Корректировка = New System.Windows.Forms.Label()
        Me.Button_ЗавершитьКорректировку = New System.Windows.Forms.Button()
        Me.Button_KILL_WOT = New System.Windows.Forms.Button()
        Me.Label_Хардкод = New System.Windows.Forms.Label()
        Me.Label_БД_access = New System.Windows.Forms.Label()
        Me.Button_ПодгрузитьИзХардкода = New System.Windows.Forms.Button()
        Me.Button_ПодгрузитьИзБД = New System.Windows.Forms.Button()
        Me.TimerМерцанияОдногоОбъекта = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBox_Мерцать = New System.Windows.Forms.CheckBox()
        Me.GroupBox_RepairDots = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Btn_рембаза_16 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_15 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_15 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_16 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_12 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_11 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_10 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_9 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_12 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_14 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_9 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_13 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_13 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_11 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_14 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_10 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_8 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_7 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_7 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_8 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_4 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_3 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_2 = New System.Windows.Forms.Button()
        Me.Btn_рембаза_1 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_4 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_6 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_1 = New System.Windows.Forms.Label()
        Me.Btn_рембаза_5 = New System.Windows.Forms.Button()
        Me.Lbl_рембаза_5 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_3 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_6 = New System.Windows.Forms.Label()
        Me.Lbl_рембаза_2 = New System.Windows.Forms.Label()
        Me.GroupBox1_FL = New System.Windows.Forms.GroupBox()
        Me.Panel1_FL = New System.Windows.Forms.Panel()
        Me.Btn_t1_База_F = New System.Windows.Forms.Button()
        Me.Lbl_t1_Артбатарея_5 = New System.Windows.Forms.Label()
        Me.Btn_t1_База_E = New System.Windows.Forms.Button()
        Me.Lbl_t1_Артбатарея_3 = New System.Windows.Forms.Label()
        Me.Btn_t1_База_A = New System.Windows.Forms.Button()
        Me.Btn_t1_База_D = New System.Windows.Forms.Button()
        Me.Lbl_t1_Артбатарея_4 = New System.Windows.Forms.Label()
        Me.Btn_t1_База_C = New System.Windows.Forms.Button()
        Me.Lbl_t1_База_D = New System.Windows.Forms.Label()
        Me.Btn_t1_База_B = New System.Windows.Forms.Button()
        Me.Lbl_t1_База_A = New System.Windows.Forms.Label()
        Me.Btn_t1_Артбатарея_5 = New System.Windows.Forms.Button()
        Me.Lbl_t1_База_E = New System.Windows.Forms.Label()
        Me.Btn_t1_Артбатарея_2 = New System.Windows.Forms.Button()
        Me.Lbl_t1_База_C = New System.Windows.Forms.Label()
        Me.Btn_t1_Артбатарея_4 = New System.Windows.Forms.Button()
        Me.Lbl_t1_База_F = New System.Windows.Forms.Label()
        Me.Btn_t1_Артбатарея_1 = New System.Windows.Forms.Button()
        Me.Lbl_t1_Артбатарея_1 = New System.Windows.Forms.Label()
        Me.Btn_t1_Артбатарея_3 = New System.Windows.Forms.Button()
        Me.Lbl_t1_База_B = New System.Windows.Forms.Label()
        Me.Lbl_t1_Артбатарея_2 = New System.Windows.Forms.Label()
        Me.GroupBox2_FL = New System.Windows.Forms.GroupBox()
        Me.Panel2_FL = New System.Windows.Forms.Panel()
        Me.Btn_t2_База_D = New System.Windows.Forms.Button()
        Me.Lbl_t2_Артбатарея_5 = New System.Windows.Forms.Label()
        Me.Btn_t2_База_C = New System.Windows.Forms.Button()
        Me.Btn_t2_Артбатарея_5 = New System.Windows.Forms.Button()
        Me.Btn_t2_База_B = New System.Windows.Forms.Button()
        Me.Lbl_t2_Артбатарея_3 = New System.Windows.Forms.Label()
        Me.Btn_t2_База_A = New System.Windows.Forms.Button()
        Me.Lbl_t2_Артбатарея_4 = New System.Windows.Forms.Label()
        Me.Btn_t2_Артбатарея_4 = New System.Windows.Forms.Button()
        Me.Btn_t2_Артбатарея_1 = New System.Windows.Forms.Button()
        Me.Btn_t2_Артбатарея_2 = New System.Windows.Forms.Button()
        Me.Btn_t2_Артбатарея_3 = New System.Windows.Forms.Button()
        Me.Lbl_t2_База_D = New System.Windows.Forms.Label()
        Me.Btn_t2_База_F = New System.Windows.Forms.Button()
        Me.Lbl_t2_База_A = New System.Windows.Forms.Label()
        Me.Btn_t2_База_E = New System.Windows.Forms.Button()
        Me.Lbl_t2_База_E = New System.Windows.Forms.Label()
        Me.Lbl_t2_База_C = New System.Windows.Forms.Label()
        Me.Lbl_t2_База_F = New System.Windows.Forms.Label()
        Me.Lbl_t2_Артбатарея_1 = New System.Windows.Forms.Label()
        Me.Lbl_t2_База_B = New System.Windows.Forms.Label()
        Me.Lbl_t2_Артбатарея_2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Btn_Right_to_left = New System.Windows.Forms.Button()
        Me.Btn_Left_to_left = New System.Windows.Forms.Button()
        Me.Btn_Right_to_right = New System.Windows.Forms.Button()
        Me.Btn_Left_to_right = New System.Windows.Forms.Button()
        Me.Btn_Top_to_top = New System.Windows.Forms.Button()
        Me.Btn_Bottom_to_top = New System.Windows.Forms.Button()
        Me.Btn_Top_to_bottom = New System.Windows.Forms.Button()
        Me.Btn_Bottom_to_bottom = New System.Windows.Forms.Button()
        Me.Btn_Crop_Do = New System.Windows.Forms.Button()
        Me.Btn_RightBottom_Select = New System.Windows.Forms.Button()
        Me.Btn_LeftTop_Select = New System.Windows.Forms.Button()
        Me.Btn_DoCut = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox0.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox_RepairDots.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1_FL.SuspendLayout()
        Me.Panel1_FL.SuspendLayout()
        Me.GroupBox2_FL.SuspendLayout()
        Me.Panel2_FL.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Обрезать
        '
        Me.Button_Обрезать.Location = New System.Drawing.Point(916, 67)
        Me.Button_Обрезать.Name = "Button_Обрезать"
        Me.Button_Обрезать.Size = New System.Drawing.Size(157, 30)
        Me.Button_Обрезать.TabIndex = 1
        Me.Button_Обрезать.Text = "Обрезать заново"
        Me.Button_Обрезать.UseVisualStyleBackColor = True
        Me.Button_Обрезать.Visible = False
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(1100, 31)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(75, 30)
        Me.ButtonReset.TabIndex = 2
        Me.ButtonReset.Text = "RESET"
        Me.ButtonReset.UseVisualStyleBackColor = True
        Me.ButtonReset.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label1.Location = New System.Drawing.Point(913, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 36)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "первая строка" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "вторая строка"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_t1_База3)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_База2)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_База1)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_респ4)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_респ3)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_респ2)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_респ1)
        Me.GroupBox1.Controls.Add(Me.Btn_t1_База)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox1.Location = New System.Drawing.Point(916, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 264)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Team = 1"
        '
        'Btn_t1_База3
        '
        Me.Btn_t1_База3.Location = New System.Drawing.Point(16, 106)
        Me.Btn_t1_База3.Name = "Btn_t1_База3"
        Me.Btn_t1_База3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База3.TabIndex = 19
        Me.Btn_t1_База3.Text = "База 3"
        Me.Btn_t1_База3.UseVisualStyleBackColor = True
        '
        'Btn_t1_База2
        '
        Me.Btn_t1_База2.Location = New System.Drawing.Point(16, 77)
        Me.Btn_t1_База2.Name = "Btn_t1_База2"
        Me.Btn_t1_База2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База2.TabIndex = 17
        Me.Btn_t1_База2.Text = "База 2"
        Me.Btn_t1_База2.UseVisualStyleBackColor = True
        '
        'Btn_t1_База1
        '
        Me.Btn_t1_База1.Location = New System.Drawing.Point(16, 48)
        Me.Btn_t1_База1.Name = "Btn_t1_База1"
        Me.Btn_t1_База1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База1.TabIndex = 15
        Me.Btn_t1_База1.Text = "База 1"
        Me.Btn_t1_База1.UseVisualStyleBackColor = True
        '
        'Btn_t1_респ4
        '
        Me.Btn_t1_респ4.Location = New System.Drawing.Point(16, 229)
        Me.Btn_t1_респ4.Name = "Btn_t1_респ4"
        Me.Btn_t1_респ4.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_респ4.TabIndex = 13
        Me.Btn_t1_респ4.Text = "Респ 4"
        Me.Btn_t1_респ4.UseVisualStyleBackColor = True
        '
        'Btn_t1_респ3
        '
        Me.Btn_t1_респ3.Location = New System.Drawing.Point(16, 200)
        Me.Btn_t1_респ3.Name = "Btn_t1_респ3"
        Me.Btn_t1_респ3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_респ3.TabIndex = 11
        Me.Btn_t1_респ3.Text = "Респ 3"
        Me.Btn_t1_респ3.UseVisualStyleBackColor = True
        '
        'Btn_t1_респ2
        '
        Me.Btn_t1_респ2.Location = New System.Drawing.Point(16, 171)
        Me.Btn_t1_респ2.Name = "Btn_t1_респ2"
        Me.Btn_t1_респ2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_респ2.TabIndex = 9
        Me.Btn_t1_респ2.Text = "Респ 2"
        Me.Btn_t1_респ2.UseVisualStyleBackColor = True
        '
        'Btn_t1_респ1
        '
        Me.Btn_t1_респ1.Location = New System.Drawing.Point(16, 142)
        Me.Btn_t1_респ1.Name = "Btn_t1_респ1"
        Me.Btn_t1_респ1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_респ1.TabIndex = 7
        Me.Btn_t1_респ1.Text = "Респ 1"
        Me.Btn_t1_респ1.UseVisualStyleBackColor = True
        '
        'Btn_t1_База
        '
        Me.Btn_t1_База.Location = New System.Drawing.Point(16, 19)
        Me.Btn_t1_База.Name = "Btn_t1_База"
        Me.Btn_t1_База.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База.TabIndex = 5
        Me.Btn_t1_База.Text = "База"
        Me.Btn_t1_База.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Lbl_t1_База3)
        Me.Panel1.Controls.Add(Me.Lbl_t1_База)
        Me.Panel1.Controls.Add(Me.Lbl_t1_респ1)
        Me.Panel1.Controls.Add(Me.Lbl_t1_База2)
        Me.Panel1.Controls.Add(Me.Lbl_t1_респ2)
        Me.Panel1.Controls.Add(Me.Lbl_t1_респ3)
        Me.Panel1.Controls.Add(Me.Lbl_t1_База1)
        Me.Panel1.Controls.Add(Me.Lbl_t1_респ4)
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(156, 246)
        Me.Panel1.TabIndex = 25
        '
        'Lbl_t1_База3
        '
        Me.Lbl_t1_База3.AutoSize = True
        Me.Lbl_t1_База3.Location = New System.Drawing.Point(76, 97)
        Me.Lbl_t1_База3.Name = "Lbl_t1_База3"
        Me.Lbl_t1_База3.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_База3.TabIndex = 20
        Me.Lbl_t1_База3.Text = "база 3"
        '
        'Lbl_t1_База
        '
        Me.Lbl_t1_База.AutoSize = True
        Me.Lbl_t1_База.Location = New System.Drawing.Point(76, 10)
        Me.Lbl_t1_База.Name = "Lbl_t1_База"
        Me.Lbl_t1_База.Size = New System.Drawing.Size(31, 13)
        Me.Lbl_t1_База.TabIndex = 6
        Me.Lbl_t1_База.Text = "база"
        '
        'Lbl_t1_респ1
        '
        Me.Lbl_t1_респ1.AutoSize = True
        Me.Lbl_t1_респ1.Location = New System.Drawing.Point(76, 133)
        Me.Lbl_t1_респ1.Name = "Lbl_t1_респ1"
        Me.Lbl_t1_респ1.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_респ1.TabIndex = 8
        Me.Lbl_t1_респ1.Text = "респ 1"
        '
        'Lbl_t1_База2
        '
        Me.Lbl_t1_База2.AutoSize = True
        Me.Lbl_t1_База2.Location = New System.Drawing.Point(76, 68)
        Me.Lbl_t1_База2.Name = "Lbl_t1_База2"
        Me.Lbl_t1_База2.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_База2.TabIndex = 18
        Me.Lbl_t1_База2.Text = "база 2"
        '
        'Lbl_t1_респ2
        '
        Me.Lbl_t1_респ2.AutoSize = True
        Me.Lbl_t1_респ2.Location = New System.Drawing.Point(76, 162)
        Me.Lbl_t1_респ2.Name = "Lbl_t1_респ2"
        Me.Lbl_t1_респ2.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_респ2.TabIndex = 10
        Me.Lbl_t1_респ2.Text = "респ 2"
        '
        'Lbl_t1_респ3
        '
        Me.Lbl_t1_респ3.AutoSize = True
        Me.Lbl_t1_респ3.Location = New System.Drawing.Point(76, 191)
        Me.Lbl_t1_респ3.Name = "Lbl_t1_респ3"
        Me.Lbl_t1_респ3.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_респ3.TabIndex = 12
        Me.Lbl_t1_респ3.Text = "респ 3"
        '
        'Lbl_t1_База1
        '
        Me.Lbl_t1_База1.AutoSize = True
        Me.Lbl_t1_База1.Location = New System.Drawing.Point(76, 39)
        Me.Lbl_t1_База1.Name = "Lbl_t1_База1"
        Me.Lbl_t1_База1.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_База1.TabIndex = 16
        Me.Lbl_t1_База1.Text = "база 1"
        '
        'Lbl_t1_респ4
        '
        Me.Lbl_t1_респ4.AutoSize = True
        Me.Lbl_t1_респ4.Location = New System.Drawing.Point(76, 220)
        Me.Lbl_t1_респ4.Name = "Lbl_t1_респ4"
        Me.Lbl_t1_респ4.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t1_респ4.TabIndex = 14
        Me.Lbl_t1_респ4.Text = "респ 4"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_t2_База3)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_База2)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_База1)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_респ4)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_респ3)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_респ2)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_респ1)
        Me.GroupBox2.Controls.Add(Me.Btn_t2_База)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox2.Location = New System.Drawing.Point(1085, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(165, 264)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Team = 2"
        '
        'Btn_t2_База3
        '
        Me.Btn_t2_База3.Location = New System.Drawing.Point(16, 106)
        Me.Btn_t2_База3.Name = "Btn_t2_База3"
        Me.Btn_t2_База3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База3.TabIndex = 19
        Me.Btn_t2_База3.Text = "База 3"
        Me.Btn_t2_База3.UseVisualStyleBackColor = True
        '
        'Btn_t2_База2
        '
        Me.Btn_t2_База2.Location = New System.Drawing.Point(16, 77)
        Me.Btn_t2_База2.Name = "Btn_t2_База2"
        Me.Btn_t2_База2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База2.TabIndex = 17
        Me.Btn_t2_База2.Text = "База 2"
        Me.Btn_t2_База2.UseVisualStyleBackColor = True
        '
        'Btn_t2_База1
        '
        Me.Btn_t2_База1.Location = New System.Drawing.Point(16, 48)
        Me.Btn_t2_База1.Name = "Btn_t2_База1"
        Me.Btn_t2_База1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База1.TabIndex = 15
        Me.Btn_t2_База1.Text = "База 1"
        Me.Btn_t2_База1.UseVisualStyleBackColor = True
        '
        'Btn_t2_респ4
        '
        Me.Btn_t2_респ4.Location = New System.Drawing.Point(16, 229)
        Me.Btn_t2_респ4.Name = "Btn_t2_респ4"
        Me.Btn_t2_респ4.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_респ4.TabIndex = 13
        Me.Btn_t2_респ4.Text = "Респ 4"
        Me.Btn_t2_респ4.UseVisualStyleBackColor = True
        '
        'Btn_t2_респ3
        '
        Me.Btn_t2_респ3.Location = New System.Drawing.Point(16, 200)
        Me.Btn_t2_респ3.Name = "Btn_t2_респ3"
        Me.Btn_t2_респ3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_респ3.TabIndex = 11
        Me.Btn_t2_респ3.Text = "Респ 3"
        Me.Btn_t2_респ3.UseVisualStyleBackColor = True
        '
        'Btn_t2_респ2
        '
        Me.Btn_t2_респ2.Location = New System.Drawing.Point(16, 171)
        Me.Btn_t2_респ2.Name = "Btn_t2_респ2"
        Me.Btn_t2_респ2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_респ2.TabIndex = 9
        Me.Btn_t2_респ2.Text = "Респ 2"
        Me.Btn_t2_респ2.UseVisualStyleBackColor = True
        '
        'Btn_t2_респ1
        '
        Me.Btn_t2_респ1.Location = New System.Drawing.Point(16, 142)
        Me.Btn_t2_респ1.Name = "Btn_t2_респ1"
        Me.Btn_t2_респ1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_респ1.TabIndex = 7
        Me.Btn_t2_респ1.Text = "Респ 1"
        Me.Btn_t2_респ1.UseVisualStyleBackColor = True
        '
        'Btn_t2_База
        '
        Me.Btn_t2_База.Location = New System.Drawing.Point(16, 19)
        Me.Btn_t2_База.Name = "Btn_t2_База"
        Me.Btn_t2_База.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База.TabIndex = 5
        Me.Btn_t2_База.Text = "База"
        Me.Btn_t2_База.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Lbl_t2_База3)
        Me.Panel2.Controls.Add(Me.Lbl_t2_База)
        Me.Panel2.Controls.Add(Me.Lbl_t2_респ1)
        Me.Panel2.Controls.Add(Me.Lbl_t2_База2)
        Me.Panel2.Controls.Add(Me.Lbl_t2_респ2)
        Me.Panel2.Controls.Add(Me.Lbl_t2_респ3)
        Me.Panel2.Controls.Add(Me.Lbl_t2_База1)
        Me.Panel2.Controls.Add(Me.Lbl_t2_респ4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(159, 245)
        Me.Panel2.TabIndex = 25
        '
        'Lbl_t2_База3
        '
        Me.Lbl_t2_База3.AutoSize = True
        Me.Lbl_t2_База3.Location = New System.Drawing.Point(76, 96)
        Me.Lbl_t2_База3.Name = "Lbl_t2_База3"
        Me.Lbl_t2_База3.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_База3.TabIndex = 20
        Me.Lbl_t2_База3.Text = "база 3"
        '
        'Lbl_t2_База
        '
        Me.Lbl_t2_База.AutoSize = True
        Me.Lbl_t2_База.Location = New System.Drawing.Point(76, 9)
        Me.Lbl_t2_База.Name = "Lbl_t2_База"
        Me.Lbl_t2_База.Size = New System.Drawing.Size(31, 13)
        Me.Lbl_t2_База.TabIndex = 6
        Me.Lbl_t2_База.Text = "база"
        '
        'Lbl_t2_респ1
        '
        Me.Lbl_t2_респ1.AutoSize = True
        Me.Lbl_t2_респ1.Location = New System.Drawing.Point(76, 132)
        Me.Lbl_t2_респ1.Name = "Lbl_t2_респ1"
        Me.Lbl_t2_респ1.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_респ1.TabIndex = 8
        Me.Lbl_t2_респ1.Text = "респ 1"
        '
        'Lbl_t2_База2
        '
        Me.Lbl_t2_База2.AutoSize = True
        Me.Lbl_t2_База2.Location = New System.Drawing.Point(76, 67)
        Me.Lbl_t2_База2.Name = "Lbl_t2_База2"
        Me.Lbl_t2_База2.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_База2.TabIndex = 18
        Me.Lbl_t2_База2.Text = "база 2"
        '
        'Lbl_t2_респ2
        '
        Me.Lbl_t2_респ2.AutoSize = True
        Me.Lbl_t2_респ2.Location = New System.Drawing.Point(76, 161)
        Me.Lbl_t2_респ2.Name = "Lbl_t2_респ2"
        Me.Lbl_t2_респ2.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_респ2.TabIndex = 10
        Me.Lbl_t2_респ2.Text = "респ 2"
        '
        'Lbl_t2_респ3
        '
        Me.Lbl_t2_респ3.AutoSize = True
        Me.Lbl_t2_респ3.Location = New System.Drawing.Point(76, 190)
        Me.Lbl_t2_респ3.Name = "Lbl_t2_респ3"
        Me.Lbl_t2_респ3.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_респ3.TabIndex = 12
        Me.Lbl_t2_респ3.Text = "респ 3"
        '
        'Lbl_t2_База1
        '
        Me.Lbl_t2_База1.AutoSize = True
        Me.Lbl_t2_База1.Location = New System.Drawing.Point(76, 38)
        Me.Lbl_t2_База1.Name = "Lbl_t2_База1"
        Me.Lbl_t2_База1.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_База1.TabIndex = 16
        Me.Lbl_t2_База1.Text = "база 1"
        '
        'Lbl_t2_респ4
        '
        Me.Lbl_t2_респ4.AutoSize = True
        Me.Lbl_t2_респ4.Location = New System.Drawing.Point(76, 219)
        Me.Lbl_t2_респ4.Name = "Lbl_t2_респ4"
        Me.Lbl_t2_респ4.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_t2_респ4.TabIndex = 14
        Me.Lbl_t2_респ4.Text = "респ 4"
        '
        'GroupBox0
        '
        Me.GroupBox0.Controls.Add(Me.Lbl_neutal_База3)
        Me.GroupBox0.Controls.Add(Me.Btn_neutral_База3)
        Me.GroupBox0.Controls.Add(Me.Lbl_neutal_База2)
        Me.GroupBox0.Controls.Add(Me.Btn_neutral_База2)
        Me.GroupBox0.Controls.Add(Me.Lbl_neutal_База1)
        Me.GroupBox0.Controls.Add(Me.Btn_neutral_База1)
        Me.GroupBox0.Controls.Add(Me.Lbl_neutal_База)
        Me.GroupBox0.Controls.Add(Me.Btn_neutral_База)
        Me.GroupBox0.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox0.Location = New System.Drawing.Point(919, 391)
        Me.GroupBox0.Name = "GroupBox0"
        Me.GroupBox0.Size = New System.Drawing.Size(162, 135)
        Me.GroupBox0.TabIndex = 22
        Me.GroupBox0.TabStop = False
        Me.GroupBox0.Text = "Нейтральные базы"
        '
        'Lbl_neutal_База3
        '
        Me.Lbl_neutal_База3.AutoSize = True
        Me.Lbl_neutal_База3.Location = New System.Drawing.Point(78, 111)
        Me.Lbl_neutal_База3.Name = "Lbl_neutal_База3"
        Me.Lbl_neutal_База3.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_neutal_База3.TabIndex = 20
        Me.Lbl_neutal_База3.Text = "база 3"
        '
        'Btn_neutral_База3
        '
        Me.Btn_neutral_База3.Location = New System.Drawing.Point(15, 103)
        Me.Btn_neutral_База3.Name = "Btn_neutral_База3"
        Me.Btn_neutral_База3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_neutral_База3.TabIndex = 19
        Me.Btn_neutral_База3.Text = "База 3"
        Me.Btn_neutral_База3.UseVisualStyleBackColor = True
        '
        'Lbl_neutal_База2
        '
        Me.Lbl_neutal_База2.AutoSize = True
        Me.Lbl_neutal_База2.Location = New System.Drawing.Point(78, 82)
        Me.Lbl_neutal_База2.Name = "Lbl_neutal_База2"
        Me.Lbl_neutal_База2.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_neutal_База2.TabIndex = 18
        Me.Lbl_neutal_База2.Text = "база 2"
        '
        'Btn_neutral_База2
        '
        Me.Btn_neutral_База2.Location = New System.Drawing.Point(15, 74)
        Me.Btn_neutral_База2.Name = "Btn_neutral_База2"
        Me.Btn_neutral_База2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_neutral_База2.TabIndex = 17
        Me.Btn_neutral_База2.Text = "База 2"
        Me.Btn_neutral_База2.UseVisualStyleBackColor = True
        '
        'Lbl_neutal_База1
        '
        Me.Lbl_neutal_База1.AutoSize = True
        Me.Lbl_neutal_База1.Location = New System.Drawing.Point(78, 53)
        Me.Lbl_neutal_База1.Name = "Lbl_neutal_База1"
        Me.Lbl_neutal_База1.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_neutal_База1.TabIndex = 16
        Me.Lbl_neutal_База1.Text = "база 1"
        '
        'Btn_neutral_База1
        '
        Me.Btn_neutral_База1.Location = New System.Drawing.Point(15, 45)
        Me.Btn_neutral_База1.Name = "Btn_neutral_База1"
        Me.Btn_neutral_База1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_neutral_База1.TabIndex = 15
        Me.Btn_neutral_База1.Text = "База 1"
        Me.Btn_neutral_База1.UseVisualStyleBackColor = True
        '
        'Lbl_neutal_База
        '
        Me.Lbl_neutal_База.AutoSize = True
        Me.Lbl_neutal_База.Location = New System.Drawing.Point(78, 24)
        Me.Lbl_neutal_База.Name = "Lbl_neutal_База"
        Me.Lbl_neutal_База.Size = New System.Drawing.Size(31, 13)
        Me.Lbl_neutal_База.TabIndex = 6
        Me.Lbl_neutal_База.Text = "база"
        '
        'Btn_neutral_База
        '
        Me.Btn_neutral_База.Location = New System.Drawing.Point(15, 16)
        Me.Btn_neutral_База.Name = "Btn_neutral_База"
        Me.Btn_neutral_База.Size = New System.Drawing.Size(60, 27)
        Me.Btn_neutral_База.TabIndex = 5
        Me.Btn_neutral_База.Text = "База"
        Me.Btn_neutral_База.UseVisualStyleBackColor = True
        '
        'Btn_t1_imitate
        '
        Me.Btn_t1_imitate.Location = New System.Drawing.Point(17, 19)
        Me.Btn_t1_imitate.Name = "Btn_t1_imitate"
        Me.Btn_t1_imitate.Size = New System.Drawing.Size(75, 30)
        Me.Btn_t1_imitate.TabIndex = 23
        Me.Btn_t1_imitate.Text = "imiTeam 1"
        Me.Btn_t1_imitate.UseVisualStyleBackColor = True
        '
        'Btn_t2_imitate
        '
        Me.Btn_t2_imitate.Location = New System.Drawing.Point(17, 51)
        Me.Btn_t2_imitate.Name = "Btn_t2_imitate"
        Me.Btn_t2_imitate.Size = New System.Drawing.Size(75, 30)
        Me.Btn_t2_imitate.TabIndex = 24
        Me.Btn_t2_imitate.Text = "imiTeam 2"
        Me.Btn_t2_imitate.UseVisualStyleBackColor = True
        '
        'Button_Переснять
        '
        Me.Button_Переснять.Location = New System.Drawing.Point(1079, 67)
        Me.Button_Переснять.Name = "Button_Переснять"
        Me.Button_Переснять.Size = New System.Drawing.Size(75, 30)
        Me.Button_Переснять.TabIndex = 25
        Me.Button_Переснять.Text = "Переснять"
        Me.Button_Переснять.UseVisualStyleBackColor = True
        '
        'Btn_delete_imitate
        '
        Me.Btn_delete_imitate.Location = New System.Drawing.Point(98, 35)
        Me.Btn_delete_imitate.Name = "Btn_delete_imitate"
        Me.Btn_delete_imitate.Size = New System.Drawing.Size(75, 30)
        Me.Btn_delete_imitate.TabIndex = 26
        Me.Btn_delete_imitate.Text = "Убрать"
        Me.Btn_delete_imitate.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Btn_t1_imitate)
        Me.GroupBox4.Controls.Add(Me.Btn_delete_imitate)
        Me.GroupBox4.Controls.Add(Me.Btn_t2_imitate)
        Me.GroupBox4.Controls.Add(Me.ButtonSaveAndClose)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox4.Location = New System.Drawing.Point(919, 818)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(336, 92)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Завершение"
        '
        'ButtonSaveAndClose
        '
        Me.ButtonSaveAndClose.Location = New System.Drawing.Point(179, 19)
        Me.ButtonSaveAndClose.Name = "ButtonSaveAndClose"
        Me.ButtonSaveAndClose.Size = New System.Drawing.Size(148, 62)
        Me.ButtonSaveAndClose.TabIndex = 28
        Me.ButtonSaveAndClose.Text = "Сохранить координаты " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "и закрыть"
        Me.ButtonSaveAndClose.UseVisualStyleBackColor = True
        '
        'Label_Корректировка
        '
        Me.Label_Корректировка.AutoSize = True
        Me.Label_Корректировка.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label_Корректировка.Location = New System.Drawing.Point(917, 585)
        Me.Label_Корректировка.Name = "Label_Корректировка"
        Me.Label_Корректировка.Size = New System.Drawing.Size(333, 13)
        Me.Label_Корректировка.TabIndex = 29
        Me.Label_Корректировка.Text = "Используйте клавиши со стрелками для перемещения объекта"
        Me.Label_Корректировка.Visible = False
        '
        'Button_ЗавершитьКорректировку
        '
        Me.Button_ЗавершитьКорректировку.Location = New System.Drawing.Point(920, 604)
        Me.Button_ЗавершитьКорректировку.Name = "Button_ЗавершитьКорректировку"
        Me.Button_ЗавершитьКорректировку.Size = New System.Drawing.Size(158, 46)
        Me.Button_ЗавершитьКорректировку.TabIndex = 30
        Me.Button_ЗавершитьКорректировку.Text = "Применить координаты объекта"
        Me.Button_ЗавершитьКорректировку.UseVisualStyleBackColor = True
        Me.Button_ЗавершитьКорректировку.Visible = False
        '
        'Button_KILL_WOT
        '
        Me.Button_KILL_WOT.Location = New System.Drawing.Point(1160, 67)
        Me.Button_KILL_WOT.Name = "Button_KILL_WOT"
        Me.Button_KILL_WOT.Size = New System.Drawing.Size(75, 30)
        Me.Button_KILL_WOT.TabIndex = 31
        Me.Button_KILL_WOT.Text = "KILL_WOT"
        Me.Button_KILL_WOT.UseVisualStyleBackColor = True
        '
        'Label_Хардкод
        '
        Me.Label_Хардкод.AutoSize = True
        Me.Label_Хардкод.BackColor = System.Drawing.Color.White
        Me.Label_Хардкод.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Хардкод.Location = New System.Drawing.Point(923, 705)
        Me.Label_Хардкод.Name = "Label_Хардкод"
        Me.Label_Хардкод.Size = New System.Drawing.Size(70, 16)
        Me.Label_Хардкод.TabIndex = 32
        Me.Label_Хардкод.Text = "Хардкод"
        '
        'Label_БД_access
        '
        Me.Label_БД_access.AutoSize = True
        Me.Label_БД_access.BackColor = System.Drawing.Color.White
        Me.Label_БД_access.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_БД_access.Location = New System.Drawing.Point(923, 739)
        Me.Label_БД_access.Name = "Label_БД_access"
        Me.Label_БД_access.Size = New System.Drawing.Size(82, 16)
        Me.Label_БД_access.TabIndex = 33
        Me.Label_БД_access.Text = "БД access"
        '
        'Button_ПодгрузитьИзХардкода
        '
        Me.Button_ПодгрузитьИзХардкода.Location = New System.Drawing.Point(1012, 699)
        Me.Button_ПодгрузитьИзХардкода.Name = "Button_ПодгрузитьИзХардкода"
        Me.Button_ПодгрузитьИзХардкода.Size = New System.Drawing.Size(142, 30)
        Me.Button_ПодгрузитьИзХардкода.TabIndex = 26
        Me.Button_ПодгрузитьИзХардкода.Text = "Подгрузить координаты"
        Me.Button_ПодгрузитьИзХардкода.UseVisualStyleBackColor = True
        '
        'Button_ПодгрузитьИзБД
        '
        Me.Button_ПодгрузитьИзБД.Location = New System.Drawing.Point(1012, 733)
        Me.Button_ПодгрузитьИзБД.Name = "Button_ПодгрузитьИзБД"
        Me.Button_ПодгрузитьИзБД.Size = New System.Drawing.Size(142, 30)
        Me.Button_ПодгрузитьИзБД.TabIndex = 34
        Me.Button_ПодгрузитьИзБД.Text = "Подгрузить координаты"
        Me.Button_ПодгрузитьИзБД.UseVisualStyleBackColor = True
        '
        'TimerМерцанияОдногоОбъекта
        '
        Me.TimerМерцанияОдногоОбъекта.Interval = 150
        '
        'CheckBox_Мерцать
        '
        Me.CheckBox_Мерцать.AutoSize = True
        Me.CheckBox_Мерцать.Checked = True
        Me.CheckBox_Мерцать.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Мерцать.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.CheckBox_Мерцать.Location = New System.Drawing.Point(1095, 623)
        Me.CheckBox_Мерцать.Name = "CheckBox_Мерцать"
        Me.CheckBox_Мерцать.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_Мерцать.TabIndex = 35
        Me.CheckBox_Мерцать.Text = "Объект должен мерцать"
        Me.CheckBox_Мерцать.UseVisualStyleBackColor = True
        '
        'GroupBox_RepairDots
        '
        Me.GroupBox_RepairDots.Controls.Add(Me.Panel3)
        Me.GroupBox_RepairDots.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox_RepairDots.Location = New System.Drawing.Point(916, 325)
        Me.GroupBox_RepairDots.Name = "GroupBox_RepairDots"
        Me.GroupBox_RepairDots.Size = New System.Drawing.Size(333, 240)
        Me.GroupBox_RepairDots.TabIndex = 26
        Me.GroupBox_RepairDots.TabStop = False
        Me.GroupBox_RepairDots.Text = "Ремонтные точки"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Btn_рембаза_16)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_15)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_15)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_16)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_12)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_11)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_10)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_9)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_12)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_14)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_9)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_13)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_13)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_11)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_14)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_10)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_8)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_7)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_7)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_8)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_4)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_3)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_2)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_1)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_4)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_6)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_1)
        Me.Panel3.Controls.Add(Me.Btn_рембаза_5)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_5)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_3)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_6)
        Me.Panel3.Controls.Add(Me.Lbl_рембаза_2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(327, 221)
        Me.Panel3.TabIndex = 25
        '
        'Btn_рембаза_16
        '
        Me.Btn_рембаза_16.Location = New System.Drawing.Point(169, 187)
        Me.Btn_рембаза_16.Name = "Btn_рембаза_16"
        Me.Btn_рембаза_16.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_16.TabIndex = 45
        Me.Btn_рембаза_16.Text = "Рем 16"
        Me.Btn_рембаза_16.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_15
        '
        Me.Btn_рембаза_15.Location = New System.Drawing.Point(169, 161)
        Me.Btn_рембаза_15.Name = "Btn_рембаза_15"
        Me.Btn_рембаза_15.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_15.TabIndex = 43
        Me.Btn_рембаза_15.Text = "Рем 15"
        Me.Btn_рембаза_15.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_15
        '
        Me.Lbl_рембаза_15.AutoSize = True
        Me.Lbl_рембаза_15.Location = New System.Drawing.Point(235, 166)
        Me.Lbl_рембаза_15.Name = "Lbl_рембаза_15"
        Me.Lbl_рембаза_15.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_15.TabIndex = 44
        Me.Lbl_рембаза_15.Text = "База E"
        '
        'Lbl_рембаза_16
        '
        Me.Lbl_рембаза_16.AutoSize = True
        Me.Lbl_рембаза_16.Location = New System.Drawing.Point(235, 192)
        Me.Lbl_рембаза_16.Name = "Lbl_рембаза_16"
        Me.Lbl_рембаза_16.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_рембаза_16.TabIndex = 46
        Me.Lbl_рембаза_16.Text = "База F"
        '
        'Btn_рембаза_12
        '
        Me.Btn_рембаза_12.Location = New System.Drawing.Point(169, 83)
        Me.Btn_рембаза_12.Name = "Btn_рембаза_12"
        Me.Btn_рембаза_12.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_12.TabIndex = 41
        Me.Btn_рембаза_12.Text = "Рем 12"
        Me.Btn_рембаза_12.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_11
        '
        Me.Btn_рембаза_11.Location = New System.Drawing.Point(169, 57)
        Me.Btn_рембаза_11.Name = "Btn_рембаза_11"
        Me.Btn_рембаза_11.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_11.TabIndex = 39
        Me.Btn_рембаза_11.Text = "Рем 11"
        Me.Btn_рембаза_11.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_10
        '
        Me.Btn_рембаза_10.Location = New System.Drawing.Point(169, 31)
        Me.Btn_рембаза_10.Name = "Btn_рембаза_10"
        Me.Btn_рембаза_10.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_10.TabIndex = 37
        Me.Btn_рембаза_10.Text = "Рем 10"
        Me.Btn_рембаза_10.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_9
        '
        Me.Btn_рембаза_9.Location = New System.Drawing.Point(169, 5)
        Me.Btn_рембаза_9.Name = "Btn_рембаза_9"
        Me.Btn_рембаза_9.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_9.TabIndex = 31
        Me.Btn_рембаза_9.Text = "Рем 9"
        Me.Btn_рембаза_9.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_12
        '
        Me.Lbl_рембаза_12.AutoSize = True
        Me.Lbl_рембаза_12.Location = New System.Drawing.Point(235, 88)
        Me.Lbl_рембаза_12.Name = "Lbl_рембаза_12"
        Me.Lbl_рембаза_12.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_рембаза_12.TabIndex = 42
        Me.Lbl_рембаза_12.Text = "База D"
        '
        'Btn_рембаза_14
        '
        Me.Btn_рембаза_14.Location = New System.Drawing.Point(169, 135)
        Me.Btn_рембаза_14.Name = "Btn_рембаза_14"
        Me.Btn_рембаза_14.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_14.TabIndex = 35
        Me.Btn_рембаза_14.Text = "Рем 14"
        Me.Btn_рембаза_14.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_9
        '
        Me.Lbl_рембаза_9.AutoSize = True
        Me.Lbl_рембаза_9.Location = New System.Drawing.Point(235, 10)
        Me.Lbl_рембаза_9.Name = "Lbl_рембаза_9"
        Me.Lbl_рембаза_9.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_9.TabIndex = 32
        Me.Lbl_рембаза_9.Text = "База A"
        '
        'Btn_рембаза_13
        '
        Me.Btn_рембаза_13.Location = New System.Drawing.Point(169, 109)
        Me.Btn_рембаза_13.Name = "Btn_рембаза_13"
        Me.Btn_рембаза_13.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_13.TabIndex = 33
        Me.Btn_рембаза_13.Text = "Рем 13"
        Me.Btn_рембаза_13.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_13
        '
        Me.Lbl_рембаза_13.AutoSize = True
        Me.Lbl_рембаза_13.Location = New System.Drawing.Point(235, 114)
        Me.Lbl_рембаза_13.Name = "Lbl_рембаза_13"
        Me.Lbl_рембаза_13.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_13.TabIndex = 34
        Me.Lbl_рембаза_13.Text = "База E"
        '
        'Lbl_рембаза_11
        '
        Me.Lbl_рембаза_11.AutoSize = True
        Me.Lbl_рембаза_11.Location = New System.Drawing.Point(235, 62)
        Me.Lbl_рембаза_11.Name = "Lbl_рембаза_11"
        Me.Lbl_рембаза_11.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_11.TabIndex = 40
        Me.Lbl_рембаза_11.Text = "База C"
        '
        'Lbl_рембаза_14
        '
        Me.Lbl_рембаза_14.AutoSize = True
        Me.Lbl_рембаза_14.Location = New System.Drawing.Point(235, 140)
        Me.Lbl_рембаза_14.Name = "Lbl_рембаза_14"
        Me.Lbl_рембаза_14.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_рембаза_14.TabIndex = 36
        Me.Lbl_рембаза_14.Text = "База F"
        '
        'Lbl_рембаза_10
        '
        Me.Lbl_рембаза_10.AutoSize = True
        Me.Lbl_рембаза_10.Location = New System.Drawing.Point(235, 36)
        Me.Lbl_рембаза_10.Name = "Lbl_рембаза_10"
        Me.Lbl_рембаза_10.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_10.TabIndex = 38
        Me.Lbl_рембаза_10.Text = "База B"
        '
        'Btn_рембаза_8
        '
        Me.Btn_рембаза_8.Location = New System.Drawing.Point(13, 187)
        Me.Btn_рембаза_8.Name = "Btn_рембаза_8"
        Me.Btn_рембаза_8.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_8.TabIndex = 29
        Me.Btn_рембаза_8.Text = "Рем 8"
        Me.Btn_рембаза_8.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_7
        '
        Me.Btn_рембаза_7.Location = New System.Drawing.Point(13, 161)
        Me.Btn_рембаза_7.Name = "Btn_рембаза_7"
        Me.Btn_рембаза_7.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_7.TabIndex = 27
        Me.Btn_рембаза_7.Text = "Рем 7"
        Me.Btn_рембаза_7.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_7
        '
        Me.Lbl_рембаза_7.AutoSize = True
        Me.Lbl_рембаза_7.Location = New System.Drawing.Point(79, 166)
        Me.Lbl_рембаза_7.Name = "Lbl_рембаза_7"
        Me.Lbl_рембаза_7.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_7.TabIndex = 28
        Me.Lbl_рембаза_7.Text = "База E"
        '
        'Lbl_рембаза_8
        '
        Me.Lbl_рембаза_8.AutoSize = True
        Me.Lbl_рембаза_8.Location = New System.Drawing.Point(79, 192)
        Me.Lbl_рембаза_8.Name = "Lbl_рембаза_8"
        Me.Lbl_рембаза_8.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_рембаза_8.TabIndex = 30
        Me.Lbl_рембаза_8.Text = "База F"
        '
        'Btn_рембаза_4
        '
        Me.Btn_рембаза_4.Location = New System.Drawing.Point(13, 83)
        Me.Btn_рембаза_4.Name = "Btn_рембаза_4"
        Me.Btn_рембаза_4.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_4.TabIndex = 19
        Me.Btn_рембаза_4.Text = "Рем 4"
        Me.Btn_рембаза_4.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_3
        '
        Me.Btn_рембаза_3.Location = New System.Drawing.Point(13, 57)
        Me.Btn_рембаза_3.Name = "Btn_рембаза_3"
        Me.Btn_рембаза_3.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_3.TabIndex = 17
        Me.Btn_рембаза_3.Text = "Рем 3"
        Me.Btn_рембаза_3.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_2
        '
        Me.Btn_рембаза_2.Location = New System.Drawing.Point(13, 31)
        Me.Btn_рембаза_2.Name = "Btn_рембаза_2"
        Me.Btn_рембаза_2.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_2.TabIndex = 15
        Me.Btn_рембаза_2.Text = "Рем 2"
        Me.Btn_рембаза_2.UseVisualStyleBackColor = True
        '
        'Btn_рембаза_1
        '
        Me.Btn_рембаза_1.Location = New System.Drawing.Point(13, 5)
        Me.Btn_рембаза_1.Name = "Btn_рембаза_1"
        Me.Btn_рембаза_1.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_1.TabIndex = 5
        Me.Btn_рембаза_1.Text = "Рем 1"
        Me.Btn_рембаза_1.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_4
        '
        Me.Lbl_рембаза_4.AutoSize = True
        Me.Lbl_рембаза_4.Location = New System.Drawing.Point(79, 88)
        Me.Lbl_рембаза_4.Name = "Lbl_рембаза_4"
        Me.Lbl_рембаза_4.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_рембаза_4.TabIndex = 20
        Me.Lbl_рембаза_4.Text = "База D"
        '
        'Btn_рембаза_6
        '
        Me.Btn_рембаза_6.Location = New System.Drawing.Point(13, 135)
        Me.Btn_рембаза_6.Name = "Btn_рембаза_6"
        Me.Btn_рембаза_6.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_6.TabIndex = 9
        Me.Btn_рембаза_6.Text = "Рем 6"
        Me.Btn_рембаза_6.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_1
        '
        Me.Lbl_рембаза_1.AutoSize = True
        Me.Lbl_рембаза_1.Location = New System.Drawing.Point(79, 10)
        Me.Lbl_рембаза_1.Name = "Lbl_рембаза_1"
        Me.Lbl_рембаза_1.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_1.TabIndex = 6
        Me.Lbl_рембаза_1.Text = "База A"
        '
        'Btn_рембаза_5
        '
        Me.Btn_рембаза_5.Location = New System.Drawing.Point(13, 109)
        Me.Btn_рембаза_5.Name = "Btn_рембаза_5"
        Me.Btn_рембаза_5.Size = New System.Drawing.Size(60, 23)
        Me.Btn_рембаза_5.TabIndex = 7
        Me.Btn_рембаза_5.Text = "Рем 5"
        Me.Btn_рембаза_5.UseVisualStyleBackColor = True
        '
        'Lbl_рембаза_5
        '
        Me.Lbl_рембаза_5.AutoSize = True
        Me.Lbl_рембаза_5.Location = New System.Drawing.Point(79, 114)
        Me.Lbl_рембаза_5.Name = "Lbl_рембаза_5"
        Me.Lbl_рембаза_5.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_5.TabIndex = 8
        Me.Lbl_рембаза_5.Text = "База E"
        '
        'Lbl_рембаза_3
        '
        Me.Lbl_рембаза_3.AutoSize = True
        Me.Lbl_рембаза_3.Location = New System.Drawing.Point(79, 62)
        Me.Lbl_рембаза_3.Name = "Lbl_рембаза_3"
        Me.Lbl_рембаза_3.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_3.TabIndex = 18
        Me.Lbl_рембаза_3.Text = "База C"
        '
        'Lbl_рембаза_6
        '
        Me.Lbl_рембаза_6.AutoSize = True
        Me.Lbl_рембаза_6.Location = New System.Drawing.Point(79, 140)
        Me.Lbl_рембаза_6.Name = "Lbl_рембаза_6"
        Me.Lbl_рембаза_6.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_рембаза_6.TabIndex = 10
        Me.Lbl_рембаза_6.Text = "База F"
        '
        'Lbl_рембаза_2
        '
        Me.Lbl_рембаза_2.AutoSize = True
        Me.Lbl_рембаза_2.Location = New System.Drawing.Point(79, 36)
        Me.Lbl_рембаза_2.Name = "Lbl_рембаза_2"
        Me.Lbl_рембаза_2.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_рембаза_2.TabIndex = 16
        Me.Lbl_рембаза_2.Text = "База B"
        '
        'GroupBox1_FL
        '
        Me.GroupBox1_FL.Controls.Add(Me.Panel1_FL)
        Me.GroupBox1_FL.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox1_FL.Location = New System.Drawing.Point(916, 120)
        Me.GroupBox1_FL.Name = "GroupBox1_FL"
        Me.GroupBox1_FL.Size = New System.Drawing.Size(334, 198)
        Me.GroupBox1_FL.TabIndex = 22
        Me.GroupBox1_FL.TabStop = False
        Me.GroupBox1_FL.Text = "Team = 1"
        '
        'Panel1_FL
        '
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_База_F)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_Артбатарея_5)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_База_E)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_Артбатарея_3)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_База_A)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_База_D)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_Артбатарея_4)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_База_C)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_База_D)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_База_B)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_База_A)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_Артбатарея_5)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_База_E)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_Артбатарея_2)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_База_C)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_Артбатарея_4)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_База_F)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_Артбатарея_1)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_Артбатарея_1)
        Me.Panel1_FL.Controls.Add(Me.Btn_t1_Артбатарея_3)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_База_B)
        Me.Panel1_FL.Controls.Add(Me.Lbl_t1_Артбатарея_2)
        Me.Panel1_FL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1_FL.Location = New System.Drawing.Point(3, 16)
        Me.Panel1_FL.Name = "Panel1_FL"
        Me.Panel1_FL.Size = New System.Drawing.Size(328, 179)
        Me.Panel1_FL.TabIndex = 25
        '
        'Btn_t1_База_F
        '
        Me.Btn_t1_База_F.Location = New System.Drawing.Point(12, 148)
        Me.Btn_t1_База_F.Name = "Btn_t1_База_F"
        Me.Btn_t1_База_F.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База_F.TabIndex = 9
        Me.Btn_t1_База_F.Text = "База F"
        Me.Btn_t1_База_F.UseVisualStyleBackColor = True
        '
        'Lbl_t1_Артбатарея_5
        '
        Me.Lbl_t1_Артбатарея_5.AutoSize = True
        Me.Lbl_t1_Артбатарея_5.Location = New System.Drawing.Point(233, 126)
        Me.Lbl_t1_Артбатарея_5.Name = "Lbl_t1_Артбатарея_5"
        Me.Lbl_t1_Артбатарея_5.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t1_Артбатарея_5.TabIndex = 26
        Me.Lbl_t1_Артбатарея_5.Text = "АртБат 5"
        '
        'Btn_t1_База_E
        '
        Me.Btn_t1_База_E.Location = New System.Drawing.Point(12, 119)
        Me.Btn_t1_База_E.Name = "Btn_t1_База_E"
        Me.Btn_t1_База_E.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База_E.TabIndex = 7
        Me.Btn_t1_База_E.Text = "База E"
        Me.Btn_t1_База_E.UseVisualStyleBackColor = True
        '
        'Lbl_t1_Артбатарея_3
        '
        Me.Lbl_t1_Артбатарея_3.AutoSize = True
        Me.Lbl_t1_Артбатарея_3.Location = New System.Drawing.Point(233, 68)
        Me.Lbl_t1_Артбатарея_3.Name = "Lbl_t1_Артбатарея_3"
        Me.Lbl_t1_Артбатарея_3.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t1_Артбатарея_3.TabIndex = 22
        Me.Lbl_t1_Артбатарея_3.Text = "АртБат 3"
        '
        'Btn_t1_База_A
        '
        Me.Btn_t1_База_A.Location = New System.Drawing.Point(12, 3)
        Me.Btn_t1_База_A.Name = "Btn_t1_База_A"
        Me.Btn_t1_База_A.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База_A.TabIndex = 5
        Me.Btn_t1_База_A.Text = "База A"
        Me.Btn_t1_База_A.UseVisualStyleBackColor = True
        '
        'Btn_t1_База_D
        '
        Me.Btn_t1_База_D.Location = New System.Drawing.Point(12, 90)
        Me.Btn_t1_База_D.Name = "Btn_t1_База_D"
        Me.Btn_t1_База_D.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База_D.TabIndex = 19
        Me.Btn_t1_База_D.Text = "База D"
        Me.Btn_t1_База_D.UseVisualStyleBackColor = True
        '
        'Lbl_t1_Артбатарея_4
        '
        Me.Lbl_t1_Артбатарея_4.AutoSize = True
        Me.Lbl_t1_Артбатарея_4.Location = New System.Drawing.Point(233, 97)
        Me.Lbl_t1_Артбатарея_4.Name = "Lbl_t1_Артбатарея_4"
        Me.Lbl_t1_Артбатарея_4.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t1_Артбатарея_4.TabIndex = 24
        Me.Lbl_t1_Артбатарея_4.Text = "АртБат 4"
        '
        'Btn_t1_База_C
        '
        Me.Btn_t1_База_C.Location = New System.Drawing.Point(12, 61)
        Me.Btn_t1_База_C.Name = "Btn_t1_База_C"
        Me.Btn_t1_База_C.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База_C.TabIndex = 17
        Me.Btn_t1_База_C.Text = "База C"
        Me.Btn_t1_База_C.UseVisualStyleBackColor = True
        '
        'Lbl_t1_База_D
        '
        Me.Lbl_t1_База_D.AutoSize = True
        Me.Lbl_t1_База_D.Location = New System.Drawing.Point(78, 97)
        Me.Lbl_t1_База_D.Name = "Lbl_t1_База_D"
        Me.Lbl_t1_База_D.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_t1_База_D.TabIndex = 20
        Me.Lbl_t1_База_D.Text = "База D"
        '
        'Btn_t1_База_B
        '
        Me.Btn_t1_База_B.Location = New System.Drawing.Point(12, 32)
        Me.Btn_t1_База_B.Name = "Btn_t1_База_B"
        Me.Btn_t1_База_B.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_База_B.TabIndex = 15
        Me.Btn_t1_База_B.Text = "База B"
        Me.Btn_t1_База_B.UseVisualStyleBackColor = True
        '
        'Lbl_t1_База_A
        '
        Me.Lbl_t1_База_A.AutoSize = True
        Me.Lbl_t1_База_A.Location = New System.Drawing.Point(78, 10)
        Me.Lbl_t1_База_A.Name = "Lbl_t1_База_A"
        Me.Lbl_t1_База_A.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t1_База_A.TabIndex = 6
        Me.Lbl_t1_База_A.Text = "База A"
        '
        'Btn_t1_Артбатарея_5
        '
        Me.Btn_t1_Артбатарея_5.Location = New System.Drawing.Point(167, 119)
        Me.Btn_t1_Артбатарея_5.Name = "Btn_t1_Артбатарея_5"
        Me.Btn_t1_Артбатарея_5.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_Артбатарея_5.TabIndex = 25
        Me.Btn_t1_Артбатарея_5.Text = "АртБат 5"
        Me.Btn_t1_Артбатарея_5.UseVisualStyleBackColor = True
        '
        'Lbl_t1_База_E
        '
        Me.Lbl_t1_База_E.AutoSize = True
        Me.Lbl_t1_База_E.Location = New System.Drawing.Point(78, 125)
        Me.Lbl_t1_База_E.Name = "Lbl_t1_База_E"
        Me.Lbl_t1_База_E.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t1_База_E.TabIndex = 8
        Me.Lbl_t1_База_E.Text = "База E"
        '
        'Btn_t1_Артбатарея_2
        '
        Me.Btn_t1_Артбатарея_2.Location = New System.Drawing.Point(167, 32)
        Me.Btn_t1_Артбатарея_2.Name = "Btn_t1_Артбатарея_2"
        Me.Btn_t1_Артбатарея_2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_Артбатарея_2.TabIndex = 13
        Me.Btn_t1_Артбатарея_2.Text = "АртБат 2"
        Me.Btn_t1_Артбатарея_2.UseVisualStyleBackColor = True
        '
        'Lbl_t1_База_C
        '
        Me.Lbl_t1_База_C.AutoSize = True
        Me.Lbl_t1_База_C.Location = New System.Drawing.Point(78, 68)
        Me.Lbl_t1_База_C.Name = "Lbl_t1_База_C"
        Me.Lbl_t1_База_C.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t1_База_C.TabIndex = 18
        Me.Lbl_t1_База_C.Text = "База C"
        '
        'Btn_t1_Артбатарея_4
        '
        Me.Btn_t1_Артбатарея_4.Location = New System.Drawing.Point(167, 90)
        Me.Btn_t1_Артбатарея_4.Name = "Btn_t1_Артбатарея_4"
        Me.Btn_t1_Артбатарея_4.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_Артбатарея_4.TabIndex = 23
        Me.Btn_t1_Артбатарея_4.Text = "АртБат 4"
        Me.Btn_t1_Артбатарея_4.UseVisualStyleBackColor = True
        '
        'Lbl_t1_База_F
        '
        Me.Lbl_t1_База_F.AutoSize = True
        Me.Lbl_t1_База_F.Location = New System.Drawing.Point(78, 154)
        Me.Lbl_t1_База_F.Name = "Lbl_t1_База_F"
        Me.Lbl_t1_База_F.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_t1_База_F.TabIndex = 10
        Me.Lbl_t1_База_F.Text = "База F"
        '
        'Btn_t1_Артбатарея_1
        '
        Me.Btn_t1_Артбатарея_1.Location = New System.Drawing.Point(167, 3)
        Me.Btn_t1_Артбатарея_1.Name = "Btn_t1_Артбатарея_1"
        Me.Btn_t1_Артбатарея_1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_Артбатарея_1.TabIndex = 11
        Me.Btn_t1_Артбатарея_1.Text = "АртБат 1"
        Me.Btn_t1_Артбатарея_1.UseVisualStyleBackColor = True
        '
        'Lbl_t1_Артбатарея_1
        '
        Me.Lbl_t1_Артбатарея_1.AutoSize = True
        Me.Lbl_t1_Артбатарея_1.Location = New System.Drawing.Point(233, 10)
        Me.Lbl_t1_Артбатарея_1.Name = "Lbl_t1_Артбатарея_1"
        Me.Lbl_t1_Артбатарея_1.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t1_Артбатарея_1.TabIndex = 12
        Me.Lbl_t1_Артбатарея_1.Text = "АртБат 1"
        '
        'Btn_t1_Артбатарея_3
        '
        Me.Btn_t1_Артбатарея_3.Location = New System.Drawing.Point(167, 61)
        Me.Btn_t1_Артбатарея_3.Name = "Btn_t1_Артбатарея_3"
        Me.Btn_t1_Артбатарея_3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t1_Артбатарея_3.TabIndex = 21
        Me.Btn_t1_Артбатарея_3.Text = "АртБат 3"
        Me.Btn_t1_Артбатарея_3.UseVisualStyleBackColor = True
        '
        'Lbl_t1_База_B
        '
        Me.Lbl_t1_База_B.AutoSize = True
        Me.Lbl_t1_База_B.Location = New System.Drawing.Point(78, 39)
        Me.Lbl_t1_База_B.Name = "Lbl_t1_База_B"
        Me.Lbl_t1_База_B.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t1_База_B.TabIndex = 16
        Me.Lbl_t1_База_B.Text = "База B"
        '
        'Lbl_t1_Артбатарея_2
        '
        Me.Lbl_t1_Артбатарея_2.AutoSize = True
        Me.Lbl_t1_Артбатарея_2.Location = New System.Drawing.Point(233, 39)
        Me.Lbl_t1_Артбатарея_2.Name = "Lbl_t1_Артбатарея_2"
        Me.Lbl_t1_Артбатарея_2.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t1_Артбатарея_2.TabIndex = 14
        Me.Lbl_t1_Артбатарея_2.Text = "АртБат 2"
        '
        'GroupBox2_FL
        '
        Me.GroupBox2_FL.Controls.Add(Me.Panel2_FL)
        Me.GroupBox2_FL.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox2_FL.Location = New System.Drawing.Point(916, 120)
        Me.GroupBox2_FL.Name = "GroupBox2_FL"
        Me.GroupBox2_FL.Size = New System.Drawing.Size(333, 198)
        Me.GroupBox2_FL.TabIndex = 23
        Me.GroupBox2_FL.TabStop = False
        Me.GroupBox2_FL.Text = "Team = 2"
        '
        'Panel2_FL
        '
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_База_D)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_Артбатарея_5)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_База_C)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_Артбатарея_5)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_База_B)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_Артбатарея_3)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_База_A)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_Артбатарея_4)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_Артбатарея_4)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_Артбатарея_1)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_Артбатарея_2)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_Артбатарея_3)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_База_D)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_База_F)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_База_A)
        Me.Panel2_FL.Controls.Add(Me.Btn_t2_База_E)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_База_E)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_База_C)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_База_F)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_Артбатарея_1)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_База_B)
        Me.Panel2_FL.Controls.Add(Me.Lbl_t2_Артбатарея_2)
        Me.Panel2_FL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2_FL.Location = New System.Drawing.Point(3, 16)
        Me.Panel2_FL.Name = "Panel2_FL"
        Me.Panel2_FL.Size = New System.Drawing.Size(327, 179)
        Me.Panel2_FL.TabIndex = 25
        '
        'Btn_t2_База_D
        '
        Me.Btn_t2_База_D.Location = New System.Drawing.Point(11, 90)
        Me.Btn_t2_База_D.Name = "Btn_t2_База_D"
        Me.Btn_t2_База_D.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База_D.TabIndex = 19
        Me.Btn_t2_База_D.Text = "База D"
        Me.Btn_t2_База_D.UseVisualStyleBackColor = True
        '
        'Lbl_t2_Артбатарея_5
        '
        Me.Lbl_t2_Артбатарея_5.AutoSize = True
        Me.Lbl_t2_Артбатарея_5.Location = New System.Drawing.Point(229, 126)
        Me.Lbl_t2_Артбатарея_5.Name = "Lbl_t2_Артбатарея_5"
        Me.Lbl_t2_Артбатарея_5.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t2_Артбатарея_5.TabIndex = 26
        Me.Lbl_t2_Артбатарея_5.Text = "АртБат 5"
        '
        'Btn_t2_База_C
        '
        Me.Btn_t2_База_C.Location = New System.Drawing.Point(11, 61)
        Me.Btn_t2_База_C.Name = "Btn_t2_База_C"
        Me.Btn_t2_База_C.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База_C.TabIndex = 17
        Me.Btn_t2_База_C.Text = "База C"
        Me.Btn_t2_База_C.UseVisualStyleBackColor = True
        '
        'Btn_t2_Артбатарея_5
        '
        Me.Btn_t2_Артбатарея_5.Location = New System.Drawing.Point(166, 119)
        Me.Btn_t2_Артбатарея_5.Name = "Btn_t2_Артбатарея_5"
        Me.Btn_t2_Артбатарея_5.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_Артбатарея_5.TabIndex = 25
        Me.Btn_t2_Артбатарея_5.Text = "АртБат 5"
        Me.Btn_t2_Артбатарея_5.UseVisualStyleBackColor = True
        '
        'Btn_t2_База_B
        '
        Me.Btn_t2_База_B.Location = New System.Drawing.Point(11, 32)
        Me.Btn_t2_База_B.Name = "Btn_t2_База_B"
        Me.Btn_t2_База_B.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База_B.TabIndex = 15
        Me.Btn_t2_База_B.Text = "База B"
        Me.Btn_t2_База_B.UseVisualStyleBackColor = True
        '
        'Lbl_t2_Артбатарея_3
        '
        Me.Lbl_t2_Артбатарея_3.AutoSize = True
        Me.Lbl_t2_Артбатарея_3.Location = New System.Drawing.Point(229, 68)
        Me.Lbl_t2_Артбатарея_3.Name = "Lbl_t2_Артбатарея_3"
        Me.Lbl_t2_Артбатарея_3.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t2_Артбатарея_3.TabIndex = 22
        Me.Lbl_t2_Артбатарея_3.Text = "АртБат 3"
        '
        'Btn_t2_База_A
        '
        Me.Btn_t2_База_A.Location = New System.Drawing.Point(11, 3)
        Me.Btn_t2_База_A.Name = "Btn_t2_База_A"
        Me.Btn_t2_База_A.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База_A.TabIndex = 5
        Me.Btn_t2_База_A.Text = "База A"
        Me.Btn_t2_База_A.UseVisualStyleBackColor = True
        '
        'Lbl_t2_Артбатарея_4
        '
        Me.Lbl_t2_Артбатарея_4.AutoSize = True
        Me.Lbl_t2_Артбатарея_4.Location = New System.Drawing.Point(229, 97)
        Me.Lbl_t2_Артбатарея_4.Name = "Lbl_t2_Артбатарея_4"
        Me.Lbl_t2_Артбатарея_4.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t2_Артбатарея_4.TabIndex = 24
        Me.Lbl_t2_Артбатарея_4.Text = "АртБат 4"
        '
        'Btn_t2_Артбатарея_4
        '
        Me.Btn_t2_Артбатарея_4.Location = New System.Drawing.Point(166, 90)
        Me.Btn_t2_Артбатарея_4.Name = "Btn_t2_Артбатарея_4"
        Me.Btn_t2_Артбатарея_4.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_Артбатарея_4.TabIndex = 23
        Me.Btn_t2_Артбатарея_4.Text = "АртБат 4"
        Me.Btn_t2_Артбатарея_4.UseVisualStyleBackColor = True
        '
        'Btn_t2_Артбатарея_1
        '
        Me.Btn_t2_Артбатарея_1.Location = New System.Drawing.Point(166, 3)
        Me.Btn_t2_Артбатарея_1.Name = "Btn_t2_Артбатарея_1"
        Me.Btn_t2_Артбатарея_1.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_Артбатарея_1.TabIndex = 11
        Me.Btn_t2_Артбатарея_1.Text = "АртБат 1"
        Me.Btn_t2_Артбатарея_1.UseVisualStyleBackColor = True
        '
        'Btn_t2_Артбатарея_2
        '
        Me.Btn_t2_Артбатарея_2.Location = New System.Drawing.Point(166, 32)
        Me.Btn_t2_Артбатарея_2.Name = "Btn_t2_Артбатарея_2"
        Me.Btn_t2_Артбатарея_2.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_Артбатарея_2.TabIndex = 13
        Me.Btn_t2_Артбатарея_2.Text = "АртБат 2"
        Me.Btn_t2_Артбатарея_2.UseVisualStyleBackColor = True
        '
        'Btn_t2_Артбатарея_3
        '
        Me.Btn_t2_Артбатарея_3.Location = New System.Drawing.Point(166, 61)
        Me.Btn_t2_Артбатарея_3.Name = "Btn_t2_Артбатарея_3"
        Me.Btn_t2_Артбатарея_3.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_Артбатарея_3.TabIndex = 21
        Me.Btn_t2_Артбатарея_3.Text = "АртБат 3"
        Me.Btn_t2_Артбатарея_3.UseVisualStyleBackColor = True
        '
        'Lbl_t2_База_D
        '
        Me.Lbl_t2_База_D.AutoSize = True
        Me.Lbl_t2_База_D.Location = New System.Drawing.Point(74, 97)
        Me.Lbl_t2_База_D.Name = "Lbl_t2_База_D"
        Me.Lbl_t2_База_D.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_t2_База_D.TabIndex = 20
        Me.Lbl_t2_База_D.Text = "База D"
        '
        'Btn_t2_База_F
        '
        Me.Btn_t2_База_F.Location = New System.Drawing.Point(11, 148)
        Me.Btn_t2_База_F.Name = "Btn_t2_База_F"
        Me.Btn_t2_База_F.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База_F.TabIndex = 9
        Me.Btn_t2_База_F.Text = "База F"
        Me.Btn_t2_База_F.UseVisualStyleBackColor = True
        '
        'Lbl_t2_База_A
        '
        Me.Lbl_t2_База_A.AutoSize = True
        Me.Lbl_t2_База_A.Location = New System.Drawing.Point(74, 10)
        Me.Lbl_t2_База_A.Name = "Lbl_t2_База_A"
        Me.Lbl_t2_База_A.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t2_База_A.TabIndex = 6
        Me.Lbl_t2_База_A.Text = "База A"
        '
        'Btn_t2_База_E
        '
        Me.Btn_t2_База_E.Location = New System.Drawing.Point(11, 119)
        Me.Btn_t2_База_E.Name = "Btn_t2_База_E"
        Me.Btn_t2_База_E.Size = New System.Drawing.Size(60, 27)
        Me.Btn_t2_База_E.TabIndex = 7
        Me.Btn_t2_База_E.Text = "База E"
        Me.Btn_t2_База_E.UseVisualStyleBackColor = True
        '
        'Lbl_t2_База_E
        '
        Me.Lbl_t2_База_E.AutoSize = True
        Me.Lbl_t2_База_E.Location = New System.Drawing.Point(74, 126)
        Me.Lbl_t2_База_E.Name = "Lbl_t2_База_E"
        Me.Lbl_t2_База_E.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t2_База_E.TabIndex = 8
        Me.Lbl_t2_База_E.Text = "База E"
        '
        'Lbl_t2_База_C
        '
        Me.Lbl_t2_База_C.AutoSize = True
        Me.Lbl_t2_База_C.Location = New System.Drawing.Point(74, 68)
        Me.Lbl_t2_База_C.Name = "Lbl_t2_База_C"
        Me.Lbl_t2_База_C.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t2_База_C.TabIndex = 18
        Me.Lbl_t2_База_C.Text = "База C"
        '
        'Lbl_t2_База_F
        '
        Me.Lbl_t2_База_F.AutoSize = True
        Me.Lbl_t2_База_F.Location = New System.Drawing.Point(74, 155)
        Me.Lbl_t2_База_F.Name = "Lbl_t2_База_F"
        Me.Lbl_t2_База_F.Size = New System.Drawing.Size(41, 13)
        Me.Lbl_t2_База_F.TabIndex = 10
        Me.Lbl_t2_База_F.Text = "База F"
        '
        'Lbl_t2_Артбатарея_1
        '
        Me.Lbl_t2_Артбатарея_1.AutoSize = True
        Me.Lbl_t2_Артбатарея_1.Location = New System.Drawing.Point(229, 10)
        Me.Lbl_t2_Артбатарея_1.Name = "Lbl_t2_Артбатарея_1"
        Me.Lbl_t2_Артбатарея_1.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t2_Артбатарея_1.TabIndex = 12
        Me.Lbl_t2_Артбатарея_1.Text = "АртБат 1"
        '
        'Lbl_t2_База_B
        '
        Me.Lbl_t2_База_B.AutoSize = True
        Me.Lbl_t2_База_B.Location = New System.Drawing.Point(74, 39)
        Me.Lbl_t2_База_B.Name = "Lbl_t2_База_B"
        Me.Lbl_t2_База_B.Size = New System.Drawing.Size(42, 13)
        Me.Lbl_t2_База_B.TabIndex = 16
        Me.Lbl_t2_База_B.Text = "База B"
        '
        'Lbl_t2_Артбатарея_2
        '
        Me.Lbl_t2_Артбатарея_2.AutoSize = True
        Me.Lbl_t2_Артбатарея_2.Location = New System.Drawing.Point(229, 39)
        Me.Lbl_t2_Артбатарея_2.Name = "Lbl_t2_Артбатарея_2"
        Me.Lbl_t2_Артбатарея_2.Size = New System.Drawing.Size(52, 13)
        Me.Lbl_t2_Артбатарея_2.TabIndex = 14
        Me.Lbl_t2_Артбатарея_2.Text = "АртБат 2"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(10, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(900, 900)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Btn_Right_to_left
        '
        Me.Btn_Right_to_left.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Right_to_left.Location = New System.Drawing.Point(580, 646)
        Me.Btn_Right_to_left.Name = "Btn_Right_to_left"
        Me.Btn_Right_to_left.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Right_to_left.TabIndex = 36
        Me.Btn_Right_to_left.Text = "→"
        Me.Btn_Right_to_left.UseVisualStyleBackColor = True
        Me.Btn_Right_to_left.Visible = False
        '
        'Btn_Left_to_left
        '
        Me.Btn_Left_to_left.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Left_to_left.Location = New System.Drawing.Point(252, 264)
        Me.Btn_Left_to_left.Name = "Btn_Left_to_left"
        Me.Btn_Left_to_left.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Left_to_left.TabIndex = 37
        Me.Btn_Left_to_left.Text = "→"
        Me.Btn_Left_to_left.UseVisualStyleBackColor = True
        Me.Btn_Left_to_left.Visible = False
        '
        'Btn_Right_to_right
        '
        Me.Btn_Right_to_right.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Right_to_right.Location = New System.Drawing.Point(622, 646)
        Me.Btn_Right_to_right.Name = "Btn_Right_to_right"
        Me.Btn_Right_to_right.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Right_to_right.TabIndex = 38
        Me.Btn_Right_to_right.Text = "←"
        Me.Btn_Right_to_right.UseVisualStyleBackColor = True
        Me.Btn_Right_to_right.Visible = False
        '
        'Btn_Left_to_right
        '
        Me.Btn_Left_to_right.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Left_to_right.Location = New System.Drawing.Point(294, 264)
        Me.Btn_Left_to_right.Name = "Btn_Left_to_right"
        Me.Btn_Left_to_right.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Left_to_right.TabIndex = 39
        Me.Btn_Left_to_right.Text = "←"
        Me.Btn_Left_to_right.UseVisualStyleBackColor = True
        Me.Btn_Left_to_right.Visible = False
        '
        'Btn_Top_to_top
        '
        Me.Btn_Top_to_top.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Top_to_top.Location = New System.Drawing.Point(210, 306)
        Me.Btn_Top_to_top.Name = "Btn_Top_to_top"
        Me.Btn_Top_to_top.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Top_to_top.TabIndex = 40
        Me.Btn_Top_to_top.Text = "↓"
        Me.Btn_Top_to_top.UseVisualStyleBackColor = True
        Me.Btn_Top_to_top.Visible = False
        '
        'Btn_Bottom_to_top
        '
        Me.Btn_Bottom_to_top.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Bottom_to_top.Location = New System.Drawing.Point(664, 562)
        Me.Btn_Bottom_to_top.Name = "Btn_Bottom_to_top"
        Me.Btn_Bottom_to_top.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Bottom_to_top.TabIndex = 41
        Me.Btn_Bottom_to_top.Text = "↓"
        Me.Btn_Bottom_to_top.UseVisualStyleBackColor = True
        Me.Btn_Bottom_to_top.Visible = False
        '
        'Btn_Top_to_bottom
        '
        Me.Btn_Top_to_bottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Top_to_bottom.Location = New System.Drawing.Point(210, 348)
        Me.Btn_Top_to_bottom.Name = "Btn_Top_to_bottom"
        Me.Btn_Top_to_bottom.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Top_to_bottom.TabIndex = 42
        Me.Btn_Top_to_bottom.Text = "↑"
        Me.Btn_Top_to_bottom.UseVisualStyleBackColor = True
        Me.Btn_Top_to_bottom.Visible = False
        '
        'Btn_Bottom_to_bottom
        '
        Me.Btn_Bottom_to_bottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!)
        Me.Btn_Bottom_to_bottom.Location = New System.Drawing.Point(664, 604)
        Me.Btn_Bottom_to_bottom.Name = "Btn_Bottom_to_bottom"
        Me.Btn_Bottom_to_bottom.Size = New System.Drawing.Size(36, 36)
        Me.Btn_Bottom_to_bottom.TabIndex = 43
        Me.Btn_Bottom_to_bottom.Text = "↑"
        Me.Btn_Bottom_to_bottom.UseVisualStyleBackColor = True
        Me.Btn_Bottom_to_bottom.Visible = False
        '
        'Btn_Crop_Do
        '
        Me.Btn_Crop_Do.Location = New System.Drawing.Point(1181, 31)
        Me.Btn_Crop_Do.Name = "Btn_Crop_Do"
        Me.Btn_Crop_Do.Size = New System.Drawing.Size(75, 30)
        Me.Btn_Crop_Do.TabIndex = 44
        Me.Btn_Crop_Do.Text = "CROP"
        Me.Btn_Crop_Do.UseVisualStyleBackColor = True
        Me.Btn_Crop_Do.Visible = False
        '
        'Btn_RightBottom_Select
        '
        Me.Btn_RightBottom_Select.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Btn_RightBottom_Select.Location = New System.Drawing.Point(664, 646)
        Me.Btn_RightBottom_Select.Name = "Btn_RightBottom_Select"
        Me.Btn_RightBottom_Select.Size = New System.Drawing.Size(36, 36)
        Me.Btn_RightBottom_Select.TabIndex = 45
        Me.Btn_RightBottom_Select.Text = "⇲"
        Me.Btn_RightBottom_Select.UseVisualStyleBackColor = True
        Me.Btn_RightBottom_Select.Visible = False
        '
        'Btn_LeftTop_Select
        '
        Me.Btn_LeftTop_Select.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.Btn_LeftTop_Select.Location = New System.Drawing.Point(210, 264)
        Me.Btn_LeftTop_Select.Name = "Btn_LeftTop_Select"
        Me.Btn_LeftTop_Select.Size = New System.Drawing.Size(36, 36)
        Me.Btn_LeftTop_Select.TabIndex = 46
        Me.Btn_LeftTop_Select.Text = "⇱"
        Me.Btn_LeftTop_Select.UseVisualStyleBackColor = True
        Me.Btn_LeftTop_Select.Visible = False
        '
        'Btn_DoCut
        '
        Me.Btn_DoCut.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Btn_DoCut.Location = New System.Drawing.Point(405, 423)
        Me.Btn_DoCut.Name = "Btn_DoCut"
        Me.Btn_DoCut.Size = New System.Drawing.Size(110, 69)
        Me.Btn_DoCut.TabIndex = 47
        Me.Btn_DoCut.Text = "Применить обрезку"
        Me.Btn_DoCut.UseVisualStyleBackColor = True
        '
        'frm_DEV_MiniMapResearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1268, 928)
        Me.Controls.Add(Me.Btn_DoCut)
        Me.Controls.Add(Me.Btn_LeftTop_Select)
        Me.Controls.Add(Me.Btn_RightBottom_Select)
        Me.Controls.Add(Me.Btn_Crop_Do)
        Me.Controls.Add(Me.Btn_Bottom_to_bottom)
        Me.Controls.Add(Me.Btn_Top_to_bottom)
        Me.Controls.Add(Me.Btn_Bottom_to_top)
        Me.Controls.Add(Me.Btn_Top_to_top)
        Me.Controls.Add(Me.Btn_Left_to_right)
        Me.Controls.Add(Me.Btn_Right_to_right)
        Me.Controls.Add(Me.Btn_Left_to_left)
        Me.Controls.Add(Me.Btn_Right_to_left)
        Me.Controls.Add(Me.GroupBox_RepairDots)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2_FL)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox0)
        Me.Controls.Add(Me.GroupBox1_FL)
        Me.Controls.Add(Me.CheckBox_Мерцать)
        Me.Controls.Add(Me.Button_ПодгрузитьИзБД)
        Me.Controls.Add(Me.Button_ПодгрузитьИзХардкода)
        Me.Controls.Add(Me.Label_БД_access)
        Me.Controls.Add(Me.Label_Хардкод)
        Me.Controls.Add(Me.Button_KILL_WOT)
        Me.Controls.Add(Me.Button_ЗавершитьКорректировку)
        Me.Controls.Add(Me.Label_Корректировка)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button_Переснять)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.Button_Обрезать)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_DEV_MiniMapResearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Миникарты: Исследователь"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox0.ResumeLayout(False)
        Me.GroupBox0.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox_RepairDots.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox1_FL.ResumeLayout(False)
        Me.Panel1_FL.ResumeLayout(False)
        Me.Panel1_FL.PerformLayout()
        Me.GroupBox2_FL.ResumeLayout(False)
        Me.Panel2_FL.ResumeLayout(False)
        Me.Panel2_FL.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
