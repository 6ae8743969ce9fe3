Imports NORRARA

Partial Public NotInheritable Class ReportBuilder2

    Public Sub PrintDocuments(ByVal arrProdutos() As String, ByVal tipoListagem As String, ByVal SemExibirVisual As Boolean, ByVal semAltera As Boolean, ByVal semEnviarBlueRecover As Boolean)
        Dim objEtiqueta As ReportBuilder2 = Nothing, strFrase As String = String.Empty, dblQuantidade As Double = 0
        Dim strCodProd() As String, intImpresso As Short = 0, intUbound As Int32 = 0
        Dim modoImpressao As Visual.ModosImpressao
        Dim objAcesso As DataAccessBase = Nothing
        Dim arrVerificaSQL As Array = New String() {StringResources.GetCachedString(1276872400), StringResources.GetCachedString(1276872292), StringResources.GetCachedString(1276872273)}
        Dim col As New Collections.Generic.List(Of String)
        col.Add(StringResources.GetCachedString(1276872588))
        col.Add(StringResources.GetCachedString(1276872690))
        col.Add(StringResources.GetCachedString(1276872659))
        col.Add(StringResources.GetCachedString(1276872461))
        If AppSession.Session.FeatureFlags.vvx() Then col.Add(StringResources.GetCachedString(1276872568))
        col.Add(StringResources.GetCachedString(1276871859))
        Dim arrTipoTela() As String = col.ToArray
        Dim tela As String = tipoListagem
        Dim intIndice As Integer
        Dim indiceTela As Integer = 0, indiceDescricao As Integer = 0
        Dim intTipoTela As Integer = ReportHelper.ShowPrintOptions(arrTipoTela, arrVerificaSQL, tela, indiceTela, indiceDescricao, String.Empty, False)
        If (intTipoTela <> -1) Then
            Dim booRetorno As Boolean = (Val(arrVerificaSQL(0)) = 1)
            Dim booQtdePatrimonio As Boolean = (Val(arrVerificaSQL(1)) = 1)
            Dim booImprimeCod2df5 As Boolean = (Val(arrVerificaSQL(2)) = 1)
            objEtiqueta = New ReportBuilder2
            Dim tbImpressos As New Hashtable
            tbImpressos(StringResources.GetCachedString(1276871821)) = 0
            tbImpressos(StringResources.GetCachedString(1276871835)) = 0
            tbImpressos(StringResources.GetCachedString(1276871910)) = 0
            tbImpressos(StringResources.GetCachedString(1276871927)) = 0
            tbImpressos(StringResources.GetCachedString(1276871933)) = 0
            tbImpressos(StringResources.GetCachedString(1276871885)) = 0
            Dim booErro As Boolean = False, booAviso As Boolean = False
            intUbound = UBound(arrProdutos)
            For intIndice = 0 To intUbound
                strCodProd = Split(arrProdutos(intIndice), StringResources.GetCachedString(1276851965))
                strFrase = Trim(strCodProd(0))
                dblQuantidade = Numeros.ValEx(strCodProd(1), Numeros.TiposNumerosValEx.Quantidade)
                If (AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276871718), StringResources.GetCachedString(1276823411) & Numeros.ValExStr(dblQuantidade, True) & StringResources.GetCachedString(1276871736) & strFrase & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276871695) & strFrase & StringResources.GetCachedString(1276871793) & dblQuantidade & StringResources.GetCachedString(1276871750), MsgBoxStyle.Exclamation, String.Empty)
                    tbImpressos = Nothing
                    objEtiqueta = Nothing
                    Exit Sub
                End If
                Dim intLinha As Integer = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & Numeros.ValExStr(dblQuantidade, True) & StringResources.GetCachedString(1276871736) & strFrase & StringResources.GetCachedString(1276645316), False))
                Dim strCodPatrimonial As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872098), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & Numeros.ValExStr(dblQuantidade, True) & StringResources.GetCachedString(1276871736) & strFrase & StringResources.GetCachedString(1276645316), False)
                Dim intTipoEmprestimo As DocumentKind = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872109), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & intLinha, False))
                Dim booFalha As Boolean = False
                Select Case intTipoTela
                    Case 6
                        tbImpressos(StringResources.GetCachedString(1276871835)) = (Val(tbImpressos(StringResources.GetCachedString(1276871835))) + 1)
                    Case 5
                        Dim intTipoImpres As Double = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872070), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & intLinha & StringResources.GetCachedString(1276872175) & strCodPatrimonial & StringResources.GetCachedString(1276645316), False))
                        If (intTipoImpres = 4) Then
                            If (intTipoEmprestimo = DocumentKind.ApenasImp) Then
                                tbImpressos(StringResources.GetCachedString(1276871885)) = (Val(tbImpressos(StringResources.GetCachedString(1276871885))) + 1)
                                booAviso = True
                            Else
                                tbImpressos(StringResources.GetCachedString(1276871933)) = (Val(tbImpressos(StringResources.GetCachedString(1276871933))) + 1)
                            End If
                        ElseIf (intTipoImpres = 3) Then
                            tbImpressos(StringResources.GetCachedString(1276871927)) = (Val(tbImpressos(StringResources.GetCachedString(1276871927))) + 1)
                        ElseIf (intTipoImpres = 2) Then
                            tbImpressos(StringResources.GetCachedString(1276871910)) = (Val(tbImpressos(StringResources.GetCachedString(1276871910))) + 1)
                        ElseIf (intTipoImpres = 1) Then
                            tbImpressos(StringResources.GetCachedString(1276871835)) = (Val(tbImpressos(StringResources.GetCachedString(1276871835))) + 1)
                        Else
                            tbImpressos(StringResources.GetCachedString(1276871821)) = (Val(tbImpressos(StringResources.GetCachedString(1276871821))) + 1)
                            booFalha = True
                        End If
                        If Not booErro Then
                            Dim strSelIndexPatri As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872131), StringResources.GetCachedString(1276871718), StringResources.GetCachedString(1276823411) & Numeros.ValExStr(dblQuantidade, True) & StringResources.GetCachedString(1276871736) & strFrase & StringResources.GetCachedString(1276645316), False)
                            If Val(strSelIndexPatri) <= 0 Then
                                Dim booRetornoIgual As Boolean = False
                                If booFalha AndAlso (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & intLinha & StringResources.GetCachedString(1276872175) & strCodPatrimonial & StringResources.GetCachedString(1276645316), False)) = 0) Then booRetornoIgual = True
                                If Not booRetornoIgual Then booErro = True
                            End If
                        End If
                        If booErro Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276871968), MsgBoxStyle.Exclamation, String.Empty)
                            tbImpressos = Nothing
                            objEtiqueta = Nothing
                            Exit Sub
                        End If
                    Case 4
                        tbImpressos(StringResources.GetCachedString(1276871835)) = (Val(tbImpressos(StringResources.GetCachedString(1276871835))) + 1)
                    Case 3
                        tbImpressos(StringResources.GetCachedString(1276871835)) = (Val(tbImpressos(StringResources.GetCachedString(1276871835))) + 1)
                    Case 2
                        tbImpressos(StringResources.GetCachedString(1276871835)) = (Val(tbImpressos(StringResources.GetCachedString(1276871835))) + 1)
                    Case 1
                        tbImpressos(StringResources.GetCachedString(1276871821)) = (Val(tbImpressos(StringResources.GetCachedString(1276871821)))) + 1
                End Select
                Dim strTipos As String = If(Val(tbImpressos(StringResources.GetCachedString(1276871821))) > 0, StringResources.GetCachedString(1276871444), String.Empty) & If(Val(tbImpressos(StringResources.GetCachedString(1276871835))) > 0, StringResources.GetCachedString(1276679318), String.Empty) & If(Val(tbImpressos(StringResources.GetCachedString(1276871910))) > 0, StringResources.GetCachedString(1276871452), String.Empty) & If(Val(tbImpressos(StringResources.GetCachedString(1276871927))) > 0, StringResources.GetCachedString(1276871524), String.Empty) & If(Val(tbImpressos(StringResources.GetCachedString(1276871933))) > 0, StringResources.GetCachedString(1276679358), String.Empty) & If(Val(tbImpressos(StringResources.GetCachedString(1276871885))) > 0, StringResources.GetCachedString(1276871532), String.Empty)
                If Len(strTipos) <= 1 Then
                    Dim strQtdeImp As String = UCase(Trim(strTipos))
                    If (strQtdeImp = StringResources.GetCachedString(1276871524)) OrElse (strQtdeImp = StringResources.GetCachedString(1276679358)) OrElse (strQtdeImp = StringResources.GetCachedString(1276871532)) Then
                        modoImpressao = Visual.ModosImpressao.Direta
                    ElseIf (strQtdeImp = StringResources.GetCachedString(1276679318)) OrElse (strQtdeImp = StringResources.GetCachedString(1276871452)) Then
                        modoImpressao = Visual.ModosImpressao.VisualInstancia
                    Else : modoImpressao = Visual.ModosImpressao.Padrao
                    End If
                Else
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276871540) & If(AppSession.OutputMode = Visual.TiposSaida.Tela, StringResources.GetCachedString(1276870901), StringResources.GetCachedString(1276870886)) & StringResources.GetCachedString(1276870853), MsgBoxStyle.Exclamation, String.Empty)
                    tbImpressos = Nothing
                    objEtiqueta = Nothing
                    Exit Sub
                End If
            Next intIndice
            objAcesso = Nothing
            If Not SemExibirVisual Then
                If (modoImpressao = Visual.ModosImpressao.VisualInstancia) Then
                    ReportHelper.ShowPrintPreview(Visual.ModosImpressao.VisualInstancia)
                ElseIf (modoImpressao <> Visual.ModosImpressao.Direta) Then
                    ReportHelper.ShowPrintPreview(Visual.ModosImpressao.Padrao)
                End If
            End If
            Dim intUBound2 As Int16 = (UBound(arrProdutos) + 1)
            Dim strSql_Designador As String = StringResources.GetCachedString(1276870875)
            Dim strSQL_Estacao As String = StringResources.GetCachedString(1276870704)
            If (SemExibirVisual = False) Then
                strSql_Designador = String.Empty
                strSQL_Estacao = String.Empty
            ElseIf booAviso Then
                strSql_Designador = StringResources.GetCachedString(1276870756)
                strSQL_Estacao = StringResources.GetCachedString(1276870780)
            ElseIf (AppSession.Session.FeatureFlags.vvu() = StringResources.GetCachedString(1276641701)) Then
                strSql_Designador = StringResources.GetCachedString(1276871091)
                strSQL_Estacao = If(Date.Now.TimeOfDay.Hours > 12, StringResources.GetCachedString(1276871063), StringResources.GetCachedString(1276871045)) & StringResources.GetCachedString(1276871143)
            End If
            intUbound = UBound(arrProdutos)
            For intIndice = 0 To intUbound
                strCodProd = Split(arrProdutos(intIndice), StringResources.GetCachedString(1276851965))
                strFrase = Trim(strCodProd(0))
                dblQuantidade = Numeros.ValEx(strCodProd(1), Numeros.TiposNumerosValEx.Quantidade)
                intImpresso = CShort(intIndice + 1)
                Dim strImpresso As String = String.Empty, strTextoOcorrenc As String = String.Empty
                Dim intLinha As Integer = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & Numeros.ValExStr(dblQuantidade, True) & StringResources.GetCachedString(1276871736) & strFrase & StringResources.GetCachedString(1276645316), False))
                Dim strSelIndexPatri As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872098), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & Numeros.ValExStr(dblQuantidade, True) & StringResources.GetCachedString(1276871736) & strFrase & StringResources.GetCachedString(1276645316), False)
                Select Case intTipoTela
                    Case 6
                        strImpresso = objEtiqueta.BuildDocument(strFrase, dblQuantidade, Visual.ModosImpressao.VisualInstancia, intImpresso, intUBound2, booImprimeCod2df5)
                        If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, String.Empty, True, False)
                    Case 5
                        Dim intTipoImpres As Double = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872070), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & intLinha & StringResources.GetCachedString(1276872175) & strSelIndexPatri & StringResources.GetCachedString(1276645316), False))
                        If (intTipoImpres = 4) Then
                            objEtiqueta.FormatPrintField(strFrase, dblQuantidade, False, Visual.ModosImpressao.Direta, intImpresso, intUBound2, objAcesso, SemExibirVisual, strTextoOcorrenc)
                        ElseIf (intTipoImpres = 3) Then
                            objEtiqueta.FormatPrintField(strFrase, dblQuantidade, False, Visual.ModosImpressao.Direta, intImpresso, intUBound2, objAcesso, SemExibirVisual, strTextoOcorrenc)
                        ElseIf (intTipoImpres = 2) Then
                            strImpresso = objEtiqueta.FormatPrintField(strFrase, dblQuantidade, False, Visual.ModosImpressao.VisualInstancia, intImpresso, intUBound2, objAcesso, SemExibirVisual, String.Empty)
                            If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, String.Empty, True, (intIndice Mod 3 = 0))
                        ElseIf (intTipoImpres = 1) Then
                            strImpresso = objEtiqueta.FormatPrintField(strFrase, dblQuantidade, False, Visual.ModosImpressao.VisualInstancia, intImpresso, intUBound2, objAcesso, SemExibirVisual, String.Empty)
                            If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, String.Empty, True, False)
                        Else
                            strImpresso = objEtiqueta.FormatPrintField(strFrase, dblQuantidade, False, Visual.ModosImpressao.Padrao, intImpresso, intUBound2, Nothing, SemExibirVisual, String.Empty)
                            If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, objEtiqueta.FormatPrintField(strFrase, dblQuantidade, True, Visual.ModosImpressao.Padrao, intImpresso, intUBound2, Nothing, False, String.Empty), True, False)
                        End If
                    Case 4
                        strImpresso = objEtiqueta.BuildDocument(strFrase, dblQuantidade, Visual.ModosImpressao.VisualInstancia, intImpresso, intUBound2, booQtdePatrimonio, booImprimeCod2df5)
                        If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, String.Empty, True, False)
                    Case 3
                        strImpresso = objEtiqueta.BuildPrintText(strFrase, dblQuantidade, False, Visual.ModosImpressao.VisualInstancia, False, True, intImpresso, intUBound2, booRetorno)
                        If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, String.Empty, True, False)
                    Case 2
                        strImpresso = objEtiqueta.BuildPrintText(strFrase, dblQuantidade, False, Visual.ModosImpressao.VisualInstancia, True, False, intImpresso, intUBound2, booRetorno)
                        If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, String.Empty, True, False)
                    Case 1
                        strImpresso = objEtiqueta.BuildPrintText(strFrase, dblQuantidade, False, Visual.ModosImpressao.Padrao, True, False, intImpresso, intUBound2, False)
                        If Not SemExibirVisual Then AppHost.AppSession.PrintPreviewForm().AddPage(strImpresso, objEtiqueta.BuildPrintText(strFrase, dblQuantidade, True, Visual.ModosImpressao.Padrao, True, False, intImpresso, intUBound2, False), True, False)
                End Select
                If SemExibirVisual Then
                    If (strImpresso.Length > 0) OrElse (strTextoOcorrenc.Length > 0) Then
                        ExportPageFile(strFrase, dblQuantidade, strImpresso, strTextoOcorrenc, strSql_Designador, strSQL_Estacao, semAltera, semEnviarBlueRecover)
                        objAcesso = Nothing
                    End If
                End If
                If (AppSession.OutputMode = Visual.TiposSaida.Tela) Then AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276871111), StringResources.GetCachedString(1276870961) & strFrase & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(dblQuantidade, True), True, String.Empty)
            Next intIndice
            objAcesso = Nothing
            tbImpressos = Nothing
            objEtiqueta = Nothing
            If SemExibirVisual Then
                AppHost.AppSession.klo(Nothing)
            Else
                If (modoImpressao = Visual.ModosImpressao.VisualInstancia) Then
                    ReportHelper.FinishPrintOutput(Visual.ModosImpressao.VisualInstancia, True, False, False, String.Empty, False)
                ElseIf (modoImpressao <> Visual.ModosImpressao.Direta) Then
                    ReportHelper.FinishPrintOutput(Visual.ModosImpressao.Padrao, True, False, False, String.Empty, False)
                End If
            End If
        End If
    End Sub

