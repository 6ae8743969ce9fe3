Imports Quadatro.Recursos

''' <summary>
''' 004: the invoice PDF (DANFE), asked of NfeGateway as the program's screens make it (the
''' company's document from the session's stored values), for an NF-e written here. The session is
''' the one the login leaves (database of the session; the licence stand-in refuses, nothing goes
''' around it).
''' </summary>
Public Class DanfePdfTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>An authorised NF-e of one item, as the tax authority hands it back (nfeProc).</summary>
    Private Const NotaAutorizada As String =
        "<?xml version=""1.0"" encoding=""UTF-8""?>" &
        "<nfeProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/nfe""><NFe><infNFe Id=""NFe35261211222333000181550010000001231123456780"" versao=""4.00"">" &
        "<ide><cUF>35</cUF><cNF>12345678</cNF><natOp>VENDA</natOp><mod>55</mod><serie>1</serie><nNF>123</nNF>" &
        "<dhEmi>2026-12-14T10:00:00-03:00</dhEmi><tpNF>1</tpNF><idDest>1</idDest><cMunFG>3550308</cMunFG><tpImp>1</tpImp>" &
        "<tpEmis>1</tpEmis><cDV>0</cDV><tpAmb>2</tpAmb><finNFe>1</finNFe><indFinal>1</indFinal><indPres>1</indPres><procEmi>0</procEmi><verProc>1</verProc></ide>" &
        "<emit><CNPJ>11222333000181</CNPJ><xNome>LOJA TESTE LTDA</xNome><enderEmit><xLgr>RUA A</xLgr><nro>10</nro><xBairro>CENTRO</xBairro>" &
        "<cMun>3550308</cMun><xMun>SAO PAULO</xMun><UF>SP</UF><CEP>01001000</CEP></enderEmit><IE>111111111111</IE><CRT>3</CRT></emit>" &
        "<dest><CPF>12345678909</CPF><xNome>CLIENTE TESTE</xNome><enderDest><xLgr>RUA B</xLgr><nro>20</nro><xBairro>CENTRO</xBairro>" &
        "<cMun>3550308</cMun><xMun>SAO PAULO</xMun><UF>SP</UF></enderDest><indIEDest>9</indIEDest></dest>" &
        "<det nItem=""1""><prod><cProd>P1</cProd><cEAN>SEM GTIN</cEAN><xProd>PRODUTO DE TESTE</xProd><NCM>61091000</NCM><CFOP>5102</CFOP>" &
        "<uCom>UN</uCom><qCom>2.0000</qCom><vUnCom>50.00</vUnCom><vProd>100.00</vProd><cEANTrib>SEM GTIN</cEANTrib><uTrib>UN</uTrib>" &
        "<qTrib>2.0000</qTrib><vUnTrib>50.00</vUnTrib><indTot>1</indTot></prod></det>" &
        "<total><ICMSTot><vBC>0.00</vBC><vICMS>0.00</vICMS><vProd>100.00</vProd><vNF>100.00</vNF></ICMSTot></total>" &
        "<transp><modFrete>9</modFrete></transp></infNFe></NFe>" &
        "<protNFe versao=""4.00""><infProt><tpAmb>2</tpAmb><chNFe>35261211222333000181550010000001231123456780</chNFe>" &
        "<dhRecbto>2026-12-14T10:01:00-03:00</dhRecbto><nProt>135260000000001</nProt><cStat>100</cStat><xMotivo>Autorizado o uso da NF-e</xMotivo></infProt></protNFe></nfeProc>"

    <Fact>
    Public Sub Danfe_NfeGatewayLeANotaEParaNoLeitorDeXml()
        Dim sessao As String = AbrirBancoDaSessao("g2pdf")
        Dim nota As String = IO.Path.Combine(IO.Path.GetTempPath(), "g2pdf-" & Guid.NewGuid().ToString("N") & ".xml")
        Dim logotipo As String = IO.Path.ChangeExtension(nota, ".png")
        Try
            IO.File.WriteAllText(nota, NotaAutorizada)
            Using imagem As New Drawing.Bitmap(8, 8)
                imagem.Save(logotipo, Drawing.Imaging.ImageFormat.Png)
            End Using
            ' As the screens make the gateway: the company's document from the stored values.
            Dim gateway As New NfeGateway(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536)), String.Empty, String.Empty, String.Empty, 4, 4)
            Dim pdf As String = String.Empty
            Dim mensagem As String = String.Empty

            Dim ok As Boolean
            Dim janelas As List(Of String) = Caixas(Sub() ok = gateway.SaveFile(nota, pdf, False, mensagem, logotipo, String.Empty, False))

            ' InvoicePdfReport is built (its PDF creator with it), reads the note and, with no
            ' file asked for, names its output from two hidden strings (prefix and extension)
            ' and hands that name back. Then it gives the text to the NF-e reader (InvoiceXmlReader),
            ' which looks for the NF-e root under hidden element names, finds none and hands its
            ' warning back in the message (InvoiceXmlReaderTests), with no box: nothing is drawn and
            ' no file is written.
            saida.WriteLine("pdf: " & pdf)
            saida.WriteLine("mensagem: " & mensagem)
            Assert.Empty(janelas)
            Assert.False(ok)
            Assert.EndsWith("#1276651383", pdf)
            Assert.Contains("#1276871927", IO.Path.GetFileName(pdf))
            Assert.False(IO.File.Exists(pdf))
            Assert.Equal("#1276400269", mensagem)
        Finally
            FecharBancoDaSessao(sessao)
            IO.File.Delete(nota)
            IO.File.Delete(logotipo)
        End Try
    End Sub

End Class
