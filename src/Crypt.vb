' Encrypts text to Base64 and decrypts it back with Triple DES in ECB mode. The cipher key is the
' MD5 hash of the key string's ASCII bytes. Encrypt and Decrypt build the key the same way, so
' Decrypt recovers the text only when it is given the key string that was used to encrypt it.
Option Strict On
Option Explicit On 

Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' 加密和解密函数
''' </summary>
Public Class Crypt
    ''' <summary>
    ''' 加密函数
    ''' </summary>
    Public Function Encrypt(ByVal PlainStr As String, ByVal key As String) As String
        Dim objDESCrypto As New TripleDESCryptoServiceProvider()
        Dim objHashMD5 As New MD5CryptoServiceProvider()

        Dim byteHash As [Byte]()
        Dim byteBuff As [Byte]()

        ' MD5 gives 16 bytes, which is a valid Triple DES key length. Encoding.ASCII turns every
        ' non-ASCII character into '?', so key strings that differ only in such characters yield
        ' the same key.
        byteHash = objHashMD5.ComputeHash(Encoding.ASCII.GetBytes(key))
        objHashMD5 = Nothing

        objDESCrypto.Key = byteHash
        objDESCrypto.Mode = CipherMode.ECB

        byteBuff = Encoding.UTF8.GetBytes(PlainStr)

        Return Convert.ToBase64String(objDESCrypto.CreateEncryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
    End Function

    ''' <summary>
    ''' 解密函数
    ''' </summary>
    Public Function Decrypt(ByVal CipherStr As String, ByVal key As String) As String
        Dim objDESCrypto As New TripleDESCryptoServiceProvider()
        Dim objHashMD5 As New MD5CryptoServiceProvider()

        Dim byteHash As [Byte]()
        Dim byteBuff As [Byte]()

        byteHash = objHashMD5.ComputeHash(Encoding.ASCII.GetBytes(key))
        objHashMD5 = Nothing

        objDESCrypto.Key = byteHash
        objDESCrypto.Mode = CipherMode.ECB

        ' Input that is not valid Base64 throws FormatException here.
        byteBuff = Convert.FromBase64String(CipherStr)

        Return Encoding.UTF8.GetString(objDESCrypto.CreateDecryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
    End Function
End Class
