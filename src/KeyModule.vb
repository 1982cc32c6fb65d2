Imports System.Security.Cryptography
Imports System.Text
Module KeyModule

    ''' <summary>
    ''' Kind "U" checks the user licence in Settings: the key must equal the SHA-256 hash of the user
    ''' ID and SoftwareID. Any other kind is refused.
    ''' </summary>
    Public Function KeyCheck(ByVal strKind As String) As Boolean
        If strKind <> "U" Then
            Return False
        End If
        If Settings.Instance.UserID = "" OrElse Settings.Instance.UserKey = "" Then
            Return False
        End If
        Using sha As SHA256 = SHA256.Create()
            Dim bytHash As Byte() = sha.ComputeHash(Encoding.UTF8.GetBytes(Settings.Instance.UserID & ":" & Settings.Instance.SoftwareID))
            Return Settings.Instance.UserKey = BitConverter.ToString(bytHash).Replace("-", "")
        End Using
    End Function
End Module
