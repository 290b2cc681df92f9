' Declares the designer-side half of a packet-viewer form: its control fields, its per-instance
' collections and settings, and a constructor that builds the controls.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal and only when a container exists;
            ' finalizer-driven calls with disposing False skip this managed cleanup.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, base disposal still runs even if disposing the
            ' component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel3 As Panel
    Friend WithEvents Button_FirstKill As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox_OnlyBig As CheckBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Using New on these auto-properties gives every form instance its own empty collections when
    ''' the instance is constructed.
    ''' </summary>
    Private Property MyPackets As New ArrayList
    Private Property BigPackets As New List(Of Integer)
    Private Property BigPacketsLen As New Dictionary(Of Integer, Integer)
    Private Property clientVersionLong As Long = 0
    Private Property ЧтоСчитатьБольшимПакетом As Integer = 256
    Private Property ТекущийБольшойПакет As Integer = -1
    ''' <summary>
    ''' Each form instance gets its own empty DataTable named VirTable.
    ''' </summary>
    Private Property VirTable As DataTable = New DataTable("VirTable")
    Private счётчикиДлинПакетов As New ArrayList


    Dim цветИнтерпретатора As Color = Color.PaleGreen

    Dim superID As String
    Private сообщение_пакетовНет As String = ""
    Private comboBox_Type_For_BW As String
    Private comboBox_Len_For_BW As String
    Private ReadOnly panel1_min_width As Integer = 460
    Private ReadOnly panel2_width As Integer = 175

    ''' <summary>
    ''' InitializeComponent must run before any code that touches the control fields, since it is
    ''' the call that creates them.
    ''' </summary>
    Public Sub New()

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие лействия после вызова InitializeComponent().

    End Sub

End Class
End Namespace
