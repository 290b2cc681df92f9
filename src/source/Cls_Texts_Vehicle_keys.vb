Namespace source
Partial Public Class Cls_Texts_Vehicle_keys
    ''' <summary>
    ''' Sub New (Cls_Texts_Vehicle_keys.Указатели.vb) fills these arrays.
    ''' </summary>
    Public указательВерсийКлиента() As String
    Public указательКодов() As String
    Public матрицаУказателей() As String

End Class
End Namespace
