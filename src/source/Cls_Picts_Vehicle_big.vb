Namespace source
Partial Public Class Cls_Picts_Vehicle_big
    ''' <summary>
    ''' Declared without bounds, so each array stays Nothing until assigned.
    ''' </summary>
    Public указательКодов() As String
    Public указательВерсийКлиента() As String
    Public матрицаУказателей() As String
End Class
End Namespace
