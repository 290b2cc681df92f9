' Holds one achievement's text, tag, picture and code strings, three flags and a weight, each
' starting empty, False or zero. Setting ConditionRussian can also fill HeroInfo, so whichever of
' the two is assigned last decides what HeroInfo holds.
Namespace source
Public Class Cls_WR_AchievementInfo
    Public Property TagValue As String = ""
    Public Property TagExtension As String = ""
    Public Property TagOriginal As String = ""

    Public Property Approach As Boolean = False
    Public Property RightPlace As Boolean = False
    Public Property WithRibbon As Boolean = False '<type name="medal" id="heroesOfRassenay">

    Public Property DescRussian As String = ""
    Public Property NameRussian As String = ""
    Public Property ConditionRussian As String
        Get
            Return _ConditionRussian
        End Get
        Set(value As String)
            ' For "Kill###Hero" the backing field gets "Kill" and HeroInfo gets "Hero"; text
            ' without "###" is stored whole.
            Dim ВременныйСписок = Split(value, "###")
            Select Case ВременныйСписок.Count
                Case 0
                Case 1
                    _ConditionRussian = value
                Case 2
                    _ConditionRussian = ВременныйСписок(0)
                    HeroInfo = ВременныйСписок(1)
            End Select
        End Set
    End Property
    Dim _ConditionRussian As String = ""
    ''' <summary>
    ''' A one-piece ConditionRussian leaves this unchanged, and so do zero or three-plus pieces,
    ''' which also keep the old condition.
    ''' </summary>
    Public Property HeroInfo As String = ""
    Public Property Mode As String = ""
    Public Property Name As String = ""
    Public Property Section As String = ""
    Public Property Type As String = ""
    Public Property Weight As Single = 0.0


    Public Property PictNorm As String = ""
    Public Property PictBig As String = ""

    Public Property CodeHard As String = ""
    Public Property CodePict As String = ""
    Public Property CodeText As String = ""

End Class
End Namespace
