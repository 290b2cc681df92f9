' Prepares the map research form for the current replay and shuts it down again. On opening, it
' resets the crop coordinates, buttons, picture and labels. It then shows each load button only if
' its source is available: a non-empty hardcoded layer string, or a true result from the database
' key check. It also builds the header and colors the panels and labels by game mode and by the
' author's team. The flags wotKilled and неУбиватьWot are shared between opening and closing, and
' closing calls KILL_WOT only when both are still False.
Imports System.Text

Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    Public Sub ОткрытиеФормы()
        форма_MiniMapResearch_наЭкране = True
        неУбиватьWot = False
        СброситьКоординатыОбрезки()
        РаскраситьВсеКнопки()
        ResetPicture()
        СброситьВсеНадписи()
        ' Opening clears both wotKilled and неУбиватьWot, so closing calls KILL_WOT unless other
        ' code sets one of them in between.
        wotKilled = False

        Dim arХардкод_СтрокаОбъекта = Mod_MyReplays.ThisReplay.Arena.MapPrefs.СтрокаОбъектов   ' вытаскиваем строку описания слоёв из хардкода
        ' An empty layer string hides the load-from-hardcode button and turns its label red. Any
        ' other string shows the button and turns the label green.
        If arХардкод_СтрокаОбъекта <> "" Then
            Label_Хардкод.ForeColor = Color.Green
            Button_ПодгрузитьИзХардкода.Visible = True
        Else
            Label_Хардкод.ForeColor = Color.Red
            Button_ПодгрузитьИзХардкода.Visible = False
        End If
        Dim name_type_БОЙ2 = Mod_MyReplays.ThisReplay.Arena.RollPrefs.GameplayID
        ' The "ctf" fallback for an empty gameplay id also feeds the database key, the header text
        ' and the "epic" check below.
        If name_type_БОЙ2 = "" Then
            name_type_БОЙ2 = "ctf"
        End If
        Dim name_КАРТА2 = Mod_MyReplays.ThisReplay.Arena.MapPrefs.ИзображениеКарты

        ' Проверяем наличие такого объекта в БД:
        Dim result2 As Boolean = БД.Ключ_КартаТипБоя_УжеЕстьвБазе(name_КАРТА2, name_type_БОЙ2)
        ' The database load button is shown only when the key for this map and gameplay pair
        ' already exists.
        If result2 Then
            Label_БД_access.ForeColor = Color.Green
            Button_ПодгрузитьИзБД.Visible = True
        Else
            Label_БД_access.ForeColor = Color.Red
            Button_ПодгрузитьИзБД.Visible = False
        End If
        ' The author's team number picks which side is painted as allies below, and the header
        ' shows it after "Зелёное = ".
        s_image.myTeam = Mod_MyReplays.ThisReplay.Author.Team
        Dim l As New StringBuilder()
        l.AppendLine(name_КАРТА2)
        l.Append("Тип боя: " & """" & name_type_БОЙ2 & """" & "    ")
        l.Append("Зелёное = " & s_image.myTeam)
        Label1.Text = l.ToString

        ' Both sides start black and one becomes white. For example, myTeam = 1 makes t2 white,
        ' and any other value, such as 2, makes t1 white.
        Dim t1_color = Color.Black
        Dim t2_color = Color.Black
        ' In "epic" mode the FL and repair-dot groups replace the three standard groups, and the
        ' FL panel colors do not depend on the team.
        If name_type_БОЙ2 = "epic" Then
            Panel1_FL.BackColor = Color.OrangeRed
            Panel2_FL.BackColor = Color.LightGreen
            GroupBox1_FL.Visible = True
            GroupBox2_FL.Visible = False
            GroupBox0.Visible = False
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            GroupBox_RepairDots.Visible = True
            Select Case s_image.myTeam
                Case 1
                    t2_color = Color.White 'сам + союзники
                Case Else
                    t1_color = Color.White 'сам + союзники
            End Select
        Else
            GroupBox1_FL.Visible = False
            GroupBox2_FL.Visible = False
            GroupBox_RepairDots.Visible = False
            GroupBox0.Visible = True
            GroupBox1.Visible = True
            GroupBox2.Visible = True
            Select Case s_image.myTeam
                Case 1
                    Panel1.BackColor = Color.LightGreen
                    Panel2.BackColor = Color.OrangeRed
                    t2_color = Color.White 'сам + союзники
                Case Else
                    Panel1.BackColor = Color.OrangeRed
                    Panel2.BackColor = Color.LightGreen
                    t1_color = Color.White 'сам + союзники
            End Select
        End If


        ' These colors are applied in both modes, including to labels inside groups hidden above.
        Lbl_t1_База.ForeColor = t1_color
        Lbl_t1_База1.ForeColor = t1_color
        Lbl_t1_База2.ForeColor = t1_color
        Lbl_t1_База3.ForeColor = t1_color
        Lbl_t1_респ1.ForeColor = t1_color
        Lbl_t1_респ2.ForeColor = t1_color
        Lbl_t1_респ3.ForeColor = t1_color
        Lbl_t1_респ4.ForeColor = t1_color

        Lbl_t2_База.ForeColor = t2_color
        Lbl_t2_База1.ForeColor = t2_color
        Lbl_t2_База2.ForeColor = t2_color
        Lbl_t2_База3.ForeColor = t2_color
        Lbl_t2_респ1.ForeColor = t2_color
        Lbl_t2_респ2.ForeColor = t2_color
        Lbl_t2_респ3.ForeColor = t2_color
        Lbl_t2_респ4.ForeColor = t2_color

        Lbl_t1_База_A.ForeColor = t1_color
        Lbl_t1_База_B.ForeColor = t1_color
        Lbl_t1_База_C.ForeColor = t1_color
        Lbl_t1_База_D.ForeColor = t1_color
        Lbl_t1_База_E.ForeColor = t1_color
        Lbl_t1_База_F.ForeColor = t1_color

        Lbl_t2_База_A.ForeColor = t2_color
        Lbl_t2_База_B.ForeColor = t2_color
        Lbl_t2_База_C.ForeColor = t2_color
        Lbl_t2_База_D.ForeColor = t2_color
        Lbl_t2_База_E.ForeColor = t2_color
        Lbl_t2_База_F.ForeColor = t2_color

        Lbl_t1_Артбатарея_1.ForeColor = t1_color
        Lbl_t1_Артбатарея_2.ForeColor = t1_color
        Lbl_t1_Артбатарея_3.ForeColor = t1_color
        Lbl_t1_Артбатарея_4.ForeColor = t1_color
        Lbl_t1_Артбатарея_5.ForeColor = t1_color
        Lbl_t2_Артбатарея_1.ForeColor = t2_color
        Lbl_t2_Артбатарея_2.ForeColor = t2_color
        Lbl_t2_Артбатарея_3.ForeColor = t2_color
        Lbl_t2_Артбатарея_4.ForeColor = t2_color
        Lbl_t2_Артбатарея_5.ForeColor = t2_color

    End Sub

    Private Sub frm_DEV_MiniMapResearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ЗакрытиеФормы()
    End Sub
    Public Sub ЗакрытиеФормы()
        ' KILL_WOT runs only when neither flag is set.
        If wotKilled = False And неУбиватьWot = False Then KILL_WOT()
        форма_MiniMapResearch_наЭкране = False
        ' Closing this form sets the main form's window state back to Normal.
        My.Forms.frm_UI_Main.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' Releasing the mouse on the picture hands the click position to the editing routine.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        КликПоКартинке_иРедактировать(e)
    End Sub
    ''' <summary>
    ''' labl is typed Object, so Text is set through late binding on whatever control is passed. The
    ''' same object is then passed on to record which object is being corrected.
    ''' </summary>
    Sub ЗафиксироватьКоординаты(ByRef labl As Object, координаты As String)
        labl.Text = координаты
        ЗафисироватьНомерОбъектаКорректировки(labl)
    End Sub
End Class
End Namespace
