''' <summary>
''' AutoUpdate - Atualização Automática do Programa.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class UpdateChecker
#Region "Variáveis privadas"
    ''' <summary>
    ''' Expected byte size of the update package, read from the Tamanho tag. It is zero until a
    ''' check has parsed the info file. DownloadAndInstall reuses it as the progress maximum, and
    ''' DownloadProgress uses it as the percentage divisor.
    ''' </summary>
    Private fpTamanhoArqVerificar As Integer
    ''' <summary>
    ''' Database description. Within this class only its Tipo and BaseDados are read, by
    ''' GetDataFolder, to choose the update folder when no explicit folder exists.
    ''' </summary>
    Private fpVar_InfoDB As New NORRARA.Dados.InfoDB
    Private fpVar_MostrarPopUpProgress As NORRARA.Visual.PopUpProgress = Nothing
    ''' <summary>
    ''' Preferred update folder. GetDataFolder honours it only when it is non-blank and exists on
    ''' disk.
    ''' </summary>
    Private fpVarPastaAtualização As String = String.Empty
#End Region
#Region "Construtor"
    ''' <summary>
    ''' Construtor do objeto de AutoUpdate.
    ''' </summary>
    ''' <param name="InfoDB">Informações sobre os dados.</param>
    ''' <param name="VarPopUpProgress">Progresso.</param>
    ''' <param name="VarPastaAtualização">Pasta de atualização.</param>
    Public Sub New(ByRef InfoDB As NORRARA.Dados.InfoDB,
                   ByRef VarPopUpProgress As NORRARA.Visual.PopUpProgress,
                   ByVal VarPastaAtualização As String)
        ' The given references are stored as they are, replacing the InfoDB created at the field
        ' declaration.
        fpVar_InfoDB = InfoDB
        fpVar_MostrarPopUpProgress = VarPopUpProgress
        fpVarPastaAtualização = VarPastaAtualização
    End Sub
#End Region
#Region "Funções"
    ''' <summary>
    ''' Verificar se tem arquivo de atualização disponível.
    ''' </summary>
    ''' <param name="VersaoExigida">Versão exigida para o sistema.</param>
    ''' <returns>True se deve atualizar o sistema.</returns>
    Public Function CheckVersionUpdate(ByVal VersaoExigida As Decimal) As Boolean
        Dim vTextoArquivoINFO As String 'xml com informações do arquivo
        Dim vVersoes As Version
        ' Cleared first so that a rejected check never leaves a size from an earlier call for
        ' DownloadAndInstall to use.
        fpTamanhoArqVerificar = 0 'resetar
        NORRARA.Visual.Forms.DoEvents()
        vVersoes = AppHost.AppInfo.Info.Version 'versão do sistema
        ' The info file is looked up in GetDataFolder, which DownloadAndInstall fills when that
        ' folder differs from the temp folder. Every rejection path below deletes the temp copies
        ' through ApagarArquivoAtualização.
        If Not NORRARA.Arquivos.ArquivoExiste(GetDataFolder() + StringResources.GetCachedString(1276645644), False) Then
            'Não existe arquivo INFO indicando a  atualização.
            ApagarArquivoAtualização()
            Return False
        End If
        'arquivo INFO existe
        vTextoArquivoINFO = NORRARA.Arquivos.LerArquivoTexto(GetDataFolder() + StringResources.GetCachedString(1276645644), True, Nothing, String.Empty, False)
        If vTextoArquivoINFO = String.Empty Then
            'arquivo sem informações.
            ApagarArquivoAtualização()
            Return False
        End If
        'Se o sistema não atender a versão exigida para a atualização
        If NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Versao_Major", vTextoArquivoINFO, True, String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Padrao) <
           NORRARA.Numeros.ValEx(CStr(vVersoes.Major) + "." + CStr(vVersoes.Minor), NORRARA.Numeros.TiposNumerosValEx.Padrao) Then
            ' Reached when the package's Versao_Major, parsed by ValEx, is below the running
            ' version built as the text Major.Minor. For example, running 2.5 with a tag of 2.4
            ' gives 2.4 < 2.5, so the package is discarded as older.
            ApagarArquivoAtualização()
            Return False
        ElseIf NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Versao_Major", vTextoArquivoINFO, True, String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Padrao) =
               NORRARA.Numeros.ValEx(CStr(vVersoes.Major) + "." + CStr(vVersoes.Minor), NORRARA.Numeros.TiposNumerosValEx.Padrao) And
               NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Versao_Build", vTextoArquivoINFO, True, String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= NORRARA.Numeros.ValEx(vVersoes.Revision) Then
            ' Same Major.Minor but a Versao_Build not above the running Revision means nothing
            ' newer. Running 2.5 revision 17 with tags 2.5 and 17 ends here, while a build of 18
            ' passes on.
            ApagarArquivoAtualização()
            Return False
        End If
        ' The size declared by the info file is kept in the field for the size match below and for
        ' later progress reporting.
        fpTamanhoArqVerificar = NORRARA.Numeros.ValInt(NORRARA.XHtml.LerTag("Tamanho", vTextoArquivoINFO, True, String.Empty, False)) 'valor correto do arquivo do sistema a verificar.
        ' The package must exist beside the info file and its FileLen must equal the declared
        ' size, so a partial or different file is deleted instead of offered.
        If Not NORRARA.Arquivos.ArquivoExiste(GetDataFolder() + StringResources.GetCachedString(1276645721), False) OrElse
            NORRARA.Numeros.ValEx(FileLen(GetDataFolder() + StringResources.GetCachedString(1276645721))) <> NORRARA.Numeros.ValEx(fpTamanhoArqVerificar) Then
            'Arquivo inexistente.
            ApagarArquivoAtualização()
            Return False
        End If
        ' The prompt shows the package version, its build, and a date read from the info file and
        ' formatted by CDataBrasil.
        Dim vPerguntarAtualização As String = "Será realizada uma melhoria no sistema." + vbCrLf +
                                              "Versão: " + NORRARA.Numeros.ValExStr(NORRARA.XHtml.LerTag("Versao_Major", vTextoArquivoINFO, True, String.Empty, False), True) +
                                              StringResources.GetCachedString(1276649214) + CStr(Val(NORRARA.XHtml.LerTag("Versao_Build", vTextoArquivoINFO, True, String.Empty, False))) +
                                              StringResources.GetCachedString(1276649164) + NORRARA.Formatacao.CDataBrasil(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276648998), vTextoArquivoINFO, True, String.Empty, False), False, StringResources.GetCachedString(1276649005))
        ' VersaoExigida is compared with a decimal built from Major, Minor passed through ImpZeros
        ' at width 3, and Revision. When the required value is higher, the prompt adds that the
        ' database version will also change.
        If VersaoExigida > NORRARA.Numeros.ValEx(CStr(vVersoes.Major) + NORRARA.Formatacao.ImpZeros(CStr(vVersoes.Minor), 3, False, True, False) +
                                              "." + CStr(vVersoes.Revision), NORRARA.Numeros.TiposNumerosValEx.Padrao) Then
            vPerguntarAtualização += vbCrLf + "A versão atual do banco será atualizada."
        End If
        ' Declining the prompt discards the temp files, so a later check has to start from a fresh
        ' download.
        If Not NORRARA.Geral.MsgBox_Pergunta(vPerguntarAtualização + vbCrLf + "Atualizar o sistema?",
                                          MsgBoxStyle.OkOnly,
                                          StringResources.GetCachedString(1276649463)) Then 'se escolheu não atualizar
            ApagarArquivoAtualização()
            Return False
        End If
        ' Reached only after the info file, the version gate, the package size and the user's
        ' answer have all passed.
        Return True
    End Function
    ''' <summary>
    ''' Fazer o download do arquivo de configuração e verificar se tem atualização disponível.
    ''' </summary>
    ''' <param name="Testes">True se for versão de testes.</param>
    ''' <param name="Usuario_Interno">True se for acesso interno.</param>
    ''' <returns>True se está ok.</returns>
    Public Function DownloadVersionInfo(ByVal Testes As Boolean, ByVal Usuario_Interno As Boolean) As Boolean
        Dim vVersoes As Version = AppHost.AppInfo.Info.Version 'versão do sistema
        Dim vTextoArquivoINFO As String 'xml com informações do arquivo
        ' Reset so that DownloadAndInstall sees zero unless this call reaches the Tamanho tag.
        fpTamanhoArqVerificar = 0 'resetar
        NORRARA.Visual.Forms.DoEvents()
        'Online
        fpVar_MostrarPopUpProgress.Show(1, "Fazendo download do arquivo de configuração.", StringResources.GetCachedString(1276649230), True, True)
        Dim vCursor As Cursor
        vCursor = Cursors.WaitCursor
        NORRARA.Visual.Forms.Cursor(vCursor, Nothing)
        'Fazer o download do arquivo de configuração.
        NORRARA.Visual.Forms.DoEvents()
        ' The URL is composed from cached strings, with an extra segment inserted when Testes is
        ' True. The info file is saved into the application's temp folder, not into GetDataFolder.
        Dim vDown As New NORRARA.Rede.Downloads
        If Not vDown.DownloadFile(StringResources.GetCachedString(1276649324) & If(Testes, StringResources.GetCachedString(1276648617), String.Empty) & StringResources.GetCachedString(1276648629),
                                  NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276645644), False, False) Then
            ' On failure, progress and cursor are restored before the message is shown and the
            ' cleanup runs.
            fpVar_MostrarPopUpProgress.Update(-1, String.Empty, False)
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            fpVar_MostrarPopUpProgress.Hide(True)
            NORRARA.Geral.MsgBox("Não foi possível verificar a atualização online.", MsgBoxStyle.Information, String.Empty)
            ApagarArquivoAtualização()
            Return False
        End If
        fpVar_MostrarPopUpProgress.Update(-1, String.Empty, False)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        fpVar_MostrarPopUpProgress.Hide(True)
        ' The text is read back from the temp copy just downloaded, and an empty result is treated
        ' like a failed download.
        vTextoArquivoINFO = NORRARA.Arquivos.LerArquivoTexto(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276645644), True, Nothing, String.Empty, False)
        If vTextoArquivoINFO = String.Empty Then
            'arquivo sem informações.
            NORRARA.Geral.MsgBox("Não foi possível verificar a atualização online.", MsgBoxStyle.Information, String.Empty)
            ApagarArquivoAtualização()
            Return False
        End If
        'Obs.: Fica fora do bloco, para forçar atualização, caso se trate de uma versão de testes.
        If Not Usuario_Interno Then
            ' Same version rules as CheckVersionUpdate, applied only to non-internal users: an
            ' older Major.Minor, or the same one with a build not above Revision, is reported and
            ' discarded.
            If NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Versao_Major", vTextoArquivoINFO, True, String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Padrao) < NORRARA.Numeros.ValEx(CStr(vVersoes.Major) & "." & CStr(vVersoes.Minor), NORRARA.Numeros.TiposNumerosValEx.Padrao) Then
                NORRARA.Geral.MsgBox("Não foi possível verificar a atualização online.", MsgBoxStyle.Information, String.Empty)
                ApagarArquivoAtualização()
                Return False
            ElseIf NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Versao_Major", vTextoArquivoINFO, True, String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Padrao) = NORRARA.Numeros.ValEx(CStr(vVersoes.Major) & "." & CStr(vVersoes.Minor), NORRARA.Numeros.TiposNumerosValEx.Padrao) And
                   NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag("Versao_Build", vTextoArquivoINFO, True, String.Empty, False), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= NORRARA.Numeros.ValEx(vVersoes.Revision) Then
                NORRARA.Geral.MsgBox("Não foi possível verificar a atualização online.", MsgBoxStyle.Information, String.Empty)
                ApagarArquivoAtualização()
                Return False
            End If
        End If
        ' Stored here for DownloadAndInstall's progress bar. Internal users reach this line too,
        ' even though their version gate was skipped.
        fpTamanhoArqVerificar = NORRARA.Numeros.ValInt(NORRARA.XHtml.LerTag("Tamanho", vTextoArquivoINFO, True, String.Empty, False)) 'valor correto do arquivo do sistema a verificar.
        ' DefaultButton2 makes No the default answer. Only an explicit No aborts; any other result
        ' continues to True.
        If NORRARA.Geral.MsgBox("Uma atualização está disponível para o sistema." & vbCrLf &
                             "Versão: " & NORRARA.Numeros.ValExStr(NORRARA.XHtml.LerTag("Versao_Major", vTextoArquivoINFO, True, String.Empty, False), True) &
                             StringResources.GetCachedString(1276649214) & CStr(Val(NORRARA.XHtml.LerTag("Versao_Build", vTextoArquivoINFO, True, String.Empty, False))) &
                             StringResources.GetCachedString(1276649164) & NORRARA.Formatacao.CDataBrasil(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276648998), vTextoArquivoINFO, True, String.Empty, False), False, StringResources.GetCachedString(1276649005)) &
                             vbCrLf & vbCrLf & "Obter a nova atualização?",
                             MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2,
                             StringResources.GetCachedString(1276649463)) = MsgBoxResult.No Then
            'se escolheu não atualizar
            ApagarArquivoAtualização()
            Return False
        End If
        ' A True result leaves fpTamanhoArqVerificar holding the declared size that
        ' DownloadAndInstall reads.
        Return True
    End Function
