Imports System.Security.Cryptography

''' <summary>
''' Encrypts with Triple DES, an 8-byte block cipher, keyed by the MD5 hash of the key text.
''' </summary>
Module Crypto

    Public Function Encrypt(ByVal Key As String, ByVal Data() As Byte) As Byte()
        Using Hash As New MD5CryptoServiceProvider, Cipher As New TripleDESCryptoServiceProvider
            Cipher.Key = Hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(Key))
            Cipher.IV = New Byte(7) {}
            Return Cipher.CreateEncryptor().TransformFinalBlock(Data, 0, Data.Length)
        End Using
    End Function

End Module
