' Added for 006_My (RepVendas) and used by 004 as well: sending documents through the user's own
' mail program instead of SMTP.
Namespace Rede.Mail

    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class SendMail

        ''' <summary>
        ''' Opens a new message of the user's mail program (a mailto: address) with recipients, copy,
        ''' subject and text. Attachments can't travel in a mailto: address; their paths are added to
        ''' the text. Returns False when no mail program could be started.
        ''' </summary>
        Public Function SendMailDocumentsDialog(ByVal Destinatarios As String, ByVal CopiaOculta As String, ByVal Texto As String, ByVal Copia As String, ByVal Anexos As String, ByVal Assunto As String, ByVal Remetente As String, ByVal ExibirErros As Boolean, Optional ByRef ErrosRetorno As String = "") As Boolean
            Dim partes As New List(Of String)
            If Not String.IsNullOrEmpty(Copia) Then partes.Add("cc=" & Uri.EscapeDataString(Copia))
            If Not String.IsNullOrEmpty(CopiaOculta) Then partes.Add("bcc=" & Uri.EscapeDataString(CopiaOculta))
            If Not String.IsNullOrEmpty(Assunto) Then partes.Add("subject=" & Uri.EscapeDataString(Assunto))
            Dim corpo As String = If(Texto, String.Empty)
            If Not String.IsNullOrEmpty(Anexos) Then corpo &= vbCrLf & Anexos
            If corpo <> String.Empty Then partes.Add("body=" & Uri.EscapeDataString(corpo))
            Dim endereco As String = "mailto:" & Uri.EscapeDataString(If(Destinatarios, String.Empty).Replace(";", ",")) & If(partes.Count > 0, "?" & String.Join("&", partes), String.Empty)
            Try
                Process.Start(endereco)
                Return True
            Catch ex As Exception
                ErrosRetorno = ex.Message
                If ExibirErros Then Geral.ExibeErros(ex)
                Return False
            End Try
        End Function
    End Class
End Namespace
