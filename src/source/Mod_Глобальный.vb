' Holds process-wide state in a module: startup and playback flags, user preferences, development
' switches, mode names, folder paths, and the threshold tables and colours used to grade ratings.
' The four Set*color functions parse a rating string, test its band bounds from highest to lowest
' and return the colour of the first band it exceeds. УстановитьТипыЗначений fills a list of WN8
' column headers from cls_DATA_statistics, and ПолучитьИндекс_wn8_заголовка_ПоТипу searches that
' list, so the first must run before the second. The two blogger-image helpers load an image by
' number and fall back to a blank bitmap.
Option Explicit On
Imports System.Drawing

Namespace source
Module Mod_Глобальный

#Region "Вспомогательные переменные"
    Friend Property loadingComplete As Boolean = False
    Friend Property playOpenedFileAndClose As Boolean = False
    Friend Property playOpenedFile As Boolean = False
#End Region

#Region "Настройки"
    Friend Property pref_ярлыкНаСтоле As Boolean = False
    Friend Property pref_открыватьРеплей_WotTelridex As Boolean = False
    Friend Property pref_воспроизвестиПриОткрытии As Boolean = False
    Friend Property pref_показыватьЧистыеСереброИОпыт As Boolean = False
    Friend Property pref_помнитьПереключениеНаВзвод As Boolean = False
    Friend Property pref_защититьБоевойФайлНастроек As Boolean = False
    Friend Property pref_использоватьСтандартныеШаблоны As Boolean = False
    Friend Property pref_помнитьНастройкиСтарыхКлиентов As Boolean = False
    Friend Property pref_принудительноВоспроизводить32х As Boolean = False
#End Region

#Region "dev"
    Friend Property dev_сброситьНаДискРезультатыПарсинга As Boolean = False
    Friend dev_режимСовместимостиВерсийВключен As Boolean = True
    Friend dev_использоватьЛокальныеКартинки As Boolean = False
    Friend dev_актуальнаяВерсияБД_дляСканированияРеплеев As Integer = 8

    Friend dev_предлагатьСкриншотированиеМиникарты As Boolean = False

    Friend dev_использоватьВстроенныеШрифты As Boolean = True

#End Region

#Region "Текущий парсинг"
    Friend Property текущийФайлПарсера As String = False
    Friend Property текущийФайлРеплеяНулевойДлины As Boolean = False




#End Region

#Region "Мои режимы"
    Friend Const режим_просмотрИнфо As String = "просмотрИнфо"
    Friend Const режим_переименованиеРеплея As String = "переименованиеРеплея"
    Friend Const режим_сканированиеВбазу As String = "сканированиеВбазу"
    Friend Const режим_сканирование_typeCompDescr As String = "сканирование_typeCompDescr"
    Friend Const режим_отбор_уникальных As String = "отборУникальных"
#End Region

#Region "папки"

    Friend Property папка_typeCompDescr As String = "C:\_WoT\typeCompDescr\"
    Friend Property папка_dossierPopUps As String = "C:\_WoT\dossierPopUps\"

#End Region

#Region "Идентификация потоков"
    Friend myAppID As String = "64793df52e50b480e66b68a538147ce6"
    Friend myAppStartID As String = "c579f25c7402539d3bb597c9e37e6f97"
#End Region

#Region "ФОРМЫ"
    Friend Property форма_frm_DEV_MiniMapScreenshoter_наЭкране As Boolean = False
    Friend Property форма_MiniMapResearch_наЭкране As Boolean = False
    Friend Property форма_СборщикPreferencesXml_открыта As Boolean = False


#End Region

