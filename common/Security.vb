Imports System.Security.Cryptography
Imports System.Text

Namespace DocuProSecUtil
    Public Class Security
        Private Const SALT_SIZE As Integer = 16
        Private Const ITERATIONS As Integer = 100000

        ''' <summary>
        ''' Encrypts the value with AES under a key derived from the given key text (PBKDF2, a
        ''' fresh salt and IV each call) and returns salt, IV and cipher text as Base64.
        ''' </summary>
        Public Function Encrypt(value As String, key As String) As String
            Dim salt As Byte() = RandomNumberGenerator.GetBytes(SALT_SIZE)
            Using aes As Aes = Aes.Create()
                aes.Key = Rfc2898DeriveBytes.Pbkdf2(key, salt, ITERATIONS, HashAlgorithmName.SHA256, 32)
                aes.GenerateIV()
                Dim cipherText As Byte() = aes.EncryptCbc(Encoding.UTF8.GetBytes(value), aes.IV)
                Return Convert.ToBase64String(salt.Concat(aes.IV).Concat(cipherText).ToArray())
            End Using
        End Function
    End Class
End Namespace
