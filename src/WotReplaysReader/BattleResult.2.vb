' Builds the battle-result form's two player grids and the detail panel for whichever player is
' selected. A cell click or the form's first showing calls ВыбранДругойИгрок, which recolours both
' grids around that player, loads the vehicle picture and fills the two text labels; every lookup
' goes through arrИД to find the player's row in МассивИгрока and through arrPlayers to find a
' field's column. Sorting either grid sorts the other by the same column, and the flag pair
' loadComplete and sortingComplete keeps clicks from selecting anyone until the form is shown and
' any sort has finished. ПоказатьСтатувТаблице colours the per-player statistics cells from the
' WN8 and efficiency arrays.
Namespace WotReplaysReader
Partial Public Class BattleResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts a platoon icon into the picture column of every row in both grids, choosing a PNG file
    ''' by the row's platoon number.
    ''' </summary>
    Sub ПоказатьИконкиВзводов()
        Me.мойВзвод = мойВзвод
        Dim Взвод As Integer
        Dim ИмяФайла, ИмяФайла2 As String
        Dim Взвод2 As Integer

        ' For the first grid, a row in the same non-zero platoon as мойВзвод gets the "my_" icon
        ' variant. For example, with мойВзвод = 3 a row with platoon 3 uses "\platoon_my_3", while
        ' platoon 5 uses "\platoon_5" and platoon 0 uses "\platoon_0".
        For I = 0 To DataGridView1.RowCount - 1
            Взвод = DataGridView1("platoon1", I).Value
            ИмяФайла = ПутьХраненияКартинок & "\platoon_"
            If Взвод = мойВзвод And Взвод > 0 Then ИмяФайла &= "my_" & Взвод Else ИмяФайла &= Взвод
            ИмяФайла &= РасширениеДляPNG

            ' A missing file leaves the picture cell as it was rather than raising an error.
            If IO.File.Exists(ИмяФайла) Then DataGridView1("platoon1pic", I).Value = System.Drawing.Bitmap.FromFile(ИмяФайла)
        Next

        ' The second grid never uses the "my_" variant; the file name depends only on the platoon
        ' number.
        For I = 0 To DataGridView2.RowCount - 1
            Взвод2 = DataGridView2("platoon2", I).Value
            ИмяФайла2 = ПутьХраненияКартинок & "\platoon_" & Взвод2 & РасширениеДляPNG

            If IO.File.Exists(ИмяФайла2) Then DataGridView2("platoon2pic", I).Value = System.Drawing.Bitmap.FromFile(ИмяФайла2)
        Next
    End Sub

    ''' <summary>
    ''' Fills two labels with name/value lines for the chosen player, taking each value from the
    ''' player's row in МассивИгрока.
    ''' </summary>
    Sub ПоказатьРезультатыИгрока(ByVal ИД As String)
        Dim ВалИнфо0, ВалИнфо1 As String
        Dim tank, playerText As String
        ' The position of ИД in arrИД is the player's row in МассивИгрока; every field lookup
        ' below depends on it.
        Dim index As Integer = arrИД.IndexOf(ИД)
        Dim ширинаКолонки As Integer = 40

        playerText = ""

        ' The vehicle description from Form1 heads the second label and is followed by a blank
        ' line.
        tank = Form1.ПодробноОТанке(МассивИгрока(index)(arrPlayers.IndexOf("vehicleType")), False, 0, False) + vbCrLf + vbCrLf
        ' MyInfo holds the captions and MyInfoCode the matching field names, so the two arrays are
        ' read at the same index. A field is shown only if its name exists in arrPlayers.
        For i = 0 To MyInfo.Length - 1
            If arrPlayers.IndexOf(MyInfoCode(i)) > -1 Then
                ВалИнфо1 = MyInfo(i)
                ВалИнфо0 = МассивИгрока(index)(arrPlayers.IndexOf(MyInfoCode(i)))

                ' The first eleven entries (indexes 0 to 10) go to the player text, and every
                ' later entry is appended under the vehicle text. Each line passes the combined
                ' caption and value length and a width of 40 to Form1.Нормализовать, and places
                ' the result between the caption and the value.
                If i < 11 Then
                    playerText += ВалИнфо1 & Form1.Нормализовать(Len(ВалИнфо1 & ВалИнфо0), ширинаКолонки) & ВалИнфо0
                    playerText += vbCrLf
                Else
                    tank += ВалИнфо1 & Form1.Нормализовать(Len(ВалИнфо1 & ВалИнфо0), ширинаКолонки) & ВалИнфо0
                    tank += vbCrLf
                End If
            End If
        Next
        Label3.Text = playerText
        Label4.Text = tank
    End Sub

    ''' <summary>
    ''' Keeps both grids sorted by the same column. The parameter сортироватьСначала picks which
    ''' grid is sorted first: 1 sorts DataGridView1 first, and any other value sorts DataGridView2
    ''' first.
    ''' </summary>
    Sub Сортировать(ByVal имяСтолбца As String, ByVal сортироватьСначала As Integer)
        ' While this flag is False, the CellClick handlers ignore clicks, so nobody can be
        ' selected halfway through a re-sort.
        sortingComplete = False
        ' Second-grid column names end in "2" (for example "Damage2"). Stripping that suffix gives
        ' one shared name, so sorting either grid by the same column maps to the same case.
        If Strings.Right(имяСтолбца, 1) = "2" Then имяСтолбца = Strings.Left(имяСтолбца, Len(имяСтолбца) - 1)

        ' The Sort calls below raise the Sorted events again, and those events call back into this
        ' method. Because lastSorted already equals the name on those nested calls, nothing is
        ' re-sorted, and that is what stops the recursion.
        If имяСтолбца <> lastSorted Then
            lastSorted = имяСтолбца

            Select Case lastSorted
                ' Damage, Xp and Frags sort highest first. Sorting, Player and Vehicle sort in
                ' ascending order.
                Case "Damage"
                    If сортироватьСначала = 1 Then
                        DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Descending)
                        DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Descending)
                    Else
                        DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Descending)
                        DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Descending)
                    End If

                Case "Xp"
                    If сортироватьСначала = 1 Then
                        DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Descending)
                        DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Descending)
                    Else
                        DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Descending)
                        DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Descending)
                    End If

                ' Vehicle has no sort of its own here: both grids are sorted by their
                ' Sorting/Sorting2 columns instead.
                Case "Vehicle"
                        If сортироватьСначала = 1 Then
                            DataGridView1.Sort(DataGridView1.Columns("Sorting"), System.ComponentModel.ListSortDirection.Ascending)
                            DataGridView2.Sort(DataGridView2.Columns("Sorting2"), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            DataGridView2.Sort(DataGridView2.Columns("Sorting2"), System.ComponentModel.ListSortDirection.Ascending)
                            DataGridView1.Sort(DataGridView1.Columns("Sorting"), System.ComponentModel.ListSortDirection.Ascending)
                        End If

                Case "Sorting"
                        If сортироватьСначала = 1 Then
                            DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Ascending)
                            DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Ascending)
                            DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Ascending)
                        End If

                Case "Player"
                            If сортироватьСначала = 1 Then
                                DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Ascending)
                                DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Ascending)
                            Else
                                DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Ascending)
                                DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Ascending)
                            End If

                Case "Frags"
                    If сортироватьСначала = 1 Then
                        DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Descending)
                        DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Descending)
                    Else
                        DataGridView2.Sort(DataGridView2.Columns(имяСтолбца & "2"), System.ComponentModel.ListSortDirection.Descending)
                        DataGridView1.Sort(DataGridView1.Columns(имяСтолбца), System.ComponentModel.ListSortDirection.Descending)
                    End If

            End Select
        End If

        ' Sorting can leave a row selected, so the selection is cleared in both grids after every
        ' call, including when nothing was re-sorted.
        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()

        sortingComplete = True
    End Sub

    ''' <summary>
    ''' Triggered by a sort in the first grid, so the second grid is brought into line first
    ''' (argument 2).
    ''' </summary>
    Private Sub DataGridView1_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Sorted
        Сортировать(DataGridView1.SortedColumn.Name, 2)
    End Sub

    ''' <summary>
    ''' Clicking the first grid clears any highlight left in the second, so at most one grid shows a
    ''' selected row.
    ''' </summary>
    Private Sub DataGridView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseClick
        DataGridView2.ClearSelection()
    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
    End Sub

    ''' <summary>
    ''' Releases the vehicle image and stops both timers so they don't tick for a closing form, then
    ''' shows the main form again.
    ''' </summary>
    Private Sub BattleResult_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not PictureTank.Image Is Nothing Then PictureTank.Image.Dispose()
        Me.TimerЗагрузкиСтатистики.Stop()
        Me.TimerПоказатьСтатку.Stop()


        Form1.Show()
    End Sub

    ''' <summary>
    ''' Switches the detail view to another player. The link text is read from идДляВыбора, so
    ''' callers set that field before calling; every caller in this file passes идДляВыбора as ИД.
    ''' </summary>
    Sub ВыбранДругойИгрок(ByVal ИД As String)
        Dim tank As String

        ' The statistics timer is stopped while the view is rebuilt, and it is started again at
        ' the end, so its next interval counts from the new selection.
        If TimerПоказатьСтатку.Enabled = True Then TimerПоказатьСтатку.Stop()

        dotz = "."
        ' The current nickname field decides the link caption; an empty nickname falls back to the
        ' site's general caption.
        tank = МассивИгрока(arrИД.IndexOf(идДляВыбора))(arrPlayers.IndexOf("текущийник"))
        If tank <> "" Then LinkLabel1.Text = "KTTC.RU: " & tank Else LinkLabel1.Text = "kttc.ru/wot"

        ' The link is shown as unvisited for each new player until LinkLabel1_LinkClicked marks it
        ' as visited.
        LinkLabel1.LinkVisited = False

        ПодкраситьУбитых(ИД)
        ПоказатьКартинкуТанка(ИД)
        ПоказатьРезультатыИгрока(ИД)

        TimerПоказатьСтатку.Start()
    End Sub

    ''' <summary>
    ''' Shows the selected player's vehicle as the PictureBox background, looking up a PNG named
    ''' after the lower-cased vehicle type.
    ''' </summary>
    Sub ПоказатьКартинкуТанка(ByVal ИД As String)
        Dim im As Image = PictureTank.Image
        Dim bg As Image = PictureTank.BackgroundImage
        Dim vehicleName As String
        Dim FileName As String

        ' Any foreground image is disposed; only the background is used for the vehicle picture.
        If Not im Is Nothing Then PictureTank.Image.Dispose()

        vehicleName = LCase(МассивИгрока(arrИД.IndexOf(ИД))(arrPlayers.IndexOf("vehicleType")))

        FileName = ПутьХраненияКартинок & "\" & vehicleName & РасширениеДляPNG

        If IO.File.Exists(FileName) Then
            ' The old background is kept in bg and disposed only after the new bitmap is assigned,
            ' so the control never holds a disposed image. If neither the vehicle file nor the
            ' fallback file exists, the old picture stays in place.
            PictureTank.BackgroundImage = System.Drawing.Bitmap.FromFile(FileName)
            If Not bg Is Nothing Then bg.Dispose()
        Else
            FileName = ПутьХраненияКартинок & "\0000_noimage.png"
            If IO.File.Exists(FileName) Then
                PictureTank.BackgroundImage = System.Drawing.Bitmap.FromFile(FileName)
                If Not bg Is Nothing Then bg.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recolours both grids around player ИД. That player's row gets the whitish highlight, every
    ''' other row the team colour, and the players that ИД killed get a marked Vehicle cell. ИД's
    ''' killer gets a marked Player cell, and rows flagged as team killers get a different text
    ''' colour.
    ''' </summary>
    Sub ПодкраситьУбитых(ByVal ИД As String, Optional ByVal союзнаяТаблица As Boolean = True)
        Dim teamColor As Color = Color.White
        Dim whiteColor As Color = Color.Beige
        Dim selfColor As Color = Color.SandyBrown
        Dim colorMy As Color = Color.FromArgb(&H4, &HE2, &HF6)
        Dim ИДкогоУбили, ID2 As String
        Dim index As Integer = arrИД.IndexOf(ИД)
        Dim arrKilled As New ArrayList
        Dim killerID As String
        Dim myTeamColor, otherTeamColor As Color

        ' Both tables currently use the same kill-mark colour, whatever союзнаяТаблица is.
        Select Case союзнаяТаблица
            Case True
                myTeamColor = Color.MistyRose
                otherTeamColor = Color.MistyRose
            Case False
                myTeamColor = Color.MistyRose
                otherTeamColor = Color.MistyRose
        End Select

        ' killerFor is a "|"-separated list of the IDs this player destroyed. For example, "12|40"
        ' gives {"12","40"}, so only rows with ID 12 or 40 get the kill colour on their Vehicle
        ' cell.
        arrKilled.AddRange(Split(МассивИгрока(index)(arrPlayers.IndexOf("killerFor")), "|"))
        killerID = МассивИгрока(index)(arrPlayers.IndexOf("killerID"))

        ' Each row's ID cell is looked up in arrИД to reach that row's own data, so a grid ID
        ' missing from arrИД would index row -1.
        For i = 0 To DataGridView1.RowCount - 1
            ИДкогоУбили = DataGridView1("ID", i).Value

            If ИДкогоУбили = ИД Then
                DataGridView1("Player", i).Style.BackColor = whiteColor
                DataGridView1("Vehicle", i).Style.BackColor = whiteColor
                DataGridView1("Damage", i).Style.BackColor = whiteColor
                DataGridView1("Xp", i).Style.BackColor = whiteColor
                DataGridView1("Frags", i).Style.BackColor = whiteColor
                DataGridView1("platoon1pic", i).Style.BackColor = whiteColor
            Else
                DataGridView1("Player", i).Style.BackColor = teamColor
                DataGridView1("Vehicle", i).Style.BackColor = teamColor
                DataGridView1("Damage", i).Style.BackColor = teamColor
                DataGridView1("Xp", i).Style.BackColor = teamColor
                DataGridView1("Frags", i).Style.BackColor = teamColor
                DataGridView1("platoon1pic", i).Style.BackColor = teamColor

                If arrKilled.IndexOf(ИДкогоУбили) > -1 Then
                    DataGridView1("Vehicle", i).Style.BackColor = myTeamColor
                Else
                    DataGridView1("Vehicle", i).Style.BackColor = teamColor
                End If
            End If

            ' The killer test runs after the row colouring, so the killer's Player cell is marked
            ' even when the killer is the selected player.
            If ИДкогоУбили = killerID Then
                DataGridView1("Player", i).Style.BackColor = selfColor
            End If

            ' The team-killer flag only sets the text colour and never clears it. Because of that,
            ' the text colour stays the same across selections.
            If МассивИгрока(arrИД.IndexOf(ИДкогоУбили))(arrPlayers.IndexOf("isTeamKiller_end")) = "true" Then
                DataGridView1("Player", i).Style.ForeColor = colorMy
                DataGridView1("Vehicle", i).Style.ForeColor = colorMy
                DataGridView1("Damage", i).Style.ForeColor = colorMy
                DataGridView1("Xp", i).Style.ForeColor = colorMy
            End If
        Next

        ' The same colouring as the first grid, applied to the second grid's columns with the "2"
        ' suffix.
        For i = 0 To DataGridView2.RowCount - 1
            ID2 = DataGridView2("ID2", i).Value

            If ID2 = ИД Then
                DataGridView2("Player2", i).Style.BackColor = whiteColor
                DataGridView2("Vehicle2", i).Style.BackColor = whiteColor
                DataGridView2("Damage2", i).Style.BackColor = whiteColor
                DataGridView2("Xp2", i).Style.BackColor = whiteColor
                DataGridView2("Frags2", i).Style.BackColor = whiteColor
                DataGridView2("platoon2pic", i).Style.BackColor = whiteColor
            Else
                DataGridView2("Player2", i).Style.BackColor = teamColor
                DataGridView2("Vehicle2", i).Style.BackColor = teamColor
                DataGridView2("Damage2", i).Style.BackColor = teamColor
                DataGridView2("Xp2", i).Style.BackColor = teamColor
                DataGridView2("Frags2", i).Style.BackColor = teamColor
                DataGridView2("platoon2pic", i).Style.BackColor = teamColor

                If arrKilled.IndexOf(ID2) > -1 Then
                    DataGridView2("Vehicle2", i).Style.BackColor = otherTeamColor
                Else
                    DataGridView2("Vehicle2", i).Style.BackColor = teamColor
                End If
            End If

            If ID2 = killerID Then
                DataGridView2("Player2", i).Style.BackColor = selfColor
            End If

            If МассивИгрока(arrИД.IndexOf(ID2))(arrPlayers.IndexOf("isTeamKiller_end")) = "true" Then
                DataGridView2("Player2", i).Style.ForeColor = colorMy
                DataGridView2("Vehicle2", i).Style.ForeColor = colorMy
                DataGridView2("Damage2", i).Style.ForeColor = colorMy
                DataGridView2("Xp2", i).Style.ForeColor = colorMy
            End If
        Next
    End Sub

    ''' <summary>
    ''' A click selects a player only after the form has been shown (loadComplete) and no sort is
    ''' running. Header clicks have RowIndex -1, so they sort without changing the selection.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If loadComplete And sortingComplete And e.RowIndex > -1 Then
            ' The field is set before the call because ВыбранДругойИгрок reads идДляВыбора for the
            ' link text.
            Me.идДляВыбора = DataGridView1("ID", e.RowIndex).Value
            ВыбранДругойИгрок(идДляВыбора)
        End If

        ' The grid selection highlight is cleared, since the selected player is shown by cell
        ' colours instead.
        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
    End Sub

    ''' <summary>
    ''' Triggered by a sort in the second grid, so the first grid is re-sorted first (argument 1).
    ''' </summary>
    Private Sub DataGridView2_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.Sorted
        Сортировать(DataGridView2.SortedColumn.Name, 1)
    End Sub

    Private Sub DataGridView2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView2.MouseClick
    End Sub

    Private Sub DataGridView2_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.RowEnter
    End Sub

    ''' <summary>
    ''' The same as the first grid's handler, reading the ID from the second grid's ID2 column.
    ''' </summary>
    Private Sub DataGridView2_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If loadComplete And sortingComplete And e.RowIndex > -1 Then
            идДляВыбора = DataGridView2("ID2", e.RowIndex).Value
            ВыбранДругойИгрок(идДляВыбора)
        End If

        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
    End Sub

    ''' <summary>
    ''' Shows the player set in идДляВыбора before the form appeared. Cell clicks are allowed only
    ''' after loadComplete is set here.
    ''' </summary>
    Private Sub BattleResult_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ВыбранДругойИгрок(идДляВыбора)

        loadComplete = True
    End Sub

    ''' <summary>
    ''' Opens the statistics page in the default browser: the user page for the stored nickname, or
    ''' the site's main page when no nickname is stored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim tank As String = МассивИгрока(arrИД.IndexOf(идДляВыбора))(arrPlayers.IndexOf("текущийник"))

        If tank <> "" Then
            Process.Start("http://kttc.ru/wot/ru/user/" & tank)
        Else
            Process.Start("http://kttc.ru/wot/")
        End If

        LinkLabel1.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Colours the statistics cells of every row whose player has secondary statistics available,
    ''' using the WN8 and efficiency values stored at the player's index in arrStatID.
    ''' </summary>
    Sub ПоказатьСтатувТаблице()
        Dim Ответ = ""

        For I = 0 To DataGridView1.RowCount - 1
            ' The grid ID is turned into the statistics ID by taking its position in arrИД and
            ' reading arrID at the same index.
            Dim ID As String = arrID(arrИД.IndexOf(DataGridView1("ID", I).Value))

            If СтатистикаНеосновногоИгрокаДоступна(ID) Then
                ' A player who has not been in battle for more than 60 days gets a grey Sorting
                ' cell, so 61 days is greyed and 60 days is not.
                If СтолькоДнейИгрокНеБылВБою(ID) > 60 Then DataGridView1("Sorting", I).Style.BackColor = Color.LightGray

                ' A WN8 value is drawn in its rating colour on black. "NaN" gets white text on
                ' red, and an empty value gets red text on a red background.
                If arrStatWN8(arrStatID.IndexOf(ID)).ToString <> "" Then
                    Dim wn8 As String = arrStatWN8(arrStatID.IndexOf(ID))
                    If wn8 <> "NaN" Then
                        DataGridView1("stats", I).Style.ForeColor = SetWN8color(wn8)
                        DataGridView1("stats", I).Style.BackColor = System.Drawing.Color.Black
                    Else
                        DataGridView1("stats", I).Value = " " & Ответ
                        DataGridView1("stats", I).Style.ForeColor = System.Drawing.Color.White
                        DataGridView1("stats", I).Style.BackColor = System.Drawing.Color.Red
                    End If
                Else
                    DataGridView1("stats", I).Style.ForeColor = System.Drawing.Color.Red
                    DataGridView1("stats", I).Style.BackColor = System.Drawing.Color.Red
                End If

                ' Efficiency follows the same three cases as WN8, with SetEFcolor supplying the
                ' colour.
                If arrStatEFF(arrStatID.IndexOf(ID)).ToString <> "" Then
                    Dim eff As String = arrStatEFF(arrStatID.IndexOf(ID))
                    If eff <> "NaN" Then
                        DataGridView1("eff1", I).Style.ForeColor = SetEFcolor(eff)
                        DataGridView1("eff1", I).Style.BackColor = System.Drawing.Color.Black
                    Else
                        DataGridView1("eff1", I).Value = Ответ
                        DataGridView1("eff1", I).Style.ForeColor = System.Drawing.Color.White
                        DataGridView1("eff1", I).Style.BackColor = System.Drawing.Color.Red
                    End If
                Else
                    DataGridView1("eff1", I).Style.ForeColor = System.Drawing.Color.Red
                    DataGridView1("eff1", I).Style.BackColor = System.Drawing.Color.Red
                End If
            End If
        Next

        ' The same colouring for the second grid, using the ID2, Sorting2, stats2 and eff2
        ' columns.
        For I = 0 To DataGridView2.RowCount - 1
            Dim ID As String = arrID(arrИД.IndexOf(DataGridView2("ID2", I).Value))

            If СтатистикаНеосновногоИгрокаДоступна(ID) Then


                If СтолькоДнейИгрокНеБылВБою(ID) > 60 Then DataGridView2("Sorting2", I).Style.BackColor = Color.LightGray

                If arrStatWN8(arrStatID.IndexOf(ID)).ToString <> "" Then
                    Dim wn8 As String = arrStatWN8(arrStatID.IndexOf(ID))
                    If wn8 <> "NaN" Then
                        DataGridView2("stats2", I).Style.ForeColor = SetWN8color(wn8)
                        DataGridView2("stats2", I).Style.BackColor = System.Drawing.Color.Black
                    Else
                        DataGridView2("stats2", I).Value = " " & Ответ
                        DataGridView2("stats2", I).Style.ForeColor = System.Drawing.Color.White
                        DataGridView2("stats2", I).Style.BackColor = System.Drawing.Color.Red
                    End If
                Else
                    DataGridView2("stats2", I).Style.ForeColor = System.Drawing.Color.Red
                    DataGridView2("stats2", I).Style.BackColor = System.Drawing.Color.Red
                End If

                If arrStatEFF(arrStatID.IndexOf(ID)).ToString <> "" Then
                    Dim eff As String = arrStatEFF(arrStatID.IndexOf(ID))
                    If eff <> "NaN" Then
                        DataGridView2("eff2", I).Style.ForeColor = SetEFcolor(eff)
                        DataGridView2("eff2", I).Style.BackColor = System.Drawing.Color.Black
                    Else
                        DataGridView2("eff2", I).Value = Ответ
                        DataGridView2("eff2", I).Style.ForeColor = System.Drawing.Color.White
                        DataGridView2("eff2", I).Style.BackColor = System.Drawing.Color.Red
                    End If
                Else
                    DataGridView2("eff2", I).Style.ForeColor = System.Drawing.Color.Red
                    DataGridView2("eff2", I).Style.BackColor = System.Drawing.Color.Red
                End If
            End If
        Next

        ' The wait cursor is reset only when the loading counter is -1 and
        ' ВсеПотокиСвободны_версия2 reports that every worker is idle; otherwise it is left as it
        ' is.
        If счётчикЗагрузкиСтатистики = -1 Then
            If ВсеПотокиСвободны_версия2() = True Then Me.Cursor = Cursors.Default
        End If
    End Sub
End Class
End Namespace
