' Wires the mini-map form's labels to three shared actions and runs the blinking overlay for a
' single object. Clicking a label passes that label to ЗафисироватьНомерОбъектаКорректировки.
' Hovering a label sets the form cursor to a hand, and leaving it sets the cursor back to an
' arrow, so every label behaves the same through one helper per event kind. A timer swaps
' PictureBox1.Image between картинкаОдногоОбъекта and Nothing while объектДолженМерцать is set,
' and a checkbox sets that flag. The s_image module holds project-wide state, including that
' overlay bitmap, which the form reads without qualification.
Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Click handler here only forwards its own label, not sender, to
    ''' ЗафисироватьНомерОбъектаКорректировки, so which label gets recorded comes from the Handles
    ''' clause and the hard-coded argument. A new label needs its own handler with a matching
    ''' Handles clause and argument, or its clicks are not recorded or are recorded as the wrong
    ''' label.
    ''' </summary>
    Private Sub Lbl_рембаза_5_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_5.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_5)
    End Sub
    Private Sub Lbl_рембаза_6_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_6.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_6)
    End Sub
    Private Sub Lbl_рембаза_7_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_7.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_7)
    End Sub
    Private Sub Lbl_рембаза_8_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_8.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_8)
    End Sub
    Private Sub Lbl_рембаза_9_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_9.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_9)
    End Sub
    Private Sub Lbl_рембаза_10_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_10.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_10)
    End Sub
    Private Sub Lbl_рембаза_11_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_11.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_11)
    End Sub
    Private Sub Lbl_рембаза_12_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_12.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_12)
    End Sub
    Private Sub Lbl_рембаза_13_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_13.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_13)
    End Sub
    Private Sub Lbl_рембаза_14_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_14.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_14)
    End Sub
    Private Sub Lbl_рембаза_15_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_15.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_15)
    End Sub
    ''' <summary>
    ''' Lbl_рембаза_16 closes the numbered рембаза click handlers in this file, while the hover and
    ''' leave handlers further down cover numbers 1 through 16.
    ''' </summary>
    Private Sub Lbl_рембаза_16_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_16.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_16)
    End Sub
    '___________________________________________________________________________________________________
    Private Sub Lbl_t1_Артбатарея_1_Click(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_Артбатарея_1)
    End Sub
    Private Sub Lbl_t1_Артбатарея_2_Click(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_Артбатарея_2)
    End Sub
    Private Sub Lbl_t1_Артбатарея_3_Click(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_Артбатарея_3)
    End Sub
    Private Sub Lbl_t1_Артбатарея_4_Click(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_4.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_Артбатарея_4)
    End Sub
    Private Sub Lbl_t1_Артбатарея_5_Click(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_5.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_Артбатарея_5)
    End Sub
    ''' <summary>
    ''' The t2 artillery click handlers mirror the t1 set one for one, and both teams' labels feed
    ''' the same routine. Nothing in these handlers tells the teams apart except which label object
    ''' is passed.
    ''' </summary>
    Private Sub Lbl_t2_Артбатарея_1_Click(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_Артбатарея_1)
    End Sub
    Private Sub Lbl_t2_Артбатарея_2_Click(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_Артбатарея_2)
    End Sub
    Private Sub Lbl_t2_Артбатарея_3_Click(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_Артбатарея_3)
    End Sub
    Private Sub Lbl_t2_Артбатарея_4_Click(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_4.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_Артбатарея_4)
    End Sub
    Private Sub Lbl_t2_Артбатарея_5_Click(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_5.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_Артбатарея_5)
    End Sub
    ''' <summary>
    ''' Sets the cursor of the whole form, not of the label under the pointer. MouseMove fires on
    ''' every pointer movement, so this assignment repeats many times while the pointer hovers,
    ''' always writing the same value.
    ''' </summary>
    Public Sub КурсорНадНадписью()
        Me.Cursor = Cursors.Hand
    End Sub
    ''' <summary>
    ''' Every MouseMove handler below only calls КурсорНадНадписью, so the hand cursor is controlled
    ''' from one place. To give a single label a different hover cursor, change that label's
    ''' handler, because the shared method is used by all of them.
    ''' </summary>
    Private Sub Lbl_t1_База_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_респ1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_респ1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_респ2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_респ2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_респ3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_респ3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_респ4_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_респ4.MouseMove
        КурсорНадНадписью()
    End Sub
    ''' <summary>
    ''' The neutral base labels get the same hand cursor as the team labels, so hover behaviour does
    ''' not depend on team.
    ''' </summary>
    Private Sub Lbl_neutal_База_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_neutal_База.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_neutal_База1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_neutal_База1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_neutal_База2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_neutal_База2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_neutal_База3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_neutal_База3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_респ1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_респ1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_респ2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_респ2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_респ3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_респ3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_респ4_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_респ4.MouseMove
        КурсорНадНадписью()
    End Sub
    '____________________________
    Private Sub Lbl_t1_Артбатарея_1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_Артбатарея_1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_Артбатарея_2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_Артбатарея_2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_Артбатарея_3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_Артбатарея_3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_Артбатарея_4_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_Артбатарея_4.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_Артбатарея_5_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_Артбатарея_5.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_Артбатарея_1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_Артбатарея_1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_Артбатарея_2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_Артбатарея_2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_Артбатарея_3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_Артбатарея_3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_Артбатарея_4_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_Артбатарея_4.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_Артбатарея_5_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_Артбатарея_5.MouseMove
        КурсорНадНадписью()
    End Sub
    ''' <summary>
    ''' The рембаза labels get hover handlers for all sixteen numbers, matching the leave handlers
    ''' below. A label with a MouseMove handler but no MouseLeave handler would keep the hand cursor
    ''' after the pointer leaves it.
    ''' </summary>
    Private Sub Lbl_рембаза_1_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_1.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_2_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_2.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_3_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_3.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_4_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_4.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_5_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_5.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_6_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_6.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_7_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_7.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_8_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_8.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_9_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_9.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_10_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_10.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_11_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_11.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_12_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_12.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_13_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_13.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_14_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_14.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_15_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_15.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_рембаза_16_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_рембаза_16.MouseMove
        КурсорНадНадписью()
    End Sub
    '______________________тень____________________
    Private Sub Lbl_t2_База_A_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База_A.MouseMove
        КурсорНадНадписью()
    End Sub
    ''' <summary>
    ''' The lettered A to F base labels for both teams share the hover behaviour of the numbered
    ''' ones and differ only in which control raises the event.
    ''' </summary>
    Private Sub Lbl_t2_База_B_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База_B.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База_C_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База_C.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База_D_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База_D.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База_E_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База_E.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t2_База_F_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t2_База_F.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База_A_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База_A.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База_B_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База_B.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База_C_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База_C.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База_D_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База_D.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База_E_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База_E.MouseMove
        КурсорНадНадписью()
    End Sub
    Private Sub Lbl_t1_База_F_MouseMove(sender As Object, e As MouseEventArgs) Handles Lbl_t1_База_F.MouseMove
        КурсорНадНадписью()
    End Sub

    ''' <summary>
    ''' Always assigns Cursors.Arrow instead of restoring the cursor the form had before the hover.
    ''' Any other cursor set on the form is therefore replaced when the pointer leaves a label.
    ''' </summary>
    Public Sub КурсорПокинулНадпись()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Each MouseLeave handler pairs with a MouseMove handler for the same label: entering shows
    ''' the hand and leaving restores the arrow. Both events write to the same form-wide Cursor, so
    ''' the value left in place is whichever of them ran last.
    ''' </summary>
    Private Sub Lbl_t1_База_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_респ1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_респ1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_респ2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_респ2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_респ3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_респ3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_респ4_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_респ4.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_neutal_База_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_neutal_База.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_neutal_База1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_neutal_База1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_neutal_База2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_neutal_База2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_neutal_База3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_neutal_База3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_респ1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_респ1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_респ2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_респ2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_респ3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_респ3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_респ4_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_респ4.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_Артбатарея_1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_Артбатарея_2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_Артбатарея_3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_Артбатарея_4_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_4.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_Артбатарея_5_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_Артбатарея_5.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_Артбатарея_1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_Артбатарея_2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_Артбатарея_3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_Артбатарея_4_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_4.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_Артбатарея_5_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_Артбатарея_5.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    ''' <summary>
    ''' The leave handlers for the рембаза labels cover the same sixteen numbers as their hover
    ''' handlers, so each рембаза label both sets and resets the cursor.
    ''' </summary>
    Private Sub Lbl_рембаза_1_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_1.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_2_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_2.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_3_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_3.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_4_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_4.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_5_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_5.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_6_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_6.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_7_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_7.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_8_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_8.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_9_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_9.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_10_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_10.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_11_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_11.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_12_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_12.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_13_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_13.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_14_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_14.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_15_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_15.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_рембаза_16_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_рембаза_16.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    ''' <summary>
    ''' The lettered A to F base labels reset the cursor the same way as the numbered ones,
    ''' completing the hover and leave pairs for both teams.
    ''' </summary>
    Private Sub Lbl_t2_База_A_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База_A.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База_B_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База_B.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База_C_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База_C.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База_D_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База_D.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База_E_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База_E.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t2_База_F_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t2_База_F.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База_A_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База_A.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База_B_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База_B.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База_C_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База_C.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База_D_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База_D.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База_E_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База_E.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    Private Sub Lbl_t1_База_F_MouseLeave(sender As Object, e As EventArgs) Handles Lbl_t1_База_F.MouseLeave
        КурсорПокинулНадпись()
    End Sub

    ''' <summary>
    ''' Clears объектПоказан before enabling the timer so that the first tick takes the show branch
    ''' and puts картинкаОдногоОбъекта into PictureBox1. The image is not assigned here, so it
    ''' appears only after the first timer Interval has elapsed. Calling this while the timer is
    ''' already running restarts the cycle from the hidden state; the current image stays until the
    ''' next tick sets it again.
    ''' </summary>
    Public Sub ЗапуститьМерцаниеОбъекта()
        объектПоказан = False
        TimerМерцанияОдногоОбъекта.Enabled = True
    End Sub

    ''' <summary>
    ''' Disabling the timer first means no further Tick runs after this call, so the cleared image
    ''' stays cleared. Afterwards объектПоказан is False and PictureBox1 is empty, which is the
    ''' state ЗапуститьМерцаниеОбъекта sets up before the timer starts again.
    ''' </summary>
    Public Sub ОстановитьМерцаниеОбъекта()
        TimerМерцанияОдногоОбъекта.Enabled = False
        объектПоказан = False
        ' Only detaches the overlay from PictureBox1; the bitmap held in картинкаОдногоОбъекта is
        ' left untouched and can be shown again on the next start.
        PictureBox1.Image = Nothing
    End Sub

    ''' <summary>
    ''' Each tick either toggles the overlay or latches it on. With объектДолженМерцать True and the
    ''' overlay hidden, successive ticks go show, hide, show, hide, so one full blink takes two
    ''' timer intervals. For example, at an Interval of 500 ms the image is visible for 500 ms out
    ''' of every 1000 ms. With the flag False, a hidden overlay is shown on the next tick and then
    ''' stays, because that branch has no case for an already shown image.
    ''' </summary>
    Private Sub TimerМерцанияОдногоОбъекта_Tick(sender As Object, e As EventArgs) Handles TimerМерцанияОдногоОбъекта.Tick
        ' True_ is a local holding True and is used as the second Case value, so that branch
        ' matches exactly when объектПоказан is True.
        Dim True_ As Boolean
        True_ = True
        If объектДолженМерцать Then
            ' Select Case on the Boolean flag picks exactly one branch per tick, so a single tick
            ' changes the image and the flag at most once.
            Select Case объектПоказан
                Case False
                    объектПоказан = True
                    PictureBox1.Image = картинкаОдногоОбъекта
                Case True_
                    объектПоказан = False
                    PictureBox1.Image = Nothing
            End Select
        Else
            ' If blinking is turned off while the overlay is hidden, the next tick makes it
            ' reappear and it then remains. If blinking is turned off while the overlay is shown,
            ' it stays shown, so with the flag off the overlay never stays hidden while the timer
            ' runs.
            Select Case объектПоказан
                Case False
                    объектПоказан = True
                    PictureBox1.Image = картинкаОдногоОбъекта
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only copies the checkbox state into объектДолженМерцать and does not start or stop the
    ''' timer. The change takes effect on the next Tick and has no visible result until
    ''' ЗапуститьМерцаниеОбъекта has enabled the timer.
    ''' </summary>
    Private Sub CheckBox_Мерцать_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Мерцать.CheckedChanged
        объектДолженМерцать = CheckBox_Мерцать.Checked
    End Sub
