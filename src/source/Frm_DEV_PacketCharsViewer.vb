Namespace source
''' <summary>
''' Shows the characters of the packet that the packets analyzer interprets: the byte numbers on the
''' first line, the characters below.
''' </summary>
Public Class Frm_DEV_PacketCharsViewer

End Class
End Namespace
