Namespace source
Public Class Cls_WR_ClientVersion
    Public Property FromExe As String
        Get
            Return _FromExe
        End Get
        Set(value As String)
            _FromExe = value
            _FromExe = Replace(_FromExe, ",", ".")
            _FromExe = Replace(_FromExe, " ", "")
        End Set
    End Property
    Private _FromExe As String = ""
    Property FromXml As String = ""
    Property FromBinaryCleaned As String = ""
    Public Property FromBinary As String
        Get
            Return _FromBinary
        End Get
        Set(bin As String)
            _FromBinary = bin
            'отстрагиваем номера на случай, если вдруг
            Dim p As Integer = -1
            For Each ch In bin
                p += 1
                If Char.IsDigit(ch) Then Exit For
            Next
            If p > 0 Then bin = Mid(bin, p + 1)

            'отстрагиваем #ru или #eu, если вдруг есть
            Dim m = Split(bin, "#")
            bin = m(0)
            ' Only one "#" suffix survives, as "0.9.1#ru" -> "0.9.1 #ru"; with two or more "#"
            ' everything after the first is dropped.
            If m.Count = 2 Then bin &= " #" & m(1)

            'небольшие корректировки на особые случаи
            Select Case bin
                Case "0.8.110"
                    bin = "0.8.11"
            End Select

            ' FromBinary keeps the raw string; only FromBinaryCleaned gets the trimmed one.
            FromBinaryCleaned = bin
        End Set
    End Property
    Private _FromBinary As String = ""
    Public Property LongDigits As Long = 0 'число из 1,0,0,kkkkk    
    Public Property ForPlay As String = "" 'мажорно-минорная версия для скачивания реплеев (само скачивание может быть доступно или невозможно для некоторых версий)
    Public Property ForTankIcon As String = "" 'мажорно-минорная версия для скачивания иконок танков
    Public Property ForTankIconBig As String = "" 'мажорно-минорная версия для скачивания иконок больших танков
    Public Property ForTankDescr As String = "" 'мажорно-минорная версия для скачивания описания для танков
    Public Property ForMapMini As String = "" 'мажорно-минорная версия для скачивания минииконок карт в статистику
    Public Property ForAchievementBig As String = "" 'мажорно-минорная версия для скачивания больших иконок ачивок
    Public Property ForMapStats As Long = 0 'мажорно-минорная версия для статистики карт (цифровая)

    Public Property Basic As String
        Get
            Return _Basic
        End Get
        Set(value As String)
            '0.8.110.364,  --> 0.8.11
            _Basic = value
            ' Rebuilt on every set from digits and dots, starting at the first digit and stopping
            ' at the first other character, e.g. "v 0.9.15 #ru" gives "0.9.15".
            BasicNoBuild = ""
            For Each ch In _Basic
                If Char.IsDigit(ch) Then
                    BasicNoBuild &= ch
                ElseIf ch = "." Then
                    If BasicNoBuild.Count > 0 Then BasicNoBuild &= ch
                Else
                    If BasicNoBuild.Count > 0 Then Exit Property
                End If
            Next
        End Set
    End Property
    Private _Basic As String = "" 'основная версия без сборки ="0.8.11"
    Public Property BasicNoBuild As String = "" 'основная версия = "0.8, точки в последнем важны
    Public Property TwoDots As String
        Get
            Return _TwoDots
        End Get
        Set(value As String)
            _TwoDots = ""
            Dim DotCount As Integer = 0
            For n As Integer = 0 To value.Count - 1 'добираем символы до второй точки
                Dim cell As String = value(n)
                If cell = "." Then DotCount += 1
                If DotCount > 2 Then Exit Property
                _TwoDots &= cell
            Next
        End Set
    End Property
    Private _TwoDots As String = "" 'двуступенчатая мажорная версия
End Class
End Namespace