#End Region
#Region "Atualização Só Patch"
    ''' <summary>
    ''' Realizar Patch.
    ''' </summary>
    ''' <param name="Testes">True se for versão de testes.</param>
    ''' <returns>True se conseguiu baixar o arquivo.</returns>
    Public Function DownloadAndInstall(ByVal Testes As Boolean) As Boolean
        Try
            NORRARA.Visual.Forms.DoEvents()
            'Mostrar progresso.
            fpVar_MostrarPopUpProgress.Show(fpTamanhoArqVerificar, String.Empty, StringResources.GetCachedString(1276648474), True, True)
            NORRARA.Visual.Forms.DoEvents()
            Dim vConcluido As Boolean = False
            Dim vDown As New NORRARA.Rede.Downloads
            ' DownloadProgress receives byte counts while the package downloads into the temp
            ' folder.
            AddHandler vDown.DownloadProgress, AddressOf DownloadProgress
            If vDown.DownloadFile(StringResources.GetCachedString(1276648517) + If(Testes, StringResources.GetCachedString(1276648617), String.Empty) + StringResources.GetCachedString(1276648893),
                                  NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) + StringResources.GetCachedString(1276645721), True, True) Then
                NORRARA.Visual.Forms.DoEvents()
                If Me.GetDataFolder() <> NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) Then
                    'Os arquivos procurados já estão na pasta de Temporários.
                    'Caso contrário, copiar.
                    FileCopy(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) + StringResources.GetCachedString(1276645721), Me.GetDataFolder() + StringResources.GetCachedString(1276645721))
                    FileCopy(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) + StringResources.GetCachedString(1276645644), Me.GetDataFolder() + StringResources.GetCachedString(1276645644))
                    'Apaga arquivos do temp procurados.
                    ApagarArquivoAtualização()
                End If
                ' Success means the download returned True and any copying finished without
                ' throwing.
                vConcluido = True
            End If
            'Ocultar
            fpVar_MostrarPopUpProgress.Hide(True)
            NORRARA.Visual.Forms.DoEvents()
            Return vConcluido
        Catch ex As Exception
            ' Any exception, including a FileCopy failure, is shown, the popup is closed and the
            ' temp files are deleted, so the method returns False.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            NORRARA.Visual.Forms.DoEvents()
            fpVar_MostrarPopUpProgress.Hide(True)
            ApagarArquivoAtualização()
            Return False
        End Try
    End Function
#End Region
#Region "Localização do arquivo compactado."
    ''' <summary>
    ''' Retornar pasta de atualização.
    ''' </summary>
    ''' <returns>Retornar o endereço sugerido aonde deve existir o arquivo de atualização.</returns>
    Public Function GetDataFolder() As String
        ' Resolution order: the configured folder if it exists, else the database's folder for a
        ' local MDB, else the temp folder.
        Dim vRetorno As String = String.Empty
        'copiar o arquivo para a pasta especificada.
        If Not String.IsNullOrWhiteSpace(Me.fpVarPastaAtualização) Then
            If NORRARA.Arquivos.DirExiste(Me.fpVarPastaAtualização, False, String.Empty) Then
                vRetorno = Me.fpVarPastaAtualização
            End If
        End If
        'Verificar se foi encontrada a pasta de atualização.
        If String.IsNullOrWhiteSpace(vRetorno) Then
            ' For Local_MDB the update files are kept with the database file, whose folder is
            ' taken from BaseDados.
            If Me.fpVar_InfoDB.Tipo = NORRARA.Dados.TiposDB.Local_MDB Then
                'Banco de dados com arquivo destino também.
                vRetorno = NORRARA.Arquivos.RetornaNomePasta(Me.fpVar_InfoDB.BaseDados, True)
            Else
                'Online / Backup / etc
                vRetorno = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015))
            End If
        End If
        ' AdDirSep is applied to any non-blank result, since callers append file names directly to
        ' the returned folder.
        If Not String.IsNullOrWhiteSpace(vRetorno) Then
            vRetorno = NORRARA.Arquivos.AdDirSep(vRetorno, False, String.Empty, False)
        End If
        'Retornar
        Return vRetorno
    End Function
#End Region
#Region "Apagar arquivo de atualização"
    ''' <summary>
    ''' Apagar arquivo de atualização.
    ''' </summary>
    Private Sub ApagarArquivoAtualização()
        ' Deletes the info file and the package from the temp folder only, leaving copies already
        ' placed in a different update folder untouched. It runs on every rejection and failure
        ' path.
        NORRARA.Arquivos.ApagarArquivo(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) + StringResources.GetCachedString(1276645644), False, False, String.Empty)
        NORRARA.Arquivos.ApagarArquivo(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) + StringResources.GetCachedString(1276645721), False, False, String.Empty)
    End Sub
