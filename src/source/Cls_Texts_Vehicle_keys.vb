Namespace source
Partial Public Class Cls_Texts_Vehicle_keys
    ''' <summary>
    ''' Declared without bounds, so each array is Nothing until assigned.
    ''' </summary>
    Public указательВерсийКлиента() As String
    Public указательКодов() As String
    Public матрицаУказателей() As String

End Class
End Namespace
