Imports Quadatro.Recursos

''' <summary>
''' Issue 44, group 5: XmlValidator's schema check, in the mode the NF-e builders call it with
''' (FiscalTextWriter: Padrao).
''' </summary>
Public Class Issue44G5Tests

    ''' <summary>Malformed XML is refused with the parser's message in the error text.</summary>
    <Fact>
    Public Sub XmlValidator_XmlMalFormadoDevolveAMensagemDoParser()
        Dim erro As String = String.Empty
        Assert.False(XmlValidator.ValidateXmlSchema("<NFe><infNFe></NFe>", erro, False, XmlValidator.ValidationMode.Padrao))
        Assert.False(String.IsNullOrEmpty(erro))
    End Sub

End Class
