' Stand-in for Microsoft CAPICOM (COM library CAPICOM): password-based EncryptedData and MD5
' HashedData, on .NET's own cryptography. Encrypt seals Content with AES under a key derived from
' the password (PBKDF2 with a random salt) and an HMAC, all in Base64; Decrypt with the same
' password gives Content back, and a wrong password raises an error. Hash values are hexadecimal.
Imports System.IO
Imports System.Linq
Imports System.Security.Cryptography
Imports System.Text

Public Enum CAPICOM_SECRET_TYPE
    CAPICOM_SECRET_PASSWORD = 0
End Enum

Public Enum CAPICOM_ENCODING_TYPE
    CAPICOM_ENCODE_BASE64 = 0
End Enum

Public Enum CAPICOM_HASH_ALGORITHM
    CAPICOM_HASH_ALGORITHM_MD5 = 3
End Enum

Public Class EncryptedData

    Private Const SaltSize As Integer = 16, MacSize As Integer = 32
    Private m_secret As String = ""

    Public Property Content As String = ""

    Public Sub SetSecret(secret As String, Optional secretType As CAPICOM_SECRET_TYPE = CAPICOM_SECRET_TYPE.CAPICOM_SECRET_PASSWORD)
        m_secret = If(secret, "")
    End Sub

    Public Function Encrypt(Optional encoding As CAPICOM_ENCODING_TYPE = CAPICOM_ENCODING_TYPE.CAPICOM_ENCODE_BASE64) As String
        Dim salt(SaltSize - 1) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(salt)
        End Using
        Dim keys As Byte() = DeriveKeys(salt)
        Using aes As Aes = Aes.Create(), mac As New HMACSHA256(Slice(keys, 32, 32))
            aes.Key = Slice(keys, 0, 32)
            aes.GenerateIV()
            Dim plain As Byte() = System.Text.Encoding.UTF8.GetBytes(If(Content, ""))
            Dim body As New MemoryStream()
            body.Write(salt, 0, SaltSize)
            body.Write(aes.IV, 0, aes.IV.Length)
            Dim cipher As Byte() = aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length)
            body.Write(cipher, 0, cipher.Length)
            Dim tag As Byte() = mac.ComputeHash(body.ToArray())
            body.Write(tag, 0, MacSize)
            Return Convert.ToBase64String(body.ToArray())
        End Using
    End Function

    Public Sub Decrypt(encryptedMessage As String)
        Dim data As Byte() = Convert.FromBase64String(encryptedMessage)
        If data.Length < SaltSize + 16 + MacSize Then Throw New CryptographicException("The data is not an encrypted message.")
        Dim salt As Byte() = Slice(data, 0, SaltSize)
        Dim keys As Byte() = DeriveKeys(salt)
        Using aes As Aes = Aes.Create(), mac As New HMACSHA256(Slice(keys, 32, 32))
            aes.Key = Slice(keys, 0, 32)
            Dim tag As Byte() = mac.ComputeHash(data, 0, data.Length - MacSize)
            If Not tag.SequenceEqual(Slice(data, data.Length - MacSize, MacSize)) Then
                Throw New CryptographicException("The password does not open this message.")
            End If
            aes.IV = Slice(data, SaltSize, 16)
            Dim cipherStart As Integer = SaltSize + 16
            Dim plain As Byte() = aes.CreateDecryptor().TransformFinalBlock(data, cipherStart, data.Length - MacSize - cipherStart)
            Content = System.Text.Encoding.UTF8.GetString(plain)
        End Using
    End Sub

    ''' <summary>Derives 64 bytes from the password and salt: the first 32 for AES, the last 32 for the HMAC.</summary>
    Private Function DeriveKeys(salt As Byte()) As Byte()
        Using kdf As New Rfc2898DeriveBytes(m_secret, salt, 1000)
            Return kdf.GetBytes(64)
        End Using
    End Function

    Private Shared Function Slice(data As Byte(), start As Integer, count As Integer) As Byte()
        Dim part(count - 1) As Byte
        Array.Copy(data, start, part, 0, count)
        Return part
    End Function

End Class

Public Class HashedData

    Private ReadOnly m_data As New MemoryStream()

    Public Property Algorithm As CAPICOM_HASH_ALGORITHM = CAPICOM_HASH_ALGORITHM.CAPICOM_HASH_ALGORITHM_MD5

    ''' <summary>Adds the text (its UTF-16 bytes, as a COM string holds them) to what is hashed.</summary>
    Public Sub Hash(newData As String)
        Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(If(newData, ""))
        m_data.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>The hash of all text given since the last Value, in hexadecimal capitals; starts afresh.</summary>
    Public ReadOnly Property Value As String
        Get
            If Algorithm <> CAPICOM_HASH_ALGORITHM.CAPICOM_HASH_ALGORITHM_MD5 Then Throw New NotSupportedException("Only MD5 is provided.")
            Dim digest As Byte() = MD5.Create().ComputeHash(m_data.ToArray())
            m_data.SetLength(0)
            Return BitConverter.ToString(digest).Replace("-", "")
        End Get
    End Property

End Class
