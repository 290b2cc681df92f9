' Draws and shows a map of every packet in the loaded replay and marks the packet currently being
' inspected. A background worker runs НарисоватьКартуПакетов, which stores a back map of all
' packets and a front map of highlighted packets in the shared ThisReplayMap state. A UI timer
' polls ThisReplayMap's done and shown state, composites the two bitmaps into the picture box, and
' calls ПодсветитьПакет to mark the packet held in LoadedPacket and list its neighbours' types.
' PacketsCollectionInfo collects which packet types occur with which lengths. The rest lays out
' the form's three panels from the map's aspect ratio and compares a first-kill time from player
' results with one found in packets.
Imports System.ComponentModel
Imports System.IO

Namespace source
Partial Public Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

#Region "MapPainter"

    ''' <summary>
    ''' Shared state for the packet loaded for inspection. Every member is Shared, so all form
    ''' methods read the same values. numer is the packet's index in MyPackets, and -1 after Reset
    ''' means nothing is loaded.
    ''' </summary>
    Public Structure LoadedPacket
        Public Shared numer As Integer
        Public Shared type As Integer
        Public Shared time As Single
        Public Shared allPacketsCount As Integer = -1
        Public Shared currentPacketLen As Integer
        Public Shared игрокиВПакете As New ArrayList
        Private Shared _currentPacket As Byte()
        ''' <summary>
        ''' Setting the packet also caches its byte count in currentPacketLen, so assigning Nothing
        ''' fails on value.Count.
        ''' </summary>
        Public Shared Property currentPacket() As Byte()
            Get
                Return _currentPacket
            End Get
            Set(ByVal value As Byte())
                _currentPacket = value
                currentPacketLen = value.Count
            End Set
        End Property

        ''' <summary>
        ''' Returns the loaded-packet state to "none": index and type become -1, time 0, and the
        ''' player list is emptied. currentPacket and its cached length keep their old values.
        ''' </summary>
        Public Shared Sub Reset(ByVal currentLen As Integer)
            numer = -1
            allPacketsCount = currentLen
            type = -1
            time = 0
            игрокиВПакете.Clear()
        End Sub
    End Structure

    ''' <summary>
    ''' Statistics of which packet types occur with which lengths. AddVariant fills them and
    ''' ВариантыЗакончились turns them into display strings. Types, LenVariants and LenCounter are
    ''' indexed by type 0..255, and the inner arrays by length 0..100000.
    ''' </summary>
    Public Structure PacketsCollectionInfo
        Public Shared Types(255) As Boolean
        Public Shared LenVariants As New ArrayList
        Public Shared LenCounter As New ArrayList

        ''' <summary>
        ''' These lists run in parallel: FinalTypes(i) is a type seen at least once, and
        ''' FinalLenVariants(i) and FinalLenCounter(i) hold its lengths and their counts as
        ''' pipe-separated strings.
        ''' </summary>
        Public Shared FinalTypes As New ArrayList
        Public Shared FinalLenVariants As New ArrayList
        Public Shared FinalLenCounter As New ArrayList
        Public Shared StartBattleCorrector As Single

        ''' <summary>
        ''' Must run before AddVariant, because only here are the per-type arrays added. It
        ''' allocates 256 Boolean and 256 Integer arrays of 100001 entries each.
        ''' </summary>
        Public Shared Sub Reset()
            ReDim Types(255)
            LenVariants.Clear()

            FinalTypes.Clear()
            FinalLenVariants.Clear()
            LenCounter.Clear()
            FinalLenCounter.Clear()

            For i = 0 To Types.Count - 1
                Dim Len(100000) As Boolean
                LenVariants.Add(Len)

                Dim Cnt(100000) As Integer
                LenCounter.Add(Cnt)
            Next
        End Sub

        ''' <summary>
        ''' Records one packet of type typ with length len. A typ above 255 or a len above 100000
        ''' throws IndexOutOfRangeException. A repeated pair only raises its counter.
        ''' </summary>
        Public Shared Sub AddVariant(ByVal typ As Integer, ByVal len As Integer)
            Types(typ) = True
            LenVariants(typ)(len) = True
            LenCounter(typ)(len) += 1
        End Sub

        ''' <summary>
        ''' Builds the Final lists. Only Reset clears them, so a second call without Reset appends
        ''' duplicates. Example: type 8 seen twice at length 33 and once at 41 gives FinalTypes
        ''' entry 8, lengths "33|41" and counts "2|1".
        ''' </summary>
        Public Shared Sub ВариантыЗакончились()
            For i = 0 To Types.Count - 1
                If Types(i) Then FinalTypes.Add(i)
            Next

            ' Lengths are walked in ascending order, so each string lists lengths ascending, with
            ' their counts at the same positions.
            For i = 0 To FinalTypes.Count - 1
                Dim ВариантыДляТекущегоТипа() As Boolean = LenVariants(FinalTypes(i))

                Dim СтрокаДляSplit As String = ""
                Dim СтрокаДляSplit2 As String = ""
                For j = 0 To ВариантыДляТекущегоТипа.Count - 1
                    If ВариантыДляТекущегоТипа(j) Then
                        СтрокаДляSplit = СтрокаДляSplit & "|" & j
                        СтрокаДляSplit2 = СтрокаДляSplit2 & "|" & LenCounter(FinalTypes(i))(j)
                    End If
                Next

                ' Mid from position 2 drops the "|" placed before the first entry. Every type in
                ' FinalTypes has at least one length, because AddVariant sets Types and a length
                ' together.
                Dim TrimStr As String = Mid(СтрокаДляSplit, 2)
                FinalLenVariants.Add(TrimStr)
                Dim TrimStr2 As String = Mid(СтрокаДляSplit2, 2)
                FinalLenCounter.Add(TrimStr2)
            Next
        End Sub
    End Structure

    Partial Public Structure ThisReplayMap
        ''' <summary>
        ''' Map dimensions in pixels. In this code they only feed the height-to-width ratio used for
        ''' panel layout.
        ''' </summary>
        Private Shared pictH As Integer = 1010
        Private Shared pictW As Integer = 650
        ' Blank as Reset leaves them: the first packet is highlighted before the painter's first pass.
        Private Shared BackMap As New Bitmap(1, 1)
        Private Shared FrontMap As New Bitmap(1, 1)
        ''' <summary>
        ''' AddBackMap and AddFrontMap set their Done flag and clear the matching Showed flag, while
        ''' GetBackMap sets BackMapShowed. The UI timer uses this state to redraw only once per new
        ''' map.
        ''' </summary>
        Private Shared BackMapDone As Boolean
        Private Shared FrontMapDone As Boolean
        Private Shared BackMapShowed As Boolean
        Private Shared FrontMapShowed As Boolean
        ''' <summary>
        ''' Packet count of the replay the stored maps belong to. It is the only thing used to tell
        ''' replays apart, so another replay with the same count reuses the cached maps.
        ''' </summary>
        Private Shared ReplayPacketsCount As Integer

        ''' <summary>
        ''' Returns True when the maps belong to a replay with this packet count. Otherwise it
        ''' discards them through Reset and returns False, which tells the painter to draw the full
        ''' back map again.
        ''' </summary>
        Public Shared Function ThisReplayOK(ByVal packetsCount As Integer) As Boolean

            If ReplayPacketsCount <> packetsCount Then

                Reset(packetsCount)
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Goes back to blank 1x1 maps with every flag cleared until the painter stores new ones.
        ''' </summary>
        Public Shared Sub Reset(ByVal packetsCount As Integer)
            ReplayPacketsCount = packetsCount

            BackMap = New Bitmap(1, 1)
            FrontMap = New Bitmap(1, 1)
            BackMapDone = False
            FrontMapDone = False
            BackMapShowed = False
            FrontMapShowed = False
        End Sub

        ''' <summary>
        ''' A new back map invalidates the front map, so both are reset and only the back map is
        ''' marked done. The passed bitmap is disposed here, so callers must not use it afterwards.
        ''' </summary>
        Public Shared Sub AddBackMap(ByVal pict As Bitmap)
            BackMap = New Bitmap(ПриспособитьПикчу(pict))
            FrontMap = New Bitmap(1, 1)
            BackMapDone = True
            BackMapShowed = False
            FrontMapDone = False
            FrontMapShowed = False
            pict.Dispose()
        End Sub

        ''' <summary>
        ''' Marks the back map as shown and returns a separate copy. The caller owns that copy and
        ''' may draw on it or dispose it without touching the stored map.
        ''' </summary>
        Public Shared Function GetBackMap() As Bitmap
            BackMapShowed = True
            Return New Bitmap(BackMap)
        End Function

        ''' <summary>
        ''' Replaces only the front map and leaves the back map flags alone. The argument is
        ''' disposed, as in AddBackMap.
        ''' </summary>
        Public Shared Sub AddFrontMap(ByVal pict As Bitmap)
            FrontMap = New Bitmap(ПриспособитьПикчу(pict))
            FrontMapDone = True
            FrontMapShowed = False
            pict.Dispose()
        End Sub

        ''' <summary>
        ''' Height over width: 1010 / 650 ≈ 1.554.
        ''' </summary>
        Public Shared Function СоотношениеСторон() As Single
            Return pictH / pictW
        End Function

    End Structure
