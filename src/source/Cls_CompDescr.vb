Namespace source
''' <summary>
''' Vehicle code ("nation-tag", as in "ussr-T-34") to its typeCompDescr, for replays that carry no
''' results block. An unknown code gives "".
''' </summary>
Public Class Cls_CompDescr

    Private Shared ReadOnly кодыМашин() As String = {
        "ussr-R04_T-34",
        "germany-G04_PzVI_Tiger_I",
        "usa-A05_M4_Sherman",
        "uk-GB21_Cromwell",
        "france-F17_AMX_13_90",
        "ussr-R07_T-34-85"
    }
    Private Shared ReadOnly typeCompDescr() As String = {
        "1025",
        "1297",
        "1313",
        "5457",
        "4417",
        "1793"
    }

    Public Function Получить_typeCompDescr_по_коду_vehicleType(ByVal vehicleType As String) As String
        Dim указатель As Integer = Array.IndexOf(кодыМашин, vehicleType)
        If указатель = -1 Then Return ""
        Return typeCompDescr(указатель)
    End Function

End Class
End Namespace
