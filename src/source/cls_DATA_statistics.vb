Namespace source
''' <summary>
''' Expected values for WN8 (row 0 holds the column names) and the vehicle tables for EFF, whose
''' column 1 is the tier. The tables are built once and only read, so any thread may use them.
''' </summary>
Public Class cls_DATA_statistics

    Private Shared ReadOnly idForWn8() As String = {" "}
    Private Shared ReadOnly infoForWn8(,) As String = {
        {"IDNum", "expDef", "expFrag", "expSpot", "expDamage", "expWinRate"}
    }

    Private Shared ReadOnly idForEff() As String = {}
    Private Shared ReadOnly infoForEff(,) As String = New String(-1, 4) {}

    Private Shared ReadOnly idForEff_2021() As String = {}
    Private Shared ReadOnly infoForEff_2021(,) As String = New String(-1, 4) {}

    Public Function ПолучитьИндексWN8(id As String) As Integer
        Return Array.IndexOf(idForWn8, id)
    End Function
    Public Function ПолучитьЗначениеWN8(строка As Integer, столбец As Integer) As String
        Return infoForWn8(строка, столбец)
    End Function
    Public Function КолвоСтолбцов_infoForWn8() As Integer
        Return infoForWn8.GetLength(1)
    End Function

    Public Function ПолучитьИндексEFF(id As String) As Integer
        Return Array.IndexOf(idForEff, id)
    End Function
    Public Function ПолучитьЗначениеEFF(строка As Integer, столбец As Integer) As String
        Return infoForEff(строка, столбец)
    End Function

    Public Function ПолучитьИндексEFF_2021(id As String) As Integer
        Return Array.IndexOf(idForEff_2021, id)
    End Function
    Public Function ПолучитьЗначениеEFF_2021(строка As Integer, столбец As Integer) As String
        Return infoForEff_2021(строка, столбец)
    End Function

End Class
End Namespace
