' Declares the preferences class, which has no members.
Namespace WotReplaysReader
Friend Class preferences

End Class
End Namespace
