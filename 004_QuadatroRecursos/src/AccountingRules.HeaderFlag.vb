Partial Public NotInheritable Class AccountingRules

    ''' <summary>
    ''' Essa funçao verifica a configuração do item do cabeçalho selecionado (venda/compra/propostas), lendo a tabela de clientes ou a de fornecedores
    ''' </summary>
    ''' <param name="idCab">identificação do item de cabeçalho</param>
    ''' <param name="titulo">identificação do item como exibido usuário</param>
    ''' <param name="msg">complemento da mensagem a exibir ao usuário</param>
    ''' <param name="cliente">indica se o item de cabeçalho é para clientes (True) ou para fornecedores (False)</param>
    ''' <param name="exibeMsg">indica se deve exibir a msg para o usuário</param>
    ''' <returns>retorna TRUE se o campo lido for diferente de 1, senão FALSE</returns>
    Public Shared Function IsFlagMissing(idCab As Integer, titulo As String, msg As String, cliente As Boolean, exibeMsg As Boolean) As Boolean
        Dim inativo As Boolean = False
        If cliente Then
            ' Any stored value other than 1 makes the result True. The supplier branch reads the
            ' same field with the same idCab filter.
            inativo = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276363639), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & idCab, False)) <> 1
        Else
            inativo = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276363594), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & idCab, False)) <> 1
        End If
        ' The message is shown only when the stored value is exactly 1, which is the case where
        ' the function returns False.
        If inativo = False Then
            If exibeMsg Then
                ' msg is used twice here, the second time as just its first non-blank character in
                ' lower case, so "  Gera" gives "g".
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276363609) & titulo & StringResources.GetCachedString(1276362921) & msg & StringResources.GetCachedString(1276362908) & LCase(Left(Trim(msg), 1)) & StringResources.GetCachedString(1276362995), MsgBoxStyle.Information, String.Empty)
            End If
        End If
        Return inativo
    End Function

End Class
