Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_UI_SortingPrefs_2021
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox_MapRus = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Result = New System.Windows.Forms.CheckBox()
        Me.CheckBox_BattleDate = New System.Windows.Forms.CheckBox()
        Me.CheckBox_VehicleRus = New System.Windows.Forms.CheckBox()
        Me.CheckBox_BattleLevel = New System.Windows.Forms.CheckBox()
        Me.CheckBox_7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_BattleTypeRus = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Server = New System.Windows.Forms.CheckBox()
        Me.RB_ChangeForSelection = New System.Windows.Forms.RadioButton()
        Me.RB_ChangeToStandartWG = New System.Windows.Forms.RadioButton()
        Me.Button_StartRename = New System.Windows.Forms.Button()
        Me.CheckBox_ClientVer = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button_CancelSorting = New System.Windows.Forms.Button()
        Me.RB_MakeFolders = New System.Windows.Forms.RadioButton()
        Me.RB_NotMakeFolders = New System.Windows.Forms.RadioButton()
        Me.ComboBox_LVL_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_LVL_1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_NickName = New System.Windows.Forms.CheckBox()
        Me.RB_NotChangeName = New System.Windows.Forms.RadioButton()
        Me.CheckBox_ClassSign = New System.Windows.Forms.CheckBox()
        Me.RB_ChangeToEvberen = New System.Windows.Forms.RadioButton()
        Me.CheckBox_9 = New System.Windows.Forms.CheckBox()
        Me.СортировщикРеплеев = New System.ComponentModel.BackgroundWorker()
        Me.Timer_Сортировки = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox_Close = New System.Windows.Forms.PictureBox()
        Me.ТаймерПрогноза = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox_MapRus
        '
        Me.CheckBox_MapRus.AutoSize = True
        Me.CheckBox_MapRus.Checked = True
        Me.CheckBox_MapRus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_MapRus.Enabled = False
        Me.CheckBox_MapRus.Location = New System.Drawing.Point(20, 267)
        Me.CheckBox_MapRus.Name = "CheckBox_MapRus"
        Me.CheckBox_MapRus.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox_MapRus.TabIndex = 2
        Me.CheckBox_MapRus.Text = "Название карты"
        Me.CheckBox_MapRus.UseVisualStyleBackColor = True
        '
        'CheckBox_Result
        '
        Me.CheckBox_Result.AutoSize = True
        Me.CheckBox_Result.Checked = True
        Me.CheckBox_Result.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Result.Enabled = False
        Me.CheckBox_Result.Location = New System.Drawing.Point(20, 198)
        Me.CheckBox_Result.Name = "CheckBox_Result"
        Me.CheckBox_Result.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox_Result.TabIndex = 3
        Me.CheckBox_Result.Text = "Результат боя"
        Me.CheckBox_Result.UseVisualStyleBackColor = True
        '
        'CheckBox_BattleDate
        '
        Me.CheckBox_BattleDate.AutoSize = True
        Me.CheckBox_BattleDate.Checked = True
        Me.CheckBox_BattleDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_BattleDate.Enabled = False
        Me.CheckBox_BattleDate.Location = New System.Drawing.Point(20, 129)
        Me.CheckBox_BattleDate.Name = "CheckBox_BattleDate"
        Me.CheckBox_BattleDate.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox_BattleDate.TabIndex = 4
        Me.CheckBox_BattleDate.Text = "Дата/время боя"
        Me.CheckBox_BattleDate.UseVisualStyleBackColor = True
        '
        'CheckBox_VehicleRus
        '
        Me.CheckBox_VehicleRus.AutoSize = True
        Me.CheckBox_VehicleRus.Checked = True
        Me.CheckBox_VehicleRus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_VehicleRus.Enabled = False
        Me.CheckBox_VehicleRus.Location = New System.Drawing.Point(20, 290)
        Me.CheckBox_VehicleRus.Name = "CheckBox_VehicleRus"
        Me.CheckBox_VehicleRus.Size = New System.Drawing.Size(121, 17)
        Me.CheckBox_VehicleRus.TabIndex = 5
        Me.CheckBox_VehicleRus.Text = "Название машины"
        Me.CheckBox_VehicleRus.UseVisualStyleBackColor = True
        '
        'CheckBox_BattleLevel
        '
        Me.CheckBox_BattleLevel.AutoSize = True
        Me.CheckBox_BattleLevel.Checked = True
        Me.CheckBox_BattleLevel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_BattleLevel.Enabled = False
        Me.CheckBox_BattleLevel.Location = New System.Drawing.Point(20, 244)
        Me.CheckBox_BattleLevel.Name = "CheckBox_BattleLevel"
        Me.CheckBox_BattleLevel.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox_BattleLevel.TabIndex = 6
        Me.CheckBox_BattleLevel.Text = "Уровень боя"
        Me.CheckBox_BattleLevel.UseVisualStyleBackColor = True
        Me.CheckBox_BattleLevel.Visible = False
        '
        'CheckBox_7
        '
        Me.CheckBox_7.AutoSize = True
        Me.CheckBox_7.Enabled = False
        Me.CheckBox_7.Location = New System.Drawing.Point(20, 336)
        Me.CheckBox_7.Name = "CheckBox_7"
        Me.CheckBox_7.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox_7.TabIndex = 7
        Me.CheckBox_7.Text = "Взвод или соло"
        Me.CheckBox_7.UseVisualStyleBackColor = True
        Me.CheckBox_7.Visible = False
        '
        'CheckBox_BattleTypeRus
        '
        Me.CheckBox_BattleTypeRus.AutoSize = True
        Me.CheckBox_BattleTypeRus.Checked = True
        Me.CheckBox_BattleTypeRus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_BattleTypeRus.Enabled = False
        Me.CheckBox_BattleTypeRus.Location = New System.Drawing.Point(20, 221)
        Me.CheckBox_BattleTypeRus.Name = "CheckBox_BattleTypeRus"
        Me.CheckBox_BattleTypeRus.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox_BattleTypeRus.TabIndex = 8
        Me.CheckBox_BattleTypeRus.Text = "Тип боя"
        Me.CheckBox_BattleTypeRus.UseVisualStyleBackColor = True
        '
        'CheckBox_Server
        '
        Me.CheckBox_Server.AutoSize = True
        Me.CheckBox_Server.Enabled = False
        Me.CheckBox_Server.Location = New System.Drawing.Point(20, 359)
        Me.CheckBox_Server.Name = "CheckBox_Server"
        Me.CheckBox_Server.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox_Server.TabIndex = 9
        Me.CheckBox_Server.Text = "Сервер"
        Me.CheckBox_Server.UseVisualStyleBackColor = True
        '
        'RB_ChangeForSelection
        '
        Me.RB_ChangeForSelection.AutoSize = True
        Me.RB_ChangeForSelection.Location = New System.Drawing.Point(20, 79)
        Me.RB_ChangeForSelection.Name = "RB_ChangeForSelection"
        Me.RB_ChangeForSelection.Size = New System.Drawing.Size(150, 17)
        Me.RB_ChangeForSelection.TabIndex = 10
        Me.RB_ChangeForSelection.Text = "Настраиваемый формат"
        Me.RB_ChangeForSelection.UseVisualStyleBackColor = True
        '
        'RB_ChangeToStandartWG
        '
        Me.RB_ChangeToStandartWG.AutoSize = True
        Me.RB_ChangeToStandartWG.Location = New System.Drawing.Point(126, 53)
        Me.RB_ChangeToStandartWG.Name = "RB_ChangeToStandartWG"
        Me.RB_ChangeToStandartWG.Size = New System.Drawing.Size(44, 17)
        Me.RB_ChangeToStandartWG.TabIndex = 11
        Me.RB_ChangeToStandartWG.Text = "WG"
        Me.RB_ChangeToStandartWG.UseVisualStyleBackColor = True
        '
        'Button_StartRename
        '
        Me.Button_StartRename.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button_StartRename.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_StartRename.Location = New System.Drawing.Point(222, 377)
        Me.Button_StartRename.Name = "Button_StartRename"
        Me.Button_StartRename.Size = New System.Drawing.Size(169, 60)
        Me.Button_StartRename.TabIndex = 13
        Me.Button_StartRename.Text = "Выполнить сортировку" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "и переименование"
        Me.Button_StartRename.UseVisualStyleBackColor = True
        '
        'CheckBox_ClientVer
        '
        Me.CheckBox_ClientVer.AutoSize = True
        Me.CheckBox_ClientVer.Enabled = False
        Me.CheckBox_ClientVer.Location = New System.Drawing.Point(20, 152)
        Me.CheckBox_ClientVer.Name = "CheckBox_ClientVer"
        Me.CheckBox_ClientVer.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox_ClientVer.TabIndex = 14
        Me.CheckBox_ClientVer.Text = "Версия клиента"
        Me.CheckBox_ClientVer.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.Button_CancelSorting)
        Me.GroupBox1.Controls.Add(Me.RB_MakeFolders)
        Me.GroupBox1.Controls.Add(Me.RB_NotMakeFolders)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_4)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_5)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_3)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_2)
        Me.GroupBox1.Controls.Add(Me.ComboBox_LVL_1)
        Me.GroupBox1.Location = New System.Drawing.Point(221, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(169, 310)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Папки"
        '
        'Button_CancelSorting
        '
        Me.Button_CancelSorting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_CancelSorting.Location = New System.Drawing.Point(11, 261)
        Me.Button_CancelSorting.Name = "Button_CancelSorting"
        Me.Button_CancelSorting.Size = New System.Drawing.Size(145, 30)
        Me.Button_CancelSorting.TabIndex = 22
        Me.Button_CancelSorting.Text = "Отмена сортировки"
        Me.Button_CancelSorting.UseVisualStyleBackColor = True
        '
        'RB_MakeFolders
        '
        Me.RB_MakeFolders.AutoSize = True
        Me.RB_MakeFolders.Checked = True
        Me.RB_MakeFolders.Location = New System.Drawing.Point(20, 53)
        Me.RB_MakeFolders.Name = "RB_MakeFolders"
        Me.RB_MakeFolders.Size = New System.Drawing.Size(115, 17)
        Me.RB_MakeFolders.TabIndex = 18
        Me.RB_MakeFolders.TabStop = True
        Me.RB_MakeFolders.Text = "Создавать папки:"
        Me.RB_MakeFolders.UseVisualStyleBackColor = True
        '
        'RB_NotMakeFolders
        '
        Me.RB_NotMakeFolders.AutoSize = True
        Me.RB_NotMakeFolders.Location = New System.Drawing.Point(20, 28)
        Me.RB_NotMakeFolders.Name = "RB_NotMakeFolders"
        Me.RB_NotMakeFolders.Size = New System.Drawing.Size(95, 17)
        Me.RB_NotMakeFolders.TabIndex = 17
        Me.RB_NotMakeFolders.Text = "Не создавать"
        Me.RB_NotMakeFolders.UseVisualStyleBackColor = True
        '
        'ComboBox_LVL_4
        '
        Me.ComboBox_LVL_4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_LVL_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LVL_4.FormattingEnabled = True
        Me.ComboBox_LVL_4.Location = New System.Drawing.Point(12, 186)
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
        Me.ComboBox_LVL_5.Location = New System.Drawing.Point(12, 219)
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
        Me.ComboBox_LVL_3.Location = New System.Drawing.Point(12, 153)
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
        Me.ComboBox_LVL_2.Location = New System.Drawing.Point(12, 120)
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
        Me.ComboBox_LVL_1.Location = New System.Drawing.Point(12, 87)
        Me.ComboBox_LVL_1.MaxDropDownItems = 12
        Me.ComboBox_LVL_1.Name = "ComboBox_LVL_1"
        Me.ComboBox_LVL_1.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox_LVL_1.Sorted = True
        Me.ComboBox_LVL_1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox2.Controls.Add(Me.CheckBox_NickName)
        Me.GroupBox2.Controls.Add(Me.RB_NotChangeName)
        Me.GroupBox2.Controls.Add(Me.CheckBox_ClassSign)
        Me.GroupBox2.Controls.Add(Me.RB_ChangeToEvberen)
        Me.GroupBox2.Controls.Add(Me.CheckBox_9)
        Me.GroupBox2.Controls.Add(Me.RB_ChangeToStandartWG)
        Me.GroupBox2.Controls.Add(Me.CheckBox_MapRus)
        Me.GroupBox2.Controls.Add(Me.CheckBox_ClientVer)
        Me.GroupBox2.Controls.Add(Me.CheckBox_Result)
        Me.GroupBox2.Controls.Add(Me.CheckBox_BattleDate)
        Me.GroupBox2.Controls.Add(Me.CheckBox_VehicleRus)
        Me.GroupBox2.Controls.Add(Me.RB_ChangeForSelection)
        Me.GroupBox2.Controls.Add(Me.CheckBox_BattleLevel)
        Me.GroupBox2.Controls.Add(Me.CheckBox_Server)
        Me.GroupBox2.Controls.Add(Me.CheckBox_7)
        Me.GroupBox2.Controls.Add(Me.CheckBox_BattleTypeRus)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 55)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 382)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Имена файлов"
        '
        'CheckBox_NickName
        '
        Me.CheckBox_NickName.AutoSize = True
        Me.CheckBox_NickName.Enabled = False
        Me.CheckBox_NickName.Location = New System.Drawing.Point(20, 106)
        Me.CheckBox_NickName.Name = "CheckBox_NickName"
        Me.CheckBox_NickName.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox_NickName.TabIndex = 19
        Me.CheckBox_NickName.Text = "Ник игрока"
        Me.CheckBox_NickName.UseVisualStyleBackColor = True
        '
        'RB_NotChangeName
        '
        Me.RB_NotChangeName.AutoSize = True
        Me.RB_NotChangeName.Location = New System.Drawing.Point(20, 28)
        Me.RB_NotChangeName.Name = "RB_NotChangeName"
        Me.RB_NotChangeName.Size = New System.Drawing.Size(135, 17)
        Me.RB_NotChangeName.TabIndex = 18
        Me.RB_NotChangeName.Text = "Не переименовывать"
        Me.RB_NotChangeName.UseVisualStyleBackColor = True
        '
        'CheckBox_ClassSign
        '
        Me.CheckBox_ClassSign.AutoSize = True
        Me.CheckBox_ClassSign.Enabled = False
        Me.CheckBox_ClassSign.Location = New System.Drawing.Point(20, 313)
        Me.CheckBox_ClassSign.Name = "CheckBox_ClassSign"
        Me.CheckBox_ClassSign.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox_ClassSign.TabIndex = 17
        Me.CheckBox_ClassSign.Text = "Классность"
        Me.CheckBox_ClassSign.UseVisualStyleBackColor = True
        '
        'RB_ChangeToEvberen
        '
        Me.RB_ChangeToEvberen.AutoSize = True
        Me.RB_ChangeToEvberen.Checked = True
        Me.RB_ChangeToEvberen.Location = New System.Drawing.Point(20, 53)
        Me.RB_ChangeToEvberen.Name = "RB_ChangeToEvberen"
        Me.RB_ChangeToEvberen.Size = New System.Drawing.Size(93, 17)
        Me.RB_ChangeToEvberen.TabIndex = 16
        Me.RB_ChangeToEvberen.TabStop = True
        Me.RB_ChangeToEvberen.Text = "EvbeRen"
        Me.RB_ChangeToEvberen.UseVisualStyleBackColor = True
        '
        'CheckBox_9
        '
        Me.CheckBox_9.AutoSize = True
        Me.CheckBox_9.Enabled = False
        Me.CheckBox_9.Location = New System.Drawing.Point(20, 175)
        Me.CheckBox_9.Name = "CheckBox_9"
        Me.CheckBox_9.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox_9.TabIndex = 15
        Me.CheckBox_9.Text = "Номер боя"
        Me.CheckBox_9.UseVisualStyleBackColor = True
        Me.CheckBox_9.Visible = False
        '
        'СортировщикРеплеев
        '
        '
        'Timer_Сортировки
        '
        '
        'PictureBox_Close
        '
        Me.PictureBox_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Close.Location = New System.Drawing.Point(385, 12)
        Me.PictureBox_Close.Name = "PictureBox_Close"
        Me.PictureBox_Close.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Close.TabIndex = 17
        Me.PictureBox_Close.TabStop = False
        '
        'ТаймерПрогноза
        '
        Me.ТаймерПрогноза.Interval = 400
        '
        'frm_UI_SortingPrefs_2021
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 465)
        Me.Controls.Add(Me.PictureBox_Close)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_StartRename)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frm_UI_SortingPrefs_2021"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Сортировка и переименование реплеев"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckBox_MapRus As CheckBox
    Friend WithEvents CheckBox_Result As CheckBox
    Friend WithEvents CheckBox_BattleDate As CheckBox
    Friend WithEvents CheckBox_VehicleRus As CheckBox
    Friend WithEvents CheckBox_BattleLevel As CheckBox
    Friend WithEvents CheckBox_7 As CheckBox
    Friend WithEvents CheckBox_BattleTypeRus As CheckBox
    Friend WithEvents CheckBox_Server As CheckBox
    Friend WithEvents RB_ChangeForSelection As RadioButton
    Friend WithEvents RB_ChangeToStandartWG As RadioButton
    Friend WithEvents Button_StartRename As Button
    Friend WithEvents CheckBox_ClientVer As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CheckBox_9 As CheckBox
    Friend WithEvents RB_MakeFolders As RadioButton
    Friend WithEvents RB_NotMakeFolders As RadioButton
    Friend WithEvents RB_ChangeToEvberen As RadioButton
    Friend WithEvents CheckBox_ClassSign As CheckBox
    Friend WithEvents ComboBox_LVL_4 As ComboBox
    Friend WithEvents ComboBox_LVL_5 As ComboBox
    Friend WithEvents ComboBox_LVL_3 As ComboBox
    Friend WithEvents ComboBox_LVL_2 As ComboBox
    Friend WithEvents ComboBox_LVL_1 As ComboBox
    Friend WithEvents Button_CancelSorting As Button
    Friend WithEvents СортировщикРеплеев As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_Сортировки As System.Windows.Forms.Timer
    Friend WithEvents RB_NotChangeName As RadioButton
    Friend WithEvents CheckBox_NickName As CheckBox
    Friend WithEvents PictureBox_Close As PictureBox
    Friend WithEvents ТаймерПрогноза As System.Windows.Forms.Timer
End Class
End Namespace