#End Region
#Region "PopUp PopUpProgress"
#Region "PopUp Progress - Handles"
    ''' <summary>
    ''' Movimentação do Download.
    ''' </summary>
    ''' <param name="rpCurrent">Download Atual.</param>
    ''' <param name="rpTotal">Total do download.</param>
    Private Sub DownloadProgress(ByVal rpCurrent As Long, ByVal rpTotal As Long)
        ' The static flag persists across calls, so an event that arrives while an earlier update
        ' is still running is skipped.
        Static fpBoolAtualizarPopUp As Boolean
        If Not fpBoolAtualizarPopUp Then
            fpBoolAtualizarPopUp = True
            'Atualizar o PopUp Progress
            Dim vRpCurrent As Integer = CInt(rpCurrent)
            If vRpCurrent < 0 Then
                vRpCurrent = 0
            End If
            'checar o tamanho.
            If fpTamanhoArqVerificar <= 0 Then
                fpTamanhoArqVerificar = 1
                vRpCurrent = 0
            End If
            ' The percentage is rounded to two places, with exact equality short-circuited to 100.
            ' For example, 512 of 2048 bytes gives 25.00, shown as text followed by a percent
            ' sign.
            Dim vPorcent As Decimal = Math.Round(If(vRpCurrent = fpTamanhoArqVerificar, 100D, CDec(vRpCurrent) / CDec(fpTamanhoArqVerificar) * 100D), 2)
            fpVar_MostrarPopUpProgress.Update(vRpCurrent, NORRARA.Formatacao.Formata_Numeros(vPorcent, 2, False, String.Empty) & "%", False)
            ' Cleared so the next event can update the popup again.
            fpBoolAtualizarPopUp = False
        End If
    End Sub
#End Region
#End Region
End Class
