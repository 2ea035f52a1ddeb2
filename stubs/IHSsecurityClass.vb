' Stand-in for IHSsecurityClass of the maker's library Class_IHS001Online, which cannot be had. It
' encrypts with AES keyed by the password (PBKDF2 with a random salt) and signs with HMAC-SHA256, so
' that text that was damaged or made with another password is refused.
Imports System.Security.Cryptography
Imports System.Text

Namespace Class_IHS001Online
    Public Class IHSsecurityClass
        Const SALTSIZE As Integer = 16
        Const MACSIZE As Integer = 32

        ''' <summary>
        ''' Returns salt, cipher text and signature as one Base64 line, which holds no &lt; or &gt;.
        ''' </summary>
        Public Function Encrypt(ByVal sText As String, ByVal sPassword As String) As String
            Dim bSalt(SALTSIZE - 1) As Byte
            Using rng As New RNGCryptoServiceProvider
                rng.GetBytes(bSalt)
            End Using
            Dim bKeys As Byte() = DeriveKeys(sPassword, bSalt)
            Dim bBody As Byte() = bSalt.Concat(Transform(bKeys, bSalt, Encoding.UTF8.GetBytes(sText), True)).ToArray()
            Return Convert.ToBase64String(bBody.Concat(Sign(bKeys, bBody)).ToArray())
        End Function

        ''' <summary>
        ''' Returns "ERR" for text that does not decrypt with this password.
        ''' </summary>
        Public Function Decrypt(ByVal sText As String, ByVal sPassword As String) As String
            Try
                Dim bAll As Byte() = Convert.FromBase64String(sText)
                Dim bBody As Byte() = bAll.Take(bAll.Length - MACSIZE).ToArray()
                If bBody.Length <= SALTSIZE Then Return "ERR"
                Dim bSalt As Byte() = bBody.Take(SALTSIZE).ToArray()
                Dim bKeys As Byte() = DeriveKeys(sPassword, bSalt)
                If Not Sign(bKeys, bBody).SequenceEqual(bAll.Skip(bBody.Length)) Then Return "ERR"
                Return Encoding.UTF8.GetString(Transform(bKeys, bSalt, bBody.Skip(SALTSIZE).ToArray(), False))
            Catch ex As Exception
                Return "ERR"
            End Try
        End Function

        ' The first 32 bytes key the cipher, the last 32 the signature.
        Private Function DeriveKeys(ByVal sPassword As String, ByVal bSalt As Byte()) As Byte()
            Using kdf As New Rfc2898DeriveBytes(sPassword, bSalt, 1000)
                Return kdf.GetBytes(64)
            End Using
        End Function

        Private Function Transform(ByVal bKeys As Byte(), ByVal bIV As Byte(), ByVal bData As Byte(), ByVal bEncrypt As Boolean) As Byte()
            Using cipher As Aes = Aes.Create()
                cipher.Key = bKeys.Take(32).ToArray()
                cipher.IV = bIV
                Using t As ICryptoTransform = If(bEncrypt, cipher.CreateEncryptor(), cipher.CreateDecryptor())
                    Return t.TransformFinalBlock(bData, 0, bData.Length)
                End Using
            End Using
        End Function

        Private Function Sign(ByVal bKeys As Byte(), ByVal bBody As Byte()) As Byte()
            Using mac As New HMACSHA256(bKeys.Skip(32).ToArray())
                Return mac.ComputeHash(bBody)
            End Using
        End Function
    End Class
End Namespace
