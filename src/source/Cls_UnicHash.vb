Namespace source
''' <summary>
''' The id of this computer and user that the developer and tester key check asks the servers
''' for: 32 hex digits, the same at every start on the same machine.
''' </summary>
Public Class Cls_UnicHash

    Public Function GetUnicHash() As String
        Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim хеш() As Byte = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Environment.MachineName & "|" & Environment.UserName))
            Return BitConverter.ToString(хеш).Replace("-", "")
        End Using
    End Function

End Class
End Namespace
