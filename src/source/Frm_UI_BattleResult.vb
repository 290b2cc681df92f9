' Holds the declaration-only state of a Windows Forms battle-result form: grid column fields,
' sort-tracking fields, Integer bounds and cell indexes, and two user32 imports for the system
' menu. The System.ComponentModel import supplies ListSortDirection for the sort state. Because
' the class is Partial, all these fields are visible to code in every other declaration of it.
Imports System.ComponentModel

Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    'Требуется конструктором форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Columns ending in 2 form the second column set; it has no counterparts of ContourIcon1,
    ''' Frags, ассистFull, Damage and Xp, which exist only in the first set below.
    ''' </summary>
    Friend WithEvents Vehicle2 As DataGridViewTextBoxColumn
    Friend WithEvents Player2 As DataGridViewTextBoxColumn
    Friend WithEvents badge2pic As DataGridViewImageColumn
    Friend WithEvents platoon2pic As DataGridViewImageColumn
    Friend WithEvents stats2 As DataGridViewTextBoxColumn
    Friend WithEvents eff2 As DataGridViewTextBoxColumn
    Friend WithEvents Sorting2 As DataGridViewTextBoxColumn
    Friend WithEvents ID2 As DataGridViewTextBoxColumn
    Friend WithEvents TEST2 As DataGridViewTextBoxColumn
    Friend WithEvents platoon2 As DataGridViewTextBoxColumn
    Friend WithEvents badge2 As DataGridViewTextBoxColumn
    Friend WithEvents isAlive_2 As DataGridViewTextBoxColumn
    Friend WithEvents isTeamKiller2 As DataGridViewTextBoxColumn
    Friend WithEvents rank2 As DataGridViewTextBoxColumn
    Friend WithEvents NamePict2 As DataGridViewImageColumn
    Friend WithEvents vehType2 As DataGridViewImageColumn
    Friend WithEvents anonim_2 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' WithEvents lets methods handle these columns' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Sorting As DataGridViewTextBoxColumn
    Friend WithEvents stats As DataGridViewTextBoxColumn
    Friend WithEvents eff1 As DataGridViewTextBoxColumn
    Friend WithEvents platoon1pic As DataGridViewImageColumn
    Friend WithEvents badge1pic As DataGridViewImageColumn
    Friend WithEvents Player As DataGridViewTextBoxColumn
    Friend WithEvents Vehicle As DataGridViewTextBoxColumn
    Friend WithEvents vehType1 As DataGridViewImageColumn
    Friend WithEvents ContourIcon1 As DataGridViewImageColumn
    Friend WithEvents Frags As DataGridViewTextBoxColumn
    Friend WithEvents ассистFull As DataGridViewTextBoxColumn
    Friend WithEvents Damage As DataGridViewTextBoxColumn
    Friend WithEvents Xp As DataGridViewTextBoxColumn
    Friend WithEvents ID As DataGridViewTextBoxColumn
    Friend WithEvents NamePict1 As DataGridViewImageColumn
    Friend WithEvents TEST1 As DataGridViewTextBoxColumn
    Friend WithEvents platoon1 As DataGridViewTextBoxColumn
    Friend WithEvents badge1 As DataGridViewTextBoxColumn
    Friend WithEvents isAlive_1 As DataGridViewTextBoxColumn
    Friend WithEvents isTeamKiller1 As DataGridViewTextBoxColumn
    Friend WithEvents rank1 As DataGridViewTextBoxColumn
    Friend WithEvents anonim_1 As DataGridViewTextBoxColumn
    Friend WithEvents PictureBox_Routes As PictureBox

#Region "Test"
    '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯ END OF Test
#End Region
    ''' <summary>
    ''' A KeyEventArgs holds both the key code and the modifier state, so this field keeps a whole
    ''' key press rather than just a key.
    ''' </summary>
    Dim НаправлениеСменыРеплея As KeyEventArgs
#Region "Declaration"

#End Region

    Dim lastSorted As String
    Dim последнийОтсортированный As String
    Dim последнийКликнутый As String
    ''' <summary>
    ''' ListSortDirection has only Ascending and Descending, and it starts as Ascending because that
    ''' is its zero value.
    ''' </summary>
    Dim предНаправление As ListSortDirection
    Dim dotz As String
    ''' <summary>
    ''' SC_CLOSE identifies the system menu's Close command. MF_GRAYED disables and greys an item.
    ''' MF_BYCOMMAND and MF_ENABLED are both zero, so combining them with Or adds no bits.
    ''' </summary>
    Const SC_CLOSE As Integer = &HF060
    Const MF_BYCOMMAND As Integer = &H0&
    Const MF_GRAYED As Integer = &H1&
    Const MF_ENABLED As Integer = &H0&
    Dim строка_name As Integer
    Dim строка_clanAbbrev As Integer
    Dim myTeam As String


    ''' <summary>
    ''' Size is a value type, so this field holds its own width and height, starting at 0 by 0.
    ''' </summary>
    Dim startLocation As Size

    ''' <summary>
    ''' Every Integer field here starts at 0 until it is assigned, so a zero bound or index cannot
    ''' be told apart from an unset one.
    ''' </summary>
    Dim высотаЛинииСчёта As Integer
    Dim столбецАнонимСоюзники As Integer
    Dim столбецАнонимСоюзникиКрай As Integer
    Dim столбецАнонимПротивники As Integer
    Dim столбецАнонимПротивникиКрай As Integer
    Dim строкаАнонимСоюзникиВерх As Integer
    Dim строкаАнонимСоюзникиНиз As Integer
    Dim строкаАнонимПротивникиВерх As Integer
    Dim строкаАнонимПротивникиНиз As Integer
    Dim dt1_mouse_Row As Integer
    Dim dt1_mouse_Column As Integer
    Dim dt2_mouse_Row As Integer
    Dim dt2_mouse_Column As Integer


    ''' <summary>
    ''' A revert argument of 0 returns the handle of the window's system menu for changes, while a
    ''' nonzero revert restores the default menu.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "user32" (
        ByVal hwnd As Integer,
        ByVal revert As Integer) As Integer

    ''' <summary>
    ''' Passing SC_CLOSE with MF_BYCOMMAND Or MF_GRAYED greys the Close command. The call returns
    ''' the item's previous state, or -1 if the item does not exist.
    ''' </summary>
    Private Declare Function EnableMenuItem Lib "user32" (
        ByVal menu As Integer,
        ByVal ideEnableItem As Integer,
        ByVal enable As Integer) As Integer

End Class
End Namespace
