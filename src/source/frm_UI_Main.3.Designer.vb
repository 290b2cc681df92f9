Namespace source
Partial Class frm_UI_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents ПубликацияToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ПубликацияToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ИмитироватьСообшениеОбновленияToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents СкрытьЭтоМенюToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label_ПеретащитеРеплей As Label
    Friend WithEvents МенюНастроек As MenuStrip
    Friend WithEvents НастройкиToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ОткрыватьРеплеиВWoTTelriDexToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents АвтоматическиВоспроизводитьToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ЯрлыкНаРабочемСтолеToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ПоказыватьЧистымиСереброИОпытToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinkNaForum As LinkLabel
    Friend WithEvents Timer_ВключениеЛинка As Timer
    Friend WithEvents ФормыToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ОтменаСортировкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents РежимСовместимостиВерсийВключенToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ИспользоватьЛокальныеКартинкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FrmDEVChronicleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button_Chronicle As Button
    Friend WithEvents FrmDEVReplaysScannerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FrmDEVMiniMapScreenshoterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenStartUpPathToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckAllPicturesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CurrentReplayToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ОтложитьЭтотРеплейToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ПеречитатьТекущийРеплейToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents СоздатьФайлыОтладкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents НастройкиToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents СкриншотитьМиникартуToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents НастройкиКлиентаИгрыToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UseEmbeddedFontsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SeeInExplorerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AllRussianNamesMapTestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PreferencesXMLToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportAboutPrefXmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents СборщикPreferencesXmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BW_mode As System.ComponentModel.BackgroundWorker
    Friend WithEvents DevModeOffToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ПоискУникальныхToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HashesReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer_Decrypt As Timer
End Class
End Namespace
