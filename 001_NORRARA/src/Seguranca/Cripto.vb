Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Namespace Seguranca
''' <summary>
''' Criptografar and DesCriptografar apply an XOR key that CriptoAlgoritimoInterno derives from the
''' password. The shared functions layer this with CriptoWeb, CriptoAES and Base64. Each decode
''' function undoes its encode counterpart's steps in reverse order, so both must get the same
''' password and flags.
''' </summary>
<System.Security.SecuritySafeCritical> _
Public NotInheritable Class Cripto 'Classe para criptografar e descriptografar textos

    'Atenção, este algoritimo gera um texto cerca de 4 vezes maior do que o original
#Region "Criptografia Numérica Premium"
    ''' <summary>
    ''' Derives the integer XOR key from a password in three steps. It keeps the ratio of the last
    ''' two character codes, divides that by the password's numeric value (0 treated as 1) or
    ''' otherwise by its length, and then reduces the result to one number by a rule that depends on
    ''' the password length. Any exception returns -1.
    ''' </summary>
    Private Function CriptoAlgoritimoInterno(ByVal Texto As String) As Integer
        Try
            Dim cont As Integer 'Contador das Iterações
            Dim nCripto As Single
            Dim BaseImpar As Double
            BaseImpar = 1
            For cont = 1 To Len(Texto)
                If cont <> Len(Texto) Then
                    ' Each pass overwrites BaseImpar, so only the final pair counts: for "abc" it
                    ' ends as 98/99 = 0.98989898989899. For a one-character password the condition
                    ' never holds, so BaseImpar stays 1.
                    BaseImpar = Math.Round(Asc(Mid(Texto, cont, 1)) / Asc(Mid(Texto, cont + 1, 1)), 15)
                End If
            Next
            Dim NumImpar As Double
            If IsNumeric(Texto) Then
                ' Numeric passwords divide by their own value. A value of 0 is replaced by 1 to
                ' avoid dividing by zero, and Math.Abs keeps the result positive for negative
                ' numbers.
                NumImpar = Math.Round(Math.Abs(BaseImpar / (If(CDbl(Texto) = 0, 1, CDbl(Texto)))), 15)
            Else
                NumImpar = Math.Round(Math.Abs(BaseImpar / Len(Texto)), 15)
            End If
            ' For passwords longer than two characters, the digits of NumImpar's text form are
            ' summed, with Val giving 0 for the decimal separator, and summing stops before the
            ' total reaches 255. "abc" gives 0.98989898989899 / 3 = 0.32996632996633, whose digits
            ' sum to 76.
            For cont = 1 To Len(NumImpar.ToString())
                If Len(Texto) > 2 Then
                    If (nCripto + Val(Mid(NumImpar.ToString(), cont, 1)) < 255) Then
                        nCripto = nCripto + Val(Mid(NumImpar.ToString(), cont, 1))   'Limitador do máximo de valores.
                    Else
                        Exit For
                    End If

                ElseIf Len(Texto) = 2 Then
                    ' Two-character passwords use the sum of both codes, reduced in steps of 5
                    ' until it is 255 or below. For example, "ab" gives 97 + 98 = 195. Every pass
                    ' of the outer loop repeats this same assignment with the same result.
                    nCripto = Asc(Mid(Texto, 1, 1)) + Asc(Mid(Texto, 2, 1))
                    Do While nCripto > 255
                        nCripto = nCripto - 5
                    Loop
                ElseIf Len(Texto) = 1 Then
                    ' With one character BaseImpar is still 1, so "A" gives 65 + 1 = 66.
                    nCripto = Asc(Texto) + BaseImpar
                End If
            Next
            ' nCripto is a Single, and assigning it to the Integer result rounds it to a whole
            ' number.
            CriptoAlgoritimoInterno = nCripto
        Catch ex As System.Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Each character code is XORed with the key and written as a four-character field, so the
    ''' output is exactly four times the input length. For example, with key 195, "A" (65) becomes
    ''' 130.
    ''' </summary>
    Public Function Criptografar(ByVal sTextoCodificar As String, ByVal sSenha As String) As String 'Função que criptografa um texto
        Try
            Dim Cripto As Integer, Contador As Integer, Cont As Integer, Texto As String, ListaAscPertenceTextoHexaCodificado As String
            Texto = sTextoCodificar
            Cripto = CriptoAlgoritimoInterno(sSenha)
            ' Pre-filling with Chr(0) gives the Mid statement room to overwrite four characters at
            ' a time, at positions 1, 5, 9 and so on.
            ListaAscPertenceTextoHexaCodificado = StrDup(Len(Texto) * 4, Chr(0))
            Contador = 1
            For Cont = 1 To Len(Texto)
                ' Formatacao.ImpZeros turns the decimal text of the XOR result into a
                ' four-character field. DesCriptografar later reads that same field back with Val.
                Mid(ListaAscPertenceTextoHexaCodificado, Contador, 4) = Formatacao.ImpZeros((Asc(Mid(Texto, Cont, 1)) Xor Cripto).ToString, 4, False, True, False)
                Contador = Contador + 4
            Next
            Criptografar = ListaAscPertenceTextoHexaCodificado
        Catch ex As System.Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Reverses Criptografar by reading four-character fields, converting each with Val and XORing
    ''' with the same key, since XOR with a key undoes itself. With key 195, field 130 gives 65,
    ''' which is "A".
    ''' </summary>
    Public Function DesCriptografar(ByVal sTextoDeCodificar As String, ByVal sSenha As String) As String 'Função que descriptografa um texto
        Try
            Dim Contador As Integer, Cont As Integer, TextoCodificados As String, Cripto As Integer, Decripto As Integer
            TextoCodificados = sTextoDeCodificar
            Cripto = CriptoAlgoritimoInterno(sSenha)
            Dim Texto As String : Texto = String.Empty
            If Len(TextoCodificados) > 0 Then
                ' One output character is made per four input characters. CInt rounds a length
                ' that is not a multiple of 4, and the Cont check below stops any write past the
                ' end of Texto.
                Texto = StrDup((CInt(Len(TextoCodificados) / 4)), Chr(0))
                Cont = 0
                For Contador = 1 To Len(TextoCodificados) Step 4
                    Cont = Cont + 1
                    If Cont <= Len(Texto) Then
                        Decripto = CInt(Val(Mid(TextoCodificados, Contador, 4))) Xor Cripto
                        ' A field that decodes above 255 is not written, which leaves Chr(0) at
                        ' that position instead of raising an exception.
                        If Decripto <= 255 Then
                            Mid(Texto, Cont, 1) = Chr(Decripto)
                        Else
                            Decripto = 0
                        End If
                    End If
                Next
            End If
            DesCriptografar = Texto 'TextoOriginal
        Catch ex As System.Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Both generic functions use the fixed password returned by StringLookup.nw(-1217740672). Text
    ''' from CriptoGenerico therefore decodes through DeCriptoGenerico, or through DesCriptografar
    ''' given that same string.
    ''' </summary>
    Public Function CriptoGenerico(ByVal sTextoCripto As String) As String
        Return Criptografar(sTextoCripto, StringLookup.nw(-1217740672))
    End Function
    Public Function DeCriptoGenerico(ByVal sTextoDeCripto As String) As String
        Return DesCriptografar(sTextoDeCripto, StringLookup.nw(-1217740672))
    End Function
#End Region

#Region "Criptografia Numérica Premium com Criptografia WEB para texto mais longo"
    ''' <summary>
    ''' Encodes in three stages. First CriptoWeb (TripleDES plus Base64) runs, keyed with the lookup
    ''' string, then SufixoSenha, then the CriptoDES default secret. Next comes the XOR cipher if
    ''' requested, and finally Base64 if requested. DesCriptoGenericoWeb needs the same suffix and
    ''' flags.
    ''' </summary>
    Public Shared Function CriptoGenericoWeb(ByVal Texto As String, Optional ByVal SufixoSenha As String = "", Optional ByVal UsarCriptoNumerico As Boolean = True, Optional ByVal RetornaComoBase64 As Boolean = False) As String
        Dim OCriptoWeb As CriptoWeb
        OCriptoWeb = New CriptoWeb

        OCriptoWeb.SetPassword(StringLookup.nw(-1217740645) & SufixoSenha, True)
        Texto = OCriptoWeb.Encrypt(Texto, String.Empty)
        If UsarCriptoNumerico = True Then
            Dim OCripto As Cripto : OCripto = New Cripto
            Texto = OCripto.CriptoGenerico(Texto)
        End If
        If RetornaComoBase64 = True Then
            Texto = Conversoes.ConverteParaBase64(Texto, Nothing, Nothing)
        End If
        Return Texto
    End Function
    Public Shared Function DesCriptoGenericoWeb(ByVal TextoCodificado As String, Optional ByVal SufixoSenha As String = "", Optional ByVal UsarCriptoNumerico As Boolean = True, Optional ByVal GravadoComoBase64 As Boolean = False) As String
        ' Runs the steps in the reverse of CriptoGenericoWeb's order: Base64 first, then the XOR
        ' cipher, then CriptoWeb.
        If GravadoComoBase64 = True Then
            TextoCodificado = Conversoes.ConverteDeBase64(TextoCodificado, Nothing, Nothing)
        End If
        If UsarCriptoNumerico = True Then
            Dim OCripto As Cripto : OCripto = New Cripto
            TextoCodificado = OCripto.DeCriptoGenerico(TextoCodificado)
        End If
        Dim OCriptoWeb As CriptoWeb
        OCriptoWeb = New CriptoWeb
        OCriptoWeb.SetPassword(StringLookup.nw(-1217740645) & SufixoSenha, True)
        Return OCriptoWeb.Decrypt(TextoCodificado, String.Empty)
    End Function
#End Region

#Region "Criptografia Padrão De Modulo"
    ''' <summary>
    ''' UsarCriptoNumerico chooses between the XOR cipher and CriptoAES, and the result is
    ''' Base64-encoded by default. Empty input returns empty without touching either cipher. On the
    ''' AES path, Senha is combined with CriptoAES's default secret.
    ''' </summary>
    Public Shared Function CriptoPadrao(ByVal sTextoCodificar As String, ByVal Senha As String, ByVal UsarCriptoNumerico As Boolean, Optional ByVal RetornaComoBase64 As Boolean = True) As String
        If sTextoCodificar = String.Empty Then Return String.Empty

        Dim res As String = String.Empty
        If UsarCriptoNumerico = True Then
            Dim Cripto As New Cripto
            res = Cripto.Criptografar(sTextoCodificar, Senha)
        Else
            Dim OCripto As New CriptoAES
            OCripto.SetPassword(Senha, True)
            res = OCripto.Encrypt(sTextoCodificar, String.Empty)

        End If
        If RetornaComoBase64 = True Then
            res = Conversoes.ConverteParaBase64(res, Nothing, Nothing)
        End If
        Return res
    End Function
    ''' <summary>
    ''' Needs the same Senha, UsarCriptoNumerico and Base64 setting that CriptoPadrao used. Base64
    ''' is removed first, then the chosen cipher is reversed.
    ''' </summary>
    Public Shared Function DesCriptoPadrao(ByVal TextoDecodificar As String, ByVal Senha As String, ByVal UsarCriptoNumerico As Boolean, Optional ByVal GravadoComoBase64 As Boolean = True) As String
        If TextoDecodificar = String.Empty Then Return String.Empty

        If GravadoComoBase64 = True Then
            TextoDecodificar = Conversoes.ConverteDeBase64(TextoDecodificar, Nothing, Nothing)
        End If
        If UsarCriptoNumerico = True Then
            Dim Cripto As New Cripto
            Return Cripto.DesCriptografar(TextoDecodificar, Senha)
        Else
            Dim OCripto As New CriptoAES
            OCripto.SetPassword(Senha, True)
            Return OCripto.Decrypt(TextoDecodificar, String.Empty)
        End If
    End Function
