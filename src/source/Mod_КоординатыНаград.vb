' Maps integer coordinates to award strings in a 1009-slot table, filled by ranges and read one
' coordinate at a time.
Namespace source
Module Mod_КоординатыНаград

#Region "Общие свойства"

    Public Property координатыСлева As New ArrayList

    Public Property координатыСправа As New ArrayList

#End Region

#Region "Глобальные переменные"


    Private координатыНаград(1008) As String

#End Region

#Region "Методы"

    Public Sub ОчиститьКоординатыНаград()
        ReDim координатыНаград(1008)
    End Sub

    Public Sub ЗаписатьКоординатыНаграды(ByVal левыйКрай As Integer, ByVal правыйКрай As Integer, ByVal награда As String)
        ' Both ends are inclusive, so 10 To 12 fills slots 10, 11 and 12; if the left end exceeds
        ' the right, nothing is written, and overlapping ranges keep the later award.
        For i As Integer = левыйКрай To правыйКрай
            координатыНаград(i) = награда
        Next
    End Sub

    Public Function УзнатьНаградуПоКоординате(ByVal координата As Integer) As String
        ' A negative coordinate returns an empty string instead of throwing, but values above 1008
        ' still throw.
        If координата > -1 Then
            Return координатыНаград(координата)
        Else
            Return ""
        End If
    End Function

#End Region

End Module
End Namespace
