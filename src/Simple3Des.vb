Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public NotInheritable Class Simple3Des
    Private ReadOnly TripleDes As _
       New TripleDESCryptoServiceProvider
    Private ReadOnly Md5Crypto As _
       New MD5CryptoServiceProvider

    Sub New(ByVal key As String)
        ' Initialize the crypto tools.
        TripleDes.Key = Md5Crypto.ComputeHash( _
           System.Text.Encoding.Unicode.GetBytes(key))
        TripleDes.Mode = CipherMode.ECB
    End Sub

    Function EncryptData( _
       ByVal plaintext As String) As String

        ' Convert the plaintext string to a byte array.
        Dim plaintextBytes() As Byte = _
           System.Text.Encoding.Unicode.GetBytes(plaintext)

        ' Create the stream.
        Dim ms As New System.IO.MemoryStream
        ' Create the encoder to write to the stream.
        Dim encStream As New CryptoStream(ms, _
           TripleDes.CreateEncryptor(), _
           System.Security.Cryptography.CryptoStreamMode.Write)

        ' Use the crypto stream to write the byte array to the stream.
        encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
        encStream.FlushFinalBlock()

        ' Convert the encrypted stream to a printable string.
        Return Convert.ToBase64String(ms.ToArray)
    End Function

    Function DecryptData( _
       ByVal encryptedtext As String) As String

        ' Convert the encrypted text string to a byte array.
        Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)

        ' Create the stream.
        Dim ms As New System.IO.MemoryStream
        ' Create the decoder to write to the stream.
        Dim decStream As New CryptoStream(ms, _
           TripleDes.CreateDecryptor(), _
           System.Security.Cryptography.CryptoStreamMode.Write)

        ' Use the crypto stream to write the byte array to the stream.
        decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
        decStream.FlushFinalBlock()

        ' Convert the plaintext stream to a string.
        Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
    End Function
End Class
