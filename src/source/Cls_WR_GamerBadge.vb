' Holds a badge collection: string tags plus BadgePreferences looked up by key, where one
' pipe-delimited description string fills a badge's name, description and background colour.
Namespace source
Public Class Cls_WR_GamerBadge
    Property Tags As New Dictionary(Of String, String)
    Property Prefs As New Dictionary(Of String, BadgePreferences)


End Class
Public Class BadgePreferences


    Private _СтрокаОписания As String = ""
    Property Installed As Boolean = False
    Property Код As String = ""
    Property Название As String = ""
    Property Описание As String = ""
    Property БольшаяКартинка As String = ""
    Property Иконка As String = ""
    Property ЦветФона As String = ""

    Property СтрокаОписания As String
        Get
            Return _СтрокаОписания
        End Get
        Set(value As String)
            _СтрокаОписания = value
            ' Splitting "Name|Text|Colour" fills Название, Описание and ЦветФона in that order.
            ' Segments after the third are ignored, and fields with no matching segment keep their
            ' earlier values.
            Dim СписокСтрокОписания() As String = Split(value, "|")
            If СписокСтрокОписания.Count > 0 Then
                Название = СписокСтрокОписания(0)
            End If
            If СписокСтрокОписания.Count > 1 Then
                Описание = СписокСтрокОписания(1)
            End If
            If СписокСтрокОписания.Count > 2 Then
                ЦветФона = СписокСтрокОписания(2)
            End If
        End Set
    End Property

End Class
End Namespace
