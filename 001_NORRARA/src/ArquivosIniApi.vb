' Reads and writes single keys of INI files through the Windows profile-string calls, optionally
' encrypting section, key and value with Seguranca.Cripto under a caller-given key. Because LeINI
' encrypts the section and key the same way before the lookup, a value written with a given
' ChaveCripto is found only by passing that same key. Both methods catch every exception,
' optionally show it, and return False or an empty string.
Imports NORRARA.Seguranca

<System.Security.SecuritySafeCritical()>
Public NotInheritable Class ArquivosIniApi

    ''' <summary>
    ''' Grava o valor duma chave
    ''' </summary>
    ''' <param name="ChaveCripto">Se informado (!= vazia) criptografa a Secao, chave e valor, não criptografar o ArquivoInit</param>
    Public Shared Function GravaINI(ByVal Secao As String, ByVal Chave As String, ByVal Valor As String, ByVal ArquivoIni As String, Optional ExibirErros As Boolean = True, Optional ByVal ChaveCripto As String = "") As Boolean
        Dim mRet As Integer
        Dim mStr1 As String
        Dim mStr2 As String
        Dim mStr3 As String

        Try
            If ArquivoIni = String.Empty Then
                Return False
            End If

            If ChaveCripto <> String.Empty Then
                Dim mCripto As New Seguranca.Cripto
                Secao = mCripto.Criptografar(Secao, ChaveCripto)
                Chave = mCripto.Criptografar(Chave, ChaveCripto)
                Valor = mCripto.Criptografar(Valor, ChaveCripto)
            End If

            ' WritePrivateProfileString returns nonzero on success, and this result alone decides
            ' the return value.
            mRet = WritePrivateProfileString(Secao, Chave, Valor, ArquivoIni)
            mStr1 = Nothing
            mStr2 = Nothing
            mStr3 = Nothing
            ' Calling the API with section, key and value all null asks Windows to flush its
            ' cached copy of the INI file to disk.
            WritePrivateProfileString(mStr1, mStr2, mStr3, ArquivoIni)
            Call Visual.WinForms.Base.DoEvents()
            Return (mRet <> 0)

        Catch ex As Exception
            If ExibirErros Then
                Geral.ExibeErros(ex, String.Empty)
            End If
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Lê uma variável do arquivo INI
    ''' </summary>
    ''' <param name="ChaveCripto">Se informado (!= vazia) descriptografa a Secao, chave e retorno, não descriptografar o ArquivoInit</param>
    Public Shared Function LeINI(Secao As String, Chave As String, ArquivoIni As String, Optional ExibirErros As Boolean = True, Optional ByVal ChaveCripto As String = "") As String
        Dim mStr As String

        Try
            If ArquivoIni = String.Empty Then
                Return String.Empty
            End If

            If ChaveCripto <> String.Empty Then
                Dim mCripto As New Seguranca.Cripto
                ' Only the section and key are encrypted here, matching how GravaINI stored them,
                ' so the lookup searches the same ciphertext names; the value is decrypted after
                ' it is read.
                Secao = mCripto.Criptografar(Secao, ChaveCripto)
                Chave = mCripto.Criptografar(Chave, ChaveCripto)
            End If

            mStr = Validacoes.NaoNulo(Arquivos.LerINI(Secao, Chave, ArquivoIni, String.Empty), String.Empty, False).Trim()

            If ChaveCripto <> String.Empty Then
                Dim mCripto As New Seguranca.Cripto
                mStr = mCripto.DesCriptografar(RemFinalNULL(mStr), ChaveCripto).Trim()
            End If

            Return mStr

        Catch ex As Exception
            If ExibirErros Then
                Geral.ExibeErros(ex, String.Empty)
            End If
            Return String.Empty

        End Try
    End Function
    ''' <summary>
    ''' Remove finais a partir do #0
    ''' </summary>
    Private Shared Function RemFinalNULL(Str As String) As String
        Dim mI As Integer

        ' InStr is 1-based: for "ab" & NUL & "c" it returns 3 and Left keeps 2 characters, "ab";
        ' with no NUL it returns 0 and the string passes through unchanged.
        mI = InStr(Str, ChrW(0))
        If mI > 0 Then
            Return Left(Str, mI - 1)
        End If
        Return Str
    End Function
End Class
