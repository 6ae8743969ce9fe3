''' <summary>Controles web (FlexTable) e validação de XML por esquema (XPath).</summary>
Public Class TelasEWebTests

    ''' <summary>O projeto de testes não referencia System.Web: a tabela e a página são usadas por ligação tardia.</summary>
    Private Shared Function NovaFlexTable() As Object
        Dim pagina As Object = Activator.CreateInstance(Type.GetType("System.Web.UI.Page, System.Web, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", True))
        Dim tabela As Object = Activator.CreateInstance(GetType(NORRARA.XPath).Assembly.GetType("NORRARA.Visual.WebForms.FlexTable", True))
        tabela.ID = "grade"
        pagina.Controls.Add(tabela)
        tabela.InsertCol("Código")
        tabela.InsertCol("Marcar", 1)
        tabela.InsertRow(True)
        For i = 1 To 3
            tabela.InsertRow()
        Next
        Return tabela
    End Function

    <Fact>
    Public Sub FlexTable_RemoveRowRenumeraOsIdsDasLinhasSeguintes()
        Dim tabela = NovaFlexTable()
        tabela.RemoveRow(1)
        tabela.InsertRow()
        For linha = 0 To 3
            Assert.EndsWith("|line|" & linha & "|-1", CStr(tabela.Rows(linha).ID))
            Assert.EndsWith("|cell|" & linha & "|1", CStr(tabela.Rows(linha).Cells(1).ID))
        Next
        For linha = 1 To 3
            Assert.EndsWith("|chk|" & linha & "|1", CStr(tabela.Rows(linha).Cells(1).Controls(0).ID))
        Next
    End Sub

    <Fact>
    Public Sub XPath_ValidaXmlDeEsquemaComNamespace()
        Dim pasta = Path.Combine(Path.GetTempPath(), "norrara-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        Dim xsd = Path.Combine(pasta, "pedido.xsd")
        Dim xml = Path.Combine(pasta, "pedido.xml")
        File.WriteAllText(xsd,
            "<?xml version=""1.0""?>" &
            "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema"" targetNamespace=""http://exemplo.com/pedido"" elementFormDefault=""qualified"">" &
            "<xs:element name=""pedido""><xs:complexType><xs:sequence>" &
            "<xs:element name=""numero"" type=""xs:int""/>" &
            "</xs:sequence></xs:complexType></xs:element></xs:schema>")
        File.WriteAllText(xml, "<?xml version=""1.0""?><pedido xmlns=""http://exemplo.com/pedido""><numero>12</numero></pedido>")

        Dim erro As String = String.Empty
        Assert.True(New NORRARA.XPath().Validate(xml, xsd, erro), erro)

        File.WriteAllText(xml, "<?xml version=""1.0""?><pedido xmlns=""http://exemplo.com/pedido""><numero>doze</numero></pedido>")
        Assert.False(New NORRARA.XPath().Validate(xml, xsd, erro))
        Directory.Delete(pasta, True)
    End Sub

End Class
