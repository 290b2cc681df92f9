Namespace source
Friend Module ГлобальныеПеременныеАвтоОбновления
    ''' <summary>
    ''' Нужно для принудительного закрытия окна, из-за pressOK
    ''' </summary>
    Friend forcedClose As Boolean
    ''' <summary>
    ''' Starts as True, so a check counts as running from startup.
    ''' </summary>
    Friend идетПроверкаОбновлений As Boolean = True
End Module
End Namespace
