' Holds two settable string properties and no other members or behaviour.
Namespace source
Public Class Cls_WR_GamerWeb

    Property Ktts As String = ""

    Property WorldOfTanks As String = ""
End Class
End Namespace
