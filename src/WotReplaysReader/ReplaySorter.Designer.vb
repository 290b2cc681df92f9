Namespace WotReplaysReader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReplaySorter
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
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_8 = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckBox_0 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.ComboBox_LVL_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_10 = New System.Windows.Forms.CheckBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.CheckBox_9 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(6, 82)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Версия клиента"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(6, 105)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(123, 17)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "Ник автора реплея"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox_5
        '
        Me.CheckBox_5.AutoSize = True
        Me.CheckBox_5.Checked = True
        Me.CheckBox_5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_5.Enabled = False
        Me.CheckBox_5.Location = New System.Drawing.Point(20, 244)
        Me.CheckBox_5.Name = "CheckBox_5"
        Me.CheckBox_5.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox_5.TabIndex = 2
        Me.CheckBox_5.Text = "Название карты"
        Me.CheckBox_5.UseVisualStyleBackColor = True
        '
        'CheckBox_3
        '
        Me.CheckBox_3.AutoSize = True
        Me.CheckBox_3.Checked = True
        Me.CheckBox_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_3.Enabled = False
        Me.CheckBox_3.Location = New System.Drawing.Point(20, 175)
        Me.CheckBox_3.Name = "CheckBox_3"
        Me.CheckBox_3.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox_3.TabIndex = 3
        Me.CheckBox_3.Text = "Результат боя"
        Me.CheckBox_3.UseVisualStyleBackColor = True
        '
        'CheckBox_1
        '
        Me.CheckBox_1.AutoSize = True
        Me.CheckBox_1.Checked = True
        Me.CheckBox_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_1.Enabled = False
        Me.CheckBox_1.Location = New System.Drawing.Point(20, 106)
        Me.CheckBox_1.Name = "CheckBox_1"
        Me.CheckBox_1.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox_1.TabIndex = 4
        Me.CheckBox_1.Text = "Дата/время боя"
        Me.CheckBox_1.UseVisualStyleBackColor = True
        '
        'CheckBox_6
        '
        Me.CheckBox_6.AutoSize = True
        Me.CheckBox_6.Checked = True
        Me.CheckBox_6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_6.Enabled = False
        Me.CheckBox_6.Location = New System.Drawing.Point(20, 267)
        Me.CheckBox_6.Name = "CheckBox_6"
        Me.CheckBox_6.Size = New System.Drawing.Size(121, 17)
        Me.CheckBox_6.TabIndex = 5
        Me.CheckBox_6.Text = "Название машины"
        Me.CheckBox_6.UseVisualStyleBackColor = True
        '
        'CheckBox_2
        '
        Me.CheckBox_2.AutoSize = True
        Me.CheckBox_2.Checked = True
        Me.CheckBox_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_2.Enabled = False
        Me.CheckBox_2.Location = New System.Drawing.Point(20, 221)
        Me.CheckBox_2.Name = "CheckBox_2"
        Me.CheckBox_2.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox_2.TabIndex = 6
        Me.CheckBox_2.Text = "Уровень боя"
        Me.CheckBox_2.UseVisualStyleBackColor = True
        '
        'CheckBox_7
        '
        Me.CheckBox_7.AutoSize = True
        Me.CheckBox_7.Enabled = False
        Me.CheckBox_7.Location = New System.Drawing.Point(20, 313)
        Me.CheckBox_7.Name = "CheckBox_7"
        Me.CheckBox_7.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox_7.TabIndex = 7
        Me.CheckBox_7.Text = "Взвод или соло"
        Me.CheckBox_7.UseVisualStyleBackColor = True
        '
        'CheckBox_4
        '
        Me.CheckBox_4.AutoSize = True
        Me.CheckBox_4.Checked = True
        Me.CheckBox_4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_4.Enabled = False
        Me.CheckBox_4.Location = New System.Drawing.Point(20, 198)
        Me.CheckBox_4.Name = "CheckBox_4"
        Me.CheckBox_4.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox_4.TabIndex = 8
        Me.CheckBox_4.Text = "Вид боя"
        Me.CheckBox_4.UseVisualStyleBackColor = True
        '
        'CheckBox_8
        '
        Me.CheckBox_8.AutoSize = True
        Me.CheckBox_8.Enabled = False
        Me.CheckBox_8.Location = New System.Drawing.Point(20, 336)
        Me.CheckBox_8.Name = "CheckBox_8"
        Me.CheckBox_8.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox_8.TabIndex = 9
        Me.CheckBox_8.Text = "Сервер"
        Me.CheckBox_8.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(20, 79)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(150, 17)
        Me.RadioButton1.TabIndex = 10
        Me.RadioButton1.Text = "Настраиваемый формат"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(20, 28)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(102, 17)
        Me.RadioButton2.TabIndex = 11
        Me.RadioButton2.Text = "В формате WG"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(6, 128)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox3.TabIndex = 12
        Me.CheckBox3.Text = "Режим игры"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(211, 316)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(169, 60)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Выполнить сортировку" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "и переименование"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckBox_0
        '
        Me.CheckBox_0.AutoSize = True
        Me.CheckBox_0.Enabled = False
        Me.CheckBox_0.Location = New System.Drawing.Point(20, 129)
        Me.CheckBox_0.Name = "CheckBox_0"
        Me.CheckBox_0.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox_0.TabIndex = 14
        Me.CheckBox_0.Text = "Версия клиента"
        Me.CheckBox_0.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_4)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_5)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_3)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_2)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_1)
        Me.GroupBox1.Location = New System.Drawing.Point(210, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(169, 293)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Папки"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button3.Location = New System.Drawing.Point(11, 253)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(145, 30)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "Отмена сортировки"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Location = New System.Drawing.Point(20, 53)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(115, 17)
        Me.RadioButton5.TabIndex = 18
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Создавать папки:"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(20, 28)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton4.TabIndex = 17
        Me.RadioButton4.Text = "Не создавать"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'ComboBox_LVL_4
        '
        Me.ComboBox_LVL_4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_LVL_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LVL_4.FormattingEnabled = True
        Me.ComboBox_LVL_4.Location = New System.Drawing.Point(12, 181)
        Me.ComboBox_LVL_4.Name = "ComboBox_LVL_4"
        Me.ComboBox_LVL_4.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox_LVL_4.TabIndex = 4
        '
        'ComboBox_LVL_5
        '
        Me.ComboBox_LVL_5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_LVL_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LVL_5.FormattingEnabled = True
        Me.ComboBox_LVL_5.Location = New System.Drawing.Point(12, 214)
        Me.ComboBox_LVL_5.Name = "ComboBox_LVL_5"
        Me.ComboBox_LVL_5.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox_LVL_5.TabIndex = 3
        '
        'ComboBox_LVL_3
        '
        Me.ComboBox_LVL_3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_LVL_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LVL_3.FormattingEnabled = True
        Me.ComboBox_LVL_3.Location = New System.Drawing.Point(12, 148)
        Me.ComboBox_LVL_3.Name = "ComboBox_LVL_3"
        Me.ComboBox_LVL_3.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox_LVL_3.TabIndex = 2
        '
        'ComboBox_LVL_2
        '
        Me.ComboBox_LVL_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_LVL_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LVL_2.FormattingEnabled = True
        Me.ComboBox_LVL_2.Location = New System.Drawing.Point(12, 115)
        Me.ComboBox_LVL_2.Name = "ComboBox_LVL_2"
        Me.ComboBox_LVL_2.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox_LVL_2.TabIndex = 1
        '
        'ComboBox_LVL_1
        '
        Me.ComboBox_LVL_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_LVL_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LVL_1.FormattingEnabled = True
        Me.ComboBox_LVL_1.Location = New System.Drawing.Point(12, 82)
        Me.ComboBox_LVL_1.MaxDropDownItems = 12
        Me.ComboBox_LVL_1.Name = "ComboBox_LVL_1"
        Me.ComboBox_LVL_1.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox_LVL_1.Sorted = True
        Me.ComboBox_LVL_1.TabIndex = 0
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(6, 243)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox8.TabIndex = 20
        Me.CheckBox8.Text = "Классность"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(6, 174)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox7.TabIndex = 19
        Me.CheckBox7.Text = "Вид боя"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(6, 151)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox4.TabIndex = 13
        Me.CheckBox4.Text = "Название карты"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(6, 197)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox5.TabIndex = 14
        Me.CheckBox5.Text = "Тип техники"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(6, 220)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(121, 17)
        Me.CheckBox6.TabIndex = 15
        Me.CheckBox6.Text = "Название машины"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox_10)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.CheckBox_9)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.CheckBox_5)
        Me.GroupBox2.Controls.Add(Me.CheckBox_0)
        Me.GroupBox2.Controls.Add(Me.CheckBox_3)
        Me.GroupBox2.Controls.Add(Me.CheckBox_1)
        Me.GroupBox2.Controls.Add(Me.CheckBox_6)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.CheckBox_2)
        Me.GroupBox2.Controls.Add(Me.CheckBox_8)
        Me.GroupBox2.Controls.Add(Me.CheckBox_7)
        Me.GroupBox2.Controls.Add(Me.CheckBox_4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 365)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Имена файлов"
        '
        'CheckBox_10
        '
        Me.CheckBox_10.AutoSize = True
        Me.CheckBox_10.Enabled = False
        Me.CheckBox_10.Location = New System.Drawing.Point(20, 290)
        Me.CheckBox_10.Name = "CheckBox_10"
        Me.CheckBox_10.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox_10.TabIndex = 17
        Me.CheckBox_10.Text = "Классность"
        Me.CheckBox_10.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(20, 53)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(151, 17)
        Me.RadioButton3.TabIndex = 16
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "В формате EvbeRen"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'CheckBox_9
        '
        Me.CheckBox_9.AutoSize = True
        Me.CheckBox_9.Enabled = False
        Me.CheckBox_9.Location = New System.Drawing.Point(20, 152)
        Me.CheckBox_9.Name = "CheckBox_9"
        Me.CheckBox_9.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox_9.TabIndex = 15
        Me.CheckBox_9.Text = "Номер боя"
        Me.CheckBox_9.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox8)
        Me.GroupBox3.Controls.Add(Me.CheckBox7)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.CheckBox3)
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Controls.Add(Me.CheckBox4)
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Controls.Add(Me.CheckBox5)
        Me.GroupBox3.Controls.Add(Me.CheckBox6)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(430, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(169, 277)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Папки"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(78, 28)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ReplaySorter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 388)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "ReplaySorter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Сортировка и переименование реплеев"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_8 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox_0 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_LVL_4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_LVL_5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_LVL_3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_LVL_2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_LVL_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
End Namespace
