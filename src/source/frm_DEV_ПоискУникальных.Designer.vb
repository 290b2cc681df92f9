Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DEV_ПоискУникальных
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TextBox_Источник = New System.Windows.Forms.TextBox()
        Me.TextBox_Цель = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBox_ЗаменитьМуляжами = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Parameters = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_ClientBuilds = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UnknownObject = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_Achieves = New System.Windows.Forms.CheckBox()
        Me.CheckBox_TopByXp = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button_RescanErrors = New System.Windows.Forms.Button()
        Me.Button_RescanMinimaps = New System.Windows.Forms.Button()
        Me.Label_Статус1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button_Pause = New System.Windows.Forms.Button()
        Me.Label_Статус2 = New System.Windows.Forms.Label()
        Me.Label_ТекущиеФайлы = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label_Счётчик = New System.Windows.Forms.Label()
        Me.Button_МеньшеБольше = New System.Windows.Forms.Button()
        Me.CheckBox_TopMost = New System.Windows.Forms.CheckBox()
        Me.Label_Прогноз = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Режим игры"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(6, 66)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "Тип боя"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "Версия игры"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Location = New System.Drawing.Point(6, 89)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "Название карты"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(127, 19)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "Респаун"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.CheckBox6.Location = New System.Drawing.Point(127, 42)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "Результат боя"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.CheckBox7.Location = New System.Drawing.Point(127, 66)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(87, 17)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "finishReason"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.CheckBox8.Location = New System.Drawing.Point(127, 89)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "Сервер"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'TextBox_Источник
        '
        Me.TextBox_Источник.AllowDrop = True
        Me.TextBox_Источник.Location = New System.Drawing.Point(75, 3)
        Me.TextBox_Источник.Name = "TextBox_Источник"
        Me.TextBox_Источник.Size = New System.Drawing.Size(257, 20)
        Me.TextBox_Источник.TabIndex = 8
        '
        'TextBox_Цель
        '
        Me.TextBox_Цель.AllowDrop = True
        Me.TextBox_Цель.Location = New System.Drawing.Point(106, 159)
        Me.TextBox_Цель.Name = "TextBox_Цель"
        Me.TextBox_Цель.Size = New System.Drawing.Size(262, 20)
        Me.TextBox_Цель.TabIndex = 9
        Me.TextBox_Цель.Text = "Y:\_unicNew"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Где искать"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Куда складывать"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(375, 155)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 27)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Начать"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(492, 220)
        Me.Panel1.TabIndex = 13
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(486, 213)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox_Источник)
        Me.TabPage1.Controls.Add(Me.CheckBox_ЗаменитьМуляжами)
        Me.TabPage1.Controls.Add(Me.TextBox_Цель)
        Me.TabPage1.Controls.Add(Me.CheckBox_Parameters)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(478, 187)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Поиск "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckBox_ЗаменитьМуляжами
        '
        Me.CheckBox_ЗаменитьМуляжами.AutoSize = True
        Me.CheckBox_ЗаменитьМуляжами.Location = New System.Drawing.Point(338, 5)
        Me.CheckBox_ЗаменитьМуляжами.Name = "CheckBox_ЗаменитьМуляжами"
        Me.CheckBox_ЗаменитьМуляжами.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox_ЗаменитьМуляжами.TabIndex = 8
        Me.CheckBox_ЗаменитьМуляжами.Text = "Заменить муляжами"
        Me.CheckBox_ЗаменитьМуляжами.UseVisualStyleBackColor = True
        '
        'CheckBox_Parameters
        '
        Me.CheckBox_Parameters.AutoSize = True
        Me.CheckBox_Parameters.Checked = True
        Me.CheckBox_Parameters.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Parameters.Location = New System.Drawing.Point(25, 31)
        Me.CheckBox_Parameters.Name = "CheckBox_Parameters"
        Me.CheckBox_Parameters.Size = New System.Drawing.Size(177, 17)
        Me.CheckBox_Parameters.TabIndex = 11
        Me.CheckBox_Parameters.Text = "По совокупности параметров"
        Me.CheckBox_Parameters.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox_ClientBuilds)
        Me.GroupBox2.Controls.Add(Me.CheckBox_UnknownObject)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(Me.CheckBox_Achieves)
        Me.GroupBox2.Controls.Add(Me.CheckBox_TopByXp)
        Me.GroupBox2.Location = New System.Drawing.Point(245, 33)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(218, 116)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "В отдельные папки"
        '
        'CheckBox_ClientBuilds
        '
        Me.CheckBox_ClientBuilds.AutoSize = True
        Me.CheckBox_ClientBuilds.Checked = True
        Me.CheckBox_ClientBuilds.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ClientBuilds.Location = New System.Drawing.Point(6, 89)
        Me.CheckBox_ClientBuilds.Name = "CheckBox_ClientBuilds"
        Me.CheckBox_ClientBuilds.Size = New System.Drawing.Size(131, 17)
        Me.CheckBox_ClientBuilds.TabIndex = 12
        Me.CheckBox_ClientBuilds.Text = "Билды клиента игры"
        Me.CheckBox_ClientBuilds.UseVisualStyleBackColor = True
        '
        'CheckBox_UnknownObject
        '
        Me.CheckBox_UnknownObject.AutoSize = True
        Me.CheckBox_UnknownObject.Checked = True
        Me.CheckBox_UnknownObject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UnknownObject.ContextMenuStrip = Me.ContextMenuStrip1
        Me.CheckBox_UnknownObject.Location = New System.Drawing.Point(6, 66)
        Me.CheckBox_UnknownObject.Name = "CheckBox_UnknownObject"
        Me.CheckBox_UnknownObject.Size = New System.Drawing.Size(194, 17)
        Me.CheckBox_UnknownObject.TabIndex = 11
        Me.CheckBox_UnknownObject.Text = "Неизвестные объекты миникарт"
        Me.CheckBox_UnknownObject.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(310, 26)
        '
        'ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem
        '
        Me.ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem.Name = "ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem"
        Me.ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem.Text = "Очистить файлы с известными объектами"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(157, 41)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(46, 20)
        Me.NumericUpDown1.TabIndex = 10
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'CheckBox_Achieves
        '
        Me.CheckBox_Achieves.AutoSize = True
        Me.CheckBox_Achieves.Checked = True
        Me.CheckBox_Achieves.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Achieves.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox_Achieves.Name = "CheckBox_Achieves"
        Me.CheckBox_Achieves.Size = New System.Drawing.Size(149, 17)
        Me.CheckBox_Achieves.TabIndex = 9
        Me.CheckBox_Achieves.Text = "Наград на ленте > или ="
        Me.CheckBox_Achieves.UseVisualStyleBackColor = True
        '
        'CheckBox_TopByXp
        '
        Me.CheckBox_TopByXp.AutoSize = True
        Me.CheckBox_TopByXp.Checked = True
        Me.CheckBox_TopByXp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_TopByXp.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox_TopByXp.Name = "CheckBox_TopByXp"
        Me.CheckBox_TopByXp.Size = New System.Drawing.Size(151, 17)
        Me.CheckBox_TopByXp.TabIndex = 8
        Me.CheckBox_TopByXp.Text = "Топ по опыту на машине"
        Me.CheckBox_TopByXp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox7)
        Me.GroupBox1.Controls.Add(Me.CheckBox8)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox6)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 116)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button_RescanErrors)
        Me.TabPage2.Controls.Add(Me.Button_RescanMinimaps)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(478, 187)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Сервис"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button_RescanErrors
        '
        Me.Button_RescanErrors.Location = New System.Drawing.Point(73, 32)
        Me.Button_RescanErrors.Name = "Button_RescanErrors"
        Me.Button_RescanErrors.Size = New System.Drawing.Size(118, 41)
        Me.Button_RescanErrors.TabIndex = 1
        Me.Button_RescanErrors.Text = "Перепроверить папку ошибок"
        Me.Button_RescanErrors.UseVisualStyleBackColor = True
        '
        'Button_RescanMinimaps
        '
        Me.Button_RescanMinimaps.Location = New System.Drawing.Point(287, 32)
        Me.Button_RescanMinimaps.Name = "Button_RescanMinimaps"
        Me.Button_RescanMinimaps.Size = New System.Drawing.Size(118, 41)
        Me.Button_RescanMinimaps.TabIndex = 0
        Me.Button_RescanMinimaps.Text = "Перепроверить миникарты"
        Me.Button_RescanMinimaps.UseVisualStyleBackColor = True
        '
        'Label_Статус1
        '
        Me.Label_Статус1.AutoSize = True
        Me.Label_Статус1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Статус1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label_Статус1.Location = New System.Drawing.Point(12, 132)
        Me.Label_Статус1.Name = "Label_Статус1"
        Me.Label_Статус1.Size = New System.Drawing.Size(54, 90)
        Me.Label_Статус1.TabIndex = 16
        Me.Label_Статус1.Text = "Статус1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус" &
    "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 28)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(468, 10)
        Me.ProgressBar1.TabIndex = 17
        '
        'Button_Pause
        '
        Me.Button_Pause.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Pause.Enabled = False
        Me.Button_Pause.Location = New System.Drawing.Point(423, 2)
        Me.Button_Pause.Name = "Button_Pause"
        Me.Button_Pause.Size = New System.Drawing.Size(57, 22)
        Me.Button_Pause.TabIndex = 19
        Me.Button_Pause.TabStop = False
        Me.Button_Pause.Text = "Пауза"
        Me.Button_Pause.UseVisualStyleBackColor = True
        '
        'Label_Статус2
        '
        Me.Label_Статус2.AutoSize = True
        Me.Label_Статус2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Статус2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label_Статус2.Location = New System.Drawing.Point(265, 132)
        Me.Label_Статус2.Name = "Label_Статус2"
        Me.Label_Статус2.Size = New System.Drawing.Size(54, 90)
        Me.Label_Статус2.TabIndex = 20
        Me.Label_Статус2.Text = "Статус2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус" &
    "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Статус2"
        '
        'Label_ТекущиеФайлы
        '
        Me.Label_ТекущиеФайлы.AutoSize = True
        Me.Label_ТекущиеФайлы.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ТекущиеФайлы.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label_ТекущиеФайлы.Location = New System.Drawing.Point(1, 3)
        Me.Label_ТекущиеФайлы.Name = "Label_ТекущиеФайлы"
        Me.Label_ТекущиеФайлы.Size = New System.Drawing.Size(96, 90)
        Me.Label_ТекущиеФайлы.TabIndex = 21
        Me.Label_ТекущиеФайлы.Text = "ТекущиеФайлы" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ТекущиеФайлы" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ТекущиеФайлы" & Global.Microsoft.VisualBasic.ChrW(13) &
    Global.Microsoft.VisualBasic.ChrW(10) & "ТекущиеФайлы" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ТекущиеФайлы" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ТекущиеФайлы"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label_ТекущиеФайлы)
        Me.Panel2.Location = New System.Drawing.Point(10, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(470, 97)
        Me.Panel2.TabIndex = 22
        '
        'Label_Счётчик
        '
        Me.Label_Счётчик.AutoSize = True
        Me.Label_Счётчик.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Счётчик.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label_Счётчик.Location = New System.Drawing.Point(12, 6)
        Me.Label_Счётчик.Name = "Label_Счётчик"
        Me.Label_Счётчик.Size = New System.Drawing.Size(54, 15)
        Me.Label_Счётчик.TabIndex = 23
        Me.Label_Счётчик.Text = "Счётчик"
        '
        'Button_МеньшеБольше
        '
        Me.Button_МеньшеБольше.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_МеньшеБольше.Location = New System.Drawing.Point(423, 177)
        Me.Button_МеньшеБольше.Name = "Button_МеньшеБольше"
        Me.Button_МеньшеБольше.Size = New System.Drawing.Size(57, 22)
        Me.Button_МеньшеБольше.TabIndex = 24
        Me.Button_МеньшеБольше.TabStop = False
        Me.Button_МеньшеБольше.Text = "Меньше"
        Me.Button_МеньшеБольше.UseVisualStyleBackColor = True
        '
        'CheckBox_TopMost
        '
        Me.CheckBox_TopMost.AutoSize = True
        Me.CheckBox_TopMost.Location = New System.Drawing.Point(495, 177)
        Me.CheckBox_TopMost.Name = "CheckBox_TopMost"
        Me.CheckBox_TopMost.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox_TopMost.TabIndex = 25
        Me.CheckBox_TopMost.Text = "Поверх"
        Me.CheckBox_TopMost.UseVisualStyleBackColor = True
        '
        'Label_Прогноз
        '
        Me.Label_Прогноз.AutoSize = True
        Me.Label_Прогноз.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Прогноз.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label_Прогноз.Location = New System.Drawing.Point(20, 229)
        Me.Label_Прогноз.MinimumSize = New System.Drawing.Size(540, 0)
        Me.Label_Прогноз.Name = "Label_Прогноз"
        Me.Label_Прогноз.Size = New System.Drawing.Size(540, 13)
        Me.Label_Прогноз.TabIndex = 26
        Me.Label_Прогноз.Text = "Прогноз"
        Me.Label_Прогноз.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_DEV_ПоискУникальных
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 220)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Button_МеньшеБольше)
        Me.Controls.Add(Me.Button_Pause)
        Me.Controls.Add(Me.CheckBox_TopMost)
        Me.Controls.Add(Me.Label_Статус2)
        Me.Controls.Add(Me.Label_Статус1)
        Me.Controls.Add(Me.Label_Счётчик)
        Me.Controls.Add(Me.Label_Прогноз)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frm_DEV_ПоискУникальных"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Поиск уникальных реплеев"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Источник As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Цель As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label_Статус1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_Achieves As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_TopByXp As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_Parameters As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ЗаменитьМуляжами As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UnknownObject As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ClientBuilds As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ОчиститьФайлыСИзвестнымиОбъектамиToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button_Pause As System.Windows.Forms.Button
    Friend WithEvents Label_Статус2 As System.Windows.Forms.Label
    Friend WithEvents Label_ТекущиеФайлы As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label_Счётчик As System.Windows.Forms.Label
    Friend WithEvents Button_МеньшеБольше As System.Windows.Forms.Button
    Friend WithEvents CheckBox_TopMost As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button_RescanErrors As System.Windows.Forms.Button
    Friend WithEvents Button_RescanMinimaps As System.Windows.Forms.Button
    Friend WithEvents Label_Прогноз As Label
End Class
End Namespace