#Region " Funções "

    Private Function ExportPageFile(ByVal strCodProduto As String, ByVal dblQuantidade As Double, ByVal strConteudo As String, ByVal strArquivo As String, ByVal strSql_Designador As String, ByVal strSQL_Estacao As String, ByVal semAltera As Boolean, ByVal semEnviarBlueRecover As Boolean) As Boolean
        Dim intLinha As Integer = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276870961) & strCodProduto & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(dblQuantidade, True), False))
        Dim strModelImpres As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & intLinha, False)
        Dim strModelImpresso As String = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276870935), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & intLinha, False)))
        If (strModelImpresso = String.Empty) Then strModelImpresso = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & intLinha, False)))
        If (Trim(strModelImpresso) = String.Empty) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276871009) & dblQuantidade & StringResources.GetCachedString(1276871006) & strCodProduto & StringResources.GetCachedString(1276874415) & intLinha & StringResources.GetCachedString(1276645201) & strModelImpres & StringResources.GetCachedString(1276874368), MsgBoxStyle.Exclamation, String.Empty)
            Return False
        End If
        Dim strNomeArq As String = String.Empty
        If (strArquivo <> String.Empty) Then
            strNomeArq = strArquivo
        Else
            Dim strExtensArq As String = If(Trim(strConteudo).ToLower.Contains(StringResources.GetCachedString(1276874477)) AndAlso Trim(strConteudo).ToLower.Contains(StringResources.GetCachedString(1276683165)), StringResources.GetCachedString(1276874438), StringResources.GetCachedString(1276874488))
            strNomeArq = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1276874444) & strCodProduto & StringResources.GetCachedString(1276641573) & Replace(Numeros.ValExStr(dblQuantidade, True), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573), 1, -1, CompareMethod.Binary) & StringResources.GetCachedString(1276641373) & strExtensArq
            Dim strIdioma As String = StringResources.GetCachedString(1276874460)
            If (strExtensArq.Equals(StringResources.GetCachedString(1276874438), StringComparison.InvariantCultureIgnoreCase)) AndAlso (InStr(1, strConteudo, StringResources.GetCachedString(1276874658), CompareMethod.Text) <= 0) Then strConteudo = strIdioma & strConteudo
            NORRARA.Arquivos.GravarArquivoTexto(strNomeArq, strConteudo, False, True, Nothing, String.Empty)
        End If
        If (NORRARA.Arquivos.ArquivoExiste(strNomeArq, False) = False) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276871009) & dblQuantidade & StringResources.GetCachedString(1276871006) & strCodProduto & StringResources.GetCachedString(1276874415) & intLinha & StringResources.GetCachedString(1276645201) & strModelImpres & StringResources.GetCachedString(1276874674), MsgBoxStyle.Exclamation, String.Empty)
            Return False
        End If
        strSQL_Estacao = strSQL_Estacao & StringResources.GetCachedString(1276874654) & dblQuantidade & StringResources.GetCachedString(1276644595) & strCodProduto & StringResources.GetCachedString(1276679749) & strModelImpres
        Dim strCidade_Unid As String = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276874740))
        strCidade_Unid = If(strCidade_Unid = String.Empty, String.Empty, StringResources.GetCachedString(1276874691) & strCidade_Unid & StringResources.GetCachedString(1276684218) & strCidade_Unid & StringResources.GetCachedString(1276874541))
        Dim strSelect As String = StringResources.GetCachedString(1276874552) & Trim(Replace(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)), StringResources.GetCachedString(1276683158), String.Empty, 1, -1, CompareMethod.Text)) & strCidade_Unid & StringResources.GetCachedString(1276843182)
        If semAltera AndAlso (NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276874520) & dblQuantidade & StringResources.GetCachedString(1276871006) & strCodProduto & StringResources.GetCachedString(1276874561) & intLinha & StringResources.GetCachedString(1276645201) & strModelImpres & StringResources.GetCachedString(1276653428), MsgBoxStyle.OkOnly, String.Empty) = False) Then
            Return False
        Else
            Dim strMsgERRO As String = String.Empty
            Dim booRetorno As Boolean = ReportHelper.SendReportByEmail(strModelImpresso, strSql_Designador, strSQL_Estacao & StringResources.GetCachedString(1276843182) & strSelect, strNomeArq, String.Empty, String.Empty, String.Empty, String.Empty, False, True, strMsgERRO, False, semEnviarBlueRecover)
            If (booRetorno = False) AndAlso (strMsgERRO <> String.Empty) Then NORRARA.Geral.ExibeErros(strMsgERRO)
            Return booRetorno
        End If
    End Function

    Private Function PrintReport(ByVal intLinha As Integer, ByVal strTextoOcorrenc As String, ByVal strCodProduto As String, ByVal semAltera As Boolean) As Boolean
        Dim strModelImpres As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & intLinha, False)
        Dim strModelImpresso As String = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276870935), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & intLinha, False)))
        If (strModelImpresso = String.Empty) Then strModelImpresso = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & intLinha, False)))
        If (Trim(strModelImpresso) = String.Empty) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276874590) & strCodProduto & StringResources.GetCachedString(1276873859) & intLinha & StringResources.GetCachedString(1276645201) & strModelImpres & StringResources.GetCachedString(1276874368), MsgBoxStyle.Exclamation, String.Empty)
            Return False
        End If
        Dim strCidade_Unid As String = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276874740))
        strCidade_Unid = If(strCidade_Unid = String.Empty, String.Empty, StringResources.GetCachedString(1276874691) & strCidade_Unid & StringResources.GetCachedString(1276684218) & strCidade_Unid & StringResources.GetCachedString(1276874541))
        Dim strSelect As String = StringResources.GetCachedString(1276874552) & Trim(Replace(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)), StringResources.GetCachedString(1276683158), String.Empty, 1, -1, CompareMethod.Text)) & strCidade_Unid & StringResources.GetCachedString(1276843182)
        If semAltera AndAlso (NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276873959) & strCodProduto & StringResources.GetCachedString(1276874561) & intLinha & StringResources.GetCachedString(1276645201) & strModelImpres & StringResources.GetCachedString(1276653428), MsgBoxStyle.OkOnly, String.Empty) = False) Then
            Return False
        Else
            Dim strMsgERRO As String = String.Empty
            Dim booRetorno As Boolean = ReportHelper.SendReportByEmail(strModelImpresso, strCodProduto, strTextoOcorrenc & StringResources.GetCachedString(1276843182) & strSelect, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, False, True, strMsgERRO, False, False)
            If (booRetorno = False) AndAlso (strMsgERRO <> String.Empty) Then NORRARA.Geral.ExibeErros(strMsgERRO)
            Return booRetorno
        End If
    End Function

#End Region

End Class
