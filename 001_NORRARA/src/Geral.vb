''' <summary>
''' Coleção de funções de uso genérico
''' </summary>
<Security.SecuritySafeCritical>
Public NotInheritable Class Geral

    Public Const SiteFW = "https://fw.example"
    ''' <summary>
    ''' Valores negativos são reservados para erro do framework
    ''' </summary>
    Public Const ErroGenericoNORRARA = -999

    Public Const OpcaoNenhum = "Nenhum"
    Public Const OpcaoTodos = "Todos"
    Public Const OpcaoPadrao = "Padrão"

    Public Const RegExParaValidarEmail = "^[a-zA-Z0-9]{1}([\._a-zA-Z0-9-]+)(\.[_a-zA-Z0-9-]+)*@[a-z0-9-]+(\.[a-z0-9-]+){1,3}$"
    ''' <summary>
    ''' The pattern is not anchored, so a.jpg.txt also matches when searched with IsMatch.
    ''' </summary>
    Public Const RegExParaValidarImagensJpg = ".+\.([jJ][pP][gG])"

    ''' <summary>
    ''' A new CultureInfo is built on every call.
    ''' </summary>
    Public Shared Function CultureBrasil() As Globalization.CultureInfo
        Return New Globalization.CultureInfo(_TextoTraduzirTela.CulturaBRA)
    End Function

    Public Shared Function CultureEUA() As Globalization.CultureInfo
        Return New Globalization.CultureInfo(_TextoTraduzirTela.CulturaUSA)
    End Function

    Public Shared Function CurrentCulture() As Globalization.CultureInfo
        Return Globalization.CultureInfo.CurrentCulture
    End Function

    Public Enum TiposRetornos
        Falha
        Ok
        Erro
        Leitura_Ok = Ok
        ErroPadrao = Erro
        ' Names used by 006_My (RepVendas).
        Sucesso = Ok
        TemRetorno = Ok
        ErroSql = Erro
        trBaseErro = Erro
    End Enum

    ''' <summary>
    ''' Analisa o valor inteiro informado como parâmetro e determina o tipo de resultado que ele representa segundo o padrão do framework
    ''' </summary>
    ''' <param name="IntRetorno">Valor a ser analisado</param>
    ''' <returns>
    ''' Types.Falha caso ValorInteiro = 0<para/>
    ''' Types.Erro caso ValorInteiro &lt; 0<para/>
    ''' Types.Ok caso ValorInteiro &gt; 0
    ''' </returns>
    Public Shared Function TestaRetorno(IntRetorno As Integer) As TiposRetornos
        ' Only the sign matters. The framework error value -999, like any negative, maps to
        ' Erro.
        Select Case IntRetorno
            Case 0
                Return TiposRetornos.Falha
            Case Is < 0
                Return TiposRetornos.Erro
            Case Else
                Return TiposRetornos.Ok
        End Select
    End Function

    ''' <summary>
    ''' Apresenta em janela modal, mensagem de erros
    ''' </summary>
    ''' <param name="sMensagem">Mensagem a ser exibida</param>
    Public Shared Sub ExibeErros(sMensagem As String)
        ' Nothing or blank text is replaced by a generic message rather than showing an empty
        ' box.
        If String.IsNullOrWhiteSpace(sMensagem) Then
            sMensagem = _TextoTraduzirTela.Comum_Desconhecido
        End If

        MsgBox(sMensagem, MsgBoxStyle.Critical, _TextoTraduzirTela.msg_Erro)
    End Sub

    ''' <summary>
    ''' Apresenta em janela modal, mensagem de erros
    ''' </summary>
    ''' <param name="ex">Exceção que gerou o erro</param>
    Public Shared Sub ExibeErros(ByRef ex As Exception, Optional mensagemAdicional As String = "")
        ' Trim turns Nothing into an empty string, so a missing extra message adds nothing.
        mensagemAdicional = Trim(mensagemAdicional)
        Dim Msg As String = _TextoTraduzirTela.Comum_Mensagem & " " & Trim(ex.Message) &
                            If(mensagemAdicional = String.Empty, String.Empty, vbNewLine & vbNewLine & mensagemAdicional) &
                            vbNewLine & vbNewLine & _TextoTraduzirTela.Comum_Classe & " " & ex.GetType().ToString &
                            If(ex.Source Is Nothing, String.Empty, vbNewLine & _TextoTraduzirTela.Comum_Fonte & " " & ex.Source)

        ' The Yes/No prompt appears when the text is over 512 characters or a stack trace
        ' exists. A 700-character message shows its first 512 characters.
        If Msg.Length > 512 OrElse (ex.StackTrace IsNot Nothing AndAlso ex.StackTrace.Length > 0) Then
            ' DefaultButton2 makes No the default, so pressing Enter does not expand the
            ' details.
            If MsgBox(Msg.Substring(0, Math.Min(Msg.Length, 512)) & _TextoTraduzirTela.msg_PromptMostrarMaisDetalhesErro,
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2,
                      _TextoTraduzirTela.msg_Erro) = vbYes Then
                ' The full, untruncated text is shown here, with the stack trace added.
                Msg &= If(ex.StackTrace Is Nothing, String.Empty, vbNewLine & vbNewLine & _TextoTraduzirTela.Comum_XrayCaminhoClasses & vbNewLine & ex.StackTrace)
                MsgBox(Msg, vbCritical + MsgBoxStyle.OkOnly, _TextoTraduzirTela.msg_Erro)
            End If
        Else
            MsgBox(Msg, vbCritical + MsgBoxStyle.OkOnly, _TextoTraduzirTela.msg_Erro)
        End If

    End Sub

    ''' <summary>
    ''' Apresenta em janela modal pergunta sobre tentar novamente após um erro
    ''' </summary>
    ''' <param name="mensagemPergunta">Mensagem a ser exibida</param>
    ''' <param name="Erro">Nome do erro</param>
    ''' <returns>True/false</returns>
    Public Shared Function ExibeErros_Pergunta(mensagemPergunta As String, Erro As String) As Boolean

        Dim result As DialogResult = MessageBox.Show(Erro & vbNewLine & vbNewLine & mensagemPergunta, _TextoTraduzirTela.msg_Erro, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand)

        ' Retry returns True. Cancel or closing the box returns False.
        If result = DialogResult.Retry Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Apresenta em janela modal, mensagem de pergunta (possui botões Sim/Não)
    ''' </summary>
    ''' <param name="texto">Texto a ser informado</param>
    ''' <param name="estilo">Estilo do botão</param>
    ''' <param name="titulo">Título da janela</param>
    ''' <returns>True/false</returns>
    Public Shared Function MsgBox_Pergunta(texto As String, Optional estilo As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional titulo As String = "") As Boolean

        If (titulo = String.Empty) Then titulo = _TextoTraduzirTela.msg_Atencao
        ' The default OkOnly is zero, so it adds nothing to the YesNo buttons. Any style
        ' passed is OR-ed into the same bits.
        Return (MsgBox(texto, vbYesNo Or MsgBoxStyle.Question Or estilo, titulo) = vbYes)

    End Function

    ''' <summary>
    ''' Apresenta em janela modal, mensagem de pergunta (possui botões Sim/Não/Cancelar)
    ''' </summary>
    ''' <param name="texto">Texto a ser informado</param>
    ''' <param name="estilo">Estilo do botão</param>
    ''' <param name="titulo">Título da janela</param>
    ''' <returns>
    ''' TriState.True = Sim<para></para>
    ''' TriState.UseDefault = Cancelar<para></para>
    ''' TriState.False = Não
    ''' </returns>
    Public Shared Function Msgbox_SimNaoCancelar(texto As String, Optional estilo As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional titulo As String = "") As TriState

        If (titulo = String.Empty) Then titulo = _TextoTraduzirTela.msg_Atencao
        ' Cancel and closing the box with Esc or the close button both reach Else and return
        ' UseDefault.
        Select Case MsgBox(texto, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or estilo, titulo)
            Case MsgBoxResult.Yes
                Return TriState.True
            Case MsgBoxResult.No
                Return TriState.False
            Case Else
                Return TriState.UseDefault
        End Select

    End Function

    ''' <summary>
    ''' Apresenta em janela modal, mensagem de confirmação (OK e Cancelar)
    ''' </summary>
    ''' <param name="texto">Texto a ser informado</param>
    ''' <param name="estilo">Estilo do botão</param>
    ''' <param name="titulo">Título da janela</param>
    ''' <returns>True/false</returns>
    Public Shared Function MsgBox_Confirmacao(texto As String, Optional estilo As MsgBoxStyle = MsgBoxStyle.DefaultButton2, Optional titulo As String = "") As Boolean

        If (titulo = String.Empty) Then titulo = _TextoTraduzirTela.msg_Atencao
        ' Critical (16) Or Question (32) gives 48, the Exclamation value, so this box shows
        ' the exclamation icon.
        Return (MsgBox(texto, vbOKCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or estilo, titulo) = vbOK)

    End Function

    ''' <summary>
    ''' Apresenta em janela modal
    ''' </summary>
    ''' <param name="texto">Texto a ser informado</param>
    ''' <param name="estilo">Estilo do botão</param>
    ''' <param name="titulo">Título da janela</param>
    ''' <returns>Resultado menu principal</returns>
    Public Shared Function MsgBox(texto As String, Optional estilo As MsgBoxStyle = MsgBoxStyle.Information, Optional titulo As String = "") As MsgBoxResult

        Dim DefaultTitulo As String = titulo

        If DefaultTitulo.Length = 0 Then
            ' The whole style is compared, so combined flags such as Critical Or YesNo match
            ' no case and get the information title.
            Select Case estilo
                Case MsgBoxStyle.Critical : DefaultTitulo = _TextoTraduzirTela.msg_Erro
                Case MsgBoxStyle.Exclamation : DefaultTitulo = _TextoTraduzirTela.msg_Atencao
                Case Else : DefaultTitulo = _TextoTraduzirTela.msg_Informacao
            End Select
        End If

        ' The Interaction prefix is required because this Shared MsgBox hides
        ' Interaction.MsgBox inside the class, so every bare MsgBox call here comes through
        ' this method. Without the prefix it would call itself forever. MsgBoxSetForeground is
        ' added so the box comes to the front.
        Return Interaction.MsgBox(texto, MsgBoxStyle.MsgBoxSetForeground Or estilo, DefaultTitulo)

    End Function

    ''' <summary>
    ''' Retorna a data corrente da instalação do Windows
    ''' </summary>
    ''' <returns>Data no padrão configurado no Windows</returns>
    Public Shared Function CurrentDate() As System.DateTime
        ' This is local machine time with the time part dropped.
        Return System.DateTime.Now.Date
    End Function

    ''' <summary>
    ''' Retorna a hora corrente no servidor (enquanto este método não puder ser trocado por uma chamada ao server)
    ''' </summary>
    ''' <returns>TimeSpan</returns>
    Public Shared Function CurrentTime() As System.TimeSpan
        ' This is the local machine clock, not a server time.
        Return System.DateTime.Now.TimeOfDay
    End Function

    ''' <summary>
    ''' Executa um comando do console do Windows.
    ''' <para>Usando a DLL Shell32.dll</para>
    ''' </summary>
    ''' <param name="LinhaComando">Linha de comando</param>
    ''' <param name="Argumentos">Argumentos opcionais</param>
    ''' <param name="ExibirErros">Esta função não possui retorno, então use esta opção que exibe os erros na chamada do processo</param>
    ''' <returns>Chamado do sistema operacional executado? True ou false</returns>
    Public Shared Function ExecutarCMD(LinhaComando As String, Optional Argumentos As String = "", Optional ExibirErros As Boolean = False,
                                       Optional ExibirJanela As Boolean = True) As Boolean
        Try
            If ExibirJanela Then
                ' Process.Start returns without waiting, so True means only that the process
                ' started, not that it finished or succeeded.
                Process.Start(LinhaComando, Argumentos)
            Else
                Process.Start(New ProcessStartInfo(LinhaComando, Argumentos) With {.WindowStyle = ProcessWindowStyle.Hidden})
            End If
            Return True
        Catch ex As Exception
            If ExibirErros Then Geral.ExibeErros(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Executa um comando do console do Windows.
    ''' <para>Usando SHELL assíncrono</para>
    ''' </summary>
    ''' <param name="LinhaComando">Linha de comando</param>
    ''' <param name="SegundosTimeOut">Tempo que pode levar para executar o CMD, após este período é cancelado</param>
    ''' <param name="ExibirJanela">Exibe a janela DOS ou roda invisível?</param>
    ''' <returns>Zero se o processo terminou dentro do tempo; caso contrário, o ID do Processo</returns>
    Public Shared Function ExecutarCMD_Ex(LinhaComando As String, Optional SegundosTimeOut As Long = 60, Optional ExibirJanela As Boolean = False) As Integer
        ' Wait is True, so this returns 0 when the process ends within the timeout, or its
        ' process ID otherwise. 60 seconds waits 60000 ms. Zero seconds waits 0 ms, so a
        ' process still running returns its ID. Too large a value overflows CInt and throws to
        ' the caller.
        Return Shell(LinhaComando, If(ExibirJanela, AppWinStyle.NormalFocus, AppWinStyle.Hide), True, CInt(SegundosTimeOut * 1000))
    End Function

    ''' <summary>
    ''' Executa um comando do console do Windows redirecionando a saída para uma string (inline)
    ''' </summary>
    ''' <param name="LinhaComando">Comando a rodar</param>
    ''' <param name="SegundosTimeOut">Segundos de timeout (default=0). 0 Para desabilitar.</param>
    ''' <param name="ExibirSaida">Exibir log</param>
    ''' <param name="TituloLog">Título do log para exibição</param>
    ''' <param name="Encoding">Encoding. Se for NULO usa DOSEncoding</param>
    ''' <returns>ExitCode (Int32 &lt; 0 = Erro precisa reportar, Int32=0 Ok, Int32&lt;>0 Erro do sistema. Ver código)</returns>
    Public Shared Function ExecutarCMD_Ex2(LinhaComando As String, Argumentos As String, Optional ByRef Saida As String = "",
                                           Optional ByVal ExibirSaida As Boolean = True, Optional ByVal SegundosTimeOut As Integer = 0,
                                           Optional TituloLog As String = "Log de Processamento:",
                                           Optional ByVal Encoding As System.Text.Encoding = Nothing,
                                           Optional ByRef ErrosRetorno As String = "",
                                           Optional UseShellExecute As Boolean = False
                                           ) As Integer
        Try
            Visual.Forms.DoEvents()
            Dim p2 As New Process()
            Dim args As String
            Dim ExitCode As Integer = 0

            p2.StartInfo.CreateNoWindow = True
            ' Redirection requires UseShellExecute False, so output is captured only in that
            ' mode and Saida otherwise gets just the exit code text.
            p2.StartInfo.RedirectStandardOutput = Not UseShellExecute
            p2.StartInfo.UseShellExecute = UseShellExecute
            p2.StartInfo.FileName = LinhaComando
            args = Argumentos
            p2.StartInfo.Arguments = args
            If UseShellExecute Then
                p2.StartInfo.ErrorDialog = ExibirSaida
                If ExibirSaida Then
                    p2.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                Else
                    p2.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
                End If
            Else
                ' StandardOutputEncoding may only be set when output is redirected, so it
                ' stays inside this branch. It defaults to code page 850.
                p2.StartInfo.StandardOutputEncoding = If(Encoding Is Nothing, DOSEncoding(), Encoding)
            End If
            p2.Start()
            ' The output is read while the process runs, so a full pipe cannot block it.
            Dim Leitura As Threading.Tasks.Task(Of String) = If(UseShellExecute, Nothing, p2.StandardOutput.ReadToEndAsync())
            If SegundosTimeOut <= 0 Then
                p2.WaitForExit()
            Else
                ' Seconds become milliseconds, so 30 waits 30000 ms. Above 2147483 seconds the
                ' product overflows Integer, which is caught below and returns -1.
                p2.WaitForExit(SegundosTimeOut * 1000)
            End If
            ' The output is taken only from a process that has ended, so the timeout still holds.
            If Not UseShellExecute AndAlso p2.HasExited Then Saida = Leitura.Result

            ' If the timed wait ran out while the process is still running, reading ExitCode
            ' throws and the method returns -1.
            ExitCode = p2.ExitCode
            p2 = Nothing
            If UseShellExecute Then
                Saida = _TextoTraduzirTela.msg_CodigoRetornoMsgBox & ExitCode & _TextoTraduzirTela.msg_CodigoRetornoChaveMsgBox
            Else
                If Saida Is Nothing OrElse Saida.Length = 0 Then
                    Saida = _TextoTraduzirTela.msg_CodigoRetornoMsgBoxVazio
                Else
                    Saida = _TextoTraduzirTela.msg_CodigoRetornoMsgBox & ExitCode & vbNewLine & vbNewLine & Saida
                End If
            End If
            ' The output is shown with the default Information style and TituloLog as the
            ' title.
            If ExibirSaida Then MsgBox(Saida, , TituloLog)

            Return ExitCode
        Catch ex As Exception
            ErrosRetorno = ex.Message
            ' -1 covers every failure caught here, with the text in ErrosRetorno. A process
            ' that itself exits with -1 gives the same result.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Retorna página de codigo do Windows
    ''' </summary>
    Public Shared Function WindowsEncoding() As System.Text.Encoding

        Return Text.Encoding.GetEncoding(_TextoTraduzirTela.EncodingFA)

    End Function

    ''' <summary>
    ''' Retorna página de codigo do CMD
    ''' </summary>
    Public Shared Function DOSEncoding() As System.Text.Encoding

        ' This is the default encoding for console output and temporary batch files in this
        ' class.
        Return Text.Encoding.GetEncoding(850) ' IBM850 (Multilingual (Latin I) DOS)

    End Function

    ''' <summary>
    ''' Executa um comando do console do Windows criando um arquivo de lote (.bat) temporário
    ''' </summary>
    ''' <param name="LinhaComando">Linha de comando completa(ou conteúdo completo do arquivo BAT a ser rodado)</param>
    ''' <param name="ErrosRetorno">Erros da criação ou execução do bat e retorno do command, para debug</param>
    ''' <param name="TimeOutSegundos">Segundos de timeout (default=0: Desativado). Se o tempo de execução maior que o limite a execução do bat é cancelada e o método retorna falha.</param>
    ''' <param name="Result">exitcode, diferente de 0=erro, -1=Erro catastrófico</param>
    ''' <param name="Saida">Tela gerada pelo arquivo .bat usando CMD_EX_2</param>
    ''' <param name="PastaTempParaBat">Caso seja necessário personalizar a pasta que o arquivo Bat será gravado</param>
    ''' <returns>True ou false, erro se não rodar</returns>
    Public Shared Function ExecutarBAT(LinhaComando As String,
                                       Optional ByRef ErrosRetorno As String = "",
                                       Optional TimeOutSegundos As Integer = 0,
                                       Optional ByRef Result As Integer = 0,
                                       Optional ByRef Saida As String = "",
                                       Optional ByVal PastaTempParaBat As String = "",
                                       Optional ByRef UsarEncoding As System.Text.Encoding = Nothing,
                                       Optional ByVal ModoExec As ModoConsoleExec = ModoConsoleExec.CmdEx_2) As Boolean

        Dim Bat As String = String.Empty
        ' A blank or whitespace folder makes the file come from RetornaNovoArquivoTemp
        ' instead.
        If String.IsNullOrWhiteSpace(PastaTempParaBat) Then
            Bat = Arquivos.RetornaNovoArquivoTemp(_TextoTraduzirTela.Comum_PrefixoTempBraroVex, _TextoTraduzirTela.SufixoBat, False, String.Empty)
        Else
            Bat = Arquivos.RetornaNovoArquivo(PastaTempParaBat, _TextoTraduzirTela.Comum_PrefixoTempBraroVex, _TextoTraduzirTela.SufixoBat)
        End If
        ' UsarEncoding is ByRef, so a Nothing passed by the caller comes back set to code page
        ' 850. The same encoding writes the batch file and decodes its output.
        If UsarEncoding Is Nothing Then
            UsarEncoding = DOSEncoding()
        End If
        ' When the write fails, the method returns before anything runs, and Result keeps the
        ' value passed in.
        If Not Arquivos.GravarArquivoTexto(Bat, LinhaComando, False, False, UsarEncoding, ErrosRetorno) Then
            'Ja alertou o problema no metodo GravarArquivoTexto.
            Return False
        End If
        Select Case ModoExec
            Case ModoConsoleExec.Cmd
                ' Only whether the process started is known here. The batch exit code is never
                ' seen.
                Result = If(ExecutarCMD(Bat, String.Empty, False, False), 0, 1) 'Result=0: Ok, <>0 Erro
            Case ModoConsoleExec.CmdEx
                ' A nonzero value here is the ID of a process that was still running when the
                ' timeout ended.
                Result = ExecutarCMD_Ex(Bat, TimeOutSegundos, False)        'Result=0: Ok, <>0 tempo esgotado -> ID do processo
            Case ModoConsoleExec.CmdEx_Shell
                Result = ExecutarCMD_Ex2(Bat, String.Empty, Saida, False, TimeOutSegundos, _TextoTraduzirTela.Comum_LogProcessamento, UsarEncoding, ErrosRetorno, True)
            Case Else '  ModoConsoleExec.CmdEx_2
                Result = ExecutarCMD_Ex2(Bat, String.Empty, Saida, False, TimeOutSegundos, _TextoTraduzirTela.Comum_LogProcessamento, UsarEncoding, ErrosRetorno) 'Result<0: Erro, Result>=0 ExitCode
        End Select

        ' The batch file is deleted whatever Result holds.
        Arquivos.ApagarArquivo(Bat, False, False, String.Empty)

        ' Success only when Result is 0. A timed-out process ID, a failed start (1) and -1 all
        ' count as failure.
        Return (Result = 0)
    End Function

    ''' <summary>
    ''' Cmd only starts the process. CmdEx waits through Shell. CmdEx_2 captures output and the
    ''' exit code. CmdEx_Shell uses shell execute and reports only the exit code.
    ''' </summary>
    Public Enum ModoConsoleExec
        Cmd
        CmdEx
        CmdEx_2
        CmdEx_Shell
        ' Nomes usados por 002: saída e código de retorno capturados, como CmdEx_2.
        Erro = CmdEx_2
        MensagemFinal = CmdEx_2
        ' Name 004's stock screens use: run without showing the console window.
        Oculto = CmdEx
    End Enum

    ''' <summary>
    ''' Copia o texto para o Clipboard
    ''' </summary>
    ''' <param name="Texto">Conteúdo para copiar</param>
    ''' <param name="ErrosRetorno">Mensagem de erro</param>
    Public Shared Sub CopiaTextoClipboard(Texto As String, Optional ByRef ErrosRetorno As String = "")
        Try
            Dim t As New System.Threading.Thread(Sub()
                                                     ' Exceptions inside the thread are swallowed, so
                                                     ' ErrosRetorno reports only failures to create or
                                                     ' start the thread. Empty or Nothing text makes
                                                     ' SetText throw, which leaves the clipboard cleared.
                                                     Try
                                                         System.Windows.Forms.Clipboard.Clear()
                                                         System.Windows.Forms.Clipboard.SetText(Texto)
                                                     Catch
                                                     End Try
                                                 End Sub)
            ' The Windows Forms clipboard must be used from an STA thread, so a dedicated STA
            ' thread runs it. Join makes the caller wait until it is done.
            t.SetApartmentState(System.Threading.ApartmentState.STA)
            t.Start()
            t.Join()
        Catch ex As Exception
            ErrosRetorno = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Validador númerico, onde 0=0.00 ou nada.<para/>
    ''' Só é verdadeiro, se puder converter em número é aprovado, ex: '123', '123e+35', 'inf', '0'
    ''' </summary>
    ''' <param name="sNumero">Número em String</param>
    ''' <returns>Boolean</returns>
    Public Shared Function ValidarCodigoNumericoTextual(sNumero As String) As Boolean
        ' Empty text counts as valid. Nothing throws here.
        If sNumero.Length = 0 Then Return True
        sNumero = sNumero.ToUpper
        ' Text without either sign returns True without any conversion.
        If Not (sNumero.Contains(_TextoTraduzirTela.SinalGrandeza) OrElse sNumero.Contains(_TextoTraduzirTela.SinalPequenez)) Then Return True
        Try
            ' The result depends only on whether Val raises an exception.
            sNumero = Val(sNumero).ToString
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Obtém a versão do sistema
    ''' </summary>
    ''' <param name="InfoVersao">Opcional. Utilizado para melhor performance.<para/>Uso: InfoVersao=System.Reflection.Assembly.GetExecutingAssembly.GetName()</param>
    Public Shared Function VersaoSistema(ByRef InfoVersao As System.Version, Optional ByVal ModoReduzido As Boolean = False) As String
        ' InfoVersao is ByRef, so once filled it comes back to the caller for reuse.
        If InfoVersao Is Nothing Then InfoVersao = My.Application.Info.Version
        With InfoVersao
            If ModoReduzido Then
                Return .Major & "." & .Minor & "." & .Revision
            Else
                Return "nClient_Sistema v." & .Major & "." & .Minor & " build " & .Revision & " (" & _TextoTraduzirTela.Comum_TituloForm & ")"
            End If
        End With
    End Function

    ''' <summary>
    ''' Obtém a versão da dll
    ''' </summary>
    ''' <param name="InfoVersao">Informação com o tag FileVersion (X.X.X.X). Ex: Diagnostics.FileVersionInfo.GetVersionInfo("nse_fw_lib.dll").FileVersion</param>
    Public Shared Function VersaoSistema(ByRef InfoVersao As Diagnostics.FileVersionInfo) As System.Version
        If InfoVersao Is Nothing Then
            Return New System.Version(0, 0, 0, 0)
        Else
            Return New System.Version(InfoVersao.FileMajorPart, InfoVersao.FileMinorPart, 0, InfoVersao.FilePrivatePart)
        End If
    End Function

    ''' <summary>
    ''' Verifica todos os itens de uma enumeração (retorna sempre do início até o fim, sem ordem)
    ''' </summary>
    ''' <param name="GetTypeEnum">'typeof(Enum)'</param>
    ''' <returns>Array de valores</returns>
    Public Shared Function Enumerar(GetTypeEnum As Type) As System.Array
        ' Throws ArgumentException when the type is not an enum.
        Return System.Enum.GetValues(GetTypeEnum)
    End Function

    Public Shared Function NomeMaquina() As String
        Return My.Computer.Name
    End Function

    ''' <summary>O mesmo que NomeMaquina.</summary>
    Public Shared Function RetornaNomeMaquina() As String
        Return NomeMaquina()
    End Function

    ''' <summary>O mesmo que VersaoSistema(InfoVersao, ModoReduzido).</summary>
    Public Shared Function RetornaVersaoSistema(ByVal InfoVersao As System.Version, Optional ByVal ModoReduzido As Boolean = False) As String
        Return VersaoSistema(InfoVersao, ModoReduzido)
    End Function
End Class
