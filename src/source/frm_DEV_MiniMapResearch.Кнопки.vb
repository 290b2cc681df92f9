Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the crop shown on the picture and leaves crop mode: the marker, finish and load
    ''' controls become available, and an armed crop corner is dropped.
    ''' </summary>
    Private Sub Btn_DoCut_Click(sender As Object, e As EventArgs) Handles Btn_DoCut.Click
        ПрименитьТекущуюОбрезку()
        ' The cut button is hidden and типОперации cleared before ПереключитьКурсор, so the cursor
        ' is recomputed with no operation armed. операцийОбрезки grows by one for each crop
        ' applied.
        Btn_DoCut.Visible = False
        типОперации = ""
        ПереключитьКурсор()
        ДоступностьИнтерфейсаДоОбрезки2(True)
        операцийОбрезки += 1
    End Sub
    ''' <summary>
    ''' Each corner button arms its corner for the next click on the picture; pressing it again
    ''' disarms it.
    ''' </summary>
    Private Sub Btn_LeftTop_Select_Click(sender As Object, e As EventArgs) Handles Btn_LeftTop_Select.Click
        ' типОперации holds one operation at a time, so arming this corner replaces whatever was
        ' armed before, including a marker code.
        If типОперации = операция_Crop_LeftTop Then типОперации = "" Else типОперации = операция_Crop_LeftTop
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' This shares типОперации with the left-top handler, so arming one corner disarms the other.
    ''' </summary>
    Private Sub Btn_RightBottom_Select_Click(sender As Object, e As EventArgs) Handles Btn_RightBottom_Select.Click
        If типОперации = операция_Crop_RightBottom Then типОперации = "" Else типОперации = операция_Crop_RightBottom
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Starts the crop again from the uncropped screenshot; the placed markers are cleared.
    ''' </summary>
    Private Sub Button_Обрезать_Click(sender As Object, e As EventArgs) Handles Button_Обрезать.Click
        ' The picture is reset before the form switches into crop mode, so crop mode starts from
        ' the reset image and not from an earlier crop.
        ResetPicture()
        ПереключитьсяВРежимОбрезки()
    End Sub
    ''' <summary>
    ''' Retakes the screenshot as frm_DEV_MiniMapScreenshoter.СделатьСкриншот does: the game is
    ''' left running, this form closes and the screenshot form opens.
    ''' </summary>
    Private Sub Button_Переснять_Click(sender As Object, e As EventArgs) Handles Button_Переснять.Click
        неУбиватьWot = True
        ' Close runs before ShowScreen, so this form is already closing when the screenshot form
        ' opens.
        Close()
        frm_DEV_MiniMapScreenshoter.ShowScreen()
    End Sub

    ''' <summary>
    ''' The toggle of the marker buttons: the first press arms код for the next click on the
    ''' picture, a second press of the same button disarms it and clears its label.
    ''' </summary>
    Private Sub ПереключитьРежимМетки(код As String, надпись As Label)
        ' Pressing a different marker button while one is armed switches straight to the new code
        ' and leaves the first button's label untouched. Only a second press of the same button
        ' clears a label.
        If типОперации = код Then
            типОперации = ""
            надпись.Text = ""
        Else
            типОперации = код
        End If
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Each handler passes its own code and the label that belongs to it. A second press clears
    ''' exactly that label.
    ''' </summary>
    Private Sub Btn_t1_респ2_Click(sender As Object, e As EventArgs) Handles Btn_t1_респ2.Click
        ПереключитьРежимМетки("1_R_2", Lbl_t1_респ2)
    End Sub
    Private Sub Btn_t1_респ3_Click(sender As Object, e As EventArgs) Handles Btn_t1_респ3.Click
        ПереключитьРежимМетки("1_R_3", Lbl_t1_респ3)
    End Sub
    Private Sub Btn_t1_респ4_Click(sender As Object, e As EventArgs) Handles Btn_t1_респ4.Click
        ПереключитьРежимМетки("1_R_4", Lbl_t1_респ4)
    End Sub
    ''' <summary>
    ''' The plain team-2 base uses number 0 in its code, and the numbered bases use 1 to 3.
    ''' </summary>
    Private Sub Btn_t2_База_Click(sender As Object, e As EventArgs) Handles Btn_t2_База.Click
        ПереключитьРежимМетки("2_B_0", Lbl_t2_База)
    End Sub
    Private Sub Btn_t2_База1_Click(sender As Object, e As EventArgs) Handles Btn_t2_База1.Click
        ПереключитьРежимМетки("2_B_1", Lbl_t2_База1)
    End Sub
    Private Sub Btn_t2_База2_Click(sender As Object, e As EventArgs) Handles Btn_t2_База2.Click
        ПереключитьРежимМетки("2_B_2", Lbl_t2_База2)
    End Sub
    Private Sub Btn_t2_База3_Click(sender As Object, e As EventArgs) Handles Btn_t2_База3.Click
        ПереключитьРежимМетки("2_B_3", Lbl_t2_База3)
    End Sub
    Private Sub Btn_t2_респ1_Click(sender As Object, e As EventArgs) Handles Btn_t2_респ1.Click
        ПереключитьРежимМетки("2_R_1", Lbl_t2_респ1)
    End Sub
    Private Sub Btn_t2_респ2_Click(sender As Object, e As EventArgs) Handles Btn_t2_респ2.Click
        ПереключитьРежимМетки("2_R_2", Lbl_t2_респ2)
    End Sub
    Private Sub Btn_t2_респ3_Click(sender As Object, e As EventArgs) Handles Btn_t2_респ3.Click
        ПереключитьРежимМетки("2_R_3", Lbl_t2_респ3)
    End Sub
    Private Sub Btn_t2_респ4_Click(sender As Object, e As EventArgs) Handles Btn_t2_респ4.Click
        ПереключитьРежимМетки("2_R_4", Lbl_t2_респ4)
    End Sub
    ''' <summary>
    ''' The neutral base buttons fill the Lbl_neutal_ labels, whose names are spelled as they are
    ''' declared.
    ''' </summary>
    Private Sub Btn_neutral_База_Click(sender As Object, e As EventArgs) Handles Btn_neutral_База.Click
        ПереключитьРежимМетки("0_B_0", Lbl_neutal_База)
    End Sub
    Private Sub Btn_neutral_База1_Click(sender As Object, e As EventArgs) Handles Btn_neutral_База1.Click
        ПереключитьРежимМетки("0_B_1", Lbl_neutal_База1)
    End Sub
    Private Sub Btn_neutral_База2_Click(sender As Object, e As EventArgs) Handles Btn_neutral_База2.Click
        ПереключитьРежимМетки("0_B_2", Lbl_neutal_База2)
    End Sub
    Private Sub Btn_neutral_База3_Click(sender As Object, e As EventArgs) Handles Btn_neutral_База3.Click
        ПереключитьРежимМетки("0_B_3", Lbl_neutal_База3)
    End Sub
    ''' <summary>
    ''' Each repair base, 1 to 16, has its own code and label. ИмитироватьОбъекты still draws all of
    ''' them with a single "rep" image.
    ''' </summary>
    Private Sub Btn_рембаза_1_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_1.Click
        ПереключитьРежимМетки("0_rep_1", Lbl_рембаза_1)
    End Sub
    Private Sub Btn_рембаза_2_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_2.Click
        ПереключитьРежимМетки("0_rep_2", Lbl_рембаза_2)
    End Sub
    Private Sub Btn_рембаза_3_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_3.Click
        ПереключитьРежимМетки("0_rep_3", Lbl_рембаза_3)
    End Sub
    Private Sub Btn_рембаза_4_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_4.Click
        ПереключитьРежимМетки("0_rep_4", Lbl_рембаза_4)
    End Sub
    Private Sub Btn_рембаза_5_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_5.Click
        ПереключитьРежимМетки("0_rep_5", Lbl_рембаза_5)
    End Sub
    Private Sub Btn_рембаза_6_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_6.Click
        ПереключитьРежимМетки("0_rep_6", Lbl_рембаза_6)
    End Sub
    Private Sub Btn_рембаза_7_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_7.Click
        ПереключитьРежимМетки("0_rep_7", Lbl_рембаза_7)
    End Sub
    Private Sub Btn_рембаза_8_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_8.Click
        ПереключитьРежимМетки("0_rep_8", Lbl_рембаза_8)
    End Sub
    Private Sub Btn_рембаза_9_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_9.Click
        ПереключитьРежимМетки("0_rep_9", Lbl_рембаза_9)
    End Sub
    Private Sub Btn_рембаза_10_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_10.Click
        ПереключитьРежимМетки("0_rep_10", Lbl_рембаза_10)
    End Sub
    Private Sub Btn_рембаза_11_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_11.Click
        ПереключитьРежимМетки("0_rep_11", Lbl_рембаза_11)
    End Sub
    Private Sub Btn_рембаза_12_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_12.Click
        ПереключитьРежимМетки("0_rep_12", Lbl_рембаза_12)
    End Sub
    Private Sub Btn_рембаза_13_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_13.Click
        ПереключитьРежимМетки("0_rep_13", Lbl_рембаза_13)
    End Sub
    Private Sub Btn_рембаза_14_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_14.Click
        ПереключитьРежимМетки("0_rep_14", Lbl_рембаза_14)
    End Sub
    Private Sub Btn_рембаза_15_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_15.Click
        ПереключитьРежимМетки("0_rep_15", Lbl_рембаза_15)
    End Sub
    Private Sub Btn_рембаза_16_Click(sender As Object, e As EventArgs) Handles Btn_рембаза_16.Click
        ПереключитьРежимМетки("0_rep_16", Lbl_рембаза_16)
    End Sub
    ''' <summary>
    ''' The lettered bases A to F and the Артбатарея buttons 1 to 5 share the FLB part of the code.
    ''' The leading 1 or 2 tells the teams apart.
    ''' </summary>
    Private Sub Btn_t1_База_A_Click(sender As Object, e As EventArgs) Handles Btn_t1_База_A.Click
        ПереключитьРежимМетки("1_FLB_A", Lbl_t1_База_A)
    End Sub
    Private Sub Btn_t1_База_B_Click(sender As Object, e As EventArgs) Handles Btn_t1_База_B.Click
        ПереключитьРежимМетки("1_FLB_B", Lbl_t1_База_B)
    End Sub
    Private Sub Btn_t1_База_C_Click(sender As Object, e As EventArgs) Handles Btn_t1_База_C.Click
        ПереключитьРежимМетки("1_FLB_C", Lbl_t1_База_C)
    End Sub
    Private Sub Btn_t1_База_D_Click(sender As Object, e As EventArgs) Handles Btn_t1_База_D.Click
        ПереключитьРежимМетки("1_FLB_D", Lbl_t1_База_D)
    End Sub
    Private Sub Btn_t1_База_E_Click(sender As Object, e As EventArgs) Handles Btn_t1_База_E.Click
        ПереключитьРежимМетки("1_FLB_E", Lbl_t1_База_E)
    End Sub
    Private Sub Btn_t1_База_F_Click(sender As Object, e As EventArgs) Handles Btn_t1_База_F.Click
        ПереключитьРежимМетки("1_FLB_F", Lbl_t1_База_F)
    End Sub
    Private Sub Btn_t1_Артбатарея_1_Click(sender As Object, e As EventArgs) Handles Btn_t1_Артбатарея_1.Click
        ПереключитьРежимМетки("1_FLB_1", Lbl_t1_Артбатарея_1)
    End Sub
    Private Sub Btn_t1_Артбатарея_2_Click(sender As Object, e As EventArgs) Handles Btn_t1_Артбатарея_2.Click
        ПереключитьРежимМетки("1_FLB_2", Lbl_t1_Артбатарея_2)
    End Sub
    Private Sub Btn_t1_Артбатарея_3_Click(sender As Object, e As EventArgs) Handles Btn_t1_Артбатарея_3.Click
        ПереключитьРежимМетки("1_FLB_3", Lbl_t1_Артбатарея_3)
    End Sub
    Private Sub Btn_t1_Артбатарея_4_Click(sender As Object, e As EventArgs) Handles Btn_t1_Артбатарея_4.Click
        ПереключитьРежимМетки("1_FLB_4", Lbl_t1_Артбатарея_4)
    End Sub
    Private Sub Btn_t1_Артбатарея_5_Click(sender As Object, e As EventArgs) Handles Btn_t1_Артбатарея_5.Click
        ПереключитьРежимМетки("1_FLB_5", Lbl_t1_Артбатарея_5)
    End Sub
    ''' <summary>
    ''' These mirror the team-1 FLB handlers with a leading 2.
    ''' </summary>
    Private Sub Btn_t2_База_A_Click(sender As Object, e As EventArgs) Handles Btn_t2_База_A.Click
        ПереключитьРежимМетки("2_FLB_A", Lbl_t2_База_A)
    End Sub
    Private Sub Btn_t2_База_B_Click(sender As Object, e As EventArgs) Handles Btn_t2_База_B.Click
        ПереключитьРежимМетки("2_FLB_B", Lbl_t2_База_B)
    End Sub
    Private Sub Btn_t2_База_C_Click(sender As Object, e As EventArgs) Handles Btn_t2_База_C.Click
        ПереключитьРежимМетки("2_FLB_C", Lbl_t2_База_C)
    End Sub
    Private Sub Btn_t2_База_D_Click(sender As Object, e As EventArgs) Handles Btn_t2_База_D.Click
        ПереключитьРежимМетки("2_FLB_D", Lbl_t2_База_D)
    End Sub
    Private Sub Btn_t2_База_E_Click(sender As Object, e As EventArgs) Handles Btn_t2_База_E.Click
        ПереключитьРежимМетки("2_FLB_E", Lbl_t2_База_E)
    End Sub
    Private Sub Btn_t2_База_F_Click(sender As Object, e As EventArgs) Handles Btn_t2_База_F.Click
        ПереключитьРежимМетки("2_FLB_F", Lbl_t2_База_F)
    End Sub
    Private Sub Btn_t2_Артбатарея_1_Click(sender As Object, e As EventArgs) Handles Btn_t2_Артбатарея_1.Click
        ПереключитьРежимМетки("2_FLB_1", Lbl_t2_Артбатарея_1)
    End Sub
    Private Sub Btn_t2_Артбатарея_2_Click(sender As Object, e As EventArgs) Handles Btn_t2_Артбатарея_2.Click
        ПереключитьРежимМетки("2_FLB_2", Lbl_t2_Артбатарея_2)
    End Sub
    Private Sub Btn_t2_Артбатарея_3_Click(sender As Object, e As EventArgs) Handles Btn_t2_Артбатарея_3.Click
        ПереключитьРежимМетки("2_FLB_3", Lbl_t2_Артбатарея_3)
    End Sub
    Private Sub Btn_t2_Артбатарея_4_Click(sender As Object, e As EventArgs) Handles Btn_t2_Артбатарея_4.Click
        ПереключитьРежимМетки("2_FLB_4", Lbl_t2_Артбатарея_4)
    End Sub
    Private Sub Btn_t2_Артбатарея_5_Click(sender As Object, e As EventArgs) Handles Btn_t2_Артбатарея_5.Click
        ПереключитьРежимМетки("2_FLB_5", Lbl_t2_Артбатарея_5)
    End Sub

    ''' <summary>
    ''' The battle type as the database key holds it: an empty one is "ctf", as ОткрытиеФормы and
    ''' the screenshoter look it up.
    ''' </summary>
    Private Function ТипБояДляБД() As String
        ' Loading and saving both call this method, so a map and battle type always resolve to the
        ' same key.
        Dim типБоя As String = Mod_MyReplays.ThisReplay.Arena.RollPrefs.GameplayID
        ' Saving under an empty type would write a key that the "ctf" lookups never read.
        If типБоя = "" Then типБоя = "ctf"
        Return типБоя
    End Function
    ''' <summary>
    ''' The inverse of СобратьСтрокуИзВыбранного: clears the marker labels, then writes each
    ''' "team-name-x-y" entry into the label of its team and name. Entries of another team and name
    ''' are left out.
    ''' </summary>
    Public Sub ЗаполнитьНадписиИзСтроки(строкаОбъектов As String)
        ' Parallel lists, in the order of ЗафисироватьНомерОбъектаКорректировки and НарисоватьОдинОбъект.
        Dim ключи() As String = {"1-r1", "1-r2", "1-r3", "1-r4",
                                 "2-r1", "2-r2", "2-r3", "2-r4",
                                 "0-bg", "0-bg1", "0-bg2", "0-bg3",
                                 "1-bc", "1-bc1", "1-bc2", "1-bc3",
                                 "2-bc", "2-bc1", "2-bc2", "2-bc3",
                                 "0-rep1", "0-rep2", "0-rep3", "0-rep4", "0-rep5", "0-rep6", "0-rep7", "0-rep8", "0-rep9", "0-rep10", "0-rep11", "0-rep12", "0-rep13", "0-rep14", "0-rep15", "0-rep16",
                                 "2-flba", "2-flbb", "2-flbc", "2-flbd", "2-flbe", "2-flbf", "1-flba", "1-flbb", "1-flbc", "1-flbd", "1-flbe", "1-flbf",
                                 "2-flb1", "2-flb2", "2-flb3", "2-flb4", "2-flb5", "1-flb1", "1-flb2", "1-flb3", "1-flb4", "1-flb5"}
        ' ключи and массивЛейблов are matched by index, so a new marker needs an entry at the same
        ' position in both arrays. For example, index 20 pairs "0-rep1" with Lbl_рембаза_1.
        Dim массивЛейблов() As Label = {Lbl_t1_респ1, Lbl_t1_респ2, Lbl_t1_респ3, Lbl_t1_респ4,
                                         Lbl_t2_респ1, Lbl_t2_респ2, Lbl_t2_респ3, Lbl_t2_респ4,
                                         Lbl_neutal_База, Lbl_neutal_База1, Lbl_neutal_База2, Lbl_neutal_База3,
                                         Lbl_t1_База, Lbl_t1_База1, Lbl_t1_База2, Lbl_t1_База3,
                                         Lbl_t2_База, Lbl_t2_База1, Lbl_t2_База2, Lbl_t2_База3,
                                         Lbl_рембаза_1, Lbl_рембаза_2, Lbl_рембаза_3, Lbl_рембаза_4, Lbl_рембаза_5, Lbl_рембаза_6, Lbl_рембаза_7, Lbl_рембаза_8, Lbl_рембаза_9, Lbl_рембаза_10, Lbl_рембаза_11, Lbl_рембаза_12, Lbl_рембаза_13, Lbl_рембаза_14, Lbl_рембаза_15, Lbl_рембаза_16,
                                         Lbl_t1_База_A, Lbl_t1_База_B, Lbl_t1_База_C, Lbl_t1_База_D, Lbl_t1_База_E, Lbl_t1_База_F,
                                         Lbl_t2_База_A, Lbl_t2_База_B, Lbl_t2_База_C, Lbl_t2_База_D, Lbl_t2_База_E, Lbl_t2_База_F,
                                         Lbl_t1_Артбатарея_1, Lbl_t1_Артбатарея_2, Lbl_t1_Артбатарея_3, Lbl_t1_Артбатарея_4, Lbl_t1_Артбатарея_5,
                                         Lbl_t2_Артбатарея_1, Lbl_t2_Артбатарея_2, Lbl_t2_Артбатарея_3, Lbl_t2_Артбатарея_4, Lbl_t2_Артбатарея_5}
        СброситьВсеНадписи()
        ' Entries are separated by "|". Empty pieces from leading, trailing or doubled separators
        ' are skipped. For example, "1-r2-120-340|" yields "1-r2-120-340" and then "", which is
        ' ignored.
        For Each объект As String In Split(строкаОбъектов, "|")
            If объект = "" Then Continue For
            ' "1-r2-120-340" splits into {"1", "r2", "120", "340"}, giving the key "1-r2". An
            ' entry with no "-" makes арСтроки(1) throw IndexOutOfRangeException.
            Dim арСтроки() As String = Split(объект, "-")
            ' The key "1-r2" is at index 1, so Lbl_t1_респ2 receives the whole entry text,
            ' coordinates included.
            Dim номер As Integer = Array.IndexOf(ключи, арСтроки(0) & "-" & арСтроки(1))
            ' An unknown key gives -1 and the entry is dropped. If two entries share a key, the
            ' later one overwrites the label.
            If номер > -1 Then массивЛейблов(номер).Text = объект
        Next
    End Sub
    ''' <summary>
    ''' This reads the string kept in the map's preferences and does not touch the database.
    ''' </summary>
    Private Sub Button_ПодгрузитьИзХардкода_Click(sender As Object, e As EventArgs) Handles Button_ПодгрузитьИзХардкода.Click
        ЗаполнитьНадписиИзСтроки(Mod_MyReplays.ThisReplay.Arena.MapPrefs.СтрокаОбъектов)
    End Sub
    ''' <summary>
    ''' This uses the same map image and ТипБояДляБД key that ButtonSaveAndClose_Click writes under,
    ''' so a saved layout loads back.
    ''' </summary>
    Private Sub Button_ПодгрузитьИзБД_Click(sender As Object, e As EventArgs) Handles Button_ПодгрузитьИзБД.Click
        ЗаполнитьНадписиИзСтроки(БД.ПолучитьСтрокуОбъектовПоКлючу_КартаТипБоя(Mod_MyReplays.ThisReplay.Arena.MapPrefs.ИзображениеКарты, ТипБояДляБД()))
    End Sub
    ''' <summary>
    ''' Stores the placed markers under the map and battle type, adding the key first when the
    ''' database has none, and closes the form.
    ''' </summary>
    Private Sub ButtonSaveAndClose_Click(sender As Object, e As EventArgs) Handles ButtonSaveAndClose.Click
        ' The string is built from the current labels, the reverse of ЗаполнитьНадписиИзСтроки.
        Dim строкаОбъектов As String = СобратьСтрокуИзВыбранного()
        Dim карта As String = Mod_MyReplays.ThisReplay.Arena.MapPrefs.ИзображениеКарты
        Dim типБоя As String = ТипБояДляБД()
        ' The key row has to exist before ЗаписатьСтрокуОбъектов_в_БД writes to it. Checking first
        ' means the key is not added a second time.
        If Not БД.Ключ_КартаТипБоя_УжеЕстьвБазе(карта, типБоя) Then БД.ДобавитьКлюч_КартаТипБоя(карта, типБоя)
        БД.ЗаписатьСтрокуОбъектов_в_БД(карта, типБоя, строкаОбъектов)
        ' Close is reached only after every database call returns. An exception from any of them
        ' leaves the form open with its markers.
        Close()
    End Sub

    ''' <summary>
    ''' Draws every placed marker on one layer over the picture, coloured as an author of team
    ''' команда would see it, the same way НарисоватьОдинОбъект draws one marker.
    ''' </summary>
    Public Sub ИмитироватьОбъекты(команда As Integer)
        ' The layer is always 900×900, whatever the picture size, and marker coordinates are drawn
        ' onto it as they are.
        Dim слой As New Bitmap(900, 900)
        Using g As Graphics = Graphics.FromImage(слой)
            For Each объект As String In Split(СобратьСтрокуИзВыбранного(), "|")
                If объект = "" Then Continue For
                Dim арСтроки() As String = Split(объект, "-")
                Dim символТеамы As String = ""
                ' Team 0 keeps the suffix empty, so the neutral image is used. The viewing team
                ' gets "_g" and the other team "_r". For example, with команда = 1 the entry
                ' "2-bc-…" loads "bc_r". A non-numeric team field makes CInt throw.
                If CInt(арСтроки(0)) > 0 Then символТеамы = If(CInt(арСтроки(0)) = команда, "_g", "_r")
                Dim назвАртинки As String = арСтроки(1)
                ' "rep1" through "rep16" all become "rep". Because their team is 0, the resource
                ' name is plain "rep".
                If Microsoft.VisualBasic.Left(назвАртинки, 3) = "rep" Then назвАртинки = "rep"
                ' ResourceManager.GetObject returns Nothing for an unknown name, and the next line
                ' then fails on изображение.Width.
                Dim изображение As Bitmap = My.Resources.ResourceManager.GetObject(назвАртинки & символТеамы)
                ' The image is scaled by коэф and placed around the marker point. For example, x =
                ' 300, width 40 and коэф 0.5 give a left edge of 300 − 10 = 290 and a drawn width
                ' of 20.
                g.DrawImage(изображение, CInt(CDbl(арСтроки(2)) - изображение.Width / 2 * коэф), CInt(CDbl(арСтроки(3)) - изображение.Height / 2 * коэф),
                            CInt(изображение.Width * коэф), CInt(изображение.Height * коэф))
            Next
        End Using
        ' The layer replaces PictureBox1.Image, and крайняяИмитация records which team's view is
        ' shown.
        PictureBox1.Image = слой
        крайняяИмитация = команда
    End Sub
    ''' <summary>
    ''' The team-1 view draws team-1 markers with "_g" and team-2 markers with "_r".
    ''' </summary>
    Private Sub Btn_t1_imitate_Click(sender As Object, e As EventArgs) Handles Btn_t1_imitate.Click
        ИмитироватьОбъекты(1)
    End Sub
    ''' <summary>
    ''' The team-2 view swaps the colours of the team-1 view.
    ''' </summary>
    Private Sub Btn_t2_imitate_Click(sender As Object, e As EventArgs) Handles Btn_t2_imitate.Click
        ИмитироватьОбъекты(2)
    End Sub
    Private Sub Btn_delete_imitate_Click(sender As Object, e As EventArgs) Handles Btn_delete_imitate.Click
        ' With no image shown, крайняяИмитация is set to 0 so that no team view is recorded.
        PictureBox1.Image = Nothing
        крайняяИмитация = 0
    End Sub

End Class
End Namespace
