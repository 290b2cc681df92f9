' Declares a public class in the source namespace that has no members.
Namespace source
Public Class Cls_WR_GamerTags

End Class
End Namespace
