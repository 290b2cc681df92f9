Namespace source
''' <summary>
''' Vehicle code ("nation-tag", as in "ussr-T-34") to its typeCompDescr, for replays that carry no
''' results block. An unknown code gives "".
''' </summary>
Public Class Cls_CompDescr

    Private Shared ReadOnly кодыМашин() As String = {}
    Private Shared ReadOnly typeCompDescr() As String = {}

    Public Function Получить_typeCompDescr_по_коду_vehicleType(ByVal vehicleType As String) As String
        Dim указатель As Integer = Array.IndexOf(кодыМашин, vehicleType)
        If указатель = -1 Then Return ""
        Return typeCompDescr(указатель)
    End Function

End Class
End Namespace
