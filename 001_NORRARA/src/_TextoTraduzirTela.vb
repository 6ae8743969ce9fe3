''' <summary>Textos das mensagens e valores fixos da biblioteca (títulos, prefixos de arquivos, culturas, codificação).</summary>
Friend NotInheritable Class _TextoTraduzirTela
    Private Sub New()
    End Sub

    Public Const msg_Erro As String = "Erro"
    Public Const msg_Atencao As String = "Atenção"
    Public Const msg_Informacao As String = "Informação"
    Public Const msg_CodigoRetornoMsgBox As String = "Código de retorno: "
    Public Const msg_CodigoRetornoMsgBoxVazio As String = "Sem retorno."
    Public Const msg_CodigoRetornoChaveMsgBox As String = "."
    Public Const msg_PromptMostrarMaisDetalhesErro As String = vbNewLine & vbNewLine & "Mostrar mais detalhes do erro?"
    Public Const SufixoBat As String = ".bat"
    Public Const Comum_PrefixoTempBraroVex As String = "tmp"
    Public Const Comum_LogProcessamento As String = "Log de Processamento:"
    Public Const Comum_XrayCaminhoClasses As String = "Caminho das classes:"
    Public Const Comum_TituloForm As String = "NORRARA"
    Public Const Comum_Mensagem As String = "Mensagem:"
    Public Const Comum_Fonte As String = "Fonte:"
    Public Const Comum_Desconhecido As String = "Erro desconhecido."
    Public Const Comum_Classe As String = "Classe:"
    Public Const SinalPequenez As String = "D"
    Public Const SinalGrandeza As String = "E"
    Public Const EncodingFA As String = "windows-1252"
    Public Const CulturaUSA As String = "en-US"
    Public Const CulturaBRA As String = "pt-BR"
End Class
