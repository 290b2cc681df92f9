' Declares the form's eight designer buttons and three private state fields, all reachable from
' every member of this partial class.
Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    'Требуется системой конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these buttons' events through Handles clauses.
    ''' </summary>
    Friend WithEvents Btn_Top_to_top As Button
    Friend WithEvents Btn_Bottom_to_top As Button
    Friend WithEvents Btn_Top_to_bottom As Button
    Friend WithEvents Btn_Bottom_to_bottom As Button
    Friend WithEvents Btn_Crop_Do As Button
    Friend WithEvents Btn_RightBottom_Select As Button
    Friend WithEvents Btn_LeftTop_Select As Button
    Friend WithEvents Btn_DoCut As Button

    ''' <summary>
    ''' Holds Nothing until first assigned.
    ''' </summary>
    Private типОперации As String

    ''' <summary>
    ''' Starts False until assigned.
    ''' </summary>
    Private wotKilled As Boolean

    Private объектПоказан As Boolean
End Class
End Namespace