#End Region

End Class

<System.Security.SecuritySafeCritical> _
Public NotInheritable Class CriptoAES
    ''' <summary>
    ''' Starts as a fixed lookup string. SetPassword prefixes the new password onto the current
    ''' value, so a second call still keeps the first password inside the secret.
    ''' </summary>
    Private mSecretKat As String = StringLookup.nw(-1217740600)
    ''' <summary>
    ''' Every instance uses the same fixed salt bytes, so a given secret always derives the same key
    ''' and IV. That is what lets Decrypt reproduce them.
    ''' </summary>
    Private mSaltKat As Byte() = Encoding.ASCII.GetBytes("SALT_PLACEHOLDER")
    Public Sub SetPassword(ByVal NewPassword As String, Optional ByVal IncludeDefaultPassword As Boolean = True)
        mSecretKat = NewPassword & If(IncludeDefaultPassword, mSecretKat, String.Empty)
    End Sub
    Public Function Encrypt(ByVal Text As String, Optional ByRef ErrorReturns As String = "") As String
        Try
            ' Key and IV are the first and second 16 bytes read from the same Rfc2898DeriveBytes
            ' stream. Decrypt must read them in this same order and size, or it derives different
            ' values.
            Using pwGen As New Rfc2898DeriveBytes(mSecretKat, mSaltKat), myRijndael As New RijndaelManaged()
            myRijndael.Key = pwGen.GetBytes(16)
            myRijndael.IV = pwGen.GetBytes(16)

            ' The plain text is encoded as UTF-16, and Decrypt decodes with UTF-16 to match. A
            ' null Text makes GetBytes throw, which is caught and returns Nothing.
            Dim originalBytes() As Byte = New UnicodeEncoding().GetBytes(Text)
            Dim EncrypBytes() As Byte

            Using originalStream As New MemoryStream(originalBytes)
                Using ms As New MemoryStream()
                    ' The CryptoStream is in Read mode over the plaintext stream, so CopiaStreams
                    ' pulls encrypted bytes out of it into ms. The final padded block comes out
                    ' once the source is exhausted.
                    Using Enc As New CryptoStream(originalStream, myRijndael.CreateEncryptor(), CryptoStreamMode.Read)
                        Call CopiaStreams(Enc, ms)
                        EncrypBytes = ms.ToArray
                    End Using
                End Using
            End Using
            ' Conversoes.ConverteBytesParaString turns the cipher bytes into a string. Decrypt
            ' relies on Conversoes.ConverteStringParaBytes to turn that string back into the same
            ' bytes.
            Return Conversoes.ConverteBytesParaString(EncrypBytes, Nothing, Nothing)
            End Using
        Catch ex As Exception
            ErrorReturns = ex.Message
            Return Nothing
        End Try
    End Function
    Public Function Decrypt(ByVal TextToDecript As String, Optional ByRef ErrorReturns As String = "") As String
        Try
            ' Null, empty or whitespace-only input returns an empty string straight away.
            If TextToDecript Is Nothing OrElse TextToDecript.Trim().Length = 0 Then Return String.Empty
            Using pwGen As New Rfc2898DeriveBytes(mSecretKat, mSaltKat), myRijndael As New RijndaelManaged
            Dim encryptedBytes() As Byte = Conversoes.ConverteStringParaBytes(TextToDecript, Nothing, Nothing)
            myRijndael.Key = pwGen.GetBytes(16)
            myRijndael.IV = pwGen.GetBytes(16)

            Using encryptedStream As New MemoryStream(encryptedBytes)
                Using ms As New MemoryStream
                    Using decryptedStream As New CryptoStream(encryptedStream, myRijndael.CreateDecryptor(), CryptoStreamMode.Read)
                        CopiaStreams(decryptedStream, ms)
                        Dim decryptedBytes() As Byte = ms.ToArray
                        Return New UnicodeEncoding().GetString(decryptedBytes)
                    End Using
                End Using
            End Using
            End Using
        Catch ex As Exception
            ErrorReturns = ex.Message
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' The buffer has 2049 slots, but each Read asks for at most 2048 bytes. The loop ends when
    ''' Read returns 0, which marks the end of the source.
    ''' </summary>
    Private Sub CopiaStreams(ByVal origin As Stream, ByVal des As Stream)
        Dim buffer As Byte() = New Byte(2048) {}
        Dim len As Integer = origin.Read(buffer, 0, buffer.Length - 1)
        Do While len <> 0
            des.Write(buffer, 0, len)
            len = origin.Read(buffer, 0, buffer.Length - 1)
        Loop
    End Sub

