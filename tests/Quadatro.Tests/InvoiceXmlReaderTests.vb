Imports Quadatro.Recursos

''' <summary>
''' 004: InvoiceXmlReader, the NF-e/CT-e/NFS-e reader, through the callers the program uses:
''' the DANFE job (NfeGateway.SaveFile -> InvoicePdfReport -> ParseResponse) and the import of an
''' NF-e file (NfeGateway.FetchResult, as ItemSelectionForm.ImportInvoice calls it). Session: the database of
''' the session, as the login leaves it (the licence stand-in refuses; nothing goes around it).
''' </summary>
Public Class InvoiceXmlReaderTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The authorised NF-e of DanfePdfTests (nfeProc with its protocol).</summary>
    Private Const NotaAutorizada As String =
        "<?xml version=""1.0"" encoding=""UTF-8""?>" &
        "<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><NFe><infNFe Id=""NFe35261211222333000181550010000001231123456780"" versao=""4.00"">" &
        "<ide><cUF>35</cUF><cNF>12345678</cNF><natOp>VENDA</natOp><mod>55</mod><serie>1</serie><nNF>123</nNF>" &
        "<dhEmi>2026-12-14T10:00:00-03:00</dhEmi><tpNF>1</tpNF><tpEmis>1</tpEmis><tpAmb>2</tpAmb><finNFe>1</finNFe></ide>" &
        "<emit><CNPJ>11222333000181</CNPJ><xNome>LOJA TESTE LTDA</xNome><enderEmit><xLgr>RUA A</xLgr><nro>10</nro><xBairro>CENTRO</xBairro>" &
        "<cMun>3550308</cMun><xMun>SAO PAULO</xMun><UF>SP</UF><CEP>01001000</CEP></enderEmit><IE>111111111111</IE></emit>" &
        "<dest><CPF>12345678909</CPF><xNome>CLIENTE TESTE</xNome></dest>" &
        "<total><ICMSTot><vProd>100.00</vProd><vNF>100.00</vNF></ICMSTot></total></infNFe></NFe>" &
        "<protNFe versao=""4.00""><infProt><chNFe>35261211222333000181550010000001231123456780</chNFe>" &
        "<nProt>135260000000001</nProt><cStat>100</cStat><xMotivo>Autorizado o uso da NF-e</xMotivo></infProt></protNFe></nfeProc>"

    ''' <summary>Runs acao while every window it opens is closed; returns each window's texts (message box text, nested controls).</summary>
    Private Shared Function Janelas(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        vistas.Add(janela.Text & Textos(janela))
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

    Private Shared Function Textos(c As System.Windows.Forms.Control) As String
        ' Mono's message box draws its text (field msgbox_text) instead of a label.
        Dim campo As Reflection.FieldInfo = c.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim texto As String = If(campo Is Nothing, String.Empty, " | " & CStr(campo.GetValue(c)))
        For Each filho As System.Windows.Forms.Control In c.Controls
            texto &= " | " & filho.Text & Textos(filho)
        Next
        Return texto
    End Function

    Private Shared Function Gateway() As NfeGateway
        ' As the screens make it: the company's document from the stored values.
        Return New NfeGateway(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536)), String.Empty, String.Empty, String.Empty, 4, 4)
    End Function

    ''' <summary>
    ''' The DANFE of an authorised NF-e: InvoicePdfReport hands the note to the reader, which loads it
    ''' and looks for the NF-e root (and then the CT-e, event and protocol roots) under hidden element
    ''' names (#1276383932, #1276989813 ...): no XML element can carry such a name, so the note is
    ''' classed as unknown, the reader's warning (#1276400269) comes back in the message (no box) and
    ''' the PDF is not written.
    ''' </summary>
    <Fact>
    Public Sub Danfe_LeitorCarregaANotaEParaNoNomeOcultoDaRaiz()
        Dim sessao As String = AbrirBancoDaSessao("g2xml")
        Dim nota As String = IO.Path.Combine(IO.Path.GetTempPath(), "g2xml-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim logotipo As String = IO.Path.ChangeExtension(nota, ".png")
        Try
            IO.File.WriteAllText(nota, NotaAutorizada)
            Using imagem As New Drawing.Bitmap(8, 8)
                imagem.Save(logotipo, Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim pdf As String = String.Empty
            Dim mensagem As String = String.Empty
            Dim ok As Boolean = True
            Dim gw As NfeGateway = Gateway()

            Dim vistas As List(Of String) = Janelas(Sub() ok = gw.SaveFile(nota, pdf, False, mensagem, logotipo, String.Empty, False))

            saida.WriteLine("janelas: " & String.Join(" || ", vistas))
            saida.WriteLine("pdf: " & pdf & " / mensagem: " & mensagem)
            Assert.False(ok)
            Assert.Empty(vistas)
            Assert.Equal("#1276400269", mensagem)
            Assert.False(IO.File.Exists(pdf))
        Finally
            FecharBancoDaSessao(sessao)
            IO.File.Delete(nota)
            IO.File.Delete(logotipo)
        End Try
    End Sub

    ''' <summary>A note that is no XML: the reader's load refuses it and the parser's message comes back (no box, no PDF).</summary>
    <Fact>
    Public Sub Danfe_NotaQueNaoEXml_VoltaComOErroDoLeitor()
        Dim sessao As String = AbrirBancoDaSessao("g2xml")
        Dim nota As String = IO.Path.Combine(IO.Path.GetTempPath(), "g2xml-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim logotipo As String = IO.Path.ChangeExtension(nota, ".png")
        Try
            IO.File.WriteAllText(nota, "NFe 123 autorizada")
            Using imagem As New Drawing.Bitmap(8, 8)
                imagem.Save(logotipo, Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim pdf As String = String.Empty
            Dim mensagem As String = String.Empty
            Dim ok As Boolean = True
            Dim gw As NfeGateway = Gateway()

            Dim vistas As List(Of String) = Janelas(Sub() ok = gw.SaveFile(nota, pdf, False, mensagem, logotipo, String.Empty, False))

            saida.WriteLine("mensagem: " & mensagem)
            Assert.False(ok)
            Assert.Empty(vistas)
            Assert.Contains("root level is invalid", mensagem)
            Assert.False(IO.File.Exists(pdf))
        Finally
            FecharBancoDaSessao(sessao)
            IO.File.Delete(nota)
            IO.File.Delete(logotipo)
        End Try
    End Sub

    ''' <summary>
    ''' Importing an NF-e file as ItemSelectionForm.ImportInvoice does (NfeGateway.FetchResult with the two
    ''' callbacks): the reader stops at the hidden root name before the first party, so neither
    ''' callback is called, no document comes back and the reader's warning is in the message.
    ''' </summary>
    <Fact>
    Public Sub Importacao_FetchResultParaAntesDoPrimeiroParticipante()
        Dim sessao As String = AbrirBancoDaSessao("g2xml")
        Try
            Dim chamadas As New List(Of String)
            Dim aoReceber As New InvoiceXmlReader.IndexedCallback(Sub(texto As String, ByRef indice As Integer) chamadas.Add("participante " & texto))
            Dim aoAlterar As New InvoiceXmlReader.FieldCallback(Sub(nome As String, valor As String, ByRef indice As Integer) chamadas.Add("transportador " & nome))
            Dim xml As String = NotaAutorizada
            Dim mensagem As String = String.Empty
            Dim doc As FiscalTextWriter.Document
            Dim gw As NfeGateway = Gateway()

            Dim vistas As List(Of String) = Janelas(Sub() doc = gw.FetchResult(xml, mensagem, False, aoReceber, aoAlterar))

            Assert.Empty(vistas)
            Assert.Equal("#1276400269", mensagem)
            Assert.Empty(chamadas)
            ' The record comes back empty (FetchResult hands back the filled one only on success).
            Assert.Equal(0, CInt(doc.Header.Number))
            Assert.True(String.IsNullOrEmpty(doc.Sender.Name))
        Finally
            FecharBancoDaSessao(sessao)
        End Try
    End Sub

End Class
