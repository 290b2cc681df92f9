' Holds a fixed list of eleven lowercase nation names and hands it out through
' ПолучитьВсеСтраныИгры.
Namespace source
Public Class cls_DEV_методы

    Private всеСтраныИгры() As String = {"china",
                                         "czech",
                                         "france",
                                         "germany",
                                         "italy",
                                         "japan",
                                         "poland",
                                         "sweden",
                                         "uk",
                                         "usa",
                                         "ussr"}

    Public Function ПолучитьВсеСтраныИгры() As String()
        ' Returns the field array itself, so a caller that changes an element changes what later
        ' calls return.
        Return всеСтраныИгры
    End Function

End Class
End Namespace
