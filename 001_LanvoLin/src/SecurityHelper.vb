' Encrypts strings to bytes and back with the platform's default symmetric algorithm and the
' configured key. Each result starts with a fresh random IV followed by the ciphertext.
' DecryptString reads exactly one IV length from the start and decrypts the rest, so it only
' accepts output laid out by EncryptString under the same key.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Module SecurityHelper

    Private ReadOnly Property SymmetricKey() As Byte()
        Get
            ' The key is the appSettings SymmetricKey (16, 24 or 32 bytes as UTF-8). While it is
            ' empty, encrypting and decrypting throw.
            Return Encoding.UTF8.GetBytes(System.Configuration.ConfigurationManager.AppSettings("SymmetricKey"))
        End Get
    End Property

    Public Function EncryptString(ByVal data As String) As Byte()
        Dim algorithm As SymmetricAlgorithm
        Dim plainBytes As Byte() = Encoding.UTF8.GetBytes(data)
        algorithm = SymmetricAlgorithm.Create()
        algorithm.Key = SymmetricKey
        Dim encryptStream As CryptoStream
        Dim result As Byte()
        Dim buffer As New MemoryStream()
        ' A new IV per call makes equal inputs encrypt differently; it is written first so that
        ' decryption can recover it.
        algorithm.GenerateIV()
        buffer.Write(algorithm.IV, 0, algorithm.IV.Length)
        encryptStream = New CryptoStream(buffer, algorithm.CreateEncryptor(), CryptoStreamMode.Write)
        encryptStream.Write(plainBytes, 0, plainBytes.Length)
        ' FlushFinalBlock writes the padded last block, and without it the output would be cut
        ' short.
        encryptStream.FlushFinalBlock()
        result = buffer.ToArray()
        Return result
    End Function

    Public Function DecryptString(ByVal data As Byte()) As String
        Dim algorithm As SymmetricAlgorithm = SymmetricAlgorithm.Create()
        algorithm.Key = SymmetricKey
        Dim decryptStream As CryptoStream
        Dim result As String
        Dim iv As Byte()
        Dim offset As Integer
        Dim buffer As New MemoryStream()
        offset = 0
        iv = New Byte(algorithm.IV.Length - 1) {}
        ' Input shorter than one IV makes Array.Copy throw ArgumentException.
        Array.Copy(data, iv, iv.Length)
        algorithm.IV = iv
        offset += algorithm.IV.Length
        decryptStream = New CryptoStream(buffer, algorithm.CreateDecryptor(), CryptoStreamMode.Write)
        decryptStream.Write(data, offset, data.Length - offset)
        ' A wrong key or damaged ciphertext usually fails here with a CryptographicException when
        ' the padding is checked.
        decryptStream.FlushFinalBlock()
        result = Encoding.UTF8.GetString(buffer.ToArray())
        Return result
    End Function

End Module
