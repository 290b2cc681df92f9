' Declares an empty RenameStatus class in the WotReplaysReader namespace, with no members.
Namespace WotReplaysReader
Public Class RenameStatus

End Class
End Namespace
