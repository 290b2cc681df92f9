' Keeps one module-level grid of strings that callers reset, then fill and read back cell by cell
' by row and column.
Namespace source
Module Mod_БоеваяЭффективность

#Region "Глобальные переменные"


    Private боеваяЭффективность(,) As String


#End Region

#Region "Методы"

    Public Sub ОчиститьБоевуюЭффективность()
        ' Bounds are inclusive, giving 101 rows (0–100) by 8 columns (0–7); every cell becomes
        ' Nothing, and before the first call the grid itself is Nothing.
        ReDim боеваяЭффективность(100, 7)
    End Sub

    Public Sub ЗаписатьБоевуюЭффективность(ByVal строка As Integer, ByVal столбец As Integer, ByVal значение As String)
        боеваяЭффективность(строка, столбец) = значение
    End Sub

    Public Function УзнатьБоевуюЭффективность(ByVal строка As Integer, ByVal столбец As Integer) As String
        Return боеваяЭффективность(строка, столбец)
    End Function

#End Region

End Module
End Namespace