#Region "wn8 цвета"
    ''' <summary>
    ''' Each constant is the exclusive lower bound of its band, because SetWN8color needs the rating
    ''' to be strictly greater. A rating of exactly 1596 is therefore normal, not good. The very-bad
    ''' bound lies far below zero, so a rating of 0, which is also what unparseable text becomes,
    ''' still gets col_1_very_bad.
    ''' </summary>
    Friend Const WN8_1_very_bad As Integer = -9999999
    Friend Const WN8_2_bad As Integer = 478
    Friend Const WN8_3_normal As Integer = 1003
    Friend Const WN8_4_good As Integer = 1596
    Friend Const WN8_5_very_good As Integer = 2411
    Friend Const WN8_6_unique As Integer = 3258


    ''' <summary>
    ''' SetWGRcolor uses these bounds with the same strictly-greater rule. Its lowest band tests
    ''' against the literal 0, so a rating of 0 or below matches no band.
    ''' </summary>
    Friend Const WGR_1_very_bad As Integer = 0
    Friend Const WGR_2_bad As Integer = 2848
    Friend Const WGR_3_normal As Integer = 4806
    Friend Const WGR_4_good As Integer = 6899
    Friend Const WGR_5_very_good As Integer = 9152
    Friend Const WGR_6_unique As Integer = 10598

    ''' <summary>
    ''' Laid out like the WN8 bounds. Because the very-bad bound is below zero, SetEFcolor maps 0
    ''' and unparseable input to col_1_very_bad.
    ''' </summary>
    Friend Const EFF_1_very_bad As Integer = -9999999
    Friend Const EFF_2_bad As Integer = 614
    Friend Const EFF_3_normal As Integer = 890
    Friend Const EFF_4_good As Integer = 1189
    Friend Const EFF_5_very_good As Integer = 1551
    Friend Const EFF_6_unique As Integer = 1882

    ''' <summary>
    ''' Win rates are in percent. SetWINcolor compares them with their fraction.
    ''' </summary>
    Friend Const WIN_1_very_bad As Double = 0
    Friend Const WIN_2_bad As Double = 46.37
    Friend Const WIN_3_normal As Double = 49.18
    Friend Const WIN_4_good As Double = 52.55
    Friend Const WIN_5_very_good As Double = 57.81
    Friend Const WIN_6_unique As Double = 63.49

#End Region

    Friend FilesInFolder As List(Of String) = New List(Of String)
#Region "ЦВЕТА"
    Friend textColor As Color = Color.Beige
    Friend fonColor As Color = Color.Black

    ''' <summary>
    ''' Six band colours shared by all four Set*color functions, from col_1 for the lowest band to
    ''' col_6 for the highest. FromArgb with three arguments gives fully opaque colours.
    ''' </summary>
    Friend col_1_very_bad As Color = Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(14, Byte), Integer), CType(CType(0, Byte), Integer))
    Friend col_2_bad As Color = Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(3, Byte), Integer))
    Friend col_3_normal As Color = Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(0, Byte), Integer))
    Friend col_4_good As Color = Color.FromArgb(CType(CType(96, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
    Friend col_5_very_good As Color = Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(179, Byte), Integer))
    Friend col_6_unique As Color = Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(243, Byte), Integer))

#End Region

#Region "label & values"

    Friend завершитьРаботу As Boolean = False

    ''' <summary>
    ''' Display labels that pair by position with MyInfoCode, which also has 20 entries. A
    ''' four-space indent marks a sub-line under the nearest unindented heading above it. Inserting
    ''' or reordering an entry in one array without the other shifts every later pairing.
    ''' </summary>
    Friend MyInfo() As String = {
            "Всего нанесено урона",
            "    С дистанции свыше 300 м",
            "    Выстрелов",
            "    Попаданий",
            "    Пробитий",
            "    Оск.-фуг. повреждений",
            "Урон, заблокированный бронёй",
            "    Получено попаданий",
            "    Получено пробитий",
            "    Получено оск.-фуг. повреждений",
            "    Без повреждений",
            "Пройдено километров",
            "    Обнаружено машин противника",
            "    Повреждено противников",
            "    Передано урона по засвету",
            "    Передано урона по гуслям",
            "    Очки захвата базы",
            "    Очки защиты базы",
            "Уничтожено союзников",
            "Нанесено повреждений союзникам"
        }
    Friend MyInfoCode() As String = {
            "damageDealt",
            "sniperDamageDealt",
            "shots",
            "directHits",
            "piercings",
            "explosionHits",
            "damageBlockedByArmor",
            "directHitsReceived",
            "piercingsReceived",
            "explosionHitsReceived",
            "noDamageDirectHitsReceived",
            "пройденокилометров",
            "spotted",
            "damaged",
            "damageAssistedRadio",
            "damageAssistedTrack",
            "capturePoints",
            "droppedCapturePoints",
            "tkills",
            "tdamageDealt"
        }

#End Region

#Region "wn8"
    ''' <summary>
    ''' Only УстановитьТипыЗначений adds to this list and nothing clears it, so a second call
    ''' appends the headers again. IndexOf still returns the first copy.
    ''' </summary>
    Private wn8_заголовкиСтолбцов As ArrayList = New ArrayList
    Private стат As cls_DATA_statistics = New cls_DATA_statistics