End Class

<System.Security.SecuritySafeCritical> _
Public NotInheritable Class CriptoDES
    ''' <summary>
    ''' Uses the same default-secret scheme as CriptoAES: SetPassword prefixes onto whatever the
    ''' secret currently is.
    ''' </summary>
    Private mSecretKat As String = StringLookup.nw(-1217740600)
    Public Sub SetPassword(ByVal NewPassword As String, Optional ByVal IncludeDefaultPassword As Boolean = True)
        mSecretKat = NewPassword & If(IncludeDefaultPassword, mSecretKat, String.Empty)
    End Sub
    ''' <summary>
    ''' The 16-byte MD5 of the secret becomes the TripleDES key, and ECB mode means no IV is set.
    ''' Null, empty or whitespace-only text returns an empty string.
    ''' </summary>
    Public Function Encrypt(ByVal Text As String, Optional ByRef ErrorReturns As String = "") As String
        Try
            If Text Is Nothing OrElse Text.Trim.Length <= 0 Then Return String.Empty
            Dim provider As New TripleDESCryptoServiceProvider
            Dim pwbHashMD5 As Byte() = Nothing
            ' Only the ByRef byte array is used here; the returned string and the hex output are
            ' discarded.
            Hash.HashMD5(mSecretKat, False, pwbHashMD5, String.Empty) 'Recupera o Hash MD5 do Password
            provider.Key = pwbHashMD5
            provider.Mode = CipherMode.ECB
            ' Unlike CriptoAES, the plaintext becomes bytes through
            ' Conversoes.ConverteStringParaBytes. Decrypt converts back with
            ' ConverteBytesParaString, so those two conversions must stay inverses of each other.
            Dim buffer As Byte() = Conversoes.ConverteStringParaBytes(Text, Nothing, Nothing)
            Return Conversoes.ConverteBytesParaString(provider.CreateEncryptor.TransformFinalBlock(buffer, 0, buffer.Length), Nothing, Nothing)
        Catch ex As Exception
            ErrorReturns = ex.Message
            Return String.Empty
        End Try
    End Function
    Public Function Decrypt(ByVal TextToDecript As String, Optional ByRef ErrorReturns As String = "") As String
        Try
            If TextToDecript Is Nothing OrElse TextToDecript.Trim.Length <= 0 Then Return String.Empty
            Dim provider As New TripleDESCryptoServiceProvider
            Dim pwbHashMD5 As Byte() = Nothing
            Hash.HashMD5(mSecretKat, False, pwbHashMD5, String.Empty) 'Recupera o Hash MD5 do Password
            provider.Key = pwbHashMD5
            provider.Mode = CipherMode.ECB
            Dim buffer As Byte() = Conversoes.ConverteStringParaBytes(TextToDecript, Nothing, Nothing)
            Return Conversoes.ConverteBytesParaString(provider.CreateDecryptor.TransformFinalBlock(buffer, 0, buffer.Length), Nothing, Nothing)
        Catch ex As Exception
            ErrorReturns = ex.Message
            Return String.Empty
        End Try
    End Function
