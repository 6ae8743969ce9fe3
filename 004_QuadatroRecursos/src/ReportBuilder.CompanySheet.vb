' Builds a paginated HTML registration sheet for one company. It first reads the company row, and
' if there is none it stops with an empty string. Otherwise it reads the company's phone rows and
' appends to one string: the header, the date, the city, optional payment-mode and SPC/SERASA
' lines, a phone table and a closing block taken from one company field. It then hands the whole
' string to the paginated-document generator. The phone table is written through
' ReportHelper.BuildRowsText, first as a header row and then once per phone record, using parallel
' label, format and field arrays.
Partial Public NotInheritable Class ReportBuilder
#Region " Funções para geração de documentos HTML "
    ''' <summary>
    ''' Imprime a ficha de cadastro de uma empresa
    ''' </summary>
    ''' <param name="idEmpresa">ID da empresa</param>
    ''' <returns>String contendo a ficha da empresa</returns>
    Public Function BuildHtml(ByVal idEmpresa As Integer, ByVal exibirDocumento As Boolean) As String
        Dim categoria, sqlQTD As Integer
        Dim rsEmp, rsTels As NORRARA.Dados.Recordset
        Dim dinLabels, dinGrafia, dinCampos, linha As String()
        Dim texto As String
        Dim modo As InstallmentData.PaymentMode
        Dim val_cpfcnpj As Boolean
        Dim cid As NORRARA.Enderecos.DadosEndereco

        ' The same categoria value goes to every BuildRowsText call and to the final page
        ' generator, so they stay consistent.
        categoria = 9
        rsEmp = Nothing
        Dim base As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' query para o cara:
        sqlQTD = base.TBExecutaSql(StringResources.GetCachedString(1276323019) & idEmpresa, rsEmp, String.Empty, True, String.Empty, False)
        ' The return of TBExecutaSql is treated as the row count, so a missing company or a failed
        ' query returns an empty string before rsEmp is ever read.
        If sqlQTD <= 0 Then
            Return String.Empty
        End If

        rsTels = Nothing
        Dim base2 As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The count returned here is ignored, and an absent or empty phone result is handled by
        ' the Nothing and RecordCount checks further down. Sorting tel_principal descending puts
        ' rows with the larger value first.
        base2.TBExecutaSql("select * from tele" & _
                            " left join tipos_telefone on ttf_id = tel_tipo" & _
                            " left join ddi on ddi_codigo = tel_ddi" & _
                            " left join ddd on ddd_codigo = tel_ddd" & _
                            " where tel_ident = " & idEmpresa & _
                            " order by tel_principal desc", rsTels, String.Empty, True, String.Empty, False)

#Region " Aqui tem texto na parte superior "
        texto = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276323166), False, True, True, True, False, True, False, String.Empty)

#End Region
        texto = texto & "<div class=""quebrapag"">"
        texto = texto & "<h2>Ficha da empresa N&#176; " & _
            NORRARA.Formatacao.FormatEx(idEmpresa, StringResources.GetCachedString(1276848256), False, True, False, False) & StringResources.GetCachedString(1276320389)
        texto = texto & StringResources.GetCachedString(1276322313) & NORRARA.Formatacao.FormatEx(rsEmp(StringResources.GetCachedString(1276822729)), NORRARA.Formatacao.FormatoDatas.Data)
        texto = texto & "<br/>"
        ' Val turns a blank or non-numeric emp_cidade into 0 instead of raising an error.
        texto = texto & StringResources.GetCachedString(1276322374) & Val(rsEmp("emp_cidade")) & " " & rsEmp(StringResources.GetCachedString(1276869894)) & "<br/>"

        ' Cidade
        cid = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Municipio, CInt(Val(rsEmp("emp_cidade"))), EnderecoService.TipoRegistro.Codigo)
        texto = texto & "Cidade: " & cid.Cidade & "<br/>"

        ' The payment-mode line needs both the caller's exibirDocumento argument and the session
        ' feature flag to be true.
        If exibirDocumento AndAlso AppSession.Session.FeatureFlags.ShowDocumentNumbers() Then
            modo = InstallmentData.GetPaymentModeFor(rsEmp.ValueInteger(StringResources.GetCachedString(1276893498)))
            ' A mode of zero means no mode applies, so no payment line is written.
            If modo <> 0 Then
                texto = texto & StringResources.GetCachedString(1276320668) & If(modo = InstallmentData.PaymentMode.Primary, StringResources.GetCachedString(1276306340), StringResources.GetCachedString(1276306007)) & StringResources.GetCachedString(1276317739)
            End If
        End If

        ' SPC e SERASA:
        If Val(rsEmp("emp_spc")) > 0 Then texto = texto & "SPC: " & Val(rsEmp("emp_spc")) & " " & rsEmp("emp_sit_spc") & "<br/>"
        ' As with the SPC line above, this line appears only when the numeric value is positive,
        ' so blank or non-numeric fields (Val gives 0) hide it.
        If Val(rsEmp("emp_serasa")) > 0 Then texto = texto & "SERASA: " & Val(rsEmp("emp_serasa")) & " " & rsEmp("emp_sit_serasa") & "<br/>"

        texto = texto & "</p>"

        If Not rsTels Is Nothing Then
            If rsTels.RecordCount > 0 Then
                ' This one flag decides both the last column's label and whether each row's last
                ' cell is filled in; when it is false that cell is left empty.
                val_cpfcnpj = AppSession.Session.FeatureFlags.ShowDocumentNumbers()
                ' There are six columns, and BuildRowsText pairs dinLabels, dinGrafia, dinCampos
                ' and each linha by index, so all four arrays must keep the same length and order.
                dinLabels = New String() {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277094909), If(val_cpfcnpj, StringResources.GetCachedString(1276158117), StringResources.GetCachedString(1276644140))}

                dinGrafia = New String() {StringResources.GetCachedString(1276858959), StringResources.GetCachedString(1276853148), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276858945)}

                ' Three entries are runs of "@" of lengths 13, 40 and 2048 followed by a shared
                ' cached suffix, and two entries are empty.
                dinCampos = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), String.Empty, String.Empty, New String("@"c, 2048) & StringResources.GetCachedString(1276641638)}

                texto = texto & StringResources.GetCachedString(1276322019)
                ' UBound plus one gives the column count, 6 here, which is written between the two
                ' cached strings.
                texto = texto & StringResources.GetCachedString(1276321851) & (UBound(dinCampos) + 1) & StringResources.GetCachedString(1276853030)
                texto = texto & StringResources.GetCachedString(1276895729)
                ' This header call passes Nothing for the row, True for the first flag and
                ' includes dinGrafia. The data-row calls below instead pass linha, False and
                ' Nothing for the format array.
                texto = texto & ReportHelper.BuildRowsText(dinLabels, dinCampos, Nothing, True, True, True, categoria, dinGrafia, False, True)
                While Not rsTels.EOF
                    linha = New String() {CStr(rsTels(StringResources.GetCachedString(1276684478))), CStr(rsTels(StringResources.GetCachedString(1276650351))), CStr(rsTels(StringResources.GetCachedString(1276843879))), CStr(rsTels(StringResources.GetCachedString(1276847112))), ReportHelper.FormatQuantityCell(rsTels.ValueStr(StringResources.GetCachedString(1277095145)), String.Empty, True), If(val_cpfcnpj, Replace(CStr(rsTels(StringResources.GetCachedString(1276159209))), StringResources.GetCachedString(1276851965), StringResources.GetCachedString(1276647805)), String.Empty)}
                    texto = texto & ReportHelper.BuildRowsText(dinLabels, dinCampos, linha, False, True, True, categoria, Nothing, False, True)
                    ' Without MoveNext the loop would never reach EOF.
                    rsTels.MoveNext()
                End While
                texto = texto & StringResources.GetCachedString(1276853170)
            End If
        End If

        texto = texto & "<div class=""quebrapag"">"
        texto = texto & StringResources.GetCachedString(1276855864)
        texto = texto & StringResources.GetCachedString(1276855935)
        texto = texto & StringResources.GetCachedString(1276856232)
        texto = texto & Replace(CStr(rsEmp(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276679749)
        texto = texto & StringResources.GetCachedString(1276679197)
        texto = texto & StringResources.GetCachedString(1276678343)
        ' Both recordset references are cleared once every field has been read, before the
        ' document is generated.
        rsEmp = Nothing
        rsTels = Nothing
        ' The assembled texto and the same categoria go into the paginated generator, whose result
        ' is the function's return value.
        Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276935757), texto, categoria, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
    End Function
#End Region

End Class