#End Region

    ''' <summary>
    ''' Builds the file name by appending the number, so 3 gives
    ''' ui_commonResult_bob2020_blogger3.png. The image is read through FromSource, not from
    ''' PictureCasher. It is copied into a new Bitmap so the source can be disposed here, and the
    ''' caller owns the copy. When FromSource reports failure through OK, the copy is disposed and a
    ''' blank 118×220 bitmap is returned instead.
    ''' </summary>
    Public Function ПолучитьКартинкуБлогера2020(blogerCode As Integer) As Bitmap
        Dim cbm As Cls_GetBitmap = New Cls_GetBitmap
        Dim OK As Boolean

        Dim src As Image = cbm.FromSource("ui_commonResult_bob2020_blogger" & blogerCode & ".png", OK)
        Dim b As Bitmap = New Bitmap(src)
        src.Dispose()
        If OK Then
            Return b
        Else
            b.Dispose()
            Return New Bitmap(118, 220)
        End If

    End Function

    ''' <summary>
    ''' Works like ПолучитьКартинкуБлогера2020 for the bob2021 images, so 12 gives
    ''' ui_commonResult_bob2021_blogger12.png, with the same blank 118×220 fallback.
    ''' </summary>
    Public Function ПолучитьКартинкуБлогера2021(blogerCode As Integer) As Bitmap
        Dim cbm As Cls_GetBitmap = New Cls_GetBitmap
        Dim OK As Boolean

        Dim src As Image = cbm.FromSource("ui_commonResult_bob2021_blogger" & blogerCode & ".png", OK)
        Dim b As Bitmap = New Bitmap(src)
        src.Dispose()
        If OK Then
            Return b
        Else
            b.Dispose()
            Return New Bitmap(118, 220)
        End If

    End Function

    ''' <summary>
    ''' Reads row 0 of the WN8 data, one value per column, into the header list. If the list was
    ''' empty beforehand, each header's list index equals its column number, and that index is what
    ''' ПолучитьИндекс_wn8_заголовка_ПоТипу returns.
    ''' </summary>
    Public Sub УстановитьТипыЗначений()
        Dim ц As Integer = стат.КолвоСтолбцов_infoForWn8()

        For i As Integer = 0 To ц - 1
            wn8_заголовкиСтолбцов.Add(стат.ПолучитьЗначениеWN8(0, i))
        Next
    End Sub

    ''' <summary>
    ''' Returns the position of the first header equal to the given type, compared by string value.
    ''' It returns -1 when the type is absent, including before УстановитьТипыЗначений has run.
    ''' </summary>
    Public Function ПолучитьИндекс_wn8_заголовка_ПоТипу(тип As String) As Integer

        Return wn8_заголовкиСтолбцов.IndexOf(тип)

    End Function

#Region "Wn8 focks"
    ''' <summary>
    ''' CInt parses with the current culture and rounds fractions to the nearest even integer. Text
    ''' that fails to parse becomes 0. Example: "1003" is not above WN8_3_normal, so it falls
    ''' through to col_2_bad.
    ''' </summary>
    Public Function SetWN8color(рейтинг As String) As Color
        Dim p As Integer
        Try
            p = CInt(рейтинг)
        Catch ex As Exception
            p = 0
        End Try


        ' Cases are tried from the top and the first true one wins, which is why the bounds run
        ' from highest to lowest.
        Select Case (p)
            Case Is > WN8_6_unique
                Return col_6_unique
            Case Is > WN8_5_very_good
                Return col_5_very_good
            Case Is > WN8_4_good
                Return col_4_good
            Case Is > WN8_3_normal
                Return col_3_normal
            Case Is > WN8_2_bad
                Return col_2_bad
            Case Is > WN8_1_very_bad
                Return col_1_very_bad
            ' No value is returned here, so a rating at or below every bound yields the default,
            ' empty Color.
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Same parse and strictly-greater walk as SetWN8color, over the EFF bounds: "890" is bad and
    ''' "891" is normal.
    ''' </summary>
    Public Function SetEFcolor(рейтинг As String) As Color
        Dim p As Integer
        Try
            p = CInt(рейтинг)
        Catch ex As Exception
            p = 0
        End Try

        Select Case (p)
            Case Is > EFF_6_unique
                Return col_6_unique
            Case Is > EFF_5_very_good
                Return col_5_very_good
            Case Is > EFF_4_good
                Return col_4_good
            Case Is > EFF_3_normal
                Return col_3_normal
            Case Is > EFF_2_bad
                Return col_2_bad
            Case Is > EFF_1_very_bad
                Return col_1_very_bad
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Same walk over the WGR bounds, except that the last band needs a rating above 0. "2848" is
    ''' very bad, "2849" is bad, and "0" or unparseable text gets the default Color.
    ''' </summary>
    Public Function SetWGRcolor(рейтинг As String) As Color
        Dim p As Integer
        Try
            p = CInt(рейтинг)
        Catch ex As Exception
            p = 0
        End Try

        Select Case (p)
            Case Is > WGR_6_unique
                Return col_6_unique
            Case Is > WGR_5_very_good
                Return col_5_very_good
            Case Is > WGR_4_good
                Return col_4_good
            Case Is > WGR_3_normal
                Return col_3_normal
            Case Is > WGR_2_bad
                Return col_2_bad
            Case Is > 0
                Return col_1_very_bad
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' The rate is compared with its fraction against the fractional bounds: 46.4 is above 46.37,
    ''' so it is bad, not very bad. Because WIN_1_very_bad is 0, a rate of 0 or unparseable text
    ''' matches no band.
    ''' </summary>
    Public Function SetWINcolor(рейтинг As String) As Color
        Dim p As Double
        Try
            p = CDbl(рейтинг)
        Catch ex As Exception
            p = 0
        End Try

        Select Case (p)
            Case Is > WIN_6_unique
                Return col_6_unique
            Case Is > WIN_5_very_good
                Return col_5_very_good
            Case Is > WIN_4_good
                Return col_4_good
            Case Is > WIN_3_normal
                Return col_3_normal
            Case Is > WIN_2_bad
                Return col_2_bad
            Case Is > WIN_1_very_bad
                Return col_1_very_bad
            Case Else
        End Select
    End Function
#End Region


End Module
End Namespace
