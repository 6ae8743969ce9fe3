''' <summary>Controles web (FlexTable).</summary>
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

End Class