End Class

''' <summary>
''' Because this is a Module, its Friend fields are shared across the project and can be reached
''' without qualification, which is how the form's timer code reads картинкаОдногоОбъекта directly.
''' There is one copy of each field for the whole program, not one per form instance.
''' </summary>
Module s_image
    ''' <summary>
    ''' Holds a team identifier string. The existing comment limits it to t1 or t2, matching the t1
    ''' and t2 prefixes in the label names, but the field itself accepts any string and starts as
    ''' Nothing.
    ''' </summary>
    Friend myTeam As String 'текущая команда t1 или t2
    ''' <summary>
    ''' Starts as Nothing and keeps whatever Bitmap was last assigned, shared by every user of the
    ''' module.
    ''' </summary>
    Friend sourceImage As Bitmap 'здесь хранится исходная картинка
    ''' <summary>
    ''' This is the bitmap the flicker timer puts into PictureBox1. If it is still Nothing when the
    ''' timer runs, the show branch assigns Nothing, so the overlay stays empty while объектПоказан
    ''' keeps flipping.
    ''' </summary>
    Friend картинкаОдногоОбъекта As Bitmap ' картинка накладывается сверху на миникарту и мерцает, чобы показать курсору место объекта
    ''' <summary>
    ''' The four edge values are Integers that start at 0 and are plain mutable fields, so any code
    ''' in the project can change them between uses.
    ''' </summary>
    Friend leftVertical As Integer
    Friend rightVertical As Integer
    Friend topHorizontal As Integer
    Friend bottomHorizontal As Integer
    ''' <summary>
    ''' max starts at 898 and min at 0. Both are mutable Friend fields rather than constants, so
    ''' these initial values hold only until some code reassigns them.
    ''' </summary>
    Friend max As Integer = 898
    Friend min As Integer = 0

End Module
End Namespace