#End Region

    ''' <summary>
    ''' Reads the 8 bytes at offset x of the loaded packet as a little-endian Int64 (BinaryReader
    ''' order) and returns it as text. x + 7 must lie inside the packet, or indexing throws.
    ''' </summary>
    Public Function ИнтерпретироватьКак_Int64(ByVal x As Integer) As String
        Dim bytes As Byte() = {LoadedPacket.currentPacket(x), LoadedPacket.currentPacket(x + 1), LoadedPacket.currentPacket(x + 2), LoadedPacket.currentPacket(x + 3), LoadedPacket.currentPacket(x + 4), LoadedPacket.currentPacket(x + 5), LoadedPacket.currentPacket(x + 6), LoadedPacket.currentPacket(x + 7)}
        Dim memStream As New MemoryStream(bytes)
        Dim binReader As New BinaryReader(memStream)
        Dim память As Int64 = binReader.ReadInt64()
        binReader.Dispose()
        Return Convert.ToString(память)
    End Function

    ''' <summary>
    ''' Same as the Int64 reader, but reads 4 bytes as a Single. The text follows the current
    ''' culture's number format.
    ''' </summary>
    Public Function ИнтерпретироватьКак_Single(ByVal x As Integer) As String
        Dim bytes As Byte() = {LoadedPacket.currentPacket(x), LoadedPacket.currentPacket(x + 1), LoadedPacket.currentPacket(x + 2), LoadedPacket.currentPacket(x + 3)}
        Dim memStream As New MemoryStream(bytes)
        Dim binReader As New BinaryReader(memStream)
        Dim память As Single = binReader.ReadSingle()
        binReader.Dispose()
        Return Convert.ToString(память)
    End Function

    ''' <summary>
    ''' Reads 8 bytes from offset x as a Double, otherwise as the Int64 reader does.
    ''' </summary>
    Public Function ИнтерпретироватьКак_Double(ByVal x As Integer) As String
        Dim bytes As Byte() = {LoadedPacket.currentPacket(x), LoadedPacket.currentPacket(x + 1), LoadedPacket.currentPacket(x + 2), LoadedPacket.currentPacket(x + 3), LoadedPacket.currentPacket(x + 4), LoadedPacket.currentPacket(x + 5), LoadedPacket.currentPacket(x + 6), LoadedPacket.currentPacket(x + 7)}
        Dim memStream As New MemoryStream(bytes)
        Dim binReader As New BinaryReader(memStream)
        Dim память As Double = binReader.ReadDouble()
        binReader.Dispose()
        Return Convert.ToString(память)
    End Function

    ''' <summary>
    ''' Saves the stored maps through ThisReplayMap's save methods, then writes a copy of what the
    ''' picture box shows. If the box has no image, the Bitmap constructor throws.
    ''' </summary>
    Private Sub Button_ViewMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ViewMap.Click

        ThisReplayMap.SaveCombineMapToHdd()
        ThisReplayMap.SaveBackMapToHdd()
        ThisReplayMap.SaveFrontMapToHdd()

        Dim p As String = IO.Path.Combine(Application.StartupPath, "4 ViewedFrontMap.png")
        Dim png As Bitmap = New Bitmap(PictureBox_PacketsMap.Image)
        png.Save(p, System.Drawing.Imaging.ImageFormat.Png)
        png.Dispose()
    End Sub

    ''' <summary>
    ''' Starts the background painter unless НельзяПродолжить() says to stop. The combo texts are
    ''' copied into fields first, because DoWork runs off the UI thread and reads those fields
    ''' rather than the controls. A request made while the worker is busy is ignored.
    ''' </summary>
    Public Sub ПоказатьКартуПакетов()
        If НельзяПродолжить() Then Exit Sub

        If Not BW_MapPainter.IsBusy Then
            PictureBox_PacketsMap.Cursor = Cursors.AppStarting
            comboBox_Type_For_BW = ComboBox_Type.Text
            comboBox_Len_For_BW = ComboBox_Len.Text
            BW_MapPainter.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and draws each packet as one horizontal row, in packet order from
    ''' the top. For a replay whose maps are not cached, it paints the whole black-and-white map.
    ''' Otherwise it draws only red highlight rows on a transparent bitmap, which is laid over the
    ''' cached back map.
    ''' </summary>
    Public Sub НарисоватьКартуПакетов(Optional ByVal выделитьТип As Integer = -1, Optional ByVal выделитьДлину As Integer = -1)
        Dim AllPackets As Integer = MyPackets.Count
        Dim ThisReplayOK As Boolean = ThisReplayMap.ThisReplayOK(AllPackets)

        ' "/" yields a Double, which is then rounded to Integer. Example: 25000 packets give sep
        ' 250 and offset 125, so rows run from y 125 to 25124 in a bitmap 25250 high, with half of
        ' sep free above and below.
        Dim sep As Integer = AllPackets / 100 'через сколько пакетов срезать
        Dim offset As Integer = sep / 2
        Dim padding As Integer = 5
        Dim backColor As Color = Color.Black
        Dim lineColor As Color = Color.White
        Dim podsvetColor As Color = Color.Red

        Dim AllPackMap As New Bitmap(1, 1)
        ' Width 650 is 64 bytes × 10 px plus a padding of 5 on each side.
        AllPackMap = New Bitmap(640 + (padding * 2), AllPackets + (sep))
        Dim g As Graphics = Graphics.FromImage(AllPackMap)
        If Not ThisReplayOK Then g.FillRectangle(New SolidBrush(backColor), 0, 0, AllPackMap.Width, AllPackMap.Height)

        Dim BoldPacketsNumers As New ArrayList
        Dim BoldPacketsLengs As New ArrayList
        For i = 0 To AllPackets - 1 'выводятся все пакеты

            Dim curPacket() As Byte = MyPackets(i)
            Dim len As Integer = curPacket.Count

            Dim AreaOK As Boolean = True
            Dim currentPen As New Pen(lineColor)
            ' Lengths are compared without the first 8 bytes, matching the "Байтов" figure shown
            ' by ПодсветитьПакет.
            If выделитьДлину > -1 Then 'задача прорисовать выделить тип пакетов
                If len - 8 <> выделитьДлину Then AreaOK = False
            End If

            If AreaOK Then
                ' The type is the packet's first Int32. With no type chosen nothing is
                ' highlighted, even when a length is given.
                If выделитьТип <> -1 Then
                    Dim memStream As New MemoryStream(curPacket)
                    Dim binReader As New BinaryReader(memStream)
                    Dim PacketType As Integer = binReader.ReadInt32()
                    If PacketType <> выделитьТип Then AreaOK = False
                    binReader.Dispose()
                Else
                    AreaOK = False
                End If
            End If

            If AreaOK Then
                BoldPacketsNumers.Add(i)
                BoldPacketsLengs.Add(len)
            End If

            ' Rows are 10 px per byte, capped at 64 bytes, so a 100-byte packet still ends at x
            ' 645.
            If len > 64 Then len = 64
            len = len * 10

            Dim y As Integer = i + offset
            Dim x_end As Integer = padding + len
            ' With cached maps only the matching rows are drawn, in red. Without them every row,
            ' matching or not, is drawn white, so on that pass red comes only from the widened
            ' bands below.
            If ThisReplayOK Then
                If AreaOK Then
                    Using podsvetPen As New Pen(podsvetColor)
                        g.DrawLine(podsvetPen, padding, y, x_end, y) 'горизонт черта пакета
                    End Using
                End If
            Else
                g.DrawLine(currentPen, padding, y, x_end, y) 'горизонт черта пакета
            End If
            currentPen.Dispose()
        Next

        ' The back map is stored before the widened bands are drawn, so it holds only white rows.
        ' The bitmap is passed as a copy because AddBackMap disposes its argument while AllPackMap
        ' is still being drawn on.
        If Not ThisReplayOK Then ThisReplayMap.AddBackMap(New Bitmap(AllPackMap))

        ' When matches are fewer than 1% of all packets, each one is drawn as a band. Example:
        ' 25000 packets and 10 matches give PodsvetCount 250 and a range of 25, under the cap
        ' 25000 / 500 = 50, so each match becomes 26 red rows. With 2 matches the range would be
        ' 125, cut to 50.
        Dim PodsvetCount As Integer = AllPackets / 100
        If BoldPacketsNumers.Count > 0 And BoldPacketsNumers.Count < PodsvetCount Then
            Dim CurrentPacketsShipLen As Double = BoldPacketsNumers.Count / AllPackets
            Dim PacketIncludeRange As Integer = PodsvetCount / BoldPacketsNumers.Count

            If PacketIncludeRange > 1 Then
                If PacketIncludeRange > AllPackets / 500 Then
                    PacketIncludeRange = AllPackets / 500
                End If

                For i = 0 To BoldPacketsNumers.Count - 1
                    Dim startPacketNumer As Integer = BoldPacketsNumers(i)

                    ' A band that would pass the last packet is moved up so it ends at row
                    ' AllPackets. For example, start 24990 with range 25 becomes rows
                    ' 24975..25000.
                    Dim overrange As Integer = startPacketNumer + PacketIncludeRange - AllPackets
                    If overrange > 0 Then
                        startPacketNumer = startPacketNumer - overrange
                    End If

                    Dim podsvetLen As Integer = BoldPacketsLengs(i)
                    If podsvetLen > 64 Then podsvetLen = 64
                    podsvetLen = podsvetLen * 10

                    For currPaket As Integer = startPacketNumer To startPacketNumer + PacketIncludeRange
                        Dim y As Integer = currPaket + offset
                        Dim x_end As Integer = padding + podsvetLen

                        Using podsvetPen As New Pen(podsvetColor)
                            g.DrawLine(podsvetPen, padding, y, x_end, y) 'горизонт черта пакета
                        End Using
                    Next
                Next
            End If
        End If

        ' The front map is stored for cached and uncached replays alike, which marks it done for
        ' the timer.
        ThisReplayMap.AddFrontMap(AllPackMap)

        AllPackMap.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Closing the analyzer also closes the packet chars viewer when it is open.
    ''' </summary>
    Private Sub frm_DEV_PacketsAnalyzer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Frm_DEV_PacketCharsViewer.Visible Then
            Frm_DEV_PacketCharsViewer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Polls the maps the worker stored, so that every picture box change happens on the UI thread.
    ''' Select Case on a Boolean with Case Not OK and Case OK is a plain False/True branch.
    ''' </summary>
    Private Sub Timer_MapPainter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_MapPainter.Tick
        Dim OK As Boolean = True
        Select Case ThisReplayMap.BackMapIsDone
            Case Not OK
                PictureBox_PacketsMap.BackgroundImage = Nothing
            Case OK
                ' A new back map is taken once, because GetBackMap sets the shown flag, and the
                ' loaded-packet marker is then redrawn over it.
                If Not ThisReplayMap.BackMapIsShowed Then
                    PictureBox_PacketsMap.BackgroundImage = ThisReplayMap.GetBackMap
                    ПодсветитьПакет()
                End If

                Select Case ThisReplayMap.FrontMapIsDone
                    Case Not OK
                        PictureBox_PacketsMap.Image = Nothing
                    Case OK
                        If Not ThisReplayMap.FrontMapIsShowed Then
                            ' Builds the display image from a copy of the back map with the front
                            ' map stretched over it. The front map's transparent areas let the
                            ' back map's rows show through.
                            Dim b As Bitmap = ThisReplayMap.GetBackMap

                            Using grfx As Graphics = Graphics.FromImage(b)
                                Using t As Bitmap = New Bitmap(ThisReplayMap.GetFrontMap)
                                    grfx.DrawImage(t, 0, 0, b.Width, b.Height)
                                End Using
                            End Using

                            ' The new image is assigned before the old one is disposed, so the
                            ' picture box never holds a disposed bitmap.
                            Dim oldImage As Image = PictureBox_PacketsMap.Image
                            PictureBox_PacketsMap.Image = b
                            If oldImage IsNot Nothing Then oldImage.Dispose()
                            ПодсветитьПакет()
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' "----" is the combo value for no selection and becomes -1. Non-numeric text makes
    ''' Convert.ToInt32 throw, and BackgroundWorker then ends the run and hands the exception to
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BW_MapPainter_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BW_MapPainter.DoWork
        If comboBox_Type_For_BW <> "----" Then
            If comboBox_Len_For_BW <> "----" Then
                НарисоватьКартуПакетов(Convert.ToInt32(comboBox_Type_For_BW), Convert.ToInt32(comboBox_Len_For_BW))
            Else
                НарисоватьКартуПакетов(Convert.ToInt32(comboBox_Type_For_BW), -1)
            End If
        Else
            НарисоватьКартуПакетов(-1, -1)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether normally or by exception, and restores the
    ''' cursor set by ПоказатьКартуПакетов.
    ''' </summary>
    Private Sub BW_MapPainter_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_MapPainter.RunWorkerCompleted
        PictureBox_PacketsMap.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the picture box image from fresh copies of both maps. It marks the loaded packet
    ''' with an arrow plus its type, length and time, and adds the list of neighbouring packet
    ''' types.
    ''' </summary>
    Public Sub ПодсветитьПакет()
        Dim color_PodsvetKont As Color = Color.Blue
        Dim color_PodsvetLine As Color = Color.Yellow
        Dim x_TextLine As Integer = 300
        Dim radiusEnd As Integer = 320
        Dim backColorEnd As Integer = 600
        Dim x_TextEnd As Integer = x_TextLine + 40

        Dim current As Integer = LoadedPacket.numer
        Dim All As Integer = MyPackets.Count

        ' Places the loaded packet on a 1000 px scale plus a 5 px margin. For example, packet
        ' 12500 of 25000 gives y 505, and after LoadedPacket.Reset (numer -1) the marker lands at
        ' about 5.
        Dim y_NextLeng As Integer = (current / All * 1000) + 5 'c 10 пикселям*100 = вся картинка

        Dim CombineMap As Bitmap = ThisReplayMap.GetBackMap

        Using grfx As Graphics = Graphics.FromImage(CombineMap)
            Using t As Bitmap = New Bitmap(ThisReplayMap.GetFrontMap)
                grfx.DrawImage(t, 0, 0, CombineMap.Width, CombineMap.Height)
            End Using
        End Using

        Dim g As Graphics = Graphics.FromImage(CombineMap)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' These yellow lines sit one or two pixels around the blue line and arrowhead drawn next.
        ' They form a border that keeps the marker visible on white rows and on red ones.
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine - 1, y_NextLeng - 1, backColorEnd + 1, y_NextLeng - 1)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine - 1, y_NextLeng + 1, backColorEnd + 1, y_NextLeng + 1)

        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine - 2, y_NextLeng, radiusEnd, y_NextLeng + 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine - 2, y_NextLeng, radiusEnd, y_NextLeng - 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine - 1, y_NextLeng, radiusEnd, y_NextLeng + 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine - 1, y_NextLeng, radiusEnd, y_NextLeng - 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine + 1, y_NextLeng, radiusEnd + 1, y_NextLeng + 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine + 1, y_NextLeng, radiusEnd + 1, y_NextLeng - 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine + 2, y_NextLeng, radiusEnd + 2, y_NextLeng + 6)
        g.DrawLine(New Pen(color_PodsvetLine), x_TextLine + 2, y_NextLeng, radiusEnd + 2, y_NextLeng - 6)

        g.DrawLine(New Pen(color_PodsvetKont), x_TextLine, y_NextLeng, backColorEnd, y_NextLeng)
        g.DrawLine(New Pen(color_PodsvetKont), x_TextLine, y_NextLeng, radiusEnd, y_NextLeng + 5)
        g.DrawLine(New Pen(color_PodsvetKont), x_TextLine, y_NextLeng, radiusEnd, y_NextLeng - 5)

        Dim defaultFont As Font = New Font("Microsoft San Serif", 10, FontStyle.Regular)
        Dim TypeText_y As Integer = y_NextLeng + 3
        ' The text normally sits just under the line. Below y 970 it moves 20 px above so it stays
        ' inside the picture.
        If y_NextLeng > 970 Then TypeText_y = y_NextLeng - 20

        ' The byte count excludes the first 8 bytes, as in the map filter, and the time is shifted
        ' by StartBattleCorrector. LoadedPacket.currentPacket must be set, or .Count fails.
        Dim lenStr As String = "Тип: " & LoadedPacket.type & "    Байтов: " & (LoadedPacket.currentPacket.Count - 8) & "    Время: " & LoadedPacket.time - PacketsCollectionInfo.StartBattleCorrector
        ' Four yellow copies, each one pixel off in a different direction, with black drawn on
        ' top, give outlined text.
        g.DrawString(lenStr, defaultFont, Brushes.Yellow, x_TextEnd, TypeText_y + 1)
        g.DrawString(lenStr, defaultFont, Brushes.Yellow, x_TextEnd, TypeText_y - 1)
        g.DrawString(lenStr, defaultFont, Brushes.Yellow, x_TextEnd - 1, TypeText_y)
        g.DrawString(lenStr, defaultFont, Brushes.Yellow, x_TextEnd + 1, TypeText_y)
        g.DrawString(lenStr, defaultFont, Brushes.Black, x_TextEnd, TypeText_y)
        defaultFont.Dispose()

        НарисоватьСоседниеПакеты(g)
        g.Dispose()

        Dim oldImage As Image = PictureBox_PacketsMap.Image
        PictureBox_PacketsMap.Image = CombineMap
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the packet types around the loaded packet down the right edge. The entry at index
    ''' radius is always the loaded packet, and it is marked with an arrow.
    ''' </summary>
    Public Sub НарисоватьСоседниеПакеты(ByRef изображение As Graphics)
        Dim radius As Integer = 25 'кол-во пакетов в стопке
        Dim podsvetRadius As Integer = 26 '(26 - номер самого пакета + 25 выше)
        Dim All As Integer = MyPackets.Count

        Dim current As Integer = LoadedPacket.numer
        ' The window normally covers 25 packets before and 25 after, and near an end the missing
        ' side moves to the other. Example: packet 10 gives radius 10 and end 52, listing packets
        ' 0..51. With 1000 packets and packet 990, podsvetRadius is 10 and radius 40, listing
        ' packets 950..999.
        If current < 25 Then
            radius = LoadedPacket.numer
            podsvetRadius = podsvetRadius + (podsvetRadius - radius)
        ElseIf current > MyPackets.Count - 26 Then
            podsvetRadius = MyPackets.Count - LoadedPacket.numer
            radius = radius + (radius - podsvetRadius)
        End If

        Dim startNumer As Integer = LoadedPacket.numer - radius
        Dim endNumer As Integer = LoadedPacket.numer + podsvetRadius
        Dim neighbourPacketTypes As New ArrayList
        ' Each type is the packet's first Int32, as in the map filter.
        For i = startNumer To endNumer - 1
            Dim curPacket() As Byte = MyPackets(i)
            Dim memStream As New MemoryStream(curPacket)
            Dim binReader As New BinaryReader(memStream)
            Dim PacketType As Integer = binReader.ReadInt32
            neighbourPacketTypes.Add(PacketType)
            binReader.Dispose()
        Next

        ' Entries start at (630, 20) and move down 19 px per packet, so 51 entries reach about y
        ' 970.
        Dim LenDispley_x As Integer = 630
        Dim LenDispley_y As Integer = 20
        Dim defaultFont As Font = New Font("Microsoft San Serif", 10, FontStyle.Regular)

        For i = 0 To neighbourPacketTypes.Count - 1
            ' The ArrayList holds Integers, and this assignment turns each one into text.
            Dim PacketTypeStr As String = neighbourPacketTypes(i)
            изображение.DrawString(PacketTypeStr, defaultFont, New SolidBrush(Color.Yellow), LenDispley_x, LenDispley_y)
            If i = radius Then
                изображение.DrawLine(New Pen(Color.Yellow), LenDispley_x - 12, LenDispley_y + 5, LenDispley_x - 5, LenDispley_y + 8)
                изображение.DrawLine(New Pen(Color.Yellow), LenDispley_x - 25, LenDispley_y + 8, LenDispley_x - 5, LenDispley_y + 8)
                изображение.DrawLine(New Pen(Color.Yellow), LenDispley_x - 12, LenDispley_y + 11, LenDispley_x - 5, LenDispley_y + 8)
            End If
            LenDispley_y = LenDispley_y + 19
        Next
    End Sub

    ''' <summary>
    ''' Makes the form as tall as the working area and sets its width so the map panel keeps the
    ''' map's aspect ratio. It then centres the form horizontally at the top of the screen.
    ''' </summary>
    Public Sub УстановитьНачальныйРазмерПоложениеФормы()
        'координаты и размер формы
        Dim p As New Size(Me.Location)
        ' Size is used as a point here, with Width as X and Height as Y, so a Height of 0 puts the
        ' form at the top.
        p.Height = 0
        Dim s As New Size(Me.Size)
        Dim form_h As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Dim form_w As Integer = Screen.PrimaryScreen.WorkingArea.Width
        s.Height = form_h

        'размер контейнера. высота форма - высота заголовка - нижний отступ
        Dim panel3_h As Integer = form_h - 66
        Dim p3asp As Single = ThisReplayMap.СоотношениеСторон
        ' Example: a working-area height of 1040 gives panel3_h 974 and a width of 974 / 1.554 ≈
        ' 627.
        Dim panel3_w As Integer = panel3_h / p3asp

        'подгоняем ширину формы
        Dim form_w_no_autosized_panel As Integer = 52 + panel1_min_width + panel2_width + panel3_w

        s.Width = form_w_no_autosized_panel
        ' X is half the screen width minus half the form width, which centres the form.
        p.Width = (form_w / 2) - (form_w_no_autosized_panel / 2)

        Me.Location = p
        Me.Size = s
    End Sub

    ''' <summary>
    ''' Lays out the three panels side by side at the form's current size, each form height - 66
    ''' tall. Panel3's preferred width follows the map aspect ratio. Panel1 and Panel3 share the
    ''' width left over after Panel2 and the fixed 52 px.
    ''' </summary>
    Public Sub УстановитьРазмерПанелей()
        Dim containers_h As Integer = Me.Size.Height - 66

        Dim p1 As New Size(Panel1.Location)
        Dim s1 As New Size(Panel1.Size)
        Dim p2 As New Size(Panel2.Location)
        Dim s2 As New Size(Panel2.Size)
        Dim p3 As New Size(Panel3.Location)
        Dim s3 As New Size(Panel3.Size)

        s1.Height = containers_h
        s2.Height = containers_h
        s3.Height = containers_h

        Dim panel1_w As Integer = panel1_min_width
        Dim panel3_w_add_offset As Integer = 18
        Dim p3asp As Single = ThisReplayMap.СоотношениеСторон
        Dim panel3_h As Integer = s1.Height
        Dim panel3_w As Integer = panel3_h / p3asp
        Dim form_w As Integer = Me.Size.Width
        Dim form_w_no_autosized_panel As Integer = 52 + panel2_width
        Dim panel1_and_3_w As Integer = form_w - form_w_no_autosized_panel
        Dim center_w As Integer = panel1_w + panel3_w
        ' When space is short, Panel1 keeps panel1_min_width and Panel3 narrows, losing the aspect
        ' ratio. When there is extra space, Panel1 widens and Panel3 keeps its aspect width.
        If panel1_and_3_w < center_w Then 'подгоняем ширину панeли 3 (с картой) под свободное пространство(ниже сдвигаю панель 2 в пределах пустого пространтсва)
            panel3_w = panel1_and_3_w - panel1_w
        Else 'подгоняем панель 1(пространсвто пок картой) и свдигаем панель 2 ровно впритык к панели контента информации для пакетов
            panel1_w = panel1_and_3_w - panel3_w
        End If

        ' Panel1 starts at X 12, so Panel2 follows it after a 6 px gap, and Panel3 follows Panel2
        ' after another 6. Only X changes, and each panel keeps its Y.
        Dim panel2_p As Integer = panel1_w + panel3_w_add_offset
        Dim panel3_p As Integer = panel2_p + panel2_width + 6
        p1.Width = 12
        s1.Width = panel1_w
        p2.Width = panel2_p
        s2.Width = panel2_width
        p3.Width = panel3_p
        s3.Width = panel3_w

        Panel1.Location = p1
        Panel2.Location = p2
        Panel3.Location = p3
        Panel1.Size = s1
        Panel2.Size = s2
        Panel3.Size = s3
    End Sub

    ''' <summary>
    ''' Every resize lays the panels out again, including the resize made when
    ''' УстановитьНачальныйРазмерПоложениеФормы assigns Me.Size.
    ''' </summary>
    Private Sub Frm_DEV_PacketsMapViewer_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        УстановитьРазмерПанелей()
    End Sub

    Private Sub Button_АвтоРазмер_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_АвтоРазмер.Click
        УстановитьНачальныйРазмерПоложениеФормы()
    End Sub

    ''' <summary>
    ''' Compares an Integer first-kill time from player results with a Single one from packets. The
    ''' packet time is first rounded by CInt (to nearest, ties to even) and, if that misses,
    ''' truncated by Floor. For example, 125.6 rounds to 126 and misses 125, then floors to 125 and
    ''' matches, so an information box appears instead of a warning.
    ''' </summary>
    Private Sub Button_FirstKill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FirstKill.Click

        Dim firstKillJson As Integer = ПолучитьВремяПервогоКилаИзДжейсона()
        Dim firstKillPacket As Single = ПолучитьВремяПервогоКилаИзпакетов()
        Dim firstKillPacketInt As Integer = firstKillPacket

        If firstKillJson <> firstKillPacketInt Then
            firstKillPacketInt = Math.Floor(firstKillPacket)
        End If

        ' The message calls both lookups again, so the packet scan and its packet load run a
        ' second time.
        Dim mes As String = "Первый килл" & vbNewLine & "json: " & ПолучитьВремяПервогоКилаИзДжейсона() & vbNewLine & "packets:" & ПолучитьВремяПервогоКилаИзпакетов()
        If firstKillJson = firstKillPacketInt Then
            MsgBox(mes, MsgBoxStyle.Information)
        Else
            MsgBox(mes, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Public Function ПолучитьВремяПервогоКилаИзДжейсона() As Integer
        Return ПолучитьВремяПервогоКилаИзДжейсона_парсер2021()
    End Function


    ''' <summary>
    ''' Returns the smallest positive lifetime of vehicle "0" among players with at least one
    ''' killer. If no player qualifies, it returns 10000.
    ''' </summary>
    Public Function ПолучитьВремяПервогоКилаИзДжейсона_парсер2021() As Integer
        Dim min As Integer = 10000
        For Each ПользовательID In Mod_MyReplays.ThisReplay.Arena.Gamers.Keys
            If Mod_MyReplays.ThisReplay.Arena.Gamers(ПользовательID).Result.УбившиеЭтогоИгрока.Count > 0 Then
                Dim вреяЖизни As Integer = Mod_MyReplays.ThisReplay.Arena.Gamers(ПользовательID).Vehicles("0").Results.ПродолжительностьЖизниВБою
                If вреяЖизни > 0 And вреяЖизни < min Then min = вреяЖизни
            End If
        Next
        Return min
    End Function


    ''' <summary>
    ''' Finds the first 41-byte packet of type 8 whose Int32 at bytes 21..24 equals the fixed
    ''' marker. It subtracts StartBattleCorrector from that packet's time, loads the packet and
    ''' stops. It returns 0 when no packet qualifies.
    ''' </summary>
    Public Function ПолучитьВремяПервогоКилаИзпакетов() As Single
        Dim firstKill As Single = 0
        For i = 0 To MyPackets.Count - 1
            Dim CurrentPacket() As Byte = MyPackets(i)

            If CurrentPacket.Count = 41 Then
                Dim memStream As New MemoryStream(CurrentPacket)
                Dim binReader As New BinaryReader(memStream)
                Dim type As Integer = binReader.ReadInt32

                If type = 8 Then
                    ' ReadSingle continues right after the type, so the time comes from bytes
                    ' 4..7.
                    firstKill = binReader.ReadSingle
                    Dim inst() As Byte = {CurrentPacket(21), CurrentPacket(22), CurrentPacket(23), CurrentPacket(24)}
                    memStream = New MemoryStream(inst)
                    binReader = New BinaryReader(memStream)
                    Dim instr As Integer = binReader.ReadInt32

                    If instr = 671252499 Then
                        firstKill = firstKill - frm_DEV_PacketsAnalyzer.PacketsCollectionInfo.StartBattleCorrector
                        ЗагрузитьЗаданныйПакет(i)
                        binReader.Dispose()
                        Exit For
                    Else
                        ' A type-8 packet without the marker resets the time, so only a matching
                        ' packet's time can be returned.
                        firstKill = 0
                        binReader.Dispose()
                    End If

                End If
            End If
        Next

        Return firstKill
    End Function

    ''' <summary>
    ''' Keeps the form above other windows while the box is checked.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        TopMost = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' Checking this clears the type selection by setting the no-type value "----".
    ''' </summary>
    Private Sub CheckBox_OnlyBig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_OnlyBig.CheckedChanged
        If CheckBox_OnlyBig.Checked Then
            ComboBox_Type.Text = "----"
        End If
    End Sub
End Class

End Namespace
