Namespace source
''' <summary>
''' The binary part of a replay, the tail after the JSON blocks: two Int32 values, then the packet
''' stream, zlib-compressed and Blowfish-encrypted. Each packet is the length of its payload
''' (Int32), its type (Int32), its time (Single) and the payload; Packets keeps each one without the
''' length. A position packet (type 10) holds the vehicle's battleId at +8 and its X, Z (height) and
''' Y at +16, +20 and +24; a chat packet (type 35) holds the length of its text at +8 and the text
''' (HTML, UTF-8) from +12.
''' </summary>
Public Module Mod_BinaryPart

    ''' <summary>The format's Blowfish key.</summary>
    Private ReadOnly КлючBlowfish() As Byte = {&HDE, &H72, &HBE, &HA0, &HDE, &H4, &HBE, &HB1, &HDE, &HFE, &HBE, &HEF, &HDE, &HAD, &HBE, &HEF}
    Private Const ТипПакетаПозиции As Integer = 10
    Private Const ТипПакетаЧата As Integer = 35

    ''' <summary>
    ''' Decodes ThisReplay.BinaryPart into its packets, routes and chat, draws the route layers of the
    ''' main window and the chronicle, and then sets IsProcessed, which those windows wait for. A tail
    ''' that does not decode keeps the packets read before the fault and leaves the layers blank.
    ''' </summary>
    Public Sub ПрочестьДвоичнуюЧасть()
        With ThisReplay.BinaryPart
            Try
                If Not .NotExist Then
                    Dim сжатые() As Byte = Расшифровать(.SourceDataBlock.Skip(8).ToArray())
                    .IsDecrypted = True
                    .UnzippedDataBlock = Распаковать(сжатые)
                    РазделитьНаПакеты(.UnzippedDataBlock)
                    If .ChatMessages.Count > 0 Then .ChatContent = "<html><body>" & String.Join("<br>", .ChatMessages) & "</body></html>"
                End If

                Dim маршруты As New Cls_Draw_Routes
                ThisReplay.Arena.MapPrefs.СлойМаршрутовДляГлавнойФормы = маршруты.ПолучитьМаршрутыДляГлавнойФормы()
                ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя = маршруты.ПолучитьМаршрутыДляХроники()
            Catch ex As Exception
                ' What was read stays, and the windows still get IsProcessed below.
            End Try
            .IsProcessed = True
        End With
    End Sub

    ''' <summary>Blowfish in ECB mode; each decrypted block is XORed with the output block before it.</summary>
    Private Function Расшифровать(данные() As Byte) As Byte()
        Dim blowfish As New Org.BouncyCastle.Crypto.Engines.BlowfishEngine()
        blowfish.Init(False, New Org.BouncyCastle.Crypto.Parameters.KeyParameter(КлючBlowfish))
        Dim результат((данные.Length \ 8) * 8 - 1) As Byte
        For i = 0 To результат.Length - 8 Step 8
            blowfish.ProcessBlock(данные, i, результат, i)
            If i > 0 Then
                For j = i To i + 7
                    результат(j) = результат(j) Xor результат(j - 8)
                Next
            End If
        Next
        Return результат
    End Function

    ''' <summary>zlib: a 2-byte header, then the deflate stream.</summary>
    Private Function Распаковать(данные() As Byte) As Byte()
        Using вход As New IO.MemoryStream(данные, 2, данные.Length - 2),
              поток As New IO.Compression.DeflateStream(вход, IO.Compression.CompressionMode.Decompress),
              выход As New IO.MemoryStream
            поток.CopyTo(выход)
            Return выход.ToArray()
        End Using
    End Function

    ''' <summary>Fills Packets, MovingCoordinates ("X|Y" per battleId) and ChatMessages; a cut-off last packet ends the stream.</summary>
    Private Sub РазделитьНаПакеты(поток() As Byte)
        Dim позиция As Integer = 0
        While позиция + 12 <= поток.Length
            Dim длина As Integer = BitConverter.ToInt32(поток, позиция)
            If длина < 0 OrElse позиция + 12 + длина > поток.Length Then Exit While
            Dim пакет(длина + 7) As Byte
            Array.Copy(поток, позиция + 4, пакет, 0, пакет.Length)
            позиция += 12 + длина
            ThisReplay.BinaryPart.Packets.Add(пакет)

            Dim тип As Integer = BitConverter.ToInt32(пакет, 0)
            If тип = ТипПакетаПозиции AndAlso пакет.Length >= 28 Then
                Dim battleId As String = CStr(BitConverter.ToInt32(пакет, 8))
                If Not ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(battleId) Then ThisReplay.BinaryPart.MovingCoordinates.Add(battleId, New List(Of String))
                ThisReplay.BinaryPart.MovingCoordinates(battleId).Add(CInt(BitConverter.ToSingle(пакет, 16)) & "|" & CInt(BitConverter.ToSingle(пакет, 24)))
            ElseIf тип = ТипПакетаЧата AndAlso пакет.Length >= 12 Then
                ThisReplay.BinaryPart.ChatMessages.Add(Text.Encoding.UTF8.GetString(пакет, 12, BitConverter.ToInt32(пакет, 8)))
            End If
        End While
    End Sub

End Module
End Namespace
