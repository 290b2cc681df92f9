' Maps a game client version string to a preferences XML code using two parallel arrays, where the
' code sits at the same position as its version. A caller first looks up the position with
' ПолучитьИндексПоВерсииКлиента and then passes that position to ПолучитьКодПоИндексу. Both arrays
' hold 80 entries and must stay the same length and in step: adding a version means adding its
' code at the same position in the second array.
Namespace source
Public Class cls_DATA_pref_xml
    ' класс хранит информацию о версии preferences xml

    Private версииКлиента() As String = New String() {"0.7.1.1",
                                                      "0.7.2", "0.7.3", "0.7.4", "0.7.5",
                                                      "0.8.0", "0.8.1", "0.8.2", "0.8.3",
                                                      "0.8.4", "0.8.5", "0.8.6", "0.8.7",
                                                      "0.8.8", "0.8.9", "0.8.10", "0.8.11",
                                                      "0.9.0", "0.9.1", "0.9.2", "0.9.3",
                                                      "0.9.4", "0.9.5", "0.9.6", "0.9.7",
                                                      "0.9.8", "0.9.8.1", "0.9.9", "0.9.10",
                                                      "0.9.12", "0.9.13", "0.9.14", "0.9.14.1",
                                                      "0.9.15", "0.9.15.0.1",
                                                      "0.9.15.1", "0.9.15.1.1",
                                                      "0.9.15.2",
                                                      "0.9.16", "0.9.17",
                                                      "0.9.17.0.1", "0.9.17.0.2", "0.9.17.0.3", "0.9.17.1",
                                                      "0.9.18", "0.9.19",
                                                      "0.9.19.0.1", "0.9.19.0.2", "0.9.19.1", "0.9.19.1.1",
                                                      "0.9.19.1.2", "0.9.20", "0.9.20.1.1", "0.9.20.1.2",
                                                      "0.9.20.1.3", "0.9.20.1.4", "0.9.20.1", "0.9.21", "0.9.21.0.1", "0.9.21.0.2",
                                                      "0.9.21.0.3", "0.9.22", "0.9.22.0.1",
                                                      "1.0.0", "1.0.0.1", "1.0.0.2", "1.0.0.3", "1.0.1", "1.0.1.1",
                                                      "1.0.2", "1.0.2.1", "1.0.2.2", "1.0.2.3", "1.0.2.4",
                                                      "1.1.0", "1.1.0.1",
                                                      "1.2.0", "1.2.0.1", "1.2.0.2",
                                                      "1.3.0"}

    Private кодыPreferencesXml() As String = New String() {"4", "4", "4", "4", "4",
                                                           "5", "5", "5", "5",
                                                           "5", "6", "6", "6",
                                                           "7", "7", "8", "8",
                                                           "8", "11", "11", "11",
                                                           "12", "12", "12", "12",
                                                           "13", "13", "13", "13",
                                                           "17", "18", "21", "21",
                                                           "23", "23",
                                                           "24", "24",
                                                           "24",
                                                           "26", "27",
                                                           "27", "27", "27", "27",
                                                           "28", "31",
                                                           "31", "31", "32", "32",
                                                           "32", "32", "33", "33",
                                                           "33", "33", "33", "33",
                                                           "33", "33", "33", "33", "33", "34", "34", "34",
                                                           "34", "34", "34",
                                                           "34", "34", "35", "35",
                                                           "35", "37",
                                                           "37", "37", "37", "37",
                                                           "38"}

    ''' <summary>
    ''' Returns the zero-based position of an exact, case-sensitive match in версииКлиента. A
    ''' version that is not listed, such as "0.9.11", returns -1.
    ''' </summary>
    Public Function ПолучитьИндексПоВерсииКлиента(версияКлиента As String) As Integer

        Return Array.IndexOf(версииКлиента, версияКлиента)

    End Function


    ''' <summary>
    ''' Expects a position from ПолучитьИндексПоВерсииКлиента. Passing its -1 "not found" result
    ''' straight through throws IndexOutOfRangeException, so callers must check for -1 first.
    ''' </summary>
    Public Function ПолучитьКодПоИндексу(индекс As Integer) As Integer
        ' The string element is converted implicitly to Integer, so "38" becomes 38.
        Return кодыPreferencesXml(индекс)
    End Function

End Class
End Namespace
