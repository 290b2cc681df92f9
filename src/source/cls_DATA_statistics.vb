Namespace source
''' <summary>
''' Expected values for WN8 (row 0 holds the column names) and the vehicle tables for EFF, whose
''' column 1 is the tier. The tables are built once and only read, so any thread may use them.
''' </summary>
Public Class cls_DATA_statistics

    ''' <summary>
    ''' Index 0 holds a single-space entry so that each id's index equals its row in infoForWn8,
    ''' whose row 0 is the header row. For example, "1025" sits at index 1 and its values are in row
    ''' 1.
    ''' </summary>
    Private Shared ReadOnly idForWn8() As String = {" ", "1025", "1297", "1313", "5457", "4417", "1793"}
    ''' <summary>
    ''' Every value is a string, so callers must parse the numbers. Columns follow the header:
    ''' IDNum, expDef, expFrag, expSpot, expDamage, expWinRate.
    ''' </summary>
    Private Shared ReadOnly infoForWn8(,) As String = {
        {"IDNum", "expDef", "expFrag", "expSpot", "expDamage", "expWinRate"},
        {"1025", "0.92", "0.97", "1.24", "656", "53.2"},
        {"1297", "0.70", "0.96", "1.02", "1217", "51.5"},
        {"1313", "0.88", "0.98", "1.21", "642", "52.6"},
        {"5457", "0.71", "1.00", "1.56", "860", "52.3"},
        {"4417", "0.39", "0.72", "2.52", "1133", "50.8"},
        {"1793", "0.88", "1.02", "1.26", "918", "52.0"}
    }

    ''' <summary>
    ''' This array has no header slot, so the index equals the row in infoForEff directly. For
    ''' example, "1025" is at index 0, matching row 0.
    ''' </summary>
    Private Shared ReadOnly idForEff() As String = {"1025", "1297", "1313", "5457", "4417", "1793"}
    ''' <summary>
    ''' Columns are id, tier, then three name strings. For example, row 4 gives tier "8" for id
    ''' "4417".
    ''' </summary>
    Private Shared ReadOnly infoForEff(,) As String = {
        {"1025", "5", "R04_T-34", "T-34", "T-34"},
        {"1297", "7", "G04_PzVI_Tiger_I", "Tiger I", "Tiger I"},
        {"1313", "5", "A05_M4_Sherman", "M4 Sherman", "M4"},
        {"5457", "6", "GB21_Cromwell", "Cromwell", "Cromwell"},
        {"4417", "8", "F17_AMX_13_90", "AMX 13 90", "AMX 13 90"},
        {"1793", "6", "R07_T-34-85", "Т-34-85", "Т-34-85"}
    }

    ''' <summary>
    ''' At present its entries are the same as idForEff, in the same order, so both lookups give the
    ''' same index for an id.
    ''' </summary>
    Private Shared ReadOnly idForEff_2021() As String = {"1025", "1297", "1313", "5457", "4417", "1793"}
    Private Shared ReadOnly infoForEff_2021(,) As String = {
        {"1025", "5", "R04_T-34", "T-34", "T-34"},
        {"1297", "7", "G04_PzVI_Tiger_I", "Tiger I", "Tiger I"},
        {"1313", "5", "A05_M4_Sherman", "M4 Sherman", "M4"},
        {"5457", "6", "GB21_Cromwell", "Cromwell", "Cromwell"},
        {"4417", "8", "F17_AMX_13_90", "AMX 13 90", "AMX 13 90"},
        {"1793", "6", "R07_T-34-85", "Т-34-85", "Т-34-85"}
    }

    ''' <summary>
    ''' An unknown id returns -1, and passing -1 as the row to ПолучитьЗначениеWN8 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Function ПолучитьИндексWN8(id As String) As Integer
        Return Array.IndexOf(idForWn8, id)
    End Function
    ''' <summary>
    ''' For example, ПолучитьЗначениеWN8(1, 4) returns "656", the expDamage of "1025".
    ''' </summary>
    Public Function ПолучитьЗначениеWN8(строка As Integer, столбец As Integer) As String
        Return infoForWn8(строка, столбец)
    End Function
    ''' <summary>
    ''' The count includes the IDNum column, so it is 6 here.
    ''' </summary>
    Public Function КолвоСтолбцов_infoForWn8() As Integer
        Return infoForWn8.GetLength(1)
    End Function

    Public Function ПолучитьИндексEFF(id As String) As Integer
        Return Array.IndexOf(idForEff, id)
    End Function
    ''' <summary>
    ''' ПолучитьЗначениеEFF(0, 1) returns "5", the tier of "1025".
    ''' </summary>
    Public Function ПолучитьЗначениеEFF(строка As Integer, столбец As Integer) As String
        Return infoForEff(строка, столбец)
    End Function

    Public Function ПолучитьИндексEFF_2021(id As String) As Integer
        Return Array.IndexOf(idForEff_2021, id)
    End Function
    ''' <summary>
    ''' Rows and columns are laid out as in infoForEff.
    ''' </summary>
    Public Function ПолучитьЗначениеEFF_2021(строка As Integer, столбец As Integer) As String
        Return infoForEff_2021(строка, столбец)
    End Function

End Class
End Namespace
