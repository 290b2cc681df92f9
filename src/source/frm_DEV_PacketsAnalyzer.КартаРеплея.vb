' Shared helpers of the ThisReplayMap structure work with two replay map bitmaps, a back map and a
' front map held in shared fields, along with flags for whether each is done and shown.
' ПриспособитьПикчу scales a picture to pictW×pictH and draws green tick marks along its top and
' bottom edges. The other members report the flags, hand out a copy of the front map and write the
' maps as PNG files into the application's startup folder.
Namespace source
Partial Public Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

    Partial Structure ThisReplayMap


        ''' <summary>
        ''' Returns a new bitmap that the caller owns and leaves the source untouched. Minor ticks
        ''' fall every 10 pixels from x=6 to 646 (65 ticks) at y 3–5 and 1005–1007. Major ticks fall
        ''' every 40 pixels (6, 46 … 646, 17 ticks), are three pixels wide and one pixel taller.
        ''' </summary>
        Private Shared Function ПриспособитьПикчу(ByVal пикча As Bitmap) As Bitmap
            Dim новаяПикча = New Bitmap(pictW, pictH)
            Using gfx = Graphics.FromImage(новаяПикча)

                gfx.DrawImage(пикча, 0, 0, pictW, pictH)

                Using тикПеро = New Pen(Color.FromArgb(76, 255, 0))
                For x = 6 To 649 Step 10
                    gfx.DrawLine(тикПеро, x, 3, x, 5)
                    gfx.DrawLine(тикПеро, x, 1005, x, 1007)
                Next

                For x = 6 To 649 Step 40
                    gfx.DrawLine(тикПеро, x, 2, x, 5)
                    gfx.DrawLine(тикПеро, x + 1, 2, x + 1, 5)
                    gfx.DrawLine(тикПеро, x - 1, 2, x - 1, 5)

                    gfx.DrawLine(тикПеро, x, 1005, x, 1008)
                    gfx.DrawLine(тикПеро, x + 1, 1005, x + 1, 1008)
                    gfx.DrawLine(тикПеро, x - 1, 1005, x - 1, 1008)
                Next
                End Using
            End Using

            Return новаяПикча
        End Function

        ''' <summary>
        ''' Marks the front map as shown and returns a copy, so the caller can change or dispose it
        ''' without touching the shared FrontMap.
        ''' </summary>
        Public Shared Function GetFrontMap() As Bitmap
            FrontMapShowed = True
            Return New Bitmap(FrontMap)
        End Function

        Public Shared Function BackMapIsDone() As Boolean
            Return BackMapDone
        End Function
        Public Shared Function FrontMapIsDone() As Boolean
            Return FrontMapDone
        End Function

        Public Shared Function BackMapIsShowed() As Boolean
            Return BackMapShowed
        End Function
        Public Shared Function FrontMapIsShowed() As Boolean
            Return FrontMapShowed
        End Function

        ''' <summary>
        ''' Draws a copy of FrontMap, scaled to pictW×pictH, over a copy of BackMap. It saves the
        ''' result as "3 CombineMap.png" and then opens the startup folder through the shell.
        ''' </summary>
        Public Shared Sub SaveCombineMapToHdd()
            Dim newMap = New Bitmap(BackMap)
            Using gfx = Graphics.FromImage(newMap)

                Using frontMap_CP1 = New Bitmap(FrontMap)
                    gfx.DrawImage(frontMap_CP1, 0, 0, pictW, pictH)
                End Using


            End Using

            Dim path = IO.Path.Combine(Application.StartupPath, "3 CombineMap.png")
            newMap.Save(path, Imaging.ImageFormat.Png)
            newMap.Dispose()

            Process.Start(Application.StartupPath)
        End Sub

        ''' <summary>
        ''' The numeric prefixes make the back, front and combined files sort in that order in the
        ''' folder.
        ''' </summary>
        Public Shared Sub SaveBackMapToHdd()
            Dim path = IO.Path.Combine(Application.StartupPath, "1 BackMap.png")
            BackMap.Save(path, Imaging.ImageFormat.Png)
        End Sub
        Public Shared Sub SaveFrontMapToHdd()
            Dim path = IO.Path.Combine(Application.StartupPath, "2 FrontMap.png")
            FrontMap.Save(path, Imaging.ImageFormat.Png)
        End Sub

    End Structure


End Class
End Namespace
