''' <summary>
''' Encrypts a data file with AES, the key and the IV worked out from a password.
''' </summary>
Public Class FileSecurity

    Public Const PasswordEVDARIA As String = "YourIP.ServerLink.2026"

    Public Enum CryptoAction
        ActionEncrypt = 1
    End Enum

    ''' <summary>
    ''' The SHA-256 of the password: a 32-byte key.
    ''' </summary>
    Public Shared Function CreateKey(ByVal password As String) As Byte()
        Using sha As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
            Return sha.ComputeHash(Text.Encoding.UTF8.GetBytes(password))
        End Using
    End Function

    ''' <summary>
    ''' The MD5 of the password: the 16 bytes of an AES block.
    ''' </summary>
    Public Shared Function CreateIV(ByVal password As String) As Byte()
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Return md5.ComputeHash(Text.Encoding.UTF8.GetBytes(password))
        End Using
    End Function

    Public Shared Sub EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String,
                                           ByVal bytKey() As Byte, ByVal bytIV() As Byte, ByVal Direction As CryptoAction)
        If Direction <> CryptoAction.ActionEncrypt Then Exit Sub
        Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create(), fsInput As New IO.FileStream(strInputFile, IO.FileMode.Open, IO.FileAccess.Read),
              fsOutput As New IO.FileStream(strOutputFile, IO.FileMode.Create, IO.FileAccess.Write),
              csCryptoStream As New Security.Cryptography.CryptoStream(fsOutput, aes.CreateEncryptor(bytKey, bytIV), Security.Cryptography.CryptoStreamMode.Write)
            fsInput.CopyTo(csCryptoStream)
        End Using
    End Sub
End Class
