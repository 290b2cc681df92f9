Namespace source
''' <summary>
''' Decides whether developer mode is allowed by asking remote hosts for a key body named after the
''' value Cls_UnicHash.GetUnicHash returns.
''' </summary>
Public Class Cls_DevModeSelector


    ''' <summary>
    ''' Returns True only when the first line of the body fetched for the hash is exactly that hash,
    ''' compared as plain strings.
    ''' </summary>
    Public Function AllowMode() As Boolean
        Dim uh As String = GetUnicHash()
        Dim allowhash As String = GetAllowHash(uh)
        If allowhash = uh Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetUnicHash() As String
        Dim ucl As New Cls_UnicHash
        Dim val As String = ucl.GetUnicHash()

        Return val
    End Function

    ''' <summary>
    ''' Fetches the body for the hash and returns its first LF-separated line, or an empty string
    ''' when no host gave a usable body.
    ''' </summary>
    Public Function GetAllowHash(myHash As String) As String
        Dim body As String = GetBody(myHash)
        ' Count here is the number of characters in the string, so this catches the empty result
        ' that GetBody returns when nothing was accepted.
        If body.Count = 0 Then
            Return ""
        End If

        Dim lsp() As String = Split(body, vbLf)
        If lsp.Count > 0 Then
            Return lsp(0)
        Else
            Return ""
        End If
    End Function

    Public Function GetBody(bodyName As String) As String
        ' The embedded check resource is read as ASCII text and split on LF, and each line is used
        ' as a host name; blank lines are skipped below.
        Dim check() As String = Split(System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length), vbLf)
        Dim returned As String = ""

        For i = 0 To check.Length - 1
            If check(i) = "" Then
                Continue For
            End If

            ' Each host is asked over plain HTTP for the /devkeys/ path followed by the requested
            ' name.
            Dim url As String = "http://" & check(i) & "/devkeys/" & bodyName

            Using client As Net.WebClient = New Net.WebClient()
                ' Lets the request pass through a proxy that asks for the current Windows user's
                ' credentials.
                client.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials

                ' A failed request is swallowed, so the remaining hosts are still tried.
                Try
                    Dim body As String = ""
                    body = client.DownloadString(url)

                    If Not body = "" Then
                        ' A body is accepted only if it is non-empty and contains the requested
                        ' name; every host is queried, so a later accepting host overwrites the
                        ' body from an earlier one.
                        If InStr(body, bodyName) > 0 Then

                            returned = body
                        End If
                    End If

                Catch ex As Exception

                End Try
            End Using
        Next

        Return returned
    End Function

End Class

''' <summary>
''' Same check as Cls_DevModeSelector, run against the /testkeys/ path on the same host list.
''' </summary>
Public Class Cls_TesterModeSelector


    Public Function AllowMode() As Boolean
        Dim uh As String = GetUnicHash()
        Dim allowhash As String = GetAllowHash(uh)
        If allowhash = uh Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetUnicHash() As String
        Dim ucl As New Cls_UnicHash
        Dim val As String = ucl.GetUnicHash()

        Return val
    End Function

    Public Function GetAllowHash(myHash As String) As String
        Dim body As String = GetBody(myHash)
        If body.Count = 0 Then
            Return ""
        End If

        Dim lsp() As String = Split(body, vbLf)
        If lsp.Count > 0 Then
            Return lsp(0)
        Else
            Return ""
        End If
    End Function

    Public Function GetBody(bodyName As String) As String
        Dim check() As String = Split(System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length), vbLf)
        Dim returned As String = ""

        For i = 0 To check.Length - 1
            If check(i) = "" Then
                Continue For
            End If

            ' Only this path segment differs from the developer version; the accept rules and the
            ' first-line comparison are the same.
            Dim url As String = "http://" & check(i) & "/testkeys/" & bodyName

            Using client As Net.WebClient = New Net.WebClient()
                client.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials

                Try
                    Dim body As String = ""
                    body = client.DownloadString(url)

                    If Not body = "" Then
                        If InStr(body, bodyName) > 0 Then

                            returned = body
                        End If
                    End If

                Catch ex As Exception

                End Try
            End Using
        Next

        Return returned
    End Function

End Class
End Namespace
