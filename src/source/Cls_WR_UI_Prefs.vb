' Holds display toggles for the interface and an economics pop-up image whose setter accepts only
' images wider than 300 pixels.
Namespace source
Public Class Cls_WR_UI_Prefs
    Public Property ПоказатьКнопкуДеталейБоя As Boolean = False
    Public Property ПоказатьКнопкуХроники As Boolean = False
    Public Property ПоказатьМиникартуНаФормеДеталей As Boolean = False
    Public Property РисоватьБоевуюЭффективностьПоСпискам As Boolean = False
    Public Property PopUpEconomicsReady As Boolean = False
    ''' <summary>
    ''' A small placeholder, so the getter never returns Nothing before a real image arrives.
    ''' </summary>
    Private _PopUpEconomics As Bitmap = New Bitmap(10, 10)
    Public Property PopUpEconomics As Bitmap
        Get
            Return _PopUpEconomics
        End Get
        Set(value As Bitmap)
            ' Nothing or narrower images are ignored, keeping the previous image and the ready
            ' flag unchanged.
            If value IsNot Nothing AndAlso (value.Width > 300) Then
                _PopUpEconomics = value
                PopUpEconomicsReady = True
            End If
        End Set
    End Property


End Class
End Namespace
