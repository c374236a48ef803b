Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts a text under a key (AES, key and MAC key taken from the key text), giving Base64 text
''' that fits in the registry. Decrypt throws when the key is another or the text was changed.
''' </summary>
Public Class Crypto

    Private Shared Function KeyBytes(ByVal key As String, ByVal purpose As String) As Byte()
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(Encoding.UTF8.GetBytes(purpose & ":" & key))
        End Using
    End Function

    Public Shared Function Encrypt(ByVal text As String, ByVal key As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = KeyBytes(key, "enc")
            aes.GenerateIV()
            Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
            Dim cipher As Byte() = aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length)
            Dim data As Byte() = aes.IV.Concat(cipher).ToArray()
            Using mac As New HMACSHA256(KeyBytes(key, "mac"))
                Return Convert.ToBase64String(mac.ComputeHash(data).Concat(data).ToArray())
            End Using
        End Using
    End Function

    Public Shared Function Decrypt(ByVal text As String, ByVal key As String) As String
        Dim all As Byte() = Convert.FromBase64String(text)
        If all.Length < 48 Then Throw New CryptographicException("Text zu kurz")
        Dim data As Byte() = all.Skip(32).ToArray()
        Using mac As New HMACSHA256(KeyBytes(key, "mac"))
            If Not mac.ComputeHash(data).SequenceEqual(all.Take(32)) Then Throw New CryptographicException("Falscher Schlüssel")
        End Using
        Using aes As Aes = Aes.Create()
            aes.Key = KeyBytes(key, "enc")
            aes.IV = data.Take(16).ToArray()
            Dim plain As Byte() = aes.CreateDecryptor().TransformFinalBlock(data, 16, data.Length - 16)
            Return Encoding.UTF8.GetString(plain)
        End Using
    End Function

End Class
