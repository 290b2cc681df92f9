' Records points on a minimap picture for a developer research form. A button arms a pending
' operation code in the shared типОперации string, and the next picture click is routed by
' КликПоКартинке_иРедактировать either to crop-edge updates on s_image or to
' ЗафиксироватьКоординаты with a target label and a tagged coordinate string. The click handler
' always clears the code afterwards, so each arming records exactly one point. The cursor shows
' that state: Cross over the picture while a code is armed, Help elsewhere while armed, and Arrow
' or Default when idle.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.VisualBasic.ApplicationServices

Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies one picture click to whatever operation is armed, then disarms it. e.X and e.Y are
    ''' used unscaled, so the recorded numbers are the raw mouse position in the event's
    ''' coordinates.
    ''' </summary>
    Sub КликПоКартинке_иРедактировать(e As MouseEventArgs)
        Select Case типОперации
            ' The left-top click sets the left and top crop edges, and the right-bottom click sets
            ' the right and bottom edges. Both cases redraw the current crop at once, so the
            ' operator sees each corner take effect before picking the other.
            Case операция_Crop_LeftTop
                '00_CROP_000 - операция. кроп изоюражения.  + угол + х:y
                s_image.leftVertical = e.X
                s_image.topHorizontal = e.Y
                ОтобразитьТекущуюОбрезку()
            Case операция_Crop_RightBottom
                '00_CROP_000 - операция. кроп изоюражения.  + угол + х:y
                s_image.rightVertical = e.X
                s_image.bottomHorizontal = e.Y
                ОтобразитьТекущуюОбрезку()
            ' Every other code is an underscore-separated triple of side, object kind and index,
            ' for example "1_B_2". An empty code splits into a single empty part, matches no side
            ' below and falls straight through to the reset.
            Case Else

                '1-начало_координаты; 2- операция, 3 - сохрание
                Dim оя() As String = Split(типОперации, "_")
                ' The position is encoded as X-Y, so a click at X=150, Y=360 gives "150-360".
                Dim координата As String = e.X & "-" & e.Y
                Dim op As String = оя(0)

                ' For sides 0, 1 and 2, оя(1) and оя(2) are read without a length check. An armed
                ' code for those sides must therefore have all three parts, or the array index
                ' throws.
                Select Case op
                    Case "0"
                        Select Case оя(1)


                            ' Neutral bases: index 0 is tagged bg, and indices 1 to 3 are tagged
                            ' bg1 to bg3, each followed by the coordinate.
                            Case "B"
                                '0-bg-150-360
                                Select Case оя(2)
                                    Case "0"
                                        ЗафиксироватьКоординаты(Lbl_neutal_База, "0-bg-" + координата)
                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_neutal_База1, "0-bg1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_neutal_База2, "0-bg2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_neutal_База3, "0-bg3-" + координата)
                                End Select

                            ' rep accepts indices 1 to 16 only. Any other index, including 0,
                            ' records nothing but still disarms the operation at the end.
                            Case "rep"
                                Select Case оя(2)

                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_1, "0-rep1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_2, "0-rep2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_3, "0-rep3-" + координата)
                                    Case "4"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_4, "0-rep4-" + координата)
                                    Case "5"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_5, "0-rep5-" + координата)
                                    Case "6"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_6, "0-rep6-" + координата)
                                    Case "7"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_7, "0-rep7-" + координата)
                                    Case "8"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_8, "0-rep8-" + координата)
                                    Case "9"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_9, "0-rep9-" + координата)
                                    Case "10"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_10, "0-rep10-" + координата)
                                    Case "11"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_11, "0-rep11-" + координата)
                                    Case "12"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_12, "0-rep12-" + координата)
                                    Case "13"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_13, "0-rep13-" + координата)
                                    Case "14"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_14, "0-rep14-" + координата)
                                    Case "15"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_15, "0-rep15-" + координата)
                                    Case "16"
                                        ЗафиксироватьКоординаты(Lbl_рембаза_16, "0-rep16-" + координата)

                                End Select
                        End Select

                    Case "1"
                        Select Case оя(1)

                            ' Trace: code 1_B_2 clicked at 150,360 calls ЗафиксироватьКоординаты
                            ' with Lbl_t1_База2 and "1-bc2-150-360".
                            Case "B"
                                Select Case оя(2)
                                    Case "0"
                                        ЗафиксироватьКоординаты(Lbl_t1_База, "1-bc-" + координата)
                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_t1_База1, "1-bc1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_t1_База2, "1-bc2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_t1_База3, "1-bc3-" + координата)
                                End Select

                            ' Respawns 1 to 4 are tagged r1 to r4 after the side digit. An index
                            ' outside 1 to 4 records nothing.
                            Case "R"
                                Select Case оя(2)

                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_t1_респ1, "1-r1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_t1_респ2, "1-r2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_t1_респ3, "1-r3-" + координата)
                                    Case "4"
                                        ЗафиксироватьКоординаты(Lbl_t1_респ4, "1-r4-" + координата)
                                End Select

                            ' FLB uses the letters A to F for the База_ labels and the digits 1 to
                            ' 5 for the Артбатарея_ labels. The tags written here begin with 2,
                            ' not with the side digit 1 of the armed code.
                            Case "FLB"
                                Select Case оя(2)
                                    Case "A"
                                        ЗафиксироватьКоординаты(Lbl_t1_База_A, "2-flba-" + координата)
                                    Case "B"
                                        ЗафиксироватьКоординаты(Lbl_t1_База_B, "2-flbb-" + координата)
                                    Case "C"
                                        ЗафиксироватьКоординаты(Lbl_t1_База_C, "2-flbc-" + координата)
                                    Case "D"
                                        ЗафиксироватьКоординаты(Lbl_t1_База_D, "2-flbd-" + координата)
                                    Case "E"
                                        ЗафиксироватьКоординаты(Lbl_t1_База_E, "2-flbe-" + координата)
                                    Case "F"
                                        ЗафиксироватьКоординаты(Lbl_t1_База_F, "2-flbf-" + координата)
                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_t1_Артбатарея_1, "2-flb1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_t1_Артбатарея_2, "2-flb2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_t1_Артбатарея_3, "2-flb3-" + координата)
                                    Case "4"
                                        ЗафиксироватьКоординаты(Lbl_t1_Артбатарея_4, "2-flb4-" + координата)
                                    Case "5"
                                        ЗафиксироватьКоординаты(Lbl_t1_Артбатарея_5, "2-flb5-" + координата)
                                End Select
                        End Select


                    ' Side 2 follows the same layout as side 1, with its own t2 labels and the
                    ' side digit 2 in the base and respawn tags.
                    Case "2"
                        Select Case оя(1)

                            Case "B"
                                Select Case оя(2)
                                    Case "0"
                                        ЗафиксироватьКоординаты(Lbl_t2_База, "2-bc-" + координата)
                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_t2_База1, "2-bc1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_t2_База2, "2-bc2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_t2_База3, "2-bc3-" + координата)
                                End Select

                            Case "R"
                                Select Case оя(2)

                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_t2_респ1, "2-r1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_t2_респ2, "2-r2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_t2_респ3, "2-r3-" + координата)
                                    Case "4"
                                        ЗафиксироватьКоординаты(Lbl_t2_респ4, "2-r4-" + координата)
                                End Select

                            ' The FLB tags written for side 2 begin with 1, so the two FLB groups
                            ' carry each other's side digit in their output strings.
                            Case "FLB"
                                Select Case оя(2)
                                    Case "A"
                                        ЗафиксироватьКоординаты(Lbl_t2_База_A, "1-flba-" + координата)
                                    Case "B"
                                        ЗафиксироватьКоординаты(Lbl_t2_База_B, "1-flbb-" + координата)
                                    Case "C"
                                        ЗафиксироватьКоординаты(Lbl_t2_База_C, "1-flbc-" + координата)
                                    Case "D"
                                        ЗафиксироватьКоординаты(Lbl_t2_База_D, "1-flbd-" + координата)
                                    Case "E"
                                        ЗафиксироватьКоординаты(Lbl_t2_База_E, "1-flbe-" + координата)
                                    Case "F"
                                        ЗафиксироватьКоординаты(Lbl_t2_База_F, "1-flbf-" + координата)
                                    Case "1"
                                        ЗафиксироватьКоординаты(Lbl_t2_Артбатарея_1, "1-flb1-" + координата)
                                    Case "2"
                                        ЗафиксироватьКоординаты(Lbl_t2_Артбатарея_2, "1-flb2-" + координата)
                                    Case "3"
                                        ЗафиксироватьКоординаты(Lbl_t2_Артбатарея_3, "1-flb3-" + координата)
                                    Case "4"
                                        ЗафиксироватьКоординаты(Lbl_t2_Артбатарея_4, "1-flb4-" + координата)
                                    Case "5"
                                        ЗафиксироватьКоординаты(Lbl_t2_Артбатарея_5, "1-flb5-" + координата)
                                End Select
                        End Select


                End Select
        End Select

        типОперации = ""
        ' After the reset no operation is armed, so a further click without pressing a button only
        ' resets again.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cross appears only while an operation is armed. With none armed, entering the picture leaves
    ''' the cursor unchanged.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox1.MouseEnter
        If типОперации <> "" Then Cursor = Cursors.Cross
    End Sub
    ''' <summary>
    ''' Leaving the picture falls back to the armed or idle cursor, so Cross never lingers outside
    ''' it.
    ''' </summary>
    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox1.MouseLeave
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Called by the leave handler and by every arming button. It shows Help outside the picture
    ''' while a code is armed and Arrow when idle; the picture gets Cross back only on the next
    ''' MouseEnter.
    ''' </summary>
    Sub ПереключитьКурсор()
        If типОперации = "" Then
            Cursor = Cursors.Arrow
        Else
            Cursor = Cursors.Help
        End If

    End Sub


    ''' <summary>
    ''' Pressing this button while 1_B_0 is armed disarms it and blanks Lbl_t1_База, discarding the
    ''' text that label showed. Otherwise it arms 1_B_0 and replaces any other armed code without
    ''' touching that code's label.
    ''' </summary>
    Private Sub Btn_t1_База_Click(sender As Object, e As EventArgs) Handles Btn_t1_База.Click
        If типОперации = "1_B_0" Then
            типОперации = ""
            Lbl_t1_База.Text = ""
        Else
            типОперации = "1_B_0"
        End If
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Same toggle for code 1_B_1: a second press disarms it and blanks Lbl_t1_База1.
    ''' </summary>
    Private Sub Btn_t1_База1_Click(sender As Object, e As EventArgs) Handles Btn_t1_База1.Click
        If типОперации = "1_B_1" Then
            типОперации = ""
            Lbl_t1_База1.Text = ""
        Else
            типОперации = "1_B_1"
        End If
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Same toggle for code 1_B_2: a second press disarms it and blanks Lbl_t1_База2.
    ''' </summary>
    Private Sub Btn_t1_База2_Click(sender As Object, e As EventArgs) Handles Btn_t1_База2.Click
        If типОперации = "1_B_2" Then
            типОперации = ""
            Lbl_t1_База2.Text = ""
        Else
            типОперации = "1_B_2"
        End If
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Same toggle for code 1_B_3: a second press disarms it and blanks Lbl_t1_База3.
    ''' </summary>
    Private Sub Btn_t1_База3_Click(sender As Object, e As EventArgs) Handles Btn_t1_База3.Click
        If типОперации = "1_B_3" Then
            типОперации = ""
            Lbl_t1_База3.Text = ""
        Else
            типОперации = "1_B_3"
        End If
        ПереключитьКурсор()
    End Sub
    ''' <summary>
    ''' Same toggle for the first side-1 respawn, code 1_R_1. The code's kind letter R is what
    ''' routes the next click to the respawn branch.
    ''' </summary>
    Private Sub Btn_t1_респ1_Click(sender As Object, e As EventArgs) Handles Btn_t1_респ1.Click
        If типОперации = "1_R_1" Then
            типОперации = ""
            Lbl_t1_респ1.Text = ""
        Else
            типОперации = "1_R_1"
        End If
        ПереключитьКурсор()
    End Sub


End Class
End Namespace