End Class

<System.Security.SecuritySafeCritical> _
Public NotInheritable Class CriptoWeb
    Private fCripto As CriptoDES = Nothing
    ''' <summary>
    ''' The CriptoDES is created here, so SetPassword can be called straight after New.
    ''' </summary>
    Public Sub New()
        fCripto = New CriptoDES
    End Sub
    Public Sub SetPassword(ByVal NewPassword As String, Optional ByVal IncludeDefaultPassword As Boolean = True)
        fCripto.SetPassword(NewPassword, IncludeDefaultPassword)
    End Sub
    Public Function Encrypt(ByVal Text As String, Optional ByRef ErrorReturns As String = "") As String
        ' ErrorReturns is ByRef and passed on, so DES errors reach the caller. The DES result is
        ' Base64-encoded even when it is the empty string returned on failure.
        Text = fCripto.Encrypt(Text, ErrorReturns)
        Return Conversoes.ConverteParaBase64(Text, Nothing, Nothing)
    End Function
    Public Function Decrypt(ByVal TextToDecript As String, Optional ByRef ErrorReturns As String = "") As String
        ' Base64 is stripped first, undoing the last step of Encrypt.
        TextToDecript = Conversoes.ConverteDeBase64(TextToDecript, Nothing, Nothing)
        Return fCripto.Decrypt(TextToDecript, ErrorReturns)
    End Function
End Class
End Namespace
