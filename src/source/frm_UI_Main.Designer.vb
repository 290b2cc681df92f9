Namespace source
Partial Class frm_UI_Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_UI_Main))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.НастройкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CleanSilverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label_ТаблицаРезультатов = New System.Windows.Forms.Label()
        Me.Button_Взвод = New System.Windows.Forms.Button()
        Me.Panel_БоеваяЭффективность = New System.Windows.Forms.Panel()
        Me.PictureBox_КомуДосталось = New System.Windows.Forms.PictureBox()
        Me.TxtDummy = New System.Windows.Forms.TextBox()
        Me.Button_КомРезультат = New System.Windows.Forms.Button()
        Me.BW_проверкаПапки = New System.ComponentModel.BackgroundWorker()
        Me.Timer_проверкиПапки = New System.Windows.Forms.Timer(Me.components)
        Me.СчитатьИнфуИзРеплея = New System.ComponentModel.BackgroundWorker()
        Me.ButtonForward100 = New System.Windows.Forms.Button()
        Me.ButtonForward10 = New System.Windows.Forms.Button()
        Me.ButtonBackward100 = New System.Windows.Forms.Button()
        Me.ButtonBackward10 = New System.Windows.Forms.Button()
        Me.ButtonSorting = New System.Windows.Forms.Button()
        Me.ButtonForward = New System.Windows.Forms.Button()
        Me.ButtonBackward = New System.Windows.Forms.Button()
        Me.labelForward = New System.Windows.Forms.Label()
        Me.labelBackward = New System.Windows.Forms.Label()
        Me.ButtonClients = New System.Windows.Forms.Button()
        Me.ButtonPlay = New System.Windows.Forms.Button()
        Me.Label_обновление = New System.Windows.Forms.Label()
        Me.Label_проверкаПапки = New System.Windows.Forms.Label()
        Me.TimerВосстановленияНаЭкран_newUI = New System.Windows.Forms.Timer(Me.components)
        Me.BW_checkWG = New System.ComponentModel.BackgroundWorker()
        Me.Timer_СкачиваниеСтатистики = New System.Windows.Forms.Timer(Me.components)
        Me.МенюРазработчика = New System.Windows.Forms.MenuStrip()
        Me.ПубликацияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentReplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СоздатьФайлыОтладкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПеречитатьТекущийРеплейToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОтложитьЭтотРеплейToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeeInExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПубликацияToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckAllPicturesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ИмитироватьСообшениеОбновленияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СкрытьЭтоМенюToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllRussianNamesMapTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ФормыToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PacketAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JsonObjectsSearcherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrmDEVReplaysScannerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПоискУникальныхToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrmDEVMiniMapScreenshoterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EcoExpResultsPopOverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HashesReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrmDEVChronicleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferencesXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportAboutPrefXmlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.СборщикPreferencesXmlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseEmbeddedFontsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ИспользоватьЛокальныеКартинкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.РежимСовместимостиВерсийВключенToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СкриншотитьМиникартуToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenStartUpPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevModeOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label_ПеретащитеРеплей = New System.Windows.Forms.Label()
        Me.МенюНастроек = New System.Windows.Forms.MenuStrip()
        Me.НастройкиToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.НастройкиToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.НастройкиКлиентаИгрыToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.АвтоматическиВоспроизводитьToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ЯрлыкНаРабочемСтолеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Parser2021ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОтменаСортировкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkNaForum = New System.Windows.Forms.LinkLabel()
        Me.Timer_ВключениеЛинка = New System.Windows.Forms.Timer(Me.components)
        Me.Button_Chronicle = New System.Windows.Forms.Button()
        Me.BW_mode = New System.ComponentModel.BackgroundWorker()
        Me.Timer_Decrypt = New System.Windows.Forms.Timer(Me.components)
        Me.BW_Decrypt = New System.ComponentModel.BackgroundWorker()
        Me.Button_BattleChat = New System.Windows.Forms.Button()
        Me.BattleChatBrowser = New System.Windows.Forms.WebBrowser()
        Me.PictureBox_Взводный1_Стандартный = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Minimize = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Close = New System.Windows.Forms.PictureBox()
        Me.PictureBox_КартинкаСМедалями = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Взводный2_Узкий = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Автор_Стандартный = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Автор_Узкий = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Взводный1_Узкий = New System.Windows.Forms.PictureBox()
        Me.PictureBox_НазваниеКарты = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Миникарта = New System.Windows.Forms.PictureBox()
        Me.MenuStrip_ForTester = New System.Windows.Forms.MenuStrip()
        Me.TestToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PacketsAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer_Маршрут_и_чат = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox_EconomicsCatcher = New System.Windows.Forms.PictureBox()
        Me.Panel_БоеваяЭффективность.SuspendLayout()
        CType(Me.PictureBox_КомуДосталось, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.МенюРазработчика.SuspendLayout()
        Me.МенюНастроек.SuspendLayout()
        CType(Me.PictureBox_Взводный1_Стандартный, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Minimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_КартинкаСМедалями, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Взводный2_Узкий, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Автор_Стандартный, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Автор_Узкий, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Взводный1_Узкий, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_НазваниеКарты, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Миникарта, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip_ForTester.SuspendLayout()
        CType(Me.PictureBox_EconomicsCatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label1.Location = New System.Drawing.Point(549, 316)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label2.Location = New System.Drawing.Point(748, 315)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label3.Location = New System.Drawing.Point(540, 648)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'НастройкиToolStripMenuItem
        '
        Me.НастройкиToolStripMenuItem.Name = "НастройкиToolStripMenuItem"
        Me.НастройкиToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.НастройкиToolStripMenuItem.Text = "Настройки"
        '
        'CleanSilverToolStripMenuItem
        '
        Me.CleanSilverToolStripMenuItem.CheckOnClick = True
        Me.CleanSilverToolStripMenuItem.Name = "CleanSilverToolStripMenuItem"
        Me.CleanSilverToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.CleanSilverToolStripMenuItem.Text = "Показывать чистыми серебро и опыт"
        '
        'Label_ТаблицаРезультатов
        '
        Me.Label_ТаблицаРезультатов.AutoSize = True
        Me.Label_ТаблицаРезультатов.BackColor = System.Drawing.Color.LightGray
        Me.Label_ТаблицаРезультатов.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ТаблицаРезультатов.ForeColor = System.Drawing.Color.DimGray
        Me.Label_ТаблицаРезультатов.Location = New System.Drawing.Point(25, 422)
        Me.Label_ТаблицаРезультатов.Name = "Label_ТаблицаРезультатов"
        Me.Label_ТаблицаРезультатов.Size = New System.Drawing.Size(248, 18)
        Me.Label_ТаблицаРезультатов.TabIndex = 12
        Me.Label_ТаблицаРезультатов.Text = "Label_ТаблицаРезультатов"
        Me.Label_ТаблицаРезультатов.Visible = False
        '
        'Button_Взвод
        '
        Me.Button_Взвод.Location = New System.Drawing.Point(940, 287)
        Me.Button_Взвод.Name = "Button_Взвод"
        Me.Button_Взвод.Size = New System.Drawing.Size(74, 25)
        Me.Button_Взвод.TabIndex = 13
        Me.Button_Взвод.TabStop = False
        Me.Button_Взвод.Text = "Взвод - 3"
        Me.Button_Взвод.UseVisualStyleBackColor = True
        Me.Button_Взвод.Visible = False
        '
        'Panel_БоеваяЭффективность
        '
        Me.Panel_БоеваяЭффективность.AutoScroll = True
        Me.Panel_БоеваяЭффективность.Controls.Add(Me.PictureBox_КомуДосталось)
        Me.Panel_БоеваяЭффективность.Location = New System.Drawing.Point(518, 315)
        Me.Panel_БоеваяЭффективность.Name = "Panel_БоеваяЭффективность"
        Me.Panel_БоеваяЭффективность.Size = New System.Drawing.Size(500, 424)
        Me.Panel_БоеваяЭффективность.TabIndex = 19
        Me.Panel_БоеваяЭффективность.Visible = False
        '
        'PictureBox_КомуДосталось
        '
        Me.PictureBox_КомуДосталось.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox_КомуДосталось.Name = "PictureBox_КомуДосталось"
        Me.PictureBox_КомуДосталось.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox_КомуДосталось.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_КомуДосталось.TabIndex = 18
        Me.PictureBox_КомуДосталось.TabStop = False
        '
        'TxtDummy
        '
        Me.TxtDummy.Enabled = False
        Me.TxtDummy.Location = New System.Drawing.Point(-100, -100)
        Me.TxtDummy.Name = "TxtDummy"
        Me.TxtDummy.Size = New System.Drawing.Size(40, 20)
        Me.TxtDummy.TabIndex = 20
        Me.TxtDummy.TabStop = False
        Me.TxtDummy.Text = MARKER_TEXT
        '
        'Button_КомРезультат
        '
        Me.Button_КомРезультат.Location = New System.Drawing.Point(792, 287)
        Me.Button_КомРезультат.Name = "Button_КомРезультат"
        Me.Button_КомРезультат.Size = New System.Drawing.Size(148, 25)
        Me.Button_КомРезультат.TabIndex = 21
        Me.Button_КомРезультат.TabStop = False
        Me.Button_КомРезультат.Text = "Командный результат"
        Me.Button_КомРезультат.UseVisualStyleBackColor = True
        Me.Button_КомРезультат.Visible = False
        '
        'Timer_проверкиПапки
        '
        Me.Timer_проверкиПапки.Interval = 20
        '
        'ButtonForward100
        '
        Me.ButtonForward100.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonForward100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonForward100.Location = New System.Drawing.Point(677, 762)
        Me.ButtonForward100.Name = "ButtonForward100"
        Me.ButtonForward100.Size = New System.Drawing.Size(48, 33)
        Me.ButtonForward100.TabIndex = 74
        Me.ButtonForward100.TabStop = False
        Me.ButtonForward100.Text = ">>>"
        Me.ButtonForward100.UseVisualStyleBackColor = True
        Me.ButtonForward100.Visible = False
        '
        'ButtonForward10
        '
        Me.ButtonForward10.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonForward10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonForward10.Location = New System.Drawing.Point(640, 762)
        Me.ButtonForward10.Name = "ButtonForward10"
        Me.ButtonForward10.Size = New System.Drawing.Size(37, 33)
        Me.ButtonForward10.TabIndex = 73
        Me.ButtonForward10.TabStop = False
        Me.ButtonForward10.Text = ">>"
        Me.ButtonForward10.UseVisualStyleBackColor = True
        Me.ButtonForward10.Visible = False
        '
        'ButtonBackward100
        '
        Me.ButtonBackward100.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonBackward100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonBackward100.Location = New System.Drawing.Point(319, 762)
        Me.ButtonBackward100.Name = "ButtonBackward100"
        Me.ButtonBackward100.Size = New System.Drawing.Size(48, 33)
        Me.ButtonBackward100.TabIndex = 72
        Me.ButtonBackward100.TabStop = False
        Me.ButtonBackward100.Text = "<<<"
        Me.ButtonBackward100.UseVisualStyleBackColor = True
        Me.ButtonBackward100.Visible = False
        '
        'ButtonBackward10
        '
        Me.ButtonBackward10.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonBackward10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonBackward10.Location = New System.Drawing.Point(367, 762)
        Me.ButtonBackward10.Name = "ButtonBackward10"
        Me.ButtonBackward10.Size = New System.Drawing.Size(37, 33)
        Me.ButtonBackward10.TabIndex = 71
        Me.ButtonBackward10.TabStop = False
        Me.ButtonBackward10.Text = "<<"
        Me.ButtonBackward10.UseVisualStyleBackColor = True
        Me.ButtonBackward10.Visible = False
        '
        'ButtonSorting
        '
        Me.ButtonSorting.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSorting.Location = New System.Drawing.Point(499, 762)
        Me.ButtonSorting.Name = "ButtonSorting"
        Me.ButtonSorting.Size = New System.Drawing.Size(45, 33)
        Me.ButtonSorting.TabIndex = 67
        Me.ButtonSorting.TabStop = False
        Me.ButtonSorting.UseVisualStyleBackColor = True
        Me.ButtonSorting.Visible = False
        '
        'ButtonForward
        '
        Me.ButtonForward.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonForward.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonForward.Location = New System.Drawing.Point(610, 762)
        Me.ButtonForward.Name = "ButtonForward"
        Me.ButtonForward.Size = New System.Drawing.Size(30, 33)
        Me.ButtonForward.TabIndex = 70
        Me.ButtonForward.TabStop = False
        Me.ButtonForward.Text = ">"
        Me.ButtonForward.UseVisualStyleBackColor = True
        Me.ButtonForward.Visible = False
        '
        'ButtonBackward
        '
        Me.ButtonBackward.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonBackward.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonBackward.Location = New System.Drawing.Point(404, 762)
        Me.ButtonBackward.Name = "ButtonBackward"
        Me.ButtonBackward.Size = New System.Drawing.Size(30, 33)
        Me.ButtonBackward.TabIndex = 69
        Me.ButtonBackward.TabStop = False
        Me.ButtonBackward.Text = "<"
        Me.ButtonBackward.UseVisualStyleBackColor = True
        Me.ButtonBackward.Visible = False
        '
        'labelForward
        '
        Me.labelForward.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelForward.AutoSize = True
        Me.labelForward.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.labelForward.ForeColor = System.Drawing.Color.LightGray
        Me.labelForward.Location = New System.Drawing.Point(532, 769)
        Me.labelForward.MinimumSize = New System.Drawing.Size(90, 0)
        Me.labelForward.Name = "labelForward"
        Me.labelForward.Size = New System.Drawing.Size(90, 20)
        Me.labelForward.TabIndex = 76
        Me.labelForward.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelBackward
        '
        Me.labelBackward.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelBackward.AutoSize = True
        Me.labelBackward.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.labelBackward.ForeColor = System.Drawing.Color.LightGray
        Me.labelBackward.Location = New System.Drawing.Point(422, 769)
        Me.labelBackward.MinimumSize = New System.Drawing.Size(90, 0)
        Me.labelBackward.Name = "labelBackward"
        Me.labelBackward.Size = New System.Drawing.Size(90, 20)
        Me.labelBackward.TabIndex = 75
        Me.labelBackward.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonClients
        '
        Me.ButtonClients.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClients.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonClients.Location = New System.Drawing.Point(793, 762)
        Me.ButtonClients.Name = "ButtonClients"
        Me.ButtonClients.Size = New System.Drawing.Size(74, 33)
        Me.ButtonClients.TabIndex = 77
        Me.ButtonClients.TabStop = False
        Me.ButtonClients.UseVisualStyleBackColor = True
        '
        'ButtonPlay
        '
        Me.ButtonPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonPlay.Location = New System.Drawing.Point(867, 762)
        Me.ButtonPlay.Name = "ButtonPlay"
        Me.ButtonPlay.Size = New System.Drawing.Size(148, 33)
        Me.ButtonPlay.TabIndex = 78
        Me.ButtonPlay.Text = "Воспроизвести"
        Me.ButtonPlay.UseVisualStyleBackColor = True
        Me.ButtonPlay.Visible = False
        '
        'Label_обновление
        '
        Me.Label_обновление.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_обновление.AutoSize = True
        Me.Label_обновление.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label_обновление.ForeColor = System.Drawing.Color.LightGray
        Me.Label_обновление.Location = New System.Drawing.Point(16, 748)
        Me.Label_обновление.Name = "Label_обновление"
        Me.Label_обновление.Size = New System.Drawing.Size(190, 20)
        Me.Label_обновление.TabIndex = 79
        Me.Label_обновление.Text = "Осталось обновить 999"
        '
        'Label_проверкаПапки
        '
        Me.Label_проверкаПапки.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_проверкаПапки.AutoSize = True
        Me.Label_проверкаПапки.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!)
        Me.Label_проверкаПапки.ForeColor = System.Drawing.Color.LightGray
        Me.Label_проверкаПапки.Location = New System.Drawing.Point(24, 709)
        Me.Label_проверкаПапки.Name = "Label_проверкаПапки"
        Me.Label_проверкаПапки.Size = New System.Drawing.Size(155, 20)
        Me.Label_проверкаПапки.TabIndex = 81
        Me.Label_проверкаПапки.Text = "Сканирую папку..."
        Me.Label_проверкаПапки.Visible = False
        '
        'TimerВосстановленияНаЭкран_newUI
        '
        Me.TimerВосстановленияНаЭкран_newUI.Interval = 1000
        '
        'МенюРазработчика
        '
        Me.МенюРазработчика.Dock = System.Windows.Forms.DockStyle.None
        Me.МенюРазработчика.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ПубликацияToolStripMenuItem})
        Me.МенюРазработчика.Location = New System.Drawing.Point(609, 18)
        Me.МенюРазработчика.Name = "МенюРазработчика"
        Me.МенюРазработчика.Size = New System.Drawing.Size(127, 24)
        Me.МенюРазработчика.TabIndex = 82
        Me.МенюРазработчика.Text = "MenuStrip2"
        Me.МенюРазработчика.Visible = False
        '
        'ПубликацияToolStripMenuItem
        '
        Me.ПубликацияToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentReplayToolStripMenuItem, Me.ПубликацияToolStripMenuItem1, Me.ФормыToolStripMenuItem, Me.PreferencesXMLToolStripMenuItem, Me.UseEmbeddedFontsToolStripMenuItem, Me.ИспользоватьЛокальныеКартинкиToolStripMenuItem, Me.РежимСовместимостиВерсийВключенToolStripMenuItem, Me.СкриншотитьМиникартуToolStripMenuItem, Me.OpenStartUpPathToolStripMenuItem, Me.DevModeOffToolStripMenuItem})
        Me.ПубликацияToolStripMenuItem.Name = "ПубликацияToolStripMenuItem"
        Me.ПубликацияToolStripMenuItem.Size = New System.Drawing.Size(119, 20)
        Me.ПубликацияToolStripMenuItem.Text = "Меню разработки"
        '
        'CurrentReplayToolStripMenuItem
        '
        Me.CurrentReplayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.СоздатьФайлыОтладкиToolStripMenuItem, Me.ПеречитатьТекущийРеплейToolStripMenuItem, Me.ОтложитьЭтотРеплейToolStripMenuItem, Me.SeeInExplorerToolStripMenuItem})
        Me.CurrentReplayToolStripMenuItem.Name = "CurrentReplayToolStripMenuItem"
        Me.CurrentReplayToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.CurrentReplayToolStripMenuItem.Text = "Текущий реплей"
        '
        'СоздатьФайлыОтладкиToolStripMenuItem
        '
        Me.СоздатьФайлыОтладкиToolStripMenuItem.Name = "СоздатьФайлыОтладкиToolStripMenuItem"
        Me.СоздатьФайлыОтладкиToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.СоздатьФайлыОтладкиToolStripMenuItem.Text = "Создать файлы отладки"
        '
        'ПеречитатьТекущийРеплейToolStripMenuItem
        '
        Me.ПеречитатьТекущийРеплейToolStripMenuItem.Name = "ПеречитатьТекущийРеплейToolStripMenuItem"
        Me.ПеречитатьТекущийРеплейToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ПеречитатьТекущийРеплейToolStripMenuItem.Text = "Перечитать"
        '
        'ОтложитьЭтотРеплейToolStripMenuItem
        '
        Me.ОтложитьЭтотРеплейToolStripMenuItem.Name = "ОтложитьЭтотРеплейToolStripMenuItem"
        Me.ОтложитьЭтотРеплейToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ОтложитьЭтотРеплейToolStripMenuItem.Text = "Отложить"
        '
        'SeeInExplorerToolStripMenuItem
        '
        Me.SeeInExplorerToolStripMenuItem.Name = "SeeInExplorerToolStripMenuItem"
        Me.SeeInExplorerToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.SeeInExplorerToolStripMenuItem.Text = "Расположение"
        '
        'ПубликацияToolStripMenuItem1
        '
        Me.ПубликацияToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllPicturesToolStripMenuItem, Me.ИмитироватьСообшениеОбновленияToolStripMenuItem, Me.СкрытьЭтоМенюToolStripMenuItem, Me.AllRussianNamesMapTestToolStripMenuItem})
        Me.ПубликацияToolStripMenuItem1.Name = "ПубликацияToolStripMenuItem1"
        Me.ПубликацияToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.ПубликацияToolStripMenuItem1.Text = "Публикация"
        '
        'CheckAllPicturesToolStripMenuItem
        '
        Me.CheckAllPicturesToolStripMenuItem.Name = "CheckAllPicturesToolStripMenuItem"
        Me.CheckAllPicturesToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.CheckAllPicturesToolStripMenuItem.Text = "Тест наличия картинок"
        '
        'ИмитироватьСообшениеОбновленияToolStripMenuItem
        '
        Me.ИмитироватьСообшениеОбновленияToolStripMenuItem.Name = "ИмитироватьСообшениеОбновленияToolStripMenuItem"
        Me.ИмитироватьСообшениеОбновленияToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.ИмитироватьСообшениеОбновленияToolStripMenuItem.Text = "Имитировать сообшение обновления"
        '
        'СкрытьЭтоМенюToolStripMenuItem
        '
        Me.СкрытьЭтоМенюToolStripMenuItem.Name = "СкрытьЭтоМенюToolStripMenuItem"
        Me.СкрытьЭтоМенюToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.СкрытьЭтоМенюToolStripMenuItem.Text = "Скрыть это меню"
        '
        'AllRussianNamesMapTestToolStripMenuItem
        '
        Me.AllRussianNamesMapTestToolStripMenuItem.Name = "AllRussianNamesMapTestToolStripMenuItem"
        Me.AllRussianNamesMapTestToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.AllRussianNamesMapTestToolStripMenuItem.Text = "AllRussianNamesMapTest"
        Me.AllRussianNamesMapTestToolStripMenuItem.Visible = False
        '
        'ФормыToolStripMenuItem
        '
        Me.ФормыToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PacketAnalyzerToolStripMenuItem, Me.JsonObjectsSearcherToolStripMenuItem, Me.FrmDEVReplaysScannerToolStripMenuItem, Me.ПоискУникальныхToolStripMenuItem, Me.FrmDEVMiniMapScreenshoterToolStripMenuItem, Me.EcoExpResultsPopOverToolStripMenuItem, Me.HashesReportToolStripMenuItem, Me.FrmDEVChronicleToolStripMenuItem})
        Me.ФормыToolStripMenuItem.Name = "ФормыToolStripMenuItem"
        Me.ФормыToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.ФормыToolStripMenuItem.Text = "Формы"
        '
        'PacketAnalyzerToolStripMenuItem
        '
        Me.PacketAnalyzerToolStripMenuItem.Name = "PacketAnalyzerToolStripMenuItem"
        Me.PacketAnalyzerToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.PacketAnalyzerToolStripMenuItem.Text = "Анализатор пакетов"
        '
        'JsonObjectsSearcherToolStripMenuItem
        '
        Me.JsonObjectsSearcherToolStripMenuItem.Name = "JsonObjectsSearcherToolStripMenuItem"
        Me.JsonObjectsSearcherToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.JsonObjectsSearcherToolStripMenuItem.Text = "Анализатор JSON"
        '
        'FrmDEVReplaysScannerToolStripMenuItem
        '
        Me.FrmDEVReplaysScannerToolStripMenuItem.Name = "FrmDEVReplaysScannerToolStripMenuItem"
        Me.FrmDEVReplaysScannerToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.FrmDEVReplaysScannerToolStripMenuItem.Text = "Поиск typeCompDescr"
        '
        'ПоискУникальныхToolStripMenuItem
        '
        Me.ПоискУникальныхToolStripMenuItem.Name = "ПоискУникальныхToolStripMenuItem"
        Me.ПоискУникальныхToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ПоискУникальныхToolStripMenuItem.Text = "Поиск уникальных"
        '
        'FrmDEVMiniMapScreenshoterToolStripMenuItem
        '
        Me.FrmDEVMiniMapScreenshoterToolStripMenuItem.Name = "FrmDEVMiniMapScreenshoterToolStripMenuItem"
        Me.FrmDEVMiniMapScreenshoterToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.FrmDEVMiniMapScreenshoterToolStripMenuItem.Text = "Скринить миникарты"
        '
        'EcoExpResultsPopOverToolStripMenuItem
        '
        Me.EcoExpResultsPopOverToolStripMenuItem.Name = "EcoExpResultsPopOverToolStripMenuItem"
        Me.EcoExpResultsPopOverToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.EcoExpResultsPopOverToolStripMenuItem.Text = "Экономика и опыт"
        '
        'HashesReportToolStripMenuItem
        '
        Me.HashesReportToolStripMenuItem.Name = "HashesReportToolStripMenuItem"
        Me.HashesReportToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.HashesReportToolStripMenuItem.Text = "Отчёт о хешах тегов"
        Me.HashesReportToolStripMenuItem.Visible = False
        '
        'FrmDEVChronicleToolStripMenuItem
        '
        Me.FrmDEVChronicleToolStripMenuItem.Name = "FrmDEVChronicleToolStripMenuItem"
        Me.FrmDEVChronicleToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.FrmDEVChronicleToolStripMenuItem.Text = "Хроника боя"
        Me.FrmDEVChronicleToolStripMenuItem.Visible = False
        '
        'PreferencesXMLToolStripMenuItem
        '
        Me.PreferencesXMLToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportAboutPrefXmlToolStripMenuItem1, Me.СборщикPreferencesXmlToolStripMenuItem1})
        Me.PreferencesXMLToolStripMenuItem.Name = "PreferencesXMLToolStripMenuItem"
        Me.PreferencesXMLToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.PreferencesXMLToolStripMenuItem.Text = "Preferences XML"
        '
        'ReportAboutPrefXmlToolStripMenuItem1
        '
        Me.ReportAboutPrefXmlToolStripMenuItem1.Name = "ReportAboutPrefXmlToolStripMenuItem1"
        Me.ReportAboutPrefXmlToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.ReportAboutPrefXmlToolStripMenuItem1.Text = "ReportAboutPrefXml"
        '
        'СборщикPreferencesXmlToolStripMenuItem1
        '
        Me.СборщикPreferencesXmlToolStripMenuItem1.Name = "СборщикPreferencesXmlToolStripMenuItem1"
        Me.СборщикPreferencesXmlToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.СборщикPreferencesXmlToolStripMenuItem1.Text = "СборщикPreferencesXml"
        '
        'UseEmbeddedFontsToolStripMenuItem
        '
        Me.UseEmbeddedFontsToolStripMenuItem.Name = "UseEmbeddedFontsToolStripMenuItem"
        Me.UseEmbeddedFontsToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.UseEmbeddedFontsToolStripMenuItem.Text = "Использовать свои шрифты"
        '
        'ИспользоватьЛокальныеКартинкиToolStripMenuItem
        '
        Me.ИспользоватьЛокальныеКартинкиToolStripMenuItem.Name = "ИспользоватьЛокальныеКартинкиToolStripMenuItem"
        Me.ИспользоватьЛокальныеКартинкиToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.ИспользоватьЛокальныеКартинкиToolStripMenuItem.Text = "Локальные картинки"
        '
        'РежимСовместимостиВерсийВключенToolStripMenuItem
        '
        Me.РежимСовместимостиВерсийВключенToolStripMenuItem.Name = "РежимСовместимостиВерсийВключенToolStripMenuItem"
        Me.РежимСовместимостиВерсийВключенToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.РежимСовместимостиВерсийВключенToolStripMenuItem.Text = "Режим совместимости"
        '
        'СкриншотитьМиникартуToolStripMenuItem
        '
        Me.СкриншотитьМиникартуToolStripMenuItem.Name = "СкриншотитьМиникартуToolStripMenuItem"
        Me.СкриншотитьМиникартуToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.СкриншотитьМиникартуToolStripMenuItem.Text = "Скриншотить миникарту"
        '
        'OpenStartUpPathToolStripMenuItem
        '
        Me.OpenStartUpPathToolStripMenuItem.Name = "OpenStartUpPathToolStripMenuItem"
        Me.OpenStartUpPathToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.OpenStartUpPathToolStripMenuItem.Text = "Открыть папку EXE"
        '
        'DevModeOffToolStripMenuItem
        '
        Me.DevModeOffToolStripMenuItem.Name = "DevModeOffToolStripMenuItem"
        Me.DevModeOffToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.DevModeOffToolStripMenuItem.Text = "Выкл. режим разработчика"
        '
        'Label_ПеретащитеРеплей
        '
        Me.Label_ПеретащитеРеплей.AutoSize = True
        Me.Label_ПеретащитеРеплей.BackColor = System.Drawing.Color.Transparent
        Me.Label_ПеретащитеРеплей.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ПеретащитеРеплей.ForeColor = System.Drawing.Color.LightGray
        Me.Label_ПеретащитеРеплей.Location = New System.Drawing.Point(183, 371)
        Me.Label_ПеретащитеРеплей.MinimumSize = New System.Drawing.Size(662, 24)
        Me.Label_ПеретащитеРеплей.Name = "Label_ПеретащитеРеплей"
        Me.Label_ПеретащитеРеплей.Size = New System.Drawing.Size(662, 24)
        Me.Label_ПеретащитеРеплей.TabIndex = 83
        Me.Label_ПеретащитеРеплей.Text = "Перетащите сюда файл реплея (*.wotreplay) или папку с реплеями"
        Me.Label_ПеретащитеРеплей.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'МенюНастроек
        '
        Me.МенюНастроек.Dock = System.Windows.Forms.DockStyle.None
        Me.МенюНастроек.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.НастройкиToolStripMenuItem1})
        Me.МенюНастроек.Location = New System.Drawing.Point(765, 19)
        Me.МенюНастроек.Name = "МенюНастроек"
        Me.МенюНастроек.Size = New System.Drawing.Size(61, 24)
        Me.МенюНастроек.TabIndex = 84
        Me.МенюНастроек.Text = "MenuStrip1"
        '
        'НастройкиToolStripMenuItem1
        '
        Me.НастройкиToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.НастройкиToolStripMenuItem3, Me.НастройкиКлиентаИгрыToolStripMenuItem, Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem, Me.АвтоматическиВоспроизводитьToolStripMenuItem, Me.ЯрлыкНаРабочемСтолеToolStripMenuItem, Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem, Me.Parser2021ToolStripMenuItem, Me.ОтменаСортировкиToolStripMenuItem})
        Me.НастройкиToolStripMenuItem1.Name = "НастройкиToolStripMenuItem1"
        Me.НастройкиToolStripMenuItem1.Size = New System.Drawing.Size(53, 20)
        Me.НастройкиToolStripMenuItem1.Text = "Меню"
        '
        'НастройкиToolStripMenuItem3
        '
        Me.НастройкиToolStripMenuItem3.Name = "НастройкиToolStripMenuItem3"
        Me.НастройкиToolStripMenuItem3.Size = New System.Drawing.Size(212, 22)
        Me.НастройкиToolStripMenuItem3.Text = "Настройки программы"
        '
        'НастройкиКлиентаИгрыToolStripMenuItem
        '
        Me.НастройкиКлиентаИгрыToolStripMenuItem.Name = "НастройкиКлиентаИгрыToolStripMenuItem"
        Me.НастройкиКлиентаИгрыToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.НастройкиКлиентаИгрыToolStripMenuItem.Text = "Настройки клиента игры"
        '
        'ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem
        '
        Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem.CheckOnClick = True
        Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem.Name = "ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem"
        Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem.Text = " W.o.T. R.i.R."
        Me.ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem.Visible = False
        '
        'АвтоматическиВоспроизводитьToolStripMenuItem
        '
        Me.АвтоматическиВоспроизводитьToolStripMenuItem.CheckOnClick = True
        Me.АвтоматическиВоспроизводитьToolStripMenuItem.Name = "АвтоматическиВоспроизводитьToolStripMenuItem"
        Me.АвтоматическиВоспроизводитьToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.АвтоматическиВоспроизводитьToolStripMenuItem.Text = "Autoplay"
        Me.АвтоматическиВоспроизводитьToolStripMenuItem.Visible = False
        '
        'ЯрлыкНаРабочемСтолеToolStripMenuItem
        '
        Me.ЯрлыкНаРабочемСтолеToolStripMenuItem.CheckOnClick = True
        Me.ЯрлыкНаРабочемСтолеToolStripMenuItem.Name = "ЯрлыкНаРабочемСтолеToolStripMenuItem"
        Me.ЯрлыкНаРабочемСтолеToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ЯрлыкНаРабочемСтолеToolStripMenuItem.Text = "Ярлык на столе"
        Me.ЯрлыкНаРабочемСтолеToolStripMenuItem.Visible = False
        '
        'ПоказыватьЧистымиСереброИОпытToolStripMenuItem
        '
        Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem.CheckOnClick = True
        Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem.Name = "ПоказыватьЧистымиСереброИОпытToolStripMenuItem"
        Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem.Text = "Серебро и опыт"
        Me.ПоказыватьЧистымиСереброИОпытToolStripMenuItem.Visible = False
        '
        'Parser2021ToolStripMenuItem
        '
        Me.Parser2021ToolStripMenuItem.Name = "Parser2021ToolStripMenuItem"
        Me.Parser2021ToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.Parser2021ToolStripMenuItem.Text = "Parser2021"
        Me.Parser2021ToolStripMenuItem.Visible = False
        '
        'ОтменаСортировкиToolStripMenuItem
        '
        Me.ОтменаСортировкиToolStripMenuItem.Name = "ОтменаСортировкиToolStripMenuItem"
        Me.ОтменаСортировкиToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ОтменаСортировкиToolStripMenuItem.Text = "Отмена сортировки"
        '
        'LinkNaForum
        '
        Me.LinkNaForum.AutoSize = True
        Me.LinkNaForum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline)
        Me.LinkNaForum.LinkColor = System.Drawing.Color.Gray
        Me.LinkNaForum.Location = New System.Drawing.Point(16, 770)
        Me.LinkNaForum.Name = "LinkNaForum"
        Me.LinkNaForum.Size = New System.Drawing.Size(133, 20)
        Me.LinkNaForum.TabIndex = 85
        Me.LinkNaForum.TabStop = True
        Me.LinkNaForum.Text = "Тема на форуме"
        '
        'Timer_ВключениеЛинка
        '
        Me.Timer_ВключениеЛинка.Enabled = True
        '
        'Button_Chronicle
        '
        Me.Button_Chronicle.Location = New System.Drawing.Point(718, 287)
        Me.Button_Chronicle.Name = "Button_Chronicle"
        Me.Button_Chronicle.Size = New System.Drawing.Size(74, 25)
        Me.Button_Chronicle.TabIndex = 86
        Me.Button_Chronicle.TabStop = False
        Me.Button_Chronicle.Text = "Хроника"
        Me.Button_Chronicle.UseVisualStyleBackColor = True
        Me.Button_Chronicle.Visible = False
        '
        'Timer_Decrypt
        '
        Me.Timer_Decrypt.Enabled = True
        '
        'Button_BattleChat
        '
        Me.Button_BattleChat.Location = New System.Drawing.Point(438, 287)
        Me.Button_BattleChat.Name = "Button_BattleChat"
        Me.Button_BattleChat.Size = New System.Drawing.Size(74, 25)
        Me.Button_BattleChat.TabIndex = 88
        Me.Button_BattleChat.TabStop = False
        Me.Button_BattleChat.Text = "Боевой чат"
        Me.Button_BattleChat.UseVisualStyleBackColor = True
        Me.Button_BattleChat.Visible = False
        '
        'BattleChatBrowser
        '
        Me.BattleChatBrowser.AllowWebBrowserDrop = False
        Me.BattleChatBrowser.IsWebBrowserContextMenuEnabled = False
        Me.BattleChatBrowser.Location = New System.Drawing.Point(217, 435)
        Me.BattleChatBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.BattleChatBrowser.Name = "BattleChatBrowser"
        Me.BattleChatBrowser.ScrollBarsEnabled = False
        Me.BattleChatBrowser.Size = New System.Drawing.Size(299, 300)
        Me.BattleChatBrowser.TabIndex = 19
        Me.BattleChatBrowser.Visible = False
        '
        'PictureBox_Взводный1_Стандартный
        '
        Me.PictureBox_Взводный1_Стандартный.Location = New System.Drawing.Point(525, 315)
        Me.PictureBox_Взводный1_Стандартный.Name = "PictureBox_Взводный1_Стандартный"
        Me.PictureBox_Взводный1_Стандартный.Size = New System.Drawing.Size(489, 103)
        Me.PictureBox_Взводный1_Стандартный.TabIndex = 17
        Me.PictureBox_Взводный1_Стандартный.TabStop = False
        Me.PictureBox_Взводный1_Стандартный.Visible = False
        '
        'PictureBox_Minimize
        '
        Me.PictureBox_Minimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Minimize.Location = New System.Drawing.Point(975, 11)
        Me.PictureBox_Minimize.Name = "PictureBox_Minimize"
        Me.PictureBox_Minimize.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Minimize.TabIndex = 11
        Me.PictureBox_Minimize.TabStop = False
        '
        'PictureBox_Close
        '
        Me.PictureBox_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Close.Location = New System.Drawing.Point(999, 11)
        Me.PictureBox_Close.Name = "PictureBox_Close"
        Me.PictureBox_Close.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox_Close.TabIndex = 9
        Me.PictureBox_Close.TabStop = False
        '
        'PictureBox_КартинкаСМедалями
        '
        Me.PictureBox_КартинкаСМедалями.Location = New System.Drawing.Point(10, 58)
        Me.PictureBox_КартинкаСМедалями.Name = "PictureBox_КартинкаСМедалями"
        Me.PictureBox_КартинкаСМедалями.Size = New System.Drawing.Size(1008, 225)
        Me.PictureBox_КартинкаСМедалями.TabIndex = 0
        Me.PictureBox_КартинкаСМедалями.TabStop = False
        Me.PictureBox_КартинкаСМедалями.Visible = False
        '
        'PictureBox_Взводный2_Узкий
        '
        Me.PictureBox_Взводный2_Узкий.Location = New System.Drawing.Point(680, 315)
        Me.PictureBox_Взводный2_Узкий.Name = "PictureBox_Взводный2_Узкий"
        Me.PictureBox_Взводный2_Узкий.Size = New System.Drawing.Size(336, 102)
        Me.PictureBox_Взводный2_Узкий.TabIndex = 16
        Me.PictureBox_Взводный2_Узкий.TabStop = False
        Me.PictureBox_Взводный2_Узкий.Visible = False
        '
        'PictureBox_Автор_Стандартный
        '
        Me.PictureBox_Автор_Стандартный.Location = New System.Drawing.Point(24, 315)
        Me.PictureBox_Автор_Стандартный.Name = "PictureBox_Автор_Стандартный"
        Me.PictureBox_Автор_Стандартный.Size = New System.Drawing.Size(489, 103)
        Me.PictureBox_Автор_Стандартный.TabIndex = 5
        Me.PictureBox_Автор_Стандартный.TabStop = False
        Me.PictureBox_Автор_Стандартный.Visible = False
        '
        'PictureBox_Автор_Узкий
        '
        Me.PictureBox_Автор_Узкий.Location = New System.Drawing.Point(10, 315)
        Me.PictureBox_Автор_Узкий.Name = "PictureBox_Автор_Узкий"
        Me.PictureBox_Автор_Узкий.Size = New System.Drawing.Size(336, 102)
        Me.PictureBox_Автор_Узкий.TabIndex = 14
        Me.PictureBox_Автор_Узкий.TabStop = False
        Me.PictureBox_Автор_Узкий.Visible = False
        '
        'PictureBox_Взводный1_Узкий
        '
        Me.PictureBox_Взводный1_Узкий.Location = New System.Drawing.Point(345, 315)
        Me.PictureBox_Взводный1_Узкий.Name = "PictureBox_Взводный1_Узкий"
        Me.PictureBox_Взводный1_Узкий.Size = New System.Drawing.Size(336, 102)
        Me.PictureBox_Взводный1_Узкий.TabIndex = 15
        Me.PictureBox_Взводный1_Узкий.TabStop = False
        Me.PictureBox_Взводный1_Узкий.Visible = False
        '
        'PictureBox_НазваниеКарты
        '
        Me.PictureBox_НазваниеКарты.Location = New System.Drawing.Point(10, 285)
        Me.PictureBox_НазваниеКарты.Name = "PictureBox_НазваниеКарты"
        Me.PictureBox_НазваниеКарты.Size = New System.Drawing.Size(1008, 28)
        Me.PictureBox_НазваниеКарты.TabIndex = 7
        Me.PictureBox_НазваниеКарты.TabStop = False
        Me.PictureBox_НазваниеКарты.Visible = False
        '
        'PictureBox_Миникарта
        '
        Me.PictureBox_Миникарта.Location = New System.Drawing.Point(10, 423)
        Me.PictureBox_Миникарта.Name = "PictureBox_Миникарта"
        Me.PictureBox_Миникарта.Size = New System.Drawing.Size(512, 317)
        Me.PictureBox_Миникарта.TabIndex = 8
        Me.PictureBox_Миникарта.TabStop = False
        Me.PictureBox_Миникарта.Visible = False
        '
        'MenuStrip_ForTester
        '
        Me.MenuStrip_ForTester.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip_ForTester.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestToolStripMenuItem1})
        Me.MenuStrip_ForTester.Location = New System.Drawing.Point(839, 19)
        Me.MenuStrip_ForTester.Name = "MenuStrip_ForTester"
        Me.MenuStrip_ForTester.Size = New System.Drawing.Size(78, 24)
        Me.MenuStrip_ForTester.TabIndex = 89
        Me.MenuStrip_ForTester.Text = "MenuStrip1"
        Me.MenuStrip_ForTester.Visible = False
        '
        'TestToolStripMenuItem1
        '
        Me.TestToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PacketsAnalyzerToolStripMenuItem})
        Me.TestToolStripMenuItem1.Name = "TestToolStripMenuItem1"
        Me.TestToolStripMenuItem1.Size = New System.Drawing.Size(70, 20)
        Me.TestToolStripMenuItem1.Text = "TestMenu"
        '
        'PacketsAnalyzerToolStripMenuItem
        '
        Me.PacketsAnalyzerToolStripMenuItem.Name = "PacketsAnalyzerToolStripMenuItem"
        Me.PacketsAnalyzerToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.PacketsAnalyzerToolStripMenuItem.Text = "PacketsAnalyzer"
        '
        'Timer_Маршрут_и_чат
        '
        Me.Timer_Маршрут_и_чат.Interval = 20
        '
        'PictureBox_EconomicsCatcher
        '
        Me.PictureBox_EconomicsCatcher.BackColor = System.Drawing.Color.Black
        Me.PictureBox_EconomicsCatcher.Location = New System.Drawing.Point(10, 683)
        Me.PictureBox_EconomicsCatcher.Name = "PictureBox_EconomicsCatcher"
        Me.PictureBox_EconomicsCatcher.Size = New System.Drawing.Size(193, 52)
        Me.PictureBox_EconomicsCatcher.TabIndex = 90
        Me.PictureBox_EconomicsCatcher.TabStop = False
        '
        'frm_UI_Main
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 822)
        Me.Controls.Add(Me.PictureBox_EconomicsCatcher)
        Me.Controls.Add(Me.MenuStrip_ForTester)
        Me.Controls.Add(Me.Label_ТаблицаРезультатов)
        Me.Controls.Add(Me.Button_BattleChat)
        Me.Controls.Add(Me.ButtonForward100)
        Me.Controls.Add(Me.ButtonForward10)
        Me.Controls.Add(Me.ButtonBackward100)
        Me.Controls.Add(Me.ButtonBackward10)
        Me.Controls.Add(Me.ButtonSorting)
        Me.Controls.Add(Me.ButtonForward)
        Me.Controls.Add(Me.ButtonBackward)
        Me.Controls.Add(Me.Button_КомРезультат)
        Me.Controls.Add(Me.Button_Взвод)
        Me.Controls.Add(Me.Button_Chronicle)
        Me.Controls.Add(Me.Label_проверкаПапки)
        Me.Controls.Add(Me.LinkNaForum)
        Me.Controls.Add(Me.МенюНастроек)
        Me.Controls.Add(Me.Label_ПеретащитеРеплей)
        Me.Controls.Add(Me.ButtonClients)
        Me.Controls.Add(Me.ButtonPlay)
        Me.Controls.Add(Me.Panel_БоеваяЭффективность)
        Me.Controls.Add(Me.PictureBox_Взводный1_Стандартный)
        Me.Controls.Add(Me.PictureBox_Minimize)
        Me.Controls.Add(Me.PictureBox_Close)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox_КартинкаСМедалями)
        Me.Controls.Add(Me.PictureBox_Взводный2_Узкий)
        Me.Controls.Add(Me.PictureBox_Автор_Стандартный)
        Me.Controls.Add(Me.PictureBox_Автор_Узкий)
        Me.Controls.Add(Me.PictureBox_Взводный1_Узкий)
        Me.Controls.Add(Me.TxtDummy)
        Me.Controls.Add(Me.PictureBox_НазваниеКарты)
        Me.Controls.Add(Me.Label_обновление)
        Me.Controls.Add(Me.labelForward)
        Me.Controls.Add(Me.labelBackward)
        Me.Controls.Add(Me.BattleChatBrowser)
        Me.Controls.Add(Me.PictureBox_Миникарта)
        Me.Controls.Add(Me.МенюРазработчика)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frm_UI_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = программаИмя
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.Panel_БоеваяЭффективность.ResumeLayout(False)
        Me.Panel_БоеваяЭффективность.PerformLayout()
        CType(Me.PictureBox_КомуДосталось, System.ComponentModel.ISupportInitialize).EndInit()
        Me.МенюРазработчика.ResumeLayout(False)
        Me.МенюРазработчика.PerformLayout()
        Me.МенюНастроек.ResumeLayout(False)
        Me.МенюНастроек.PerformLayout()
        CType(Me.PictureBox_Взводный1_Стандартный, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Minimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_КартинкаСМедалями, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Взводный2_Узкий, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Автор_Стандартный, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Автор_Узкий, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Взводный1_Узкий, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_НазваниеКарты, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Миникарта, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip_ForTester.ResumeLayout(False)
        Me.MenuStrip_ForTester.PerformLayout()
        CType(Me.PictureBox_EconomicsCatcher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
