Imports System.Runtime.CompilerServices
Imports NORRARA
Imports NORRARA.Visual.WinForms

''' <summary>
''' Checks a version text file against the running assembly's version, downloads that file and a
''' second file into a temp folder, and copies both into the working folder. versaoControle carries
''' the expected size of the second file from a check method to ApplyUpdate and MostraProgresso, so
''' CheckForUpdate or DownloadAndVerify must run before ApplyUpdate.
''' </summary>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class UpdateInstaller
#Region "Variaveis Locais"
    ''' <summary>
    ''' Expected length in bytes of the second file, read as an integer tag from the version text;
    ''' it is compared with the file's real length and used as the progress maximum and percentage
    ''' base.
    ''' </summary>
    Private versaoControle As Long
    ''' <summary>
    ''' The three collaborators are stored as given with no Nothing check, so every method that uses
    ''' them needs the caller to have passed real objects.
    ''' </summary>
    Private Verificar As LicenseStore = Nothing
    Private InfoBase As Dados.InfoDB = Nothing
    Private Progresso As TelaProgresso = Nothing
#End Region


#Region "Construtores"
    ''' <summary>
    ''' ByRef is not used to write back; only the references are kept.
    ''' </summary>
    Public Sub New(ByRef VerArquivos As LicenseStore, ByRef INFBasSel As Dados.InfoDB, ByRef TelProg As TelaProgresso)
        Verificar = VerArquivos
        InfoBase = INFBasSel
        Progresso = TelProg
    End Sub
#End Region

