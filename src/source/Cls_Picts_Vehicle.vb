Namespace source
Partial Public Class Cls_Picts_Vehicle
    ''' <summary>
    ''' All three arrays start as Nothing until assigned; check before indexing.
    ''' </summary>
    Public указательВерсийКлиента As String()
    Public указательКодов As String()
    Public матрицаУказателей As String()

End Class

End Namespace
