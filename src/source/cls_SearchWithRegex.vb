Imports System.Text.RegularExpressions

Namespace source
Public Class Cls_SearchWithRegex
    ''' <summary>
    ''' Escapes the delimiters, puts the optional pattern between them and returns the first match
    ''' with every occurrence of the delimiter texts removed, or an empty string. For example, text
    ''' x&lt;v&gt;1&lt;/v&gt; with delimiters &lt;v&gt; and &lt;/v&gt; gives 1.
    ''' </summary>
    Function ПолучитьПервоеСовпадение(текст As String, началоМаски As String, конецМаски As String, Optional маскаРегекса As String = "(.*?)") As String
        Dim началоМаскиR As String = ЭкранироватьСтрокуДляРегекса(началоМаски)
        Dim конецМаскиR As String = ЭкранироватьСтрокуДляРегекса(конецМаски)
        ' Singleline makes . match newlines, so a match can span lines.
        Dim reg As New Regex(началоМаскиR & маскаРегекса & конецМаскиR, RegexOptions.Singleline)
        Dim m As MatchCollection = reg.Matches(текст)

        Dim Результат As String = ""
        If m.Count > 0 Then
            Результат = m(0).Value
            Результат = Replace(Результат, началоМаски, "")
            Результат = Replace(Результат, конецМаски, "")
        End If

        Return Результат
    End Function

    ''' <summary>
    ''' Returns the first non-empty result from the strings in list order; if none matches, it
    ''' returns the empty result of the last call, or an empty string for an empty list.
    ''' </summary>
    Function ПолучитьПервоеСовпадениеИзСпискаСтрок(строки As ArrayList, началоМаски As String, конецМаски As String, Optional маскаРегекса As String = "(.*?)") As String
        Dim Результат As String = ""

        For Each s In строки
            Результат = ПолучитьПервоеСовпадение(s, началоМаски, конецМаски, маскаРегекса)

            If Результат.Count > 0 Then
                Return Результат
            End If
        Next

        Return Результат
    End Function


    ''' <summary>
    ''' Unlike the first-match method, the returned values keep their delimiters.
    ''' </summary>
    Function ПолучитьВсеСовпадения(текст As String, началоМаски As String, конецМаски As String, Optional маскаРегекса As String = "(.*?)") As ArrayList
        Dim началоМаскиR As String = ЭкранироватьСтрокуДляРегекса(началоМаски)
        Dim конецМаскиR As String = ЭкранироватьСтрокуДляРегекса(конецМаски)
        Dim reg As New Regex(началоМаскиR & маскаРегекса & конецМаскиR, RegexOptions.Singleline)
        Dim m As MatchCollection = reg.Matches(текст)

        Dim Результат As New ArrayList
        For Each s In m
            Результат.Add(s.value.ToString)
        Next

        Return Результат
    End Function

    ''' <summary>
    ''' Only these six characters are escaped. Backslash comes first so the backslashes added for
    ''' the others are not doubled; for example (a) becomes \(a\). Characters such as . or * still
    ''' act as regex syntax.
    ''' </summary>
    Function ЭкранироватьСтрокуДляРегекса(str As String) As String
        Dim esc() As String = {"\", "(", ")", "[", "]", "?"}
        For Each e In esc
            str = Replace(str, e, "\" & e)
        Next

        Return str
    End Function
End Class
End Namespace
