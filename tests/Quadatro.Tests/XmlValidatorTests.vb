Imports Quadatro.Recursos

''' <summary>
''' XmlValidator's schema check, in the mode the NF-e builders call it with
''' (FiscalTextWriter: Padrao).
''' </summary>
Public Class XmlValidatorTests

    ''' <summary>Malformed XML is refused with the parser's message in the error text.</summary>
    <Fact>
    Public Sub XmlValidator_XmlMalFormadoDevolveAMensagemDoParser()
        Dim erro As String = String.Empty
        Assert.False(XmlValidator.ValidateXmlSchema("<NFe><infNFe></NFe>", erro, False, XmlValidator.ValidationMode.Padrao))
        Assert.False(String.IsNullOrEmpty(erro))
    End Sub

    ''' <summary>
    ''' A document the schema refuses is refused. No schema is bundled here, so the test writes one
    ''' where the validator extracts it.
    ''' </summary>
    <Fact>
    Public Sub XmlValidator_DocumentoForaDoEsquemaEhRecusado()
        Dim xsd As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & "\NFe" & "\procNFeSefaz.xsd"
        Directory.CreateDirectory(Path.GetDirectoryName(xsd))
        File.WriteAllText(xsd, "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema""><xs:element name=""g5Nota""><xs:complexType><xs:sequence><xs:element name=""valor"" type=""xs:decimal""/></xs:sequence></xs:complexType></xs:element></xs:schema>")
        Try
            Dim erro As String = String.Empty
            Assert.True(XmlValidator.ValidateXmlSchema("<g5Nota><valor>10.50</valor></g5Nota>", erro, False, XmlValidator.ValidationMode.Padrao))
            Assert.False(XmlValidator.ValidateXmlSchema("<g5Nota><valor>dez</valor></g5Nota>", erro, False, XmlValidator.ValidationMode.Padrao))
            Assert.Contains("valor", erro)
        Finally
            File.Delete(xsd)
        End Try
    End Sub

End Class
