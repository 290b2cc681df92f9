Namespace source
Public Class cls_ОбщиеМетоды

    ''' <summary>
    ''' Число в секундах, преобразовать в "минуты:секунды"
    ''' </summary>
    ''' <param name="число">входное число (в секундах)</param>
    Public Function ЧислоВМинутыСекунды(число As Integer) As String

        ' ввиду ограничений: если на входе дали 90,
        'то получается 1 минута, но с "0:1" а не с "1:30" секунд,
        'тк функцией "Mod" не смогу,
        'то буду через "вычитание"

        Dim текМинуты As Integer = число \ 60
        ' For 65 this gives 1 minute and 5 seconds, shown as "1:05" after the padding below.
        Dim секунды As Integer = число - (текМинуты * 60)

        Dim секи As String = ""
        If секунды < 10 Then секи = "0"

        Return текМинуты & ":" & секи & секунды

    End Function


    Public Function РазрядитьЧислоПробелами(число As Integer) As String
        Dim минус As String = ""
        ' Integer.MinValue cannot be negated and throws OverflowException here.
        If число < 0 Then
            минус = "- "
            число = число * -1
        End If

        Dim ЧислоСтрока As String = число
        Dim НовСтрока As String = ""

        Dim длина As Integer = ЧислоСтрока.Count - 1
        Dim ВойдетВРазряд As Integer = 0
        For i = 0 To длина

            ВойдетВРазряд = ВойдетВРазряд + 1
            НовСтрока = ЧислоСтрока(длина - i) & НовСтрока

            ' The i < длина check keeps a space off the front when the digit count is a multiple
            ' of three: 123456 gives "123 456".
            If ВойдетВРазряд = 3 And i < длина Then
                НовСтрока = " " + НовСтрока
                ВойдетВРазряд = 0
            End If
        Next

        Return минус & НовСтрока

    End Function

End Class
End Namespace
