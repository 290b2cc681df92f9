Namespace WotReplaysReader
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Stata_3 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.WIN_3 = New System.Windows.Forms.Label
        Me.WN_3 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.РЭ_3 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.WG_3 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.BTTL_3 = New System.Windows.Forms.Label
        Me.Stata_2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.WIN_2 = New System.Windows.Forms.Label
        Me.WN_2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.РЭ_2 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.WG_2 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.BTTL_2 = New System.Windows.Forms.Label
        Me.Stata_1 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.WIN_1 = New System.Windows.Forms.Label
        Me.WN_1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.РЭ_1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.WG_1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.BTTL_1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBoxMap = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.СтатаИгрока = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeeStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeeNoobmeterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelСоВзвод2 = New System.Windows.Forms.Label
        Me.СтатаСовзводного2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeeStatisticsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.SeeNoobmeterToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelСоВзвод1 = New System.Windows.Forms.Label
        Me.СтатаСовзводного1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeeStatisticsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SeeNoobmeterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonBackward = New System.Windows.Forms.Button
        Me.ButtonForward = New System.Windows.Forms.Button
        Me.ButtonPlay = New System.Windows.Forms.Button
        Me.СкачатьСтату = New System.ComponentModel.BackgroundWorker
        Me.СкачатьАрхив = New System.ComponentModel.BackgroundWorker
        Me.СкачатьКартинки = New System.ComponentModel.BackgroundWorker
        Me.TimerPict = New System.Windows.Forms.Timer(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.ПроверитьОбновление = New System.ComponentModel.BackgroundWorker
        Me.СкачатьОбновление = New System.ComponentModel.BackgroundWorker
        Me.TimerЗапускПроверкиКартинок = New System.Windows.Forms.Timer(Me.components)
        Me.LabelЗапросСтаты1 = New System.Windows.Forms.Label
        Me.LabelЗапросСтаты2 = New System.Windows.Forms.Label
        Me.LabelЗапросСтаты3 = New System.Windows.Forms.Label
        Me.ЗапросСтаты = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.Stata_3.SuspendLayout()
        Me.Stata_2.SuspendLayout()
        Me.Stata_1.SuspendLayout()
        CType(Me.PictureBoxMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.СтатаИгрока.SuspendLayout()
        Me.СтатаСовзводного2.SuspendLayout()
        Me.СтатаСовзводного1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LabelЗапросСтаты3)
        Me.GroupBox1.Controls.Add(Me.LabelЗапросСтаты1)
        Me.GroupBox1.Controls.Add(Me.LabelЗапросСтаты2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Stata_3)
        Me.GroupBox1.Controls.Add(Me.Stata_2)
        Me.GroupBox1.Controls.Add(Me.Stata_1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.PictureBoxMap)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.LabelСоВзвод2)
        Me.GroupBox1.Controls.Add(Me.LabelСоВзвод1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(937, 732)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Перетащите сюда файл реплея (*.wotreplay) или папку с реплеями"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(748, 424)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Подробно"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button3.Location = New System.Drawing.Point(748, 590)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(70, 28)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "тест"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(748, 651)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(82, 44)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Проверить картинки"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Stata_3
        '
        Me.Stata_3.Controls.Add(Me.Label8)
        Me.Stata_3.Controls.Add(Me.WIN_3)
        Me.Stata_3.Controls.Add(Me.WN_3)
        Me.Stata_3.Controls.Add(Me.Label15)
        Me.Stata_3.Controls.Add(Me.РЭ_3)
        Me.Stata_3.Controls.Add(Me.Label17)
        Me.Stata_3.Controls.Add(Me.WG_3)
        Me.Stata_3.Controls.Add(Me.Label20)
        Me.Stata_3.Controls.Add(Me.BTTL_3)
        Me.Stata_3.Location = New System.Drawing.Point(621, 231)
        Me.Stata_3.Name = "Stata_3"
        Me.Stata_3.Size = New System.Drawing.Size(260, 31)
        Me.Stata_3.TabIndex = 28
        Me.Stata_3.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(185, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 14)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Побед"
        '
        'WIN_3
        '
        Me.WIN_3.AutoSize = True
        Me.WIN_3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WIN_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WIN_3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WIN_3.Location = New System.Drawing.Point(227, 14)
        Me.WIN_3.Name = "WIN_3"
        Me.WIN_3.Size = New System.Drawing.Size(30, 13)
        Me.WIN_3.TabIndex = 24
        Me.WIN_3.Text = "47%"
        '
        'WN_3
        '
        Me.WN_3.AutoSize = True
        Me.WN_3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WN_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WN_3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WN_3.Location = New System.Drawing.Point(147, 14)
        Me.WN_3.Name = "WN_3"
        Me.WN_3.Size = New System.Drawing.Size(35, 13)
        Me.WN_3.TabIndex = 22
        Me.WN_3.Text = "2222"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(120, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(28, 14)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "WN8"
        '
        'РЭ_3
        '
        Me.РЭ_3.AutoSize = True
        Me.РЭ_3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.РЭ_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.РЭ_3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.РЭ_3.Location = New System.Drawing.Point(81, 14)
        Me.РЭ_3.Name = "РЭ_3"
        Me.РЭ_3.Size = New System.Drawing.Size(35, 13)
        Me.РЭ_3.TabIndex = 20
        Me.РЭ_3.Text = "2222"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(61, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 14)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "РЭ"
        '
        'WG_3
        '
        Me.WG_3.AutoSize = True
        Me.WG_3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WG_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WG_3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WG_3.Location = New System.Drawing.Point(21, 14)
        Me.WG_3.Name = "WG_3"
        Me.WG_3.Size = New System.Drawing.Size(35, 13)
        Me.WG_3.TabIndex = 18
        Me.WG_3.Text = "5555"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(1, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(21, 14)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "WG"
        '
        'BTTL_3
        '
        Me.BTTL_3.AutoSize = True
        Me.BTTL_3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BTTL_3.Location = New System.Drawing.Point(1, 0)
        Me.BTTL_3.Name = "BTTL_3"
        Me.BTTL_3.Size = New System.Drawing.Size(175, 14)
        Me.BTTL_3.TabIndex = 25
        Me.BTTL_3.Text = "26549 боёв на 2016-02-15"
        '
        'Stata_2
        '
        Me.Stata_2.Controls.Add(Me.Label6)
        Me.Stata_2.Controls.Add(Me.WIN_2)
        Me.Stata_2.Controls.Add(Me.WN_2)
        Me.Stata_2.Controls.Add(Me.Label12)
        Me.Stata_2.Controls.Add(Me.РЭ_2)
        Me.Stata_2.Controls.Add(Me.Label14)
        Me.Stata_2.Controls.Add(Me.WG_2)
        Me.Stata_2.Controls.Add(Me.Label18)
        Me.Stata_2.Controls.Add(Me.BTTL_2)
        Me.Stata_2.Location = New System.Drawing.Point(621, 98)
        Me.Stata_2.Name = "Stata_2"
        Me.Stata_2.Size = New System.Drawing.Size(260, 31)
        Me.Stata_2.TabIndex = 27
        Me.Stata_2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(185, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 14)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Побед"
        '
        'WIN_2
        '
        Me.WIN_2.AutoSize = True
        Me.WIN_2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WIN_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WIN_2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WIN_2.Location = New System.Drawing.Point(227, 14)
        Me.WIN_2.Name = "WIN_2"
        Me.WIN_2.Size = New System.Drawing.Size(30, 13)
        Me.WIN_2.TabIndex = 24
        Me.WIN_2.Text = "47%"
        '
        'WN_2
        '
        Me.WN_2.AutoSize = True
        Me.WN_2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WN_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WN_2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WN_2.Location = New System.Drawing.Point(147, 14)
        Me.WN_2.Name = "WN_2"
        Me.WN_2.Size = New System.Drawing.Size(35, 13)
        Me.WN_2.TabIndex = 22
        Me.WN_2.Text = "2222"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(120, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 14)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "WN8"
        '
        'РЭ_2
        '
        Me.РЭ_2.AutoSize = True
        Me.РЭ_2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.РЭ_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.РЭ_2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.РЭ_2.Location = New System.Drawing.Point(81, 14)
        Me.РЭ_2.Name = "РЭ_2"
        Me.РЭ_2.Size = New System.Drawing.Size(35, 13)
        Me.РЭ_2.TabIndex = 20
        Me.РЭ_2.Text = "2222"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(61, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 14)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "РЭ"
        '
        'WG_2
        '
        Me.WG_2.AutoSize = True
        Me.WG_2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.WG_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.WG_2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.WG_2.Location = New System.Drawing.Point(21, 14)
        Me.WG_2.Name = "WG_2"
        Me.WG_2.Size = New System.Drawing.Size(35, 13)
        Me.WG_2.TabIndex = 18
        Me.WG_2.Text = "5555"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(1, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 14)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "WG"
        '
        'BTTL_2
        '
        Me.BTTL_2.AutoSize = True
        Me.BTTL_2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BTTL_2.Location = New System.Drawing.Point(1, 0)
        Me.BTTL_2.Name = "BTTL_2"
        Me.BTTL_2.Size = New System.Drawing.Size(175, 14)
        Me.BTTL_2.TabIndex = 25
        Me.BTTL_2.Text = "26549 боёв на 2016-02-15"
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
        Me.Stata_1.Location = New System.Drawing.Point(181, 231)
        Me.Stata_1.Name = "Stata_1"
        Me.Stata_1.Size = New System.Drawing.Size(260, 31)
        Me.Stata_1.TabIndex = 17
        Me.Stata_1.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(185, 14)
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
        Me.WIN_1.Location = New System.Drawing.Point(227, 14)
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
        Me.WN_1.Location = New System.Drawing.Point(147, 14)
        Me.WN_1.Name = "WN_1"
        Me.WN_1.Size = New System.Drawing.Size(35, 13)
        Me.WN_1.TabIndex = 22
        Me.WN_1.Text = "2222"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(120, 14)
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
        Me.РЭ_1.Location = New System.Drawing.Point(81, 14)
        Me.РЭ_1.Name = "РЭ_1"
        Me.РЭ_1.Size = New System.Drawing.Size(35, 13)
        Me.РЭ_1.TabIndex = 20
        Me.РЭ_1.Text = "2222"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(61, 14)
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
        Me.WG_1.Location = New System.Drawing.Point(21, 14)
        Me.WG_1.Name = "WG_1"
        Me.WG_1.Size = New System.Drawing.Size(35, 13)
        Me.WG_1.TabIndex = 18
        Me.WG_1.Text = "5555"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(1, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 14)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "WG"
        '
        'BTTL_1
        '
        Me.BTTL_1.AutoSize = True
        Me.BTTL_1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BTTL_1.Location = New System.Drawing.Point(1, 0)
        Me.BTTL_1.Name = "BTTL_1"
        Me.BTTL_1.Size = New System.Drawing.Size(175, 14)
        Me.BTTL_1.TabIndex = 25
        Me.BTTL_1.Text = "26549 боёв на 2016-02-15"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 353)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'PictureBoxMap
        '
        Me.PictureBoxMap.Location = New System.Drawing.Point(9, 20)
        Me.PictureBoxMap.Name = "PictureBoxMap"
        Me.PictureBoxMap.Size = New System.Drawing.Size(110, 110)
        Me.PictureBoxMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMap.TabIndex = 12
        Me.PictureBoxMap.TabStop = False
        Me.PictureBoxMap.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(455, 150)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(160, 100)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(455, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(160, 100)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(6, 150)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ContextMenuStrip = Me.СтатаИгрока
        Me.Label1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Label4"
        '
        'СтатаИгрока
        '
        Me.СтатаИгрока.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeeStatisticsToolStripMenuItem, Me.SeeNoobmeterToolStripMenuItem})
        Me.СтатаИгрока.Name = "СтатаИгрока"
        Me.СтатаИгрока.Size = New System.Drawing.Size(154, 48)
        '
        'SeeStatisticsToolStripMenuItem
        '
        Me.SeeStatisticsToolStripMenuItem.Name = "SeeStatisticsToolStripMenuItem"
        Me.SeeStatisticsToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SeeStatisticsToolStripMenuItem.Text = "SeeStatistics"
        '
        'SeeNoobmeterToolStripMenuItem
        '
        Me.SeeNoobmeterToolStripMenuItem.Name = "SeeNoobmeterToolStripMenuItem"
        Me.SeeNoobmeterToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SeeNoobmeterToolStripMenuItem.Text = "SeeNoobmeter"
        '
        'LabelСоВзвод2
        '
        Me.LabelСоВзвод2.AutoSize = True
        Me.LabelСоВзвод2.ContextMenuStrip = Me.СтатаСовзводного2
        Me.LabelСоВзвод2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelСоВзвод2.Location = New System.Drawing.Point(621, 145)
        Me.LabelСоВзвод2.Name = "LabelСоВзвод2"
        Me.LabelСоВзвод2.Size = New System.Drawing.Size(112, 16)
        Me.LabelСоВзвод2.TabIndex = 11
        Me.LabelСоВзвод2.Text = "LabelСоВзвод2"
        Me.LabelСоВзвод2.Visible = False
        '
        'СтатаСовзводного2
        '
        Me.СтатаСовзводного2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeeStatisticsToolStripMenuItem2, Me.SeeNoobmeterToolStripMenuItem2})
        Me.СтатаСовзводного2.Name = "ContextMenuStrip1"
        Me.СтатаСовзводного2.Size = New System.Drawing.Size(154, 48)
        '
        'SeeStatisticsToolStripMenuItem2
        '
        Me.SeeStatisticsToolStripMenuItem2.Name = "SeeStatisticsToolStripMenuItem2"
        Me.SeeStatisticsToolStripMenuItem2.Size = New System.Drawing.Size(153, 22)
        Me.SeeStatisticsToolStripMenuItem2.Text = "SeeStatistics"
        '
        'SeeNoobmeterToolStripMenuItem2
        '
        Me.SeeNoobmeterToolStripMenuItem2.Name = "SeeNoobmeterToolStripMenuItem2"
        Me.SeeNoobmeterToolStripMenuItem2.Size = New System.Drawing.Size(153, 22)
        Me.SeeNoobmeterToolStripMenuItem2.Text = "SeeNoobmeter"
        '
        'LabelСоВзвод1
        '
        Me.LabelСоВзвод1.AutoSize = True
        Me.LabelСоВзвод1.ContextMenuStrip = Me.СтатаСовзводного1
        Me.LabelСоВзвод1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelСоВзвод1.Location = New System.Drawing.Point(621, 16)
        Me.LabelСоВзвод1.Name = "LabelСоВзвод1"
        Me.LabelСоВзвод1.Size = New System.Drawing.Size(112, 16)
        Me.LabelСоВзвод1.TabIndex = 10
        Me.LabelСоВзвод1.Text = "LabelСоВзвод1"
        Me.LabelСоВзвод1.Visible = False
        '
        'СтатаСовзводного1
        '
        Me.СтатаСовзводного1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeeStatisticsToolStripMenuItem1, Me.SeeNoobmeterToolStripMenuItem1})
        Me.СтатаСовзводного1.Name = "СтатаСовзводного1"
        Me.СтатаСовзводного1.Size = New System.Drawing.Size(154, 48)
        '
        'SeeStatisticsToolStripMenuItem1
        '
        Me.SeeStatisticsToolStripMenuItem1.Name = "SeeStatisticsToolStripMenuItem1"
        Me.SeeStatisticsToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.SeeStatisticsToolStripMenuItem1.Text = "SeeStatistics"
        '
        'SeeNoobmeterToolStripMenuItem1
        '
        Me.SeeNoobmeterToolStripMenuItem1.Name = "SeeNoobmeterToolStripMenuItem1"
        Me.SeeNoobmeterToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.SeeNoobmeterToolStripMenuItem1.Text = "SeeNoobmeter"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(493, 309)
        Me.Label3.MinimumSize = New System.Drawing.Size(350, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(493, 268)
        Me.Label2.MinimumSize = New System.Drawing.Size(350, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 41)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'ButtonBackward
        '
        Me.ButtonBackward.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonBackward.Location = New System.Drawing.Point(356, 750)
        Me.ButtonBackward.Name = "ButtonBackward"
        Me.ButtonBackward.Size = New System.Drawing.Size(118, 28)
        Me.ButtonBackward.TabIndex = 2
        Me.ButtonBackward.UseVisualStyleBackColor = True
        Me.ButtonBackward.Visible = False
        '
        'ButtonForward
        '
        Me.ButtonForward.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonForward.Location = New System.Drawing.Point(487, 750)
        Me.ButtonForward.Name = "ButtonForward"
        Me.ButtonForward.Size = New System.Drawing.Size(118, 28)
        Me.ButtonForward.TabIndex = 3
        Me.ButtonForward.UseVisualStyleBackColor = True
        Me.ButtonForward.Visible = False
        '
        'ButtonPlay
        '
        Me.ButtonPlay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPlay.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonPlay.Location = New System.Drawing.Point(756, 750)
        Me.ButtonPlay.Name = "ButtonPlay"
        Me.ButtonPlay.Size = New System.Drawing.Size(193, 28)
        Me.ButtonPlay.TabIndex = 4
        Me.ButtonPlay.Text = "Воспроизвести реплей"
        Me.ButtonPlay.UseVisualStyleBackColor = True
        Me.ButtonPlay.Visible = False
        '
        'СкачатьСтату
        '
        '
        'СкачатьАрхив
        '
        '
        'СкачатьКартинки
        '
        '
        'TimerPict
        '
        Me.TimerPict.Interval = 500
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 757)
        Me.Label11.MinimumSize = New System.Drawing.Size(290, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(290, 16)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Label11"
        '
        'ПроверитьОбновление
        '
        '
        'СкачатьОбновление
        '
        '
        'TimerЗапускПроверкиКартинок
        '
        '
        'LabelЗапросСтаты1
        '
        Me.LabelЗапросСтаты1.AutoSize = True
        Me.LabelЗапросСтаты1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelЗапросСтаты1.Location = New System.Drawing.Point(184, 238)
        Me.LabelЗапросСтаты1.Name = "LabelЗапросСтаты1"
        Me.LabelЗапросСтаты1.Size = New System.Drawing.Size(126, 14)
        Me.LabelЗапросСтаты1.TabIndex = 29
        Me.LabelЗапросСтаты1.Text = "LabelЗапросСтаты1"
        Me.LabelЗапросСтаты1.Visible = False
        '
        'LabelЗапросСтаты2
        '
        Me.LabelЗапросСтаты2.AutoSize = True
        Me.LabelЗапросСтаты2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelЗапросСтаты2.Location = New System.Drawing.Point(620, 105)
        Me.LabelЗапросСтаты2.Name = "LabelЗапросСтаты2"
        Me.LabelЗапросСтаты2.Size = New System.Drawing.Size(126, 14)
        Me.LabelЗапросСтаты2.TabIndex = 30
        Me.LabelЗапросСтаты2.Text = "LabelЗапросСтаты2"
        Me.LabelЗапросСтаты2.Visible = False
        '
        'LabelЗапросСтаты3
        '
        Me.LabelЗапросСтаты3.AutoSize = True
        Me.LabelЗапросСтаты3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelЗапросСтаты3.Location = New System.Drawing.Point(621, 238)
        Me.LabelЗапросСтаты3.Name = "LabelЗапросСтаты3"
        Me.LabelЗапросСтаты3.Size = New System.Drawing.Size(126, 14)
        Me.LabelЗапросСтаты3.TabIndex = 31
        Me.LabelЗапросСтаты3.Text = "LabelЗапросСтаты3"
        Me.LabelЗапросСтаты3.Visible = False
        '
        'ЗапросСтаты
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(961, 790)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ButtonPlay)
        Me.Controls.Add(Me.ButtonForward)
        Me.Controls.Add(Me.ButtonBackward)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Stata_3.ResumeLayout(False)
        Me.Stata_3.PerformLayout()
        Me.Stata_2.ResumeLayout(False)
        Me.Stata_2.PerformLayout()
        Me.Stata_1.ResumeLayout(False)
        Me.Stata_1.PerformLayout()
        CType(Me.PictureBoxMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.СтатаИгрока.ResumeLayout(False)
        Me.СтатаСовзводного2.ResumeLayout(False)
        Me.СтатаСовзводного1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
