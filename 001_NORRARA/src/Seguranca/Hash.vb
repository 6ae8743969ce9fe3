Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Namespace Seguranca
<System.Security.SecuritySafeCritical> _
Public NotInheritable Class Hash
    ''' <summary>
    ''' Computes MD5 over the ASCII bytes of the text, where characters outside ASCII become '?'.
    ''' The 16 hash bytes are also returned ByRef as AsByte and as uppercase hex without dashes, so
    ''' bytes 0A FF give "0AFF". Base64 is the default return, 24 characters long.
    ''' </summary>
    Public Shared Function HashMD5(ByVal TextToHash As String, Optional ByVal ReturnAsBase64 As Boolean = True, Optional ByRef AsByte As Byte() = Nothing, Optional ByRef AsHex As String = "") As String
        Dim mMD5 As New MD5CryptoServiceProvider
        Dim ArrayOfByteHash As Byte() = mMD5.ComputeHash(Encoding.ASCII.GetBytes(TextToHash))
        AsByte = ArrayOfByteHash
        AsHex = BitConverter.ToString(ArrayOfByteHash).Replace("-", "")
        If ReturnAsBase64 Then
            Return Convert.ToBase64String(ArrayOfByteHash)
        Else
            Return Conversoes.ConverteBytesParaString(ArrayOfByteHash, Nothing, Nothing)
        End If
    End Function
    ''' <summary>
    ''' Hashes the UTF-16 bytes, so the result differs from HashSHA1_NoManaged_ASCII_NoBase64 for
    ''' the same text. The 20-byte hash is 28 characters in Base64.
    ''' </summary>
    Public Shared Function HashSHA1(ByVal TextToHash As String, Optional ByVal ReturnAsBase64 As Boolean = True) As String
        Dim ArrayOfByteToHash As Byte() = New UnicodeEncoding().GetBytes(TextToHash)
        Dim mSHA1 As New SHA1Managed
        Dim ArrayOfByteHash As Byte() = mSHA1.ComputeHash(ArrayOfByteToHash)
        If ReturnAsBase64 Then
            Return Convert.ToBase64String(ArrayOfByteHash)
        Else
            Return Conversoes.ConverteBytesParaString(ArrayOfByteHash, Nothing, Nothing)
        End If
    End Function
    ''' <summary>
    ''' Hashes the ASCII bytes, and the result always goes through
    ''' Conversoes.ConverteBytesParaString.
    ''' </summary>
    Public Shared Function HashSHA1_NoManaged_ASCII_NoBase64(ByVal TextToHash As String) As String
        Dim ArrayOfByteToHash As Byte() = New ASCIIEncoding().GetBytes(TextToHash)
        Dim ArrayOfByteHash As Byte() = SHA1.Create().ComputeHash(ArrayOfByteToHash)
        Return Conversoes.ConverteBytesParaString(ArrayOfByteHash, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' SHA-256 over the UTF-16 bytes; the 32-byte hash is 44 characters in Base64.
    ''' </summary>
    Public Shared Function HashSHA2(ByVal TextToHash As String, Optional ByVal ReturnAsBase64 As Boolean = True) As String
        Dim ArrayOfByteToHash As Byte() = New UnicodeEncoding().GetBytes(TextToHash)
        Dim mSHA256 As New SHA256Managed
        Dim ArrayOfByteHash As Byte() = mSHA256.ComputeHash(ArrayOfByteToHash)
        If ReturnAsBase64 Then
            Return Convert.ToBase64String(ArrayOfByteHash)
        Else
            Return Conversoes.ConverteBytesParaString(ArrayOfByteHash, Nothing, Nothing)
        End If
    End Function

End Class

End Namespace
