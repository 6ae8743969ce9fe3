Imports System.Drawing

''' <summary>
''' Each shared function below forwards to the matching Recursos function and adds
''' System.Reflection.Assembly.GetExecutingAssembly, the assembly that holds ResLib, so names are
''' looked up in this project's embedded resources rather than the caller's. The constants hold
''' plain string names, most of them bare words with no file extension. When either a constant or
''' the embedded file it refers to is renamed, keep the two in step, because the string itself is
''' the only link between them.
''' </summary>
<System.Security.SecuritySafeCritical> _
Public Class ResLib
    'Imagens
    Public Const img_quadatro As String = "quadatro"
    Public Const img_homunk As String = "homunk"
    Public Const img_fncalc As String = "fncalc"
    Public Const img_rufus As String = "rufus"
    Public Const img_form_digitar As String = "form_digitar"
    Public Const img_form_localizar As String = "form_localizar"
    Public Const img_form_lista As String = "form_lista"
    Public Const img_form_tarefa As String = "form_tarefa"
    Public Const img_form_chave As String = "form_chave"
    Public Const img_form_cripto As String = "form_cripto"
    Public Const img_form_idiomas As String = "form_idiomas"
    Public Const img_form_config As String = "form_config"
    Public Const img_form_configdados As String = "form_configdados"
    Public Const img_form_scriptdados As String = "form_scriptdados"
    Public Const img_form_basedados As String = "form_basedados"
    Public Const img_form_sql As String = "form_sql"
    Public Const img_form_cadastros As String = "form_cadastros"
    Public Const img_form_consultas As String = "form_consultas"
    Public Const img_form_terminal As String = "form_terminal"
    Public Const img_form_email As String = "form_email"
    Public Const img_form_empresa As String = "form_empresa"
    Public Const img_form_estante As String = "form_estante"
    Public Const img_form_ferramentas As String = "form_ferramentas"
    Public Const img_form_enderecos As String = "form_enderecos"
    Public Const img_form_graficos As String = "form_graficos"
    Public Const img_form_integracao As String = "form_integracao"
    Public Const img_form_entrada As String = "form_entrada"
    Public Const img_form_saida As String = "form_saida"
    Public Const img_form_logon As String = "form_logon"
    Public Const img_form_pesqrapida As String = "form_pesqrapida"
    Public Const img_form_seguranca As String = "form_seguranca"
    Public Const img_form_opcoes As String = "form_opcoes"
    Public Const img_form_impressora As String = "form_impressora"
    Public Const img_form_api As String = "form_api"
    'Botoes
    Public Const img_basedados As String = "basedados"
    ''' <summary>
    ''' Button image names, bare like the window names above. The one exception is img_pesqrapidapeq
    ''' further down, which carries an extension.
    ''' </summary>
    Public Const img_ocultar As String = "ocultar"
    Public Const img_consultar As String = "consultar"
    Public Const img_ajuda As String = "ajuda"
    Public Const img_abrir As String = "abrir"
    Public Const img_abrirarquivo As String = "abrirarquivo"
    Public Const img_novo As String = "novo"
    Public Const img_salvar As String = "salvar"
    Public Const img_pasta As String = "pasta"
    Public Const img_pasta_aberta As String = "pasta_aberta"
    Public Const img_bloquear As String = "bloquear"
    Public Const img_baixa As String = "baixa"
    Public Const img_estorno As String = "estorno"
    Public Const img_marcar As String = "marcar"
    Public Const img_desmarcar As String = "desmarcar"
    Public Const img_localizar As String = "localizar"
    Public Const img_digitar As String = "digitar"
    Public Const img_lista As String = "lista"
    Public Const img_abaixo As String = "abaixo"
    Public Const img_acima As String = "acima"
    Public Const img_nivelacima As String = "nivelacima"
    Public Const img_nivelabaixo As String = "nivelabaixo"
    Public Const img_primeiro As String = "primeiro"
    Public Const img_anterior As String = "anterior"
    Public Const img_proximo As String = "proximo"
    Public Const img_ultimo As String = "ultimo"
    Public Const img_pesqrapida As String = "pesqrapida"
    ''' <summary>
    ''' Unlike img_pesqrapida and the other image names, this value includes the .png extension, so
    ''' the two constants are distinct strings and never name the same entry by accident.
    ''' </summary>
    Public Const img_pesqrapidapeq As String = "pesqrapida.png"
    Public Const img_somatorio As String = "somatorio"
    Public Const img_temobs As String = "temobs"
    Public Const img_temanexos As String = "temanexos"
    Public Const img_visimpressao As String = "visimpressao"
    Public Const img_imprimir As String = "imprimir"
    Public Const img_zoommais As String = "zoommais"
    Public Const img_zoommenos As String = "zoommenos"
    Public Const img_estante As String = "estante"
    Public Const img_compilar As String = "compilar"
    Public Const img_alerta As String = "alerta"
    Public Const img_sair As String = "sair"
    Public Const img_ativar_tela As String = "ativar_tela"
    Public Const img_fechar_tela As String = "fechar_tela"
    Public Const img_clonar_tela As String = "clonar_tela"
    Public Const img_abrir_painel As String = "abrir_painel"
    Public Const img_adicionar As String = "adicionar"
    Public Const img_adicionarcoluna As String = "adicionarcoluna"
    Public Const img_alterarcoluna As String = "alterarcoluna"
    Public Const img_apagarcoluna As String = "apagarcoluna"
    Public Const img_atualizar As String = "atualizar"
    Public Const img_gravartemp As String = "gravartemp"
    Public Const img_cancelartemp As String = "cancelartemp"
    Public Const img_versoes As String = "versoes"
    Public Const img_ok As String = "ok"
    Public Const img_correcao As String = "correcao"
    Public Const img_processando As String = "processando"
    Public Const img_fila As String = "fila"
    Public Const img_config As String = "config"
    Public Const img_casesensitive As String = "casesensitive"
    Public Const img_palavrainteira As String = "palavrainteira"
    Public Const img_palavras As String = "palavras"
    Public Const img_id As String = "id"
    Public Const img_fechar_painel As String = "fechar_painel"
    Public Const img_luzacesa As String = "luzacesa"
    Public Const img_luzapagada As String = "luzapagada"
    Public Const img_restaurar As String = "restaurar"
    Public Const img_remover As String = "remover"
    Public Const img_menuestrutura As String = "menuestrutura"
    Public Const img_menuacoes As String = "menuacoes"
    Public Const img_filtros As String = "filtros"
    Public Const img_inserircodigo As String = "inserircodigo"
    Public Const img_editar As String = "editar"
    Public Const img_executar As String = "executar"

    ''' <summary>
    ''' Status images come in colour sets: four lights (sinal_ verde, amarelo, vermelho, cinza) and
    ''' four flags (bandeira_ verde, azul, vermelha, amarela). Code that picks one by state must use
    ''' one of these exact strings.
    ''' </summary>
    Public Const img_sinal_verde As String = "sinal_verde"
    Public Const img_sinal_amarelo As String = "sinal_amarelo"
    Public Const img_sinal_vermelho As String = "sinal_vermelho"
    Public Const img_sinal_cinza As String = "sinal_cinza"
    Public Const img_bandeira_verde As String = "bandeira_verde"
    Public Const img_bandeira_azul As String = "bandeira_azul"
    Public Const img_bandeira_vermelha As String = "bandeira_vermelha"
    Public Const img_bandeira_amarela As String = "bandeira_amarela"
    Public Const img_seguranca As String = "seguranca"
    Public Const img_sino As String = "sino"

    ''' <summary>
    ''' Four file-type image names, one each for txt, html, pdf and xls.
    ''' </summary>
    Public Const img_arquivo_txt As String = "arquivo_txt"
    Public Const img_arquivo_html As String = "arquivo_html"
    Public Const img_arquivo_pdf As String = "arquivo_pdf"
    Public Const img_arquivo_xls As String = "arquivo_xls"

    ''' <summary>
    ''' Unlike the image constants, this is a full file name that includes the .html extension.
    ''' </summary>
    Public Const arq_headercdns As String = "HeaderCDNs.html"

    ''' <summary>
    ''' Hands back the resource as a Stream from Recursos.RecBytes. ErrosRetorno is ByRef and passed
    ''' straight through, so whatever Recursos writes there reaches the caller. Leaving it out
    ''' discards that text into the optional default.
    ''' </summary>
    Public Shared Function RecBytes(ByVal NomeRecurso As String, Optional ByRef ErrosRetorno As String = "") As System.IO.Stream
        Return Recursos.RecBytes(NomeRecurso, ErrosRetorno, System.Reflection.Assembly.GetExecutingAssembly)
    End Function
    ''' <summary>
    ''' A Sub with no return value: any output comes back only through sArquivo, which is passed
    ''' ByRef to Recursos.RecArquivo. A caller that needs the result must pass its own variable.
    ''' </summary>
    Public Shared Sub RecArquivo(ByVal NomeRecurso As String, Optional ByRef sArquivo As String = "")
        Recursos.RecArquivo(NomeRecurso, sArquivo, System.Reflection.Assembly.GetExecutingAssembly)
    End Sub
    ''' <summary>
    ''' Tamanho defaults to 0 and goes unchanged as the last argument to Recursos.RecImagem.
    ''' TiposIcone.Flue16x16 can be passed here directly, because an enum widens to its Integer
    ''' underlying type.
    ''' </summary>
    Public Shared Function RecImagem(ByVal NomeArquivoImagem As String, Optional ByVal Tamanho As Integer = 0) As Image
        Return Recursos.RecImagem(NomeArquivoImagem, System.Reflection.Assembly.GetExecutingAssembly, Tamanho)
    End Function
    ''' <summary>
    ''' Same forwarding as RecImagem but returns a System.Drawing.Icon. The argument order to
    ''' Recursos is name, assembly, then size.
    ''' </summary>
    Public Shared Function RecIcone(ByVal NomeArquivoImagem As String, Optional ByVal Tamanho As Integer = 0) As Icon
        Return Recursos.RecIcone(NomeArquivoImagem, System.Reflection.Assembly.GetExecutingAssembly, Tamanho)
    End Function
    'Tenta recuperar como ARRAY DE BYTES um arquivo qualquer embutido este projeto
    Public Shared Function RecDados(ByVal NomeArquivo As String) As Byte()
        ' Returns the raw bytes from Recursos.RecDados for a name in this assembly. Unlike
        ' RecBytes, it gives a Byte array instead of a Stream and has no error output parameter.
        Return Recursos.RecDados(NomeArquivo, System.Reflection.Assembly.GetExecutingAssembly)
    End Function
    ''' <summary>Texto de recurso pelo número: os textos numerados não estão no projeto, devolve "#" &amp; Id.</summary>
    Public Shared Function RecString(ByVal Id As Integer) As String
        ' The & operator converts the Integer to text, so Id 42 gives "#42" and Id -7 gives "#-7".
        ' No lookup happens, so each distinct Id yields its own distinct string.
        Return "#" & Id
    End Function
    ''' <summary>
    ''' ForceLatin1 defaults to True and Encoding to Nothing. Both are forwarded unchanged to
    ''' Recursos.RecTexto along with this assembly, so any decoding choice is made there.
    ''' </summary>
    Public Shared Function RecTexto(ByVal NomeArquivo As String, Optional ByVal ForceLatin1 As Boolean = True, Optional ByVal Encoding As System.Text.Encoding = Nothing) As String
        Return Recursos.RecTexto(NomeArquivo, System.Reflection.Assembly.GetExecutingAssembly, ForceLatin1, Encoding)
    End Function
End Class

''' <summary>
''' Tamanhos de ícone para ResLib.RecIcone (nome usado por 002).
''' </summary>
Public Enum TiposIcone
    ''' <summary>
    ''' The numeric value equals the pixel size in the member name, so passing TiposIcone.Flue16x16
    ''' as Tamanho sends 16.
    ''' </summary>
    Flue16x16 = 16
End Enum
