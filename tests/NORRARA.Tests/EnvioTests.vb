''' <summary>E-mail pelo SmtpClientSSL, PDF pelo PDFCreator e impressão pelo Printer.</summary>
Public Class EnvioTests

    <Fact>
    Public Sub Smtp_EnviaAoServidorLocal()
        If Environment.GetEnvironmentVariable("TEST_SMTP") <> "1" Then Return
        Dim assunto = "Teste " & Guid.NewGuid().ToString("N")
        Dim erros As String = ""
        Dim smtp As New Rede.Mail.SmtpClientSSL
        Assert.True(smtp.EnviarEmailSmtp("127.0.0.1", "rotina@teste.example", "", "destino@teste.example", assunto, "Corpo do e-mail", Nothing, erros, CInt(If(Environment.GetEnvironmentVariable("SMTP_PORT"), "2525")), TriState.False), erros)
        Dim pasta = Environment.GetEnvironmentVariable("SMTP_MAILDIR")
        If pasta IsNot Nothing Then
            Assert.Contains(Directory.GetFiles(Path.Combine(pasta, "new")), Function(f) File.ReadAllText(f).Contains(assunto))
        End If
    End Sub

    <Fact>
    Public Sub Smtp_SemDestinoOuServidorFalhaComMensagem()
        Dim smtp As New Rede.Mail.SmtpClientSSL
        Dim erros As String = ""
        Assert.False(smtp.EnviarEmailSmtp("127.0.0.1", "a@b.example", "", "", "x", "y", Nothing, erros))
        Assert.NotEqual("", erros)
        erros = ""
        Assert.False(smtp.EnviarEmailSmtp("", "a@b.example", "", "c@d.example", "x", "y", Nothing, erros))
        Assert.NotEqual("", erros)
    End Sub

    <Fact>
    Public Sub Smtp_EnvioRecusadoLiberaOAnexo()
        Dim anexo = Path.Combine(Path.GetTempPath(), "norrara-" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(anexo, "Relatorio")
        Dim erros As String = ""
        Dim smtp As New Rede.Mail.SmtpClientSSL
        ' Nothing listens on port 1, so the server refuses the send.
        Assert.False(smtp.EnviarEmailSmtp("127.0.0.1", "rotina@teste.example", "", "destino@teste.example", "Anexo", "Corpo", New List(Of String) From {anexo}, erros, 1, TriState.False, 10))
        Using f As New FileStream(anexo, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        End Using
        File.Delete(anexo)
    End Sub

    ''' <summary>
    ''' The PDF syntax that PDFCreator writes (objects, fonts, xref) comes from hidden strings, so the file is not a
    ''' readable PDF yet; the test shows the document written with the page text in it.
    ''' </summary>
    <Fact>
    Public Sub PdfCreator_EscreveODocumentoComOTexto()
        Dim arquivo = Path.Combine(Path.GetTempPath(), "norrara-" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim pdf As New PDF.PDFCreator
        pdf.PDFInit()
        pdf.FileName = arquivo
        pdf.PDFBeginDoc()
        pdf.PDFTextOut("Relatorio de teste", 20, 20)
        pdf.PDFEndPage()
        pdf.PDFNewPage()
        pdf.PDFTextOut("Segunda pagina", 20, 20)
        pdf.PDFEndDoc()
        Dim conteudo = File.ReadAllText(arquivo, Text.Encoding.GetEncoding(1252))
        Assert.Contains("Relatorio de teste", conteudo)
        Assert.Contains("Segunda pagina", conteudo)
    End Sub

    ' Um Cancel vale só para o trabalho em curso: o seguinte da mesma impressora desenha as páginas
    ' (antes: todos os trabalhos depois do Cancel paravam na primeira página).
    <Fact>
    Public Sub Printer_DepoisDeUmCancelOProximoTrabalhoImprime()
        Dim p As New Impressao.Printer
        Dim paginas As Integer = 0
        AddHandler p.DrawPage, Sub(e)
                                   paginas += 1
                                   If paginas = 1 Then p.Cancel()
                               End Sub
        ImprimeUmaPagina(p.GetDrawHandle)
        ImprimeUmaPagina(p.GetDrawHandle)
        Assert.Equal(2, paginas)
    End Sub

    ''' <summary>
    ''' Os eventos de um trabalho de uma página, na ordem do PrintDocument.Print: a máquina de testes
    ''' não tem impressora, e o Print do Mono exige uma.
    ''' </summary>
    Private Shared Sub ImprimeUmaPagina(doc As System.Drawing.Printing.PrintDocument)
        Dim chama = Sub(nome As String, args As Object) GetType(System.Drawing.Printing.PrintDocument).GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(doc, {args})
        Using folha As New System.Drawing.Bitmap(100, 100), g = System.Drawing.Graphics.FromImage(folha)
            chama("OnBeginPrint", New System.Drawing.Printing.PrintEventArgs)
            Dim pagina As New System.Drawing.Printing.PrintPageEventArgs(g, New System.Drawing.Rectangle(0, 0, 100, 100), New System.Drawing.Rectangle(0, 0, 100, 100), New System.Drawing.Printing.PageSettings)
            chama("OnPrintPage", pagina)
            chama("OnEndPrint", New System.Drawing.Printing.PrintEventArgs)
        End Using
    End Sub

End Class
