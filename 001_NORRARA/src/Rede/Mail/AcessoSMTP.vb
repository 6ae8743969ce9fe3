' Holds SMTP access settings and converts them to and from nested XML tag text. ToXml wraps each
' field in its own tag inside an AcessoSMTP tag, and FromXml reads the outer tag back and then
' each field from it, so both must keep the same tag names. SmtpOk checks that server, e-mail and
' password are filled before the settings are used.
Namespace Rede.Mail
Public Structure AcessoSMTP
    Public Servidor As String
    Public Porta As Integer
    Public UsarSSL As TriState
    Public Email As String
    Public Senha As String
    Public GerarMessageId As Boolean
    Public LoginSMTP As String
    Public Function ToXml() As String
        Dim bf As String
        bf = XHtml.GravarTagXml("Servidor", Servidor, False) & XHtml.GravarTagXml("Porta", Porta.ToString, False) & XHtml.GravarTagXml("UsarSSL", Conversoes.TriStateParaString(UsarSSL), False) & XHtml.GravarTagXml("Email", Email, False) & XHtml.GravarTagXml("Senha", Senha, False) _
            & XHtml.GravarTagXml("LoginSMTP", LoginSMTP, False) & XHtml.GravarTagXml("GerarMessageId", If(GerarMessageId, "1", "0"), False)
        ToXml = XHtml.GravarTagXml("AcessoSMTP", bf, False)
    End Function
    Public Sub FromXml(ByVal Xml As String)
        Xml = XHtml.LerTagXml("AcessoSMTP", Xml, StringComparison.CurrentCultureIgnoreCase)
        Servidor = XHtml.LerTagXml("Servidor", Xml, StringComparison.CurrentCultureIgnoreCase)
        Porta = Numeros.ValInt(XHtml.LerTagXml("Porta", Xml, StringComparison.CurrentCultureIgnoreCase))
        UsarSSL = Conversoes.StringParaTriState(XHtml.LerTagXml("UsarSSL", Xml, StringComparison.CurrentCultureIgnoreCase))
        Email = XHtml.LerTagXml("Email", Xml, StringComparison.CurrentCultureIgnoreCase)
        Senha = XHtml.LerTagXml("Senha", Xml, StringComparison.CurrentCultureIgnoreCase)
        LoginSMTP = XHtml.LerTagXml("LoginSMTP", Xml, StringComparison.CurrentCultureIgnoreCase)
        ' GerarMessageId is written as '1' or '0'. On reading, only text that Val turns into 1
        ' sets it True, such as '1' or '1.0'; a missing tag or '0' gives False.
        GerarMessageId = (Val(XHtml.LerTagXml("GerarMessageId", Xml, StringComparison.CurrentCultureIgnoreCase)) = 1)
    End Sub
    ''' <summary>
    ''' Only the five connection fields are reset; LoginSMTP and GerarMessageId keep their values.
    ''' </summary>
    Public Sub Limpar()
        Servidor = String.Empty
        Porta = 0
        UsarSSL = TriState.UseDefault
        Email = String.Empty
        Senha = String.Empty
    End Sub
    ''' <summary>
    ''' Porta and UsarSSL are not checked, so a zero port still passes.
    ''' </summary>
    Public Function SmtpOk() As Boolean
        Return Not String.IsNullOrWhiteSpace(Servidor) AndAlso Not String.IsNullOrWhiteSpace(Email) AndAlso Not String.IsNullOrWhiteSpace(Senha)
    End Function
End Structure
End Namespace