#Region "Verifica e baixa o arquivo com as versões do EXE"
    ''' <summary>
    ''' Works only with files already in the working folder: returns True when the version text
    ''' names a newer version, the second file exists with the stated length, and the user confirms;
    ''' every False path deletes the temp copies first.
    ''' </summary>
    Public Function CheckForUpdate() As Boolean
        ' Reset so that an early False leaves no length from an earlier check.
        versaoControle = 0

        ' Lets pending UI messages run before the file work starts.
        Base.DoEvents()

        Dim fVerAtual As Version = My.Application.Info.Version
        Dim dadosVerAtu As String = String.Empty

        ' A missing version file is not an error, just "no update".
        If Not Arquivos.ArquivoExiste(GetWorkingFolder() & ResourceStrings.Lookup(735079332), False) Then
            ApagarInfoVerControle()
            Return False
        Else
            dadosVerAtu = Arquivos.LerArquivoTexto(GetWorkingFolder() & ResourceStrings.Lookup(735079332), True, Nothing, String.Empty, False)

            If dadosVerAtu = String.Empty Then
                ApagarInfoVerControle()
                Return False
            End If

            ' Base version tag, compared numerically with Major and Minor joined by a resource
            ' separator and parsed by ValEx.
            Dim versaoBase As String = XHtml.LerTag(ResourceStrings.Lookup(735079296), dadosVerAtu, True, String.Empty, False)

            'Compara com a versao base
            If Numeros.ValEx(versaoBase, Numeros.TiposNumerosValEx.Padrao) < Numeros.ValEx(fVerAtual.Major & ResourceStrings.Lookup(735079348) & fVerAtual.Minor, Numeros.TiposNumerosValEx.Padrao) Then
                ApagarInfoVerControle()
                Return False
            End If

            'Se a Versao Base for igual a Versao da biblioteca Compara com o build dela
            If Numeros.ValEx(versaoBase, Numeros.TiposNumerosValEx.Padrao) = Numeros.ValEx(fVerAtual.Major & ResourceStrings.Lookup(735079348) & fVerAtual.Minor, Numeros.TiposNumerosValEx.Padrao) And _
               Numeros.ValEx(XHtml.LerTag(ResourceStrings.Lookup(735079285), dadosVerAtu, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao) <= Numeros.ValEx(fVerAtual.Revision) Then
                ' Reached when the base version matches the running Major-Minor and the build tag
                ' is not above Revision, so the installed build is already current; the
                ' non-short-circuit And evaluates both sides.
                ApagarInfoVerControle()
                Return False
            End If

            ' A missing or non-numeric tag gives whatever ValInt returns for it, and that value
            ' drives the length check below.
            versaoControle = Numeros.ValInt(XHtml.LerTag(ResourceStrings.Lookup(735079271), dadosVerAtu, True, String.Empty, False))

            'Checa o existencia do arquivo na Pasta
            If Not Arquivos.ArquivoExiste(GetWorkingFolder() & ResourceStrings.Lookup(735079257), False) OrElse _
            Numeros.ValEx(FileLen(GetWorkingFolder() & ResourceStrings.Lookup(735079257))) <> Numeros.ValEx(versaoControle) Then
                ' OrElse keeps FileLen from being called on a missing file, where it would throw;
                ' a stated length of 1048576 with a 1048000-byte file also ends here.
                ApagarInfoVerControle()
                Return False
            End If

            ' Message text made of the base version, the build number and the release date tag
            ' formatted by CDataBrasil.
            Dim Resp As String = ResourceStrings.Lookup(735079228) & _
                                 Numeros.ValExStr(XHtml.LerTag(ResourceStrings.Lookup(735079296), dadosVerAtu, True, String.Empty, False), True) & _
                                 ResourceStrings.Lookup(735077622) & _
                                 Val(XHtml.LerTag(ResourceStrings.Lookup(735079285), dadosVerAtu, True, String.Empty, False)) & _
                                 ResourceStrings.Lookup(735077604) & _
                                 Formatacao.CDataBrasil(XHtml.LerTag(ResourceStrings.Lookup(735077582), dadosVerAtu, True, String.Empty, False), False, ResourceStrings.Lookup(735077573))
            ' A cached value from Verificar above Major, Minor run through ImpZeros with width 3,
            ' a separator and Revision adds an extra line to the message.
            If Numeros.ValEx(Verificar.GetCachedValue(ResourceStrings.Lookup(735077565), ResourceStrings.Lookup(735077553), False), Numeros.TiposNumerosValEx.Padrao) > Numeros.ValEx(fVerAtual.Major & Formatacao.ImpZeros(CStr(fVerAtual.Minor), 3, False, True, False) & ResourceStrings.Lookup(735079348) & fVerAtual.Revision, Numeros.TiposNumerosValEx.Padrao) Then
                Resp = Resp & ResourceStrings.Lookup(735077522)
            End If

            ' Cancelling the question discards the temp copies and reports no update.
            If Not Geral.MsgBox_Pergunta(Resp & ResourceStrings.Lookup(735077882), MsgBoxStyle.OkOnly, ResourceStrings.Lookup(735077838)) Then
                ApagarInfoVerControle()
                Return False
            Else
                Return True
            End If

        End If
    End Function

    ''' <summary>
    ''' Downloads the version text into the temp folder from an address built of resource strings,
    ''' where Server inserts an extra segment, then runs the same version checks as CheckForUpdate
    ''' and asks a Yes/No question.
    ''' </summary>
    Public Function DownloadAndVerify(ByVal Server As Boolean) As Boolean
        Dim dadosServer As String
        Dim fVerNet As Version = My.Application.Info.Version

        ' Cleared so a failed download leaves no stale length for ApplyUpdate.
        versaoControle = 0

        Base.DoEvents()
        ' A one-step bar; it only shows activity while the small file downloads.
        Progresso.BarraProgressoInicializa(1, ResourceStrings.Lookup(735077797), ResourceStrings.Lookup(735077753), True, True)

        Base.AtualizaCursor(Cursors.WaitCursor)
        Base.DoEvents()

        Dim Down As New Rede.Downloads
        ' On failure the bar and cursor are restored before the message box so the dialog is not
        ' shown over a busy UI.
        If Not Down.DownloadFile(ResourceStrings.Lookup(735077719) & If(Server, ResourceStrings.Lookup(735077654), String.Empty) & ResourceStrings.Lookup(735077642), Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079332), False, False) Then
            Progresso.BarraProgressoAtualiza(-1, String.Empty, False)
            Base.AtualizaCursor(Nothing)
            Progresso.BarraProgressoFinaliza(True)
            Geral.MsgBox(ResourceStrings.Lookup(735078130), MsgBoxStyle.Information, String.Empty)
            ApagarInfoVerControle()
            Return False
        End If

        ' The same cleanup on success, because nothing below updates the bar.
        Progresso.BarraProgressoAtualiza(-1, String.Empty, False)
        Base.AtualizaCursor(Nothing)
        Progresso.BarraProgressoFinaliza(True)

        ' Reads the temp copy, unlike CheckForUpdate, which reads from GetWorkingFolder.
        dadosServer = Arquivos.LerArquivoTexto(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079332), True, Nothing, String.Empty, False)

        If dadosServer = String.Empty Then
            Geral.MsgBox(ResourceStrings.Lookup(735078130), MsgBoxStyle.Information, String.Empty)
            ApagarInfoVerControle()
            Return False
        End If

        Dim versaoBase As String = XHtml.LerTag(ResourceStrings.Lookup(735079296), dadosServer, True, String.Empty, False)

        'Compara com a versao base
        If Numeros.ValEx(versaoBase, Numeros.TiposNumerosValEx.Padrao) < Numeros.ValEx(fVerNet.Major & ResourceStrings.Lookup(735079348) & fVerNet.Minor, Numeros.TiposNumerosValEx.Padrao) Then
            Geral.MsgBox(ResourceStrings.Lookup(735078130), MsgBoxStyle.Information, String.Empty)
            ApagarInfoVerControle()
            Return False
        End If

        'Se a Versao Base for igual a Versao da biblioteca Compara com o build dela
        If Numeros.ValEx(versaoBase, Numeros.TiposNumerosValEx.Padrao) = Numeros.ValEx(fVerNet.Major & ResourceStrings.Lookup(735079348) & fVerNet.Minor, Numeros.TiposNumerosValEx.Padrao) And _
           Numeros.ValEx(XHtml.LerTag(ResourceStrings.Lookup(735079285), dadosServer, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao) <= Numeros.ValEx(fVerNet.Revision) Then
            Geral.MsgBox(ResourceStrings.Lookup(735078130), MsgBoxStyle.Information, String.Empty)
            ApagarInfoVerControle()
            Return False
        End If

        ' Taken on trust here because the second file is not downloaded yet; ApplyUpdate uses it
        ' as the bar maximum.
        versaoControle = Numeros.ValInt(XHtml.LerTag(ResourceStrings.Lookup(735079271), dadosServer, True, String.Empty, False))

        Dim Resp As String = ResourceStrings.Lookup(735078092) & _
                             Numeros.ValExStr(XHtml.LerTag(ResourceStrings.Lookup(735079296), dadosServer, True, String.Empty, False), True) & _
                             ResourceStrings.Lookup(735077622) & _
                             Val(XHtml.LerTag(ResourceStrings.Lookup(735079285), dadosServer, True, String.Empty, False)) & _
                             ResourceStrings.Lookup(735077604) & _
                             Formatacao.CDataBrasil(XHtml.LerTag(ResourceStrings.Lookup(735077582), dadosServer, True, String.Empty, False), False, ResourceStrings.Lookup(735077573)) & _
                             ResourceStrings.Lookup(735078035)

        ' DefaultButton2 makes No the default answer, and No removes the temp files.
        If Geral.MsgBox(Resp, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, ResourceStrings.Lookup(735077838)) = MsgBoxResult.No Then
            ApagarInfoVerControle()
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' The attribute keeps this method as its own unoptimized frame.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Public Function ApplyUpdate(ByVal Server As Boolean) As Boolean
        Try
            Base.DoEvents()
            ' CInt throws above Integer.MaxValue, which the Catch handles; if no check ran, the
            ' maximum is zero.
            Progresso.BarraProgressoInicializa(CInt(versaoControle), String.Empty, ResourceStrings.Lookup(735077980), True, True)
            Base.DoEvents()

            Dim Retorno As Boolean = False
            Dim Down As New Rede.Downloads
            ' Progress events from this Downloads instance go to MostraProgresso.
            AddHandler Down.DownloadProgress, AddressOf MostraProgresso

            If Down.DownloadFile(ResourceStrings.Lookup(735077935) & If(Server, ResourceStrings.Lookup(735077654), String.Empty) & ResourceStrings.Lookup(735078390), Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079257), True, True) Then
                Base.DoEvents()

                ' When the working folder is the temp folder the files are already in place and
                ' are kept; otherwise both are copied and the temp copies deleted.
                If GetWorkingFolder() <> Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) Then
                    FileCopy(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079257), GetWorkingFolder() & ResourceStrings.Lookup(735079257))
                    FileCopy(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079332), GetWorkingFolder() & ResourceStrings.Lookup(735079332))
                    ApagarInfoVerControle()
                End If

                ' True also when no copy was needed.
                Retorno = True
            End If

            ' The bar is closed whether or not the download succeeded.
            Progresso.BarraProgressoFinaliza(True)
            Base.DoEvents()
            Return Retorno
        Catch ex As Exception
            ' Any exception is shown, the bar closed and temp files removed, so the caller only
            ' sees False.
            Geral.ExibeErros(ex, String.Empty)
            Base.DoEvents()
            Progresso.BarraProgressoFinaliza(True)
            ApagarInfoVerControle()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses a folder in priority order: a folder from Verificar's cache when its flag value is 1
    ''' and the directory exists, else the database file's folder for a local base, else the temp
    ''' folder; a separator is appended so file names can be concatenated.
    ''' </summary>
    Public Function GetWorkingFolder() As String
        Dim Pasta As String = String.Empty

        If Val(Verificar.GetCachedValue(ResourceStrings.Lookup(735078381), ResourceStrings.Lookup(735078369), False)) = 1 Then
            Pasta = Trim(Verificar.GetCachedValue(ResourceStrings.Lookup(735078381), ResourceStrings.Lookup(735078340), False))

            If Pasta <> String.Empty Then
                If Not Arquivos.DirExiste(Pasta, False, String.Empty) Then
                    ' A configured but missing directory falls back to the defaults below.
                    Pasta = String.Empty
                End If
            End If
        End If

        If Trim(Pasta) = String.Empty Then
            ' Only a local base has a database path on disk to take a folder from.
            If InfoBase.Tipo = Dados.TiposBaseDados.Local Then
                Pasta = Arquivos.RetornaNomePasta(InfoBase.BaseDados, True)
            Else
                Pasta = Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633))
            End If
        End If

        If Trim(Pasta) <> String.Empty Then
            ' Skipped for an empty result, leaving callers to build paths from the file name
            ' alone.
            Pasta = Arquivos.AdDirSep(Pasta, False, String.Empty, False)
        End If

        Return Pasta
    End Function
#End Region

#Region "Apaga os dados do Processamento"
    ''' <summary>
    ''' Deletes both files from the temp folder only, never from the working folder; every failure
    ''' path above calls it.
    ''' </summary>
    Private Sub ApagarInfoVerControle()
        'Apaga as Infos
        Arquivos.ApagarArquivo(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079332), False, False, String.Empty)
        Arquivos.ApagarArquivo(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079257), False, False, String.Empty)
    End Sub
#End Region

#Region "Progresso"
    ''' <summary>
    ''' dd1 is the current count and dd2 is ignored; when dd1 is not positive, the temp file's
    ''' length or, failing that, versaoControle stands in.
    ''' </summary>
    Private Sub MostraProgresso(ByVal dd1 As Long, ByVal dd2 As Long)
        Dim AtulValor As Long = dd1

        If AtulValor <= 0 Then
            If Arquivos.ArquivoExiste(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079257), False) Then
                AtulValor = FileLen(Arquivos.RetornaPastaTemp(ResourceStrings.Lookup(735077633)) & ResourceStrings.Lookup(735079257))
            Else
                AtulValor = versaoControle
            End If
        End If

        ' Percentage uses floating division: 524288 of a versaoControle of 1048576 gives 50,
        ' formatted with 2 decimals and a resource suffix.
        Progresso.BarraProgressoAtualiza(CInt(AtulValor), Formatacao.Formata_Numeros(((AtulValor * 100) / versaoControle), 2, False, String.Empty) & ResourceStrings.Lookup(735078319), False)
    End Sub
#End Region

End Class
