' Designer-side part of a form: the constructor builds the controls, the private fields hold
' per-form values and a БД object, and Dispose releases designer components before base disposal.
Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Private БД As New cls_БД_объектовСлоёвКарт

    ''' <summary>
    ''' Each of these three operation fields holds a string equal to its own field name.
    ''' </summary>
    Private операция_Обрезка As String = "операция_Обрезка"
    Private операция_Crop_LeftTop As String = "операция_Crop_LeftTop"
    Private операция_Crop_RightBottom As String = "операция_Crop_RightBottom"

    Private коэф As Double = 1.5
    Private крайняяИмитация As Integer = 0

    Friend неУбиватьWot As Boolean = False


    Private операцийОбрезки As Integer = 0

    Private отступОтУгла As Integer = 290

    Private отступОтЦентра As Integer = 347

    ''' <summary>
    ''' Starts at -1, a value outside any zero-based index.
    ''' </summary>
    Private номерОбъектаКорректировки As Integer = -1
    Private объектДолженМерцать As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Designer components are released only on explicit disposal, and only if they were
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, base disposal still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
