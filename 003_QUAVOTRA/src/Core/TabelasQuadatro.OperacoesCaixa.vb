' Builds one string of INSERT statements that seed the cash-operation table named by C.TOperacao,
' one statement per cash-flow origin. Each statement carries a fixed numeric code, the
' OrigemCaixaTotal type, an origin value, the text from DescreveOrigemFluxoCaixa and a shared
' trailing value. Which rows appear depends on VersoesIdPro(True, True) and on whether
' VersaoQuadatro is the Lorrania edition. The bCarLike flag only changes the text of the payroll
' and cheque rows. Statements are joined with ", " in a fixed order, and the whole string goes
' back to the caller.
Imports QUAVOTRA.SC.Quadatro.Base

Namespace Core
Partial Public NotInheritable Class TabelasQuadatro

    ''' <summary>
    ''' bCarLike is read only for rows 12, 6 and 7; all other rows come out the same for either
    ''' value. Codes are appended in the order 0, 1, 2, 12, 4, 6, 7, 15, 11, 98, 99, 16, 18, not in
    ''' ascending order.
    ''' </summary>
    Private Function CriaTabelaOperacoesCaixa(ByVal bCarLike As Boolean) As String

        ' Starts empty so that the first row is appended with no leading separator.
        Dim sCOperacao As String = String.Empty

        Dim sOrigemTitular As String = String.Empty

        ' Three single-quoted letters D, A and R, with CarLike between each pair. Every row ends
        ' with this value except row 12, which ends with its own text.
        sOrigemTitular = Chr(39) & "D" & Chr(39) & CarLike & Chr(39) & "A" & Chr(39) & CarLike & Chr(39) & "R" & Chr(39)

        '' Caixa de acertos manuais -- dependente tb
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
           C.NOrigem + ", " + C.NDescricao + ") " & _
       "VALUES(" & CStr(0) & ", " & OrigemCaixaTotal & ", " & CStr(0) & ", " & _
       DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaAcertoManual) & ", " & sOrigemTitular & ")"

        ' '' Caixa de títulos emitidos
        sCOperacao += ", "
        ' From this row on, every row uses OrigemDependenteOuManual as its origin; only row 0
        ' above passes the literal 0.
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
           C.NOrigem + ", " + C.NDescricao + ") " & _
       "VALUES(" & CStr(1) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
       DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaTitulosEmitidos) & ", " & sOrigemTitular & ")"

        '' Caixa de títulos de terceiros -- dependente tb
        sCOperacao += ", "
        sCOperacao = sCOperacao + _
      "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
          C.NOrigem + ", " + C.NDescricao + ") " & _
      "VALUES(" & CStr(2) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
      DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaTitulosTerceiros) & ", " & sOrigemTitular & ")"


        '' Caixa de folha de pagamento -- dependente tb
        If VersoesIdPro(True, True) Then
            ' The separator sits inside the If, so a skipped payroll row leaves no doubled ", ".
            ' When bCarLike is set, a second N/NF-wrapped "Folha de pagamento " value follows the
            ' first, giving this row one more value than when the flag is clear.
            sCOperacao += ", "
            ' Payroll (code 12) is added only when VersoesIdPro(True, True) holds. Its text
            ' depends on bCarLike: "Folha de pagamento " when set, otherwise "Folha de pagamento
            ' R".
            sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
           C.NOrigem + ", " + C.NDescricao + ") " & _
           "VALUES(" & CStr(12) & _
                  ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " + DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaFolhaPgto) + ", " + _
                  CData.N + If(bCarLike, "Folha de pagamento ", "Folha de pagamento R") + CData.NF + If(bCarLike, ", " + CData.N + "Folha de pagamento " + CData.NF, String.Empty) + ")"
        End If

        sCOperacao += ", "
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
       C.NOrigem + ", " + C.NDescricao + ") " & _
      "VALUES(" & CStr(4) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
      DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaRecibosEmitidos) & ", " & sOrigemTitular & ")"

        '' Caixa de cheques emitidos -- dependente tb
        sCOperacao += ", "
        ' With bCarLike set, CData.N goes in before a space and sOrigemTitular, and CData.NF goes
        ' after the closing parenthesis, so the marker pair wraps both the trailing value and the
        ' ")". With the flag clear, only " " & sOrigemTitular & ")" is added.
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
        C.NOrigem + ", " + C.NDescricao + ") " & _
        "VALUES(" & CStr(6) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " + _
        DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaChequesEmitidos) + ", " + _
        If(bCarLike, CData.N, String.Empty) + " " + _
        sOrigemTitular + ")" & _
        If(bCarLike, CData.NF, String.Empty)


        '' Caixa de cheques de terceiros -- dependente tb
        sCOperacao += ", "
        ' Same shape as row 6, but " TERCEIROS " sits between the optional N marker and
        ' sOrigemTitular. For example, with bCarLike false the tail is " TERCEIROS " &
        ' sOrigemTitular & ")".
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
       C.NOrigem + ", " + C.NDescricao + ") " & _
       "VALUES(" & CStr(7) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " + _
        DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaChequesTerceiros) + ", " + _
       If(bCarLike, CData.N, String.Empty) + " TERCEIROS " + _
       sOrigemTitular + ")" & _
        If(bCarLike, CData.NF, String.Empty)

        ' Hotel stays (15) and orders (11) are written only for the Lorrania edition.
        If VersaoQuadatro = NORRARA.Licencas.Lorrania.VersoesQuadatro.Lorrania Then
            '' Caixa de hospedagem -- normal
            sCOperacao += ", "
            sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
           C.NOrigem + ", " + C.NDescricao + ") " & _
           "VALUES(" & CStr(15) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
        DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaHospedagem) & ", " & sOrigemTitular & ")"

            '' Caixa de comandas -- normal
            sCOperacao += ", "
            ' Inside the Lorrania block, row 15 comes before row 11, so the string does not follow
            ' code order here either.
            sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
           C.NOrigem + ", " + C.NDescricao + ") " & _
           "VALUES(" & CStr(11) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
           DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaComandas) & ", " & sOrigemTitular & ")"
        End If

        '' Projeção de contratos
        If VersoesIdPro(True, True) Then
            ' Uses the same VersoesIdPro(True, True) test as the payroll row, so rows 12 and 98
            ' are always written or skipped together.
            sCOperacao += ", "
            sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
          C.NOrigem + ", " + C.NDescricao + ") " & _
         "VALUES(" & CStr(98) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
         DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaProjecoesContratos) & ", " & sOrigemTitular & ")"
        End If

        '' Projeção de pedidos de venda
        sCOperacao += ", "
        ' This row and the ones after it have no condition and are written for every edition and
        ' flag value.
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
         C.NOrigem + ", " + C.NDescricao + ") " & _
        "VALUES(" & CStr(99) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
        DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaProjecoesPediVenda) & ", " & sOrigemTitular & ")"

        '' Caixa de vendas avulsas
        sCOperacao += ", "
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
       C.NOrigem + ", " + C.NDescricao + ") " & _
      "VALUES(" & CStr(16) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
      DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaVendaAvulsa) & ", " & sOrigemTitular & ")"

        '' Caixa de compras avulsas
        sCOperacao += ", "
        ' Row 18 is the last statement, so the string ends with its ")" and has no trailing
        ' separator.
        sCOperacao = sCOperacao + "INSERT INTO " + C.TOperacao + " (" + C.NCod + ", " + C.NTipo + ", " +
     C.NOrigem + ", " + C.NDescricao + ") " & _
     "VALUES(" & CStr(18) & ", " & OrigemCaixaTotal & ", " & OrigemDependenteOuManual & ", " & _
     DescreveOrigemFluxoCaixa(TabelasQuadatro.OrigensFluxoCaixa.CaixaCompraAvulsa) & ", " & sOrigemTitular & ")"

        ' Returns the text without running it. With every condition false, it holds nine
        ' statements (0, 1, 2, 4, 6, 7, 99, 16, 18). VersoesIdPro adds two more (12, 98), and the
        ' Lorrania edition adds another two (15, 11), for at most thirteen.
        Return sCOperacao

    End Function

End Class
End Namespace
