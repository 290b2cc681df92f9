Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DEV_ReplaysScanner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DEV_ReplaysScanner))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimerСтатуса = New System.Windows.Forms.Timer(Me.components)
        Me.BW_Сканирование = New System.ComponentModel.BackgroundWorker()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ОчиститьБазуРеплеевToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОбновитьПодстановкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОчиститьВсеПодстановкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ЗапуститьИсправлениеМуляжейToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ВыбратьПапкуСРеплеямиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПересканироватьToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПересканироватьОшибкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastScannedFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BW_ИсправлениеМуляжей = New System.ComponentModel.BackgroundWorker()
        Me.Timer_ИсправлениеМуляжей = New System.Windows.Forms.Timer(Me.components)
        Me.ВыборПапки = New System.Windows.Forms.FolderBrowserDialog()
        Me.ТаймерПрогноза = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Прогноз = New System.Windows.Forms.Label()
        Me.BW_пересканирование = New System.ComponentModel.BackgroundWorker()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(261, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Перетащи сюда реплей для начала сканирования"
        '
        'TimerСтатуса
        '
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 147)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 18)
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(-1, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 31)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label2.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ОчиститьБазуРеплеевToolStripMenuItem, Me.ОбновитьПодстановкиToolStripMenuItem, Me.ОчиститьВсеПодстановкиToolStripMenuItem, Me.ЗапуститьИсправлениеМуляжейToolStripMenuItem, Me.ВыбратьПапкуСРеплеямиToolStripMenuItem, Me.ПересканироватьToolStripMenuItem, Me.ПересканироватьОшибкиToolStripMenuItem, Me.LastScannedFileToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(256, 180)
        '
        'ОчиститьБазуРеплеевToolStripMenuItem
        '
        Me.ОчиститьБазуРеплеевToolStripMenuItem.Name = "ОчиститьБазуРеплеевToolStripMenuItem"
        Me.ОчиститьБазуРеплеевToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ОчиститьБазуРеплеевToolStripMenuItem.Text = "Очистить базу реплеев"
        Me.ОчиститьБазуРеплеевToolStripMenuItem.Visible = False
        '
        'ОбновитьПодстановкиToolStripMenuItem
        '
        Me.ОбновитьПодстановкиToolStripMenuItem.Name = "ОбновитьПодстановкиToolStripMenuItem"
        Me.ОбновитьПодстановкиToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ОбновитьПодстановкиToolStripMenuItem.Text = "Обновить подстановки"
        Me.ОбновитьПодстановкиToolStripMenuItem.Visible = False
        '
        'ОчиститьВсеПодстановкиToolStripMenuItem
        '
        Me.ОчиститьВсеПодстановкиToolStripMenuItem.Name = "ОчиститьВсеПодстановкиToolStripMenuItem"
        Me.ОчиститьВсеПодстановкиToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ОчиститьВсеПодстановкиToolStripMenuItem.Text = "Очистить все подстановки"
        Me.ОчиститьВсеПодстановкиToolStripMenuItem.Visible = False
        '
        'ЗапуститьИсправлениеМуляжейToolStripMenuItem
        '
        Me.ЗапуститьИсправлениеМуляжейToolStripMenuItem.Name = "ЗапуститьИсправлениеМуляжейToolStripMenuItem"
        Me.ЗапуститьИсправлениеМуляжейToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ЗапуститьИсправлениеМуляжейToolStripMenuItem.Text = "ЗапуститьИсправлениеМуляжей"
        Me.ЗапуститьИсправлениеМуляжейToolStripMenuItem.Visible = False
        '
        'ВыбратьПапкуСРеплеямиToolStripMenuItem
        '
        Me.ВыбратьПапкуСРеплеямиToolStripMenuItem.Name = "ВыбратьПапкуСРеплеямиToolStripMenuItem"
        Me.ВыбратьПапкуСРеплеямиToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ВыбратьПапкуСРеплеямиToolStripMenuItem.Text = "Выбрать папку с реплеями"
        '
        'ПересканироватьToolStripMenuItem
        '
        Me.ПересканироватьToolStripMenuItem.Name = "ПересканироватьToolStripMenuItem"
        Me.ПересканироватьToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ПересканироватьToolStripMenuItem.Text = "Пересканировать все муляжи"
        Me.ПересканироватьToolStripMenuItem.Visible = False
        '
        'ПересканироватьОшибкиToolStripMenuItem
        '
        Me.ПересканироватьОшибкиToolStripMenuItem.Name = "ПересканироватьОшибкиToolStripMenuItem"
        Me.ПересканироватьОшибкиToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ПересканироватьОшибкиToolStripMenuItem.Text = "Пересканировать ошибки"
        Me.ПересканироватьОшибкиToolStripMenuItem.Visible = False
        '
        'LastScannedFileToolStripMenuItem
        '
        Me.LastScannedFileToolStripMenuItem.Name = "LastScannedFileToolStripMenuItem"
        Me.LastScannedFileToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.LastScannedFileToolStripMenuItem.Text = "LastScannedFile"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "."
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label4.Location = New System.Drawing.Point(174, 23)
        Me.Label4.MinimumSize = New System.Drawing.Size(137, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 46)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(246, 70)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(55, 17)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "пауза"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'ВыборПапки
        '
        Me.ВыборПапки.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'ТаймерПрогноза
        '
        Me.ТаймерПрогноза.Interval = 1000
        '
        'Label_Прогноз
        '
        Me.Label_Прогноз.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label_Прогноз.AutoSize = True
        Me.Label_Прогноз.Location = New System.Drawing.Point(-97, -30)
        Me.Label_Прогноз.Name = "Label_Прогноз"
        Me.Label_Прогноз.Size = New System.Drawing.Size(50, 13)
        Me.Label_Прогноз.TabIndex = 6
        Me.Label_Прогноз.Text = "Прогноз"
        Me.Label_Прогноз.Visible = False
        '
        'frm_DEV_ReplaysScanner
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(302, 59)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_Прогноз)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2560, 385)
        Me.MinimumSize = New System.Drawing.Size(318, 97)
        Me.Name = "frm_DEV_ReplaysScanner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Сканер реплеев"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TimerСтатуса As Timer
    Friend WithEvents BW_Сканирование As System.ComponentModel.BackgroundWorker
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label2 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ОчиститьБазуРеплеевToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents ОбновитьПодстановкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ОчиститьВсеПодстановкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BW_ИсправлениеМуляжей As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_ИсправлениеМуляжей As Timer
    Friend WithEvents ЗапуститьИсправлениеМуляжейToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ВыбратьПапкуСРеплеямиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ВыборПапки As FolderBrowserDialog
    Friend WithEvents ТаймерПрогноза As Timer
    Friend WithEvents Label_Прогноз As Label
    Friend WithEvents ПересканироватьToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BW_пересканирование As System.ComponentModel.BackgroundWorker
    Friend WithEvents ПересканироватьОшибкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LastScannedFileToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
