Partial Public NotInheritable Class FiscalNoteService
  Public Function LoadEntryDocument(supplierCode As String, number As Integer, ByRef document As FiscalTextWriter.Document, withoutKey As Boolean, skipXml As Boolean, showMessages As Boolean) As Boolean
    Dim invoice As NORRARA.Dados.Recordset
    Dim text As String
    Dim index As Integer
    Dim emailText As String
    Dim isIndividual As Boolean
    Dim taxpayerNotes As String
    Dim cityCode As Integer
    Dim errorText As String
    Dim usesPayableScheme As Boolean
    Dim internetNote As String
    Dim installmentsTotal As Double
    Dim extraInvoice As NORRARA.Dados.Recordset
    Dim freightTotal, insuranceTotal As Double
    Dim reader As InvoiceXmlReader
    Dim routes As NORRARA.Dados.Recordset
    Dim phones As List(Of String)
    Dim featureEnabled, subModeEnabled As Boolean
    Dim expenseNote As String
    Dim emissionFlag As Integer
    Dim companyInfo As FiscalTextWriter.CompanyInfo
    Dim retainedNote As String
    Dim freightMode As Double
    Dim usesImeiCfop As Boolean
    Dim regionCode As Integer
    Dim freightValue As Double
    Dim isConsumerInvoice As Boolean
    Dim reference As FiscalTextWriter.Product
    Dim companyPhone, receiverPhone As String
    Dim paidInCash As Boolean
    Dim taxNote As String
    Dim usesImeiControl, isBlocked As Boolean
    Dim hasFreightItems As Boolean = False
    Dim hasFundValue, itemsFlag As Boolean
    Dim fiscoNotes As String
    Dim ufText As String
    Dim emails As String
    taxpayerNotes = String.Empty
    invoice = Nothing
    isBlocked = AccessChecker.IsBlocked(supplierCode)
    LoadEntryDocument = False
    With AppSession.GetDatabase()
      If .TBExecutaSql("SELECT * FROM NotaFiscalEntrada WITH(NOLOCK) WHERE CODIGOFornecedor = " & NORRARA.Numeros.Val(supplierCode) & " AND NUMERO = " & number, invoice) <= 0 Then
        invoice = Nothing
        If showMessages Then
          NORRARA.Geral.MsgBox("Nota Fiscal # " & supplierCode & "/" & number & " não encontrada no banco de dados!",
                            MsgBoxStyle.Exclamation)
        End If
        Exit Function
      End If
    End With
    If Not skipXml Then
      companyInfo = New FiscalTextWriter.CompanyInfo
      companyInfo = New AccessChecker2().GetCompanyInfo(supplierCode, number)
      If Not String.IsNullOrWhiteSpace(companyInfo.Document) AndAlso Not String.IsNullOrWhiteSpace(companyInfo.Serial) Then
        reader = New InvoiceXmlReader(AppSession.CurrentState.FieldValues.GetValue("Easy.Usuarios.NomeAcesso"))
        reader.AddMessageReceived(New InvoiceXmlReader.IndexedCallback(AddressOf ReadTableInt))
        reader.AddProgressChanged(New InvoiceXmlReader.FieldCallback(AddressOf ReadTableIntWithFallback))
        If Not String.IsNullOrWhiteSpace(companyInfo.Document) Then
          errorText = String.Empty
          If reader.ParseResponse(companyInfo.Document, document, errorText, False, String.Empty, String.Empty) Then
            reader = Nothing
            LoadEntryDocument = True
            Exit Function
          End If
        End If
        reader = Nothing
      End If
    End If
    extraInvoice = Nothing
    AppSession.GetDatabase().TBExecutaSql("SELECT * FROM NotaFiscalEntrada TNF WITH(NOLOCK) WHERE TNF.CODIGOFornecedor = " & NORRARA.Numeros.Val(supplierCode) & " AND NUMERO = " & number, extraInvoice)
    usesPayableScheme = NORRARA.Numeros.Val(invoice.Value("UsaContasaPagaresemEsquema")) = 1
    featureEnabled = FiscalItemRules.IsFeatureEnabled()
    subModeEnabled = FiscalItemRules.IsSubModeEnabled()
    usesImeiControl = NORRARA.Numeros.Val(invoice.Value("UsaControlePorImei")) = 1
    usesImeiCfop = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela("UsaControlePorImei", "CODIGOCFOP", "SELECT TFRP.CODIGO, TFRP.CODIGOSuframa FROM Empresas TFRP WITH(NOLOCK) WHERE TFRP.CODIGO = " & invoice.Value("CODIGOCFOP") & " AND TCPF.SaidaOuEntrada = " & NORRARA.Numeros.Val(invoice.Value("CODIGOTipodeNotaEntrada")), False)) = 4
    Dim isForeignCfop As Boolean = (Not invoice.ValueStr("CODIGOCFOP") Is Nothing AndAlso invoice.ValueStr("CODIGOCFOP").StartsWith("3"))
    freightValue = 0
    document = New FiscalTextWriter.Document
    With document
      If featureEnabled Then
        If subModeEnabled Then
          .ReportKind = FiscalTextWriter.ReportKind.SimplifiedSub
        Else
          .ReportKind = FiscalTextWriter.ReportKind.Simplified
        End If
      Else
        .ReportKind = FiscalTextWriter.ReportKind.Normal
      End If
      .Sender.FeatureEnabled = .ReportKind = FiscalTextWriter.ReportKind.Simplified OrElse .ReportKind = FiscalTextWriter.ReportKind.SimplifiedSub
      .Sender.SubModeEnabled = .ReportKind = FiscalTextWriter.ReportKind.SimplifiedSub
      .Header.UsesPayableScheme = usesPayableScheme
      isConsumerInvoice = NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico")) = 3
      If isConsumerInvoice Then
        .Header.ProcessingMode = FiscalTextWriter.ProcessingKind.EntregaDomicilio
      Else
        .Header.ProcessingMode = FiscalTextWriter.ProcessingKind.Presencial
      End If
      If NORRARA.Numeros.Val(supplierCode) >= 900 Then
        .Header.Situation = FiscalTextWriter.Situation.ContingenciaScan
      ElseIf NORRARA.Numeros.Val(invoice.Value("CODIGOTipodeContacontabil")) > 1 Then
        .Header.Situation = NORRARA.Numeros.Val(invoice.Value("CODIGOTipodeContacontabil"))
        If .Header.Situation = FiscalTextWriter.Situation.ContingenciaEpec Then
          .Cancellation.Reason = invoice.Value("TextoAConsiderar")
          .Cancellation.Data = invoice.ValueDate("DataInclusao")
          .Cancellation.Hora = invoice.Value("HoraInclusao")
        End If
      Else
        .Header.Situation = FiscalTextWriter.Situation.Normal
      End If
      .Header.Model = If(isBlocked, FiscalTextWriter.DocumentModelKind.Ecf, FiscalTextWriter.DocumentModelKind.Nfe)
      .Header.EmissionKind = NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico"))
      If NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) = 8 Or
       NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) = 9 Then
        .Header.Operation = FiscalTextWriter.OperationKind.Venda
      ElseIf NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) = 3 OrElse
             NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) = 7 OrElse
             usesImeiCfop Then
        .Header.Operation = FiscalTextWriter.OperationKind.Remessa
      ElseIf NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) <= 0 And
             NORRARA.Numeros.Val(invoice.Value("CODIGOFo")) > 0 Then
        .Header.Operation = FiscalTextWriter.OperationKind.Transferencia
      Else
        .Header.Operation = NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) + 1
      End If
      If NORRARA.Numeros.Val(invoice.Value("IPINotaFiscal")) = 1 Then
        .Header.Issuance = FiscalTextWriter.IssuanceMode.ComIpi
      Else
        .Header.Issuance = FiscalTextWriter.IssuanceMode.Normal
      End If
      If NORRARA.Numeros.Val(invoice.Value("CODIGOTipodeNotaEntrada")) <= 0 Then
        Select Case .Header.Operation
          Case FiscalTextWriter.OperationKind.Devolucao, FiscalTextWriter.OperationKind.Transferencia, FiscalTextWriter.OperationKind.Remessa
            .Header.TaxRegime = FiscalTextWriter.RegimeKind.Nenhum
          Case Else
            If invoice.ValueInteger("CODIGOSubTipodeEntrada") = 9 OrElse Trim(invoice.Value("NumeroDeIdentificacaoConveniado")) = String.Empty Then
              If .Header.Issuance = FiscalTextWriter.IssuanceMode.ComIpi Then
                .Header.TaxRegime = FiscalTextWriter.RegimeKind.Contribuinte
              Else
                .Header.TaxRegime = FiscalTextWriter.RegimeKind.NaoContribuinte
              End If
            Else
              .Header.TaxRegime = FiscalTextWriter.RegimeKind.NaoContribuinte
            End If
            If NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico")) = 3 AndAlso NORRARA.Numeros.Val(invoice.Value("CODIGOSubTipodeEntrada")) <> 9 Then
              .Header.TaxRegime = FiscalTextWriter.RegimeKind.ConsumidorFinal
            End If
        End Select
      Else
        .Header.TaxRegime = NORRARA.Numeros.Val(invoice.Value("CODIGOTipodeNotaEntrada"))
      End If
      If invoice.ValueStr("CODIGOEspeciedeTransporte") <> String.Empty AndAlso
         invoice.ValueStr("CODIGOEspeciedeTransporte") <> "0" Then
        If Trim(invoice.ValueStr("CPFPlacadoAutomovel")) = String.Empty Then
          .Header.VehicleState = Microsoft.VisualBasic.TriState.False
          .Header.VehiclePlate = String.Empty
          .Header.VehicleUf = String.Empty
        Else
          .Header.VehicleState = Microsoft.VisualBasic.TriState.True
          .Header.VehiclePlate = invoice.ValueStr("CPFPlacadoAutomovel")
          .Header.VehicleUf = invoice.ValueStr("UF")
        End If
      ElseIf .Header.TaxRegime = FiscalTextWriter.RegimeKind.Isento OrElse
              .Header.TaxRegime = FiscalTextWriter.RegimeKind.Exterior Then
        If invoice.ValueStr("CODIGOEspeciedeTransporte") = String.Empty OrElse
          invoice.ValueStr("CODIGOEspeciedeTransporte") = "0" Then
          .Header.VehicleState = Microsoft.VisualBasic.TriState.False
        Else
          .Header.VehicleState = Microsoft.VisualBasic.TriState.UseDefault
        End If
      Else
        .Header.VehicleState = Microsoft.VisualBasic.TriState.UseDefault
      End If
      .Header.StatusFlag = FiscalTextWriter.StatusKind.Normal
      .Header.StateCode = CShort(NfceUtilities.ParseUfCode(UCase(Trim(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemUF")))))
      .Header.CFOP = invoice.Value("CODIGOCFOP")
      .Header.OperationNature = NfceUtilities.CleanText(CStr(invoice.Value("DataEntrada")), False, False, False, False)
      If .Header.Situation <> FiscalTextWriter.Situation.Normal Then
        .Header.History.Text = NORRARA.Formatacao.Tira_Simbolos(NORRARA.Formatacao.Tira_Acentos(invoice.Value("HistoricoNotaFiscal")), False, False, True, String.Empty, False, False, True, False)
        .Header.History.Data = invoice.ValueDate("DataSaidaNF")
        .Header.History.Hora = invoice.Value("HoraS")
      End If
      If withoutKey Then
        Select Case NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico"))
          Case 1 : .Header.ModelNumber = 55
          Case 3 : .Header.ModelNumber = 65
          Case 2 : .Header.ModelNumber = 98
          Case Else : .Header.ModelNumber = 0
        End Select
        .Header.Identity.AccessKey = String.Empty
        .Header.CheckDigit = 0
        If NORRARA.Numeros.Val(invoice.Value("SituacaoConhecimento")) = 2 Then
          .Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Cancelado
        ElseIf NORRARA.Numeros.Val(invoice.Value("SituacaoConhecimento")) = 1 Then
          .Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Autorizado
        Else
          .Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Pendente
        End If
      Else
        Select Case NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico"))
          Case 2
            .Header.ModelNumber = 98
            .Header.Identity.AccessKey = New BoletoBarcode().BuildPaymentLine(CStr(.Header.StateCode), invoice.ValueDate("DataS"), NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemCNPJ")), CStr(.Header.ModelNumber), CStr(invoice.Value("SerieConhecimentoTerceiros")), CInt(NORRARA.Numeros.Val(invoice.Value("NotaFiscal"))), .Header.Situation, .Header.NumericCode)
            .Header.CheckDigit = 0
          Case 3
            .Header.ModelNumber = 65
            .Header.Identity.AccessKey = New BoletoBarcode().BuildBarcode(CStr(.Header.StateCode), invoice.ValueDate("DataS"), NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemCNPJ")), CStr(.Header.ModelNumber), CStr(invoice.Value("SerieConhecimentoTerceiros")), CInt(NORRARA.Numeros.Val(invoice.Value("NotaFiscal"))), .Header.Situation, .Header.NumericCode)
            .Header.CheckDigit = NORRARA.Numeros.Val(Right(.Header.Identity.AccessKey, 1))
          Case Else
            .Header.ModelNumber = 55
            .Header.Identity.AccessKey = New BoletoBarcode().BuildBarcode(CStr(.Header.StateCode), invoice.ValueDate("DataS"), NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemCNPJ")), CStr(.Header.ModelNumber), CStr(invoice.Value("SerieConhecimentoTerceiros")), CInt(NORRARA.Numeros.Val(invoice.Value("NotaFiscal"))), .Header.Situation, .Header.NumericCode)
            .Header.CheckDigit = NORRARA.Numeros.Val(Right(.Header.Identity.AccessKey, 1))
        End Select
      End If
      emissionFlag = 2
      If NORRARA.Numeros.Val(invoice.Value("SubTipodeConsumoEnergiaTelecomunicacoes")) <= 0 AndAlso
        IsDate(invoice.Value("DataAutorizacaoNotaFiscal")) AndAlso CDate(invoice.Value("DataAutorizacaoNotaFiscal")) > #1/1/1753# Then
        If CDate(invoice.Value("DataAutorizacaoNotaFiscal")) <= CDate(invoice.Value("DataS")) Then
          emissionFlag = 0
          If IsDate(invoice.Value("DataEntradaArquivoFinanceiro")) AndAlso CDate(invoice.Value("DataEntradaArquivoFinanceiro")) > #1/1/1753# Then
            emissionFlag = 1
          End If
        Else
          emissionFlag = 1
        End If
      End If
      .PaymentSummary.AccessoryExpenses = invoice.ValueDouble("ValorDespesasAcessorias", 9)
      .PaymentSummary.Method = invoice.ValueInteger("TipoOrigemNotaFiscal")
      .Header.EmissionFlag = emissionFlag
      text = UCase(Trim(supplierCode))
      If NORRARA.Numeros.IsNumeric(text) Then
        text = CStr(NORRARA.Numeros.Val(text))
      End If
      .Header.SupplierCode = text
      .Header.Number = number
      .Header.IssueDate = invoice.ValueDate("DataS")
      .Header.ReferenceNumber = invoice.Value("NotaFiscal1")
      .Header.PaymentDate = invoice.ValueDate("DataPagamentoNotaEntra")
      If .Header.PaymentDate > #1/1/1753# Then
        .Header.PaymentDateText = CStr(NORRARA.Formatacao.CDataBrasil(invoice.Value("DataPagamentoNotaEntraStr"), True))
      Else
        .Header.PaymentDateText = String.Empty
      End If
      .Header.IsBlocked = NORRARA.Numeros.Val(invoice.Value("NotaFiscalBloqueada")) = 1
      cityCode = AppSession.CurrentState.FieldValues.Addresses().ResolveCodigoIbgeById(EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal))
      .Header.CityCode = cityCode
      ReDim .Header.References(-1)
      If Trim(invoice.Value("ProcessoCompraOrigem")) <> String.Empty Then
        Dim origin As New FiscalTextWriter.Product
        origin.Code = invoice.Value("ProcessoCompraOrigem")
        origin.Kind = CInt(NORRARA.Numeros.Val(invoice.Value("Complemento")))
        FiscalTextWriter.Product.Grow(.Header.References)
        .Header.References(0) = origin
      End If
      If NORRARA.Numeros.Val(invoice.Value("CODIGOFo")) > 0 AndAlso NORRARA.Numeros.Val(invoice.Value("CODIGOFo")) <> 999999999 Then
        reference = New FiscalTextWriter.Product
        freightMode = NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete"))
        Select Case freightMode
          Case 7
            reference.Code = String.Empty
            reference.Quantity = CInt(NORRARA.Numeros.Val(invoice.Value("CODIGOFo")))
            reference.Unit = Trim(invoice.Value("Plac"))
            reference.Lot = Trim(invoice.Value("Easy.SystemCNPJ"))
            reference.Manufacturer = Trim(If(Trim(invoice.Value("NomedoTransportador")) = String.Empty,
                   Trim(invoice.Value("RAZAOSOCIALSeguradora")),
                   Trim(invoice.Value("NomedoTransportador"))))
            reference.Ordinal = Trim(invoice.Value("Easy.SystemUF"))
            reference.Date = invoice.ValueDate("DATANF")
            reference.Description = invoice.ValueStr("DataEmissaoNotaFiscal1")
            reference.Kind = FiscalTextWriter.DocumentType.TipoNF
          Case 8, 9
            reference.Code = String.Empty
            If NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) = 8 Then
              text = Trim(AppSession.GetDatabase().TBLerCampoTabela("NumerodeIdentificacaoDestinatario",
                                             "TPPA",
                                             "SELECT TPPA.CODIGO," &
                                             "       TPPA.NumerodeIdentificacaoDestinatario " &
                                             "FROM               NotaFiscalEntrada TMOV WITH(NOLOCK) " &
                                             "INNER JOIN Destinatario    TPPA WITH(NOLOCK) ON TPPA.CODIGO      = " & If(Trim(invoice.Value("Plac")) = String.Empty, supplierCode, invoice.Value("Plac")) &
                                             " AND TPPA.CodigoSegurado = TMOV.CODIGOFo " &
                                             "WHERE TMOV.CODIGOFornecedor = " & NORRARA.Numeros.Val(invoice.Value("CODIGOFo")) &
                                             "  AND TMOV.NUMERO           = " & NORRARA.Numeros.Val(invoice.Value("CODIGOFornecedor")), False))
              If text <> String.Empty Then
                reference.Code = text
              End If
            End If
            If reference.Code = String.Empty Then
              reference.Quantity = CInt(NORRARA.Numeros.Val(invoice.Value("CODIGOFo")))
              reference.Unit = Trim(invoice.Value("Plac"))
              reference.Lot = Trim(invoice.Value("Easy.SystemCNPJ"))
              reference.Manufacturer = Trim(If(Trim(invoice.Value("NomedoTransportador")) = String.Empty,
                            Trim(invoice.Value("RAZAOSOCIALSeguradora")),
                            Trim(invoice.Value("NomedoTransportador"))))
              reference.Ordinal = Trim(invoice.Value("Easy.SystemUF"))
              reference.Date = invoice.ValueDate("DATANF")
              reference.Kind = If(NORRARA.Numeros.Val(invoice.Value("ModalidadeFrete")) = 9, FiscalTextWriter.DocumentType.VeiculoATerceiro, FiscalTextWriter.DocumentType.VeiculoDoEmitente)
            End If
          Case Else
            text = Trim(AppSession.GetDatabase().TBLerCampoTabela("NumerodeIdentificacaoDestinatario",
                                       "TSEG",
                                       "SELECT TPPA.CODIGO," &
                                       "       TPPA.NumerodeIdentificacaoDestinatario " &
                                       "FROM               NotaFiscalEntrada TMOV WITH(NOLOCK) " &
                                       "INNER JOIN Destinatario    TPPA WITH(NOLOCK) ON TPPA.CODIGO      = " & If(Trim(invoice.Value("Plac")) = String.Empty, supplierCode, invoice.Value("Plac")) &
                                       " AND TPPA.CodigoSegurado = TMOV.CODIGOFo " &
                                       "WHERE TMOV.CODIGOFornecedor = " & NORRARA.Numeros.Val(invoice.Value("CODIGOFo")), False))
            reference.Code = text
        End Select
        If Not .Header.ContainsItem(reference.Code) Then
          FiscalTextWriter.Product.Grow(.Header.References)
          .Header.References(.Header.References.Count - 1) = reference
        End If
      End If
      If AccountingRules.IsSettingFiveEnabled() Then
        routes = Nothing
        If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM RUMO (NOLOCK) WHERE ANO = " & number & " AND NUMERO = " & supplierCode & " ORDER BY NUMERO", routes) Then
          Do While Not routes.EOF
            If Trim(routes.Value("NumerodeIdentificacaoDestinatario")) <> String.Empty Then
              Dim routeReference As New FiscalTextWriter.Product
              routeReference.Code = Trim(routes.Value("NumerodeIdentificacaoDestinatario"))
              If Not .Header.ContainsItem(routeReference.Code) Then
                FiscalTextWriter.Product.Grow(.Header.References)
                .Header.References(UBound(.Header.References)) = routeReference
              End If
            End If
            routes.MoveNext()
          Loop
        End If
        routes = Nothing
      End If
      isIndividual = NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemSistemaLocalePais")) = 1
      .Sender.Name = NfceUtilities.CleanText(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemRazao"), False, False, False, False)
      .Sender.Email = Trim(LCase(NfceUtilities.CleanText(Trim(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemEMail")), False, True, False, False)))
      If .Sender.Email.Length > 0 Then
        If .Sender.Email.Contains(";") OrElse .Sender.Email.Contains(", ") Then
          emailText = Replace(.Sender.Email, ", ", ";")
          If emailText.Length <= 3 Then emailText = String.Empty
          If emailText.StartsWith(";") Then emailText = Right(emailText, emailText.Length - 1)
          If emailText.EndsWith(";") Then emailText = Left(emailText, emailText.Length - 1)
          Try
            emailText = Trim(emailText.Split(";"c)(0))
          Catch
            emailText = String.Empty
          End Try
          .Sender.Email = emailText
        End If
      End If
      text = NORRARA.Formatacao.So_Numeros(Trim(AppSession.CurrentState.FieldValues.GetValue("RAZAOSOCIALSeguradora")))
      .Sender.StateRegistration = If(isIndividual, String.Empty, text)
      .Sender.TaxSituation = FiscalTextWriter.TaxSituationKind.Nenhum
      .Sender.SuframaCode = AppSession.GetDatabase().TBLerCampoTabela("CODIGOSuframa", "TFRP", "SELECT TFRP.CODIGO, TFRP.CODIGOSuframa FROM Empresas TFRP WITH(NOLOCK) WHERE TFRP.CODIGO = " & invoice.Value("Easy.SystemUF") & " ", False)
      text = CStr(NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemRegiaoSubregiao")))
      If NORRARA.Numeros.Val(text) <= 0 Then text = String.Empty
      If text = String.Empty Then
        .Sender.MunicipalRegistration = String.Empty
        .Sender.ActivityCode = String.Empty
      Else
        .Sender.MunicipalRegistration = text
        text = NORRARA.Formatacao.So_Numeros(Trim(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemSetorAtividade")))
        If text <> String.Empty Then text = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(Trim(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemSetorAtividade"))), 7)
        .Sender.ActivityCode = text
      End If
      text = NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemCNPJ"))
      If isIndividual Then
        .Sender.TaxId = NORRARA.Formatacao.ImpZeros(text, 11)
      Else
        .Sender.TaxId = NORRARA.Formatacao.ImpZeros(text, 14)
      End If
      .Sender.Address.Street = NfceUtilities.CleanText(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemEndereco"), False, False, False, False)
      .Sender.Address.Number = NfceUtilities.CleanText(AppSession.CurrentState.FieldValues.GetValue("NotaFiscal"), False, False, False, False)
      .Sender.Address.Complement = NfceUtilities.CleanText(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemComplemento"), False, False, False, False)
      text = Trim(NfceUtilities.CleanText(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemCidade"), False, False, False, False))
      .Sender.Address.City = If(text = String.Empty, "Sao Paulo", text)
      cityCode = AppSession.CurrentState.FieldValues.Addresses().ResolveCodigoIbgeById(EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal))
      If cityCode <= 0 Then
        NORRARA.Geral.MsgBox("Código do País do Emissor não Configurado!", MsgBoxStyle.Exclamation)
        LoadEntryDocument = False
        Exit Function
      End If
      .Sender.Address.CityCode = cityCode
      .Sender.Address.District = NfceUtilities.CleanText(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemBairro"), False, False, False, False)
      .Sender.Address.Uf = UCase(Trim(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemUF")))
      .Sender.Address.ZipCode = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("CEP")), 8)
      .Sender.Address.CountryCode = "1058"
      .Sender.Address.CountryId = CInt("105")
      .Sender.Address.Phone = NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("TelefoneVendedor"))
      isIndividual = NORRARA.Numeros.Val(invoice.Value("Easy.SystemSistemaLocalePais")) = 1
      .Receiver.Code = CInt(NORRARA.Numeros.Val(invoice.Value("CODIGOFornecedor")))
      .Receiver.Name = NfceUtilities.CleanText(Trim(Left(CStr(invoice.Value("RazaoSocialFornecedor")), 60)), True, False, False, False)
      .Receiver.IsIndividual = isIndividual
      If isIndividual Then
        text = Trim(invoice.Value("NomedoTransportador"))
      Else
        text = Trim(invoice.Value("RAZAOSOCIALSeguradora"))
      End If
      If UCase(text) <> "NAO" AndAlso
         UCase(text) <> "NÃO" Then text = NORRARA.Formatacao.So_Numeros(text)
      .Receiver.StateRegistration = text
      Select Case invoice.ValueInteger("RegimeTributario")
        Case 2
          .Receiver.TaxSituation = FiscalTextWriter.TaxSituationKind.SimplesExcesso
        Case 1
          .Receiver.TaxSituation = FiscalTextWriter.TaxSituationKind.SimplesNacional
        Case 9
          .Receiver.TaxSituation = FiscalTextWriter.TaxSituationKind.Outros
        Case Else
          .Receiver.TaxSituation = FiscalTextWriter.TaxSituationKind.Nenhum
      End Select
      text = Trim(invoice.Value("InscricaoSuframa"))
      .Receiver.SuframaRegistration = If(isIndividual, String.Empty, text)
      text = NORRARA.Formatacao.So_Numeros(invoice.Value("CnpjEmitente"))
      If text <> String.Empty Then
        If isIndividual Then
          text = If(usesPayableScheme, String.Empty, NORRARA.Formatacao.ImpZeros(text, 11))
        Else
          text = If(usesPayableScheme, String.Empty, NORRARA.Formatacao.ImpZeros(text, 14))
        End If
      End If
      .Receiver.TaxId = text
      .Receiver.OriginCountry = CStr(If(usesPayableScheme, invoice.Value("PaisOrigem"), String.Empty))
      If Not withoutKey AndAlso .Header.Model = FiscalTextWriter.DocumentModelKind.Ecf Then .Receiver.Name = "Vendas ECF"
      If Trim(invoice.Value("CODIGORemetencia")) = String.Empty Then
        .Receiver.Address.Street = NfceUtilities.CleanText(CStr(invoice.Value("EnderecoOrigem")), False, False, False, False)
        .Receiver.Address.Number = ";"
        .Receiver.Address.Complement = String.Empty
      Else
        .Receiver.Address.Street = NfceUtilities.CleanText(CStr(invoice.Value("CODIGORemetencia")), False, False, False, False)
        .Receiver.Address.Number = NfceUtilities.CleanText(CStr(invoice.Value("NumeroE")), False, False, False, False)
        .Receiver.Address.Complement = NfceUtilities.CleanText(CStr(invoice.Value("Complemento")), False, False, False, False)
      End If
      text = Trim(NfceUtilities.CleanText(CStr(invoice.Value("Easy.SystemCidade")), False, False, False, False))
      .Receiver.Address.City = If(text = String.Empty, "Sao Paulo", text)
      ufText = LCase(Trim(invoice.Value("UF")))
      If ufText = "st" OrElse ufText = "sc" OrElse ufText = String.Empty Then
        cityCode = AppSession.CurrentState.FieldValues.Addresses().ResolveCodigoIbgeById(EnderecoService.GetCodigoNumerico(CInt(NORRARA.Numeros.Val(invoice.Value("CODIGOFornecedor"))), EnderecoService.TipoEntidade.Fornecedor, EnderecoService.TipoRegistro.Principal))
        If cityCode <= 0 Then
          NORRARA.Geral.MsgBox("Código do País do Vendedor não Configurado: " & CStr(NORRARA.Numeros.Val(invoice.Value("CODIGOFornecedor"))) & ", ESTADO: " & invoice.Value("RazaoSocialFornecedor") & StringResources.GetCachedString(1276686285) & ", " & ", " & StringResources.GetCachedString(1276379559) & invoice.Value("Easy.SystemBairro") & "!", MsgBoxStyle.Exclamation)
          LoadEntryDocument = False
          invoice = Nothing
          extraInvoice = Nothing
          Exit Function
        End If
        .Receiver.Address.CityCode = cityCode
        .Receiver.Address.District = NfceUtilities.CleanText(CStr(invoice.Value("Easy.SystemBairro")), False, False, False, False)
        .Receiver.Address.Uf = UCase(Trim(invoice.Value("Easy.SystemUF")))
        .Receiver.Address.ZipCode = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(invoice.Value("CEP")), 8)
        .Receiver.Address.CountryId = CInt("105")
        .Receiver.Address.CountryCode = "1058"
        .Receiver.Address.Phone = NORRARA.Formatacao.So_Numeros(invoice.Value("TelefoneVendedor"))
      Else
        .Receiver.Address.CityCode = CInt("1058")
        .Receiver.Address.District = "Bairro Modelo"
        .Receiver.Address.Uf = "SP"
        .Receiver.Address.ZipCode = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(invoice.Value("CEP")), 8)
        regionCode = CInt(NORRARA.Numeros.Val(CStr(AppSession.CurrentState.FieldValues.Addresses().GetCodigoIbgeByField(CStr(invoice.Value("UF"))))))
        If regionCode <= 0 Then NORRARA.Geral.MsgBox("Código Defisco Localidade não Configurado: " & UCase(Trim(invoice.Value("UF"))), MsgBoxStyle.Exclamation)
        .Receiver.Address.CountryId = regionCode
        .Receiver.Address.CountryCode = Trim(NfceUtilities.CleanText(AppSession.GetDatabase().TBLerCampoTabela("Easy.SystemRazao", "CODIGOBACEN", "SELECT TFRP.CODIGO, TFRP.CODIGOSuframa FROM Empresas TFRP WITH(NOLOCK) WHERE TFRP.CODIGO = " & Trim(invoice.Value("UF")) & " ", False), False, False, False, False))
        .Receiver.Address.Phone = NORRARA.Formatacao.So_Numeros(invoice.Value("TelefoneVendedor"))
      End If
      If invoice.Value("EMailDestinatario") IsNot Nothing AndAlso invoice.ValueStr("EMailDestinatario") <> String.Empty Then
        emails = String.Empty
        NORRARA.Texto.ExtrairEmails(Trim(NfceUtilities.CleanText(CStr(invoice.Value("EMailDestinatario")), False, True, False, False)), 60, emails)
        .Receiver.Email = emails
      Else
        .Receiver.Email = String.Empty
      End If
      phones = New List(Of String)
      companyPhone = NORRARA.Formatacao.So_Numeros(AppSession.CurrentState.FieldValues.GetValue("Easy.SystemCelular"))
      If Not String.IsNullOrWhiteSpace(companyPhone) Then phones.Add(companyPhone)
      receiverPhone = NORRARA.Formatacao.So_Numeros(invoice.ValueStr("NumeroCelularDestinatario"))
      If Not String.IsNullOrWhiteSpace(receiverPhone) Then phones.Add(receiverPhone)
      If phones.Count > 0 Then
        .Notes = phones.ToArray
      Else
        .Notes = New String() {}
      End If
      phones = Nothing
      itemsFlag = False
      hasFundValue = False
      Me.FillInvoiceItems(document, invoice, featureEnabled, cityCode, freightValue, usesImeiControl, hasFreightItems, usesImeiCfop, usesPayableScheme, hasFundValue, isForeignCfop, subModeEnabled, itemsFlag)
      freightTotal = 0
      insuranceTotal = 0
      If hasFreightItems Then
        freightTotal = .Entries.Where(Function(entry) entry.Values.Kind = "LC" Or entry.Values.Kind = "TA").Sum(Function(entry) entry.Values.FreightValue)
        freightTotal = Math.Round(freightTotal, 2)
        insuranceTotal = .Entries.Where(Function(entry) entry.Values.Kind = "LC" Or entry.Values.Kind = "TA").Sum(Function(entry) entry.Values.InsuranceValue)
        insuranceTotal = Math.Round(insuranceTotal, 2)
      End If
      If .Entries IsNot Nothing AndAlso .Entries.Length > 0 Then
        .Totals.Summary.IpiTotal = Math.Round(.Entries.Sum(Function(entry) entry.Values.IpiValue), 2) +
                       Math.Round(.Entries.Sum(Function(entry) entry.Values.Devolution.Ipi), 2)
        .Totals.Summary.PisTotal = Math.Round(.Entries.Sum(Function(entry) entry.Values.PisValue), 2)
        .Totals.Summary.CofinsTotal = Math.Round(.Entries.Sum(Function(entry) entry.Values.CofinsValue), 2)
      End If
      If NfceUtilities.NeedsContingencyCheck(document, String.Empty) Then
        .Totals.Summary.DiscountTotal = Math.Round(.Entries.Sum(Function(entry) entry.Values.Devolution.Discount), 2)
        .Totals.Summary.OtherTotal = Math.Round(.Entries.Sum(Function(entry) entry.Values.Devolution.Other), 2)
        If invoice.ValueDouble("ValorSeguroFrete", 9) <= 0 AndAlso
           invoice.ValueDouble("ValorSeguroDespesas", 9) <= 0 AndAlso
           invoice.ValueDouble("ValorDesconto", 9) > 0 Then
          AppSession.GetDatabase().TBGravaRegistro("TSEG",
                           New String() {"ValorSeguroDespesas"},
                           New Double() {document.Totals.Summary.IpiTotal},
                           "SELECT TPPA.CODIGO," &
                           "       TPPA.NumerodeIdentificacaoDestinatario " &
                           "FROM               NotaFiscalEntrada TMOV WITH(NOLOCK) " &
                           "INNER JOIN Destinatario    TPPA WITH(NOLOCK) ON TPPA.CODIGO      = " & invoice.Value("SerieConhecimentoTerceiros") & " AND NUMERO = " & invoice.ValueInteger("NotaFiscal"),
                           False, True, "Easy.UltimaAlteracao", "Easy.UsuarioAlteracao", True, False, False, String.Empty)
        End If
      Else
        .Totals.Summary.DiscountTotal = 0
        .Totals.Summary.OtherTotal = 0
      End If
      .Totals.Summary.IcmsBase = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("VBCICMS")), String.Empty))
      .Totals.Summary.IcmsValue = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorICMS")), String.Empty))
      .Totals.Summary.IcmsStBase = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("TotalProdutos")) - freightTotal, String.Empty))
      .Totals.Summary.IcmsStValue = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorTotaldaNota")) - insuranceTotal, String.Empty))
      .Totals.Summary.FreightTotal = freightTotal
      .Totals.Summary.InsuranceTotal = insuranceTotal
      .Totals.Summary.ProductsTotal = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorTotaldaNotaEntrada")) + NORRARA.Numeros.ValExStr(invoice.Value("SeguroFreteEntrada")), String.Empty))
      .Totals.InvoiceTotal = .Totals.Summary.ProductsTotal
      .Totals.ProductsValue = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("TotalProdutos")), String.Empty))
      .Totals.OtherExpenses = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorOutrasDespesasAcessorias")), String.Empty))
      If NORRARA.Numeros.ValExStr(invoice.Value("ValorICMSINTERNOPARTILHA")) > 0 OrElse
         NORRARA.Numeros.ValExStr(invoice.Value("ValorICMSINTERNOANTECI")) > 0 Then
        .Totals.InternalIcms = 0
        For index = 0 To .ItemCount - 1
          .Totals.InternalIcms += .Entries(index).Product.InternalIcms
        Next
      Else
        .Totals.InternalIcms = 0
      End If
      If usesPayableScheme Then
        .Totals.AdditionalTotal = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("TotalAdicional")), String.Empty))
      Else
        .Totals.AdditionalTotal = 0
      End If
      .Totals.Freight.Value = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorSeguroFreteTotal")), String.Empty))
      .Totals.DuplicatesTotal = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("TotalDuplicata")), String.Empty))
      .Totals.NetTotal = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("VTot")), String.Empty))
      .Totals.Discount.Amount = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorDescontoTotal")), String.Empty))
      .Totals.AccessoryExpenses = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("SeguroDespesasAcessorias")), String.Empty))
      .Totals.SubstitutionTax.Base = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("VBCST")), String.Empty))
      .Totals.SubstitutionTax.OriginalValue = Trim(invoice.Value("VALORSTRETIDOORIGINAL"))
      .Totals.SubstitutionTax.Description = FiscalItemRules.FormatTotalsLine(invoice.ValueDouble("VBCST", 9), invoice.ValueDouble("ValordoICMSST", 9), invoice.ValueDouble("VBCSTRetido", 9), invoice.ValueDouble("ValorICMSSTRetido", 9), invoice.ValueDouble("VBCSTDestinatario", 9), invoice.ValueDouble("ValorICMSSTDestinatario", 9), invoice.ValueDouble("VBCSTFrete", 9), invoice.ValueDouble("ValorICMSSTFrete", 9), False)
      .Totals.OwnOperation.Base = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("SeguroFreteEntrada")), String.Empty))
      If hasFundValue Then
        .Totals.OwnOperation.FundValue = invoice.ValueDouble("outro.vICMSOp", 9)
        If .Totals.OwnOperation.FundValue > 0 AndAlso .Totals.OwnOperation.FundBase = 0 Then
          For index = 0 To .ItemCount - 1
            .Totals.OwnOperation.FundBase += .Entries(index).Tax.FundBase
          Next
        End If
      Else
        .Totals.OwnOperation.IcmsValue = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("outro.vICMSOp")), String.Empty))
        If .Totals.OwnOperation.IcmsValue > 0 AndAlso .Totals.OwnOperation.ItemsIcms = 0 Then
          For index = 0 To .ItemCount - 1
            .Totals.OwnOperation.ItemsIcms += .Entries(index).Values.IcmsValue
          Next
        End If
      End If
      If .Header.EmissionKind = OutputKind.Ecf Then
        If NORRARA.Numeros.ValExStr(invoice.Value("ValorICMSINTERNOPARTILHA")) > 0 OrElse
           NORRARA.Numeros.ValExStr(invoice.Value("ValorICMSINTERNOANTECI")) > 0 Then
          .Totals.InvoiceTotal -= .Totals.InternalIcms
          .Totals.Summary.ProductsTotal -= .Totals.InternalIcms
          .Totals.OwnOperation.Base -= .Totals.InternalIcms
        End If
      End If
      .Totals.RetainedSt.Base = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("VBCSTRetidoTotal")), String.Empty))
      .Totals.RetainedSt.Value = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorICMSSTRetidoTotal")), String.Empty))
      .Totals.RetainedSt.RecipientBase = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("VBCSTDestinatarioTotal")), String.Empty))
      .Totals.RetainedSt.RecipientValue = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("ValorICMSSTDestinatarioTotal")), String.Empty))
      .TransportInfo.Modality = invoice.ValueInteger("CODIGOSubTipodeEntrada")
      If .TransportInfo.Modality = FiscalTextWriter.ModalityKind.ProprioRemetente Then
        isIndividual = NORRARA.Numeros.Val(invoice.Value("Easy.SystemSistemaLocalePais")) = 1
        .TransportInfo.CarrierName = NfceUtilities.CleanText(CStr(invoice.Value("NumeroDeIdentificacaoConveniado")), False, False, False, False)
        .TransportInfo.IsIndividual = isIndividual
      ElseIf NORRARA.Numeros.Val(invoice.Value("CODIGONFCupom")) > 0 Then
        isIndividual = NORRARA.Numeros.Val(invoice.Value("CnpjConveniado")) = 1
        .TransportInfo.CarrierName = NfceUtilities.CleanText(CStr(invoice.Value("NumeroDeIdentificacaoConveniado")), False, False, False, False)
        .TransportInfo.IsIndividual = isIndividual
        text = NORRARA.Formatacao.So_Numeros(Trim(invoice.Value("NumeroCFSeguro")), False)
        .TransportInfo.StateRegistration = If(isIndividual, String.Empty, text)
        text = NfceUtilities.CleanText(CStr(invoice.Value("NomedoEmitenteDestinat")), False, False, False, False)
        .TransportInfo.EmitterName = text
        text = NfceUtilities.CleanText(CStr(invoice.Value("NomedoProprietario")), False, False, False, False)
        .TransportInfo.OwnerName = text
        text = NfceUtilities.CleanText(CStr(invoice.Value("NumeroPlacaVeiculo")), False, False, False, False)
        .TransportInfo.VehiclePlate = text
        text = NORRARA.Formatacao.So_Numeros(invoice.Value("EmitenteDestinatario"))
        If isIndividual Then
          .TransportInfo.TaxId = If(Trim(text) = String.Empty, String.Empty, NORRARA.Formatacao.ImpZeros(text, 11))
        Else
          .TransportInfo.TaxId = If(Trim(text) = String.Empty, String.Empty, NORRARA.Formatacao.ImpZeros(text, 14))
        End If
      End If
      text = Trim(Replace(Replace(Trim(NORRARA.Formatacao.Tira_Simbolos(NORRARA.Formatacao.Tira_Acentos(UCase(Trim(invoice.Value("NumeroProducaoRural")))), False, False, True, String.Empty, False, False, True, False)), ":", String.Empty), ";", String.Empty))
      .TransportInfo.VehicleCode = text
      .TransportInfo.VehicleUf = If(text = String.Empty, String.Empty, UCase(Trim(invoice.Value("CodigoEspecie"))))
      .TransportInfo.Registration = String.Empty
      .TransportInfo.VolumeQuantity = CInt(NORRARA.Numeros.Val(invoice.Value("QuantidadeVolume1")))
      .TransportInfo.Species = NfceUtilities.CleanText(CStr(invoice.Value("RelacaoDtControle1")), False, False, False, False)
      .TransportInfo.SealNumber = NfceUtilities.CleanText(CStr(invoice.Value("NumeroLacre")), False, False, False, False)
      .TransportInfo.Brand = NfceUtilities.CleanText(CStr(invoice.Value("MarcaVolume")), False, False, False, False)
      .TransportInfo.GrossWeight = Math.Round(CDbl(NORRARA.Numeros.ValExStr(invoice.Value("PESOBRUTOENTRADA"))), 3)
      .TransportInfo.NetWeight = Math.Round(CDbl(NORRARA.Numeros.ValExStr(invoice.Value("PESOLIQUIDOENTRADA"))), 3)
      If isConsumerInvoice = False AndAlso NORRARA.Numeros.Val(invoice.Value("SpedDuplCadas")) = 1 Then
        .PaymentSummary.InstallmentCount = NORRARA.Numeros.Val(invoice.Value("NumeroParcelaDuplicatas"))
        installmentsTotal = 0
        For index = 1 To CInt(NORRARA.Numeros.Val(invoice.Value("NumeroParcelaDuplicatas")))
          If index > 12 Then
            installmentsTotal += NORRARA.Numeros.ValExStr(Math.Round(CDbl(NORRARA.Numeros.ValExStr(extraInvoice.Value("Valor" & index))), 2))
          Else
            installmentsTotal += NORRARA.Numeros.ValExStr(Math.Round(CDbl(NORRARA.Numeros.ValExStr(invoice.Value("Valor" & index))), 2))
          End If
        Next
        If .Header.EmissionKind = OutputKind.Ecf Then
          .PaymentSummary.Invoice.Number = CStr(NORRARA.Numeros.Val(invoice.Value("TotalFatura")))
          .PaymentSummary.Invoice.Amount = Math.Round(installmentsTotal, 2)
        ElseIf .Header.EmissionKind = OutputKind.Nfe Then
          .PaymentSummary.Invoice.Number = CStr(NORRARA.Numeros.Val(invoice.Value("TotalFatura")))
          .PaymentSummary.Invoice.Amount = Math.Round(installmentsTotal, 2)
        Else
          .PaymentSummary.Invoice.Number = String.Empty
          .PaymentSummary.Invoice.Amount = 0
        End If
        ReDim .PaymentSummary.Installments(CInt(NORRARA.Numeros.Val(invoice.Value("NumeroParcelaDuplicatas")) - 1))
        For index = 1 To CInt(NORRARA.Numeros.Val(invoice.Value("NumeroParcelaDuplicatas")))
          With .PaymentSummary.Installments(index - 1)
            .Number = NORRARA.Formatacao.ImpZeros(CStr(index), 3)
            If index > 12 Then
              .DueDate = extraInvoice.ValueDate("DataVencimento" & index)
              .Amount = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(extraInvoice.Value("Valor" & index)), String.Empty))
            Else
              .DueDate = invoice.ValueDate("DataVencimento" & index)
              .Amount = CDbl(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValExStr(invoice.Value("Valor" & index)), String.Empty))
            End If
          End With
        Next
      Else
        .PaymentSummary.InstallmentCount = 0
      End If
      ReDim .Header.Payments(-1)
      If NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico")) = 3 Then
        If NORRARA.Numeros.Val(invoice.Value("CodigoTipoCalculo")) > 0 Then
          ReDim Preserve .Header.Payments(.Header.Payments.Count)
          With .Header.Payments(.Header.Payments.Count - 1)
            .Method = CInt(NORRARA.Numeros.Val(invoice.Value("CodigoTipoCalculo")))
            .Amount = NORRARA.Numeros.ValExStr(invoice.Value("ValorBc"))
            If .Method = 0 Then
              .Method = If(document.PaymentSummary.InstallmentCount <= 1, FiscalTextWriter.PaymentMethod.Dinheiro, FiscalTextWriter.PaymentMethod.Outros)
            End If
          End With
        End If
        If NORRARA.Numeros.Val(invoice.Value("CodigoTRSaidaServico")) > 0 Then
          ReDim Preserve .Header.Payments(.Header.Payments.Count)
          With .Header.Payments(.Header.Payments.Count - 1)
            .Method = CInt(NORRARA.Numeros.Val(invoice.Value("CodigoTRSaidaServico")))
            .Amount = NORRARA.Numeros.ValExStr(invoice.Value("ValorRetorno"))
          End With
        End If
        If NORRARA.Numeros.Val(invoice.Value("CodigoTRSaidaOutras")) > 0 Then
          ReDim Preserve .Header.Payments(.Header.Payments.Count)
          With .Header.Payments(.Header.Payments.Count - 1)
            .Method = CInt(NORRARA.Numeros.Val(invoice.Value("CodigoTRSaidaOutras")))
            .Amount = NORRARA.Numeros.ValExStr(invoice.Value("TotalOutrasReceitas"))
          End With
        End If
        If .Header.Payments.Count <= 0 Then
          ReDim Preserve .Header.Payments(.Header.Payments.Count)
          With .Header.Payments(.Header.Payments.Count - 1)
            paidInCash = True
            If document.PaymentSummary.InstallmentCount > 0 AndAlso Not document.PaymentSummary.Installments(0).IsPaid AndAlso Math.Abs(DateDiff(DateInterval.Day, document.PaymentSummary.Installments(0).DueDate, document.Header.IssueDate)) > 1 Then paidInCash = False
            .Method = If(paidInCash, FiscalTextWriter.PaymentMethod.Dinheiro, FiscalTextWriter.PaymentMethod.Outros)
            .Amount = invoice.ValueDouble("SeguroDespesasAcessorias", 9)
          End With
        End If
      ElseIf NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico")) = 1 AndAlso
             invoice.ValueInteger("CodigoTipoCalculo") > 0 Then
        ReDim Preserve .Header.Payments(0)
        With .Header.Payments(.Header.Payments.Count - 1)
          .Method = invoice.ValueInteger("CodigoTipoCalculo")
          .Amount = 0
        End With
      End If
      If NORRARA.Numeros.ValExStr(invoice.Value("ValorOutrasDespesas")) > 0 And
         NORRARA.Numeros.ValExStr(invoice.Value("ValorProdutos")) > 0 Then
        expenseNote = String.Concat("A DESPESAS A DEDUZIR NO VALOR DOS PRODUTOS. R$ ", ReportHelper.FormatTwoDecimals(CStr(invoice.Value("ValorProdutos")), String.Empty), " O ICMS ST ENTRA NO VALOR DOS PRODUTOS ", ReportHelper.FormatTwoDecimalsMasked(CStr(invoice.Value("ValorOutrasDespesas")), String.Empty), " NOTA CONSIDERADA A MESMA FORMA DO ECF.")
      Else
        expenseNote = String.Empty
      End If
      If featureEnabled AndAlso Not subModeEnabled AndAlso
         FiscalItemRules.HasRoundingAdjustment() AndAlso freightValue > 0 AndAlso
         NORRARA.Numeros.ValExStr(invoice.Value("ValorTotaldaNota")) > 0 Then
        expenseNote = Trim(String.Concat(expenseNote, " FRETE AVULSO. R$ ", NORRARA.Formatacao.Formata_Numeros(freightValue, 2), " FORA DAS DESPESAS ADICIONAIS."))
      End If
      If NORRARA.Numeros.Val(invoice.Value("NotaFiscalDeAlgumTipodeServico")) = 3 AndAlso
         .PaymentSummary.InstallmentCount > 0 AndAlso .PaymentSummary.Installments IsNot Nothing AndAlso .PaymentSummary.Installments.Count > 0 Then
        taxpayerNotes &= vbCrLf & "PARCELAS DE PAGAMENTO:"
        For Each installment As FiscalTextWriter.Installment In .PaymentSummary.Installments
          taxpayerNotes = String.Concat(taxpayerNotes,
                             NORRARA.Numeros.ValExStr(installment.Number),
                             ":",
                             NORRARA.Formatacao.CDataBrasil(installment.DueDate),
                             ":",
                             ReportHelper.FormatTwoDecimals(CStr(installment.Amount), String.Empty),
                             ";")
        Next
        taxpayerNotes = Trim(taxpayerNotes) & "."
      End If
      taxpayerNotes = taxpayerNotes & If(Trim(invoice.Value("OBSERVACAOFATNF")) = String.Empty,
                            String.Empty,
                            vbCrLf & "OBSERVACOES FINANCEIRAS: " & invoice.Value("OBSERVACAOFATNF") & ";")
      taxpayerNotes = String.Concat(taxpayerNotes, ";", Replace(CStr(invoice.Value("INFORMACOESADICIONAISDO")), ", ", ";"))
      taxpayerNotes = Trim(Left(Trim(taxpayerNotes), 5000))
      internetNote = String.Empty
      If featureEnabled AndAlso NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetValue("Easy.SistemaLojaViaInternet", "SiteLojaAtiva")) = 1 Then
        internetNote = Trim(AppSession.CurrentState.FieldValues.GetValue("Easy.SistemaLojaViaInternet", "TagInstrucaodeCompra"))
        If subModeEnabled Then
          internetNote = String.Concat(internetNote, If(internetNote.Length = 0, String.Empty, String.Concat(If(internetNote.EndsWith(";"), String.Empty, ";"), ";")), "VENDA INTERNET.")
        End If
      End If
      retainedNote = String.Empty
      If invoice.ValueDouble("ValorDesconto", 9) > 0 Then
        taxNote = String.Concat(If(.Sender.Address.Uf.Equals("sp", StringComparison.InvariantCultureIgnoreCase) AndAlso
                                 .Receiver.Address.Uf.Equals("sp", StringComparison.InvariantCultureIgnoreCase),
                                 "NÃO INCIDÊNCIA ICMS.",
                                 String.Empty), ";")
        If invoice.ValueDouble("ValorSeguroDespesas", 9) > 0 Then
          retainedNote = String.Concat(StringResources.GetCachedString(1276383139),
                                       NORRARA.Formatacao.Formata_Numeros(invoice.ValueDouble("ValorDesconto", 9), 2),
                                       StringResources.GetCachedString(1276383123),
                                       NORRARA.Formatacao.Formata_Numeros(invoice.ValueDouble("ValorSeguroDespesas", 9), 2),
                                       taxNote)
        End If
        If invoice.ValueDouble("ValorSeguroFrete", 9) > 0 Then
          retainedNote = String.Concat(retainedNote,
                                       StringResources.GetCachedString(1276383132),
                                       NORRARA.Formatacao.Formata_Numeros(invoice.ValueDouble("ValorDesconto", 9), 2),
                                       StringResources.GetCachedString(1276383123),
                                       NORRARA.Formatacao.Formata_Numeros(invoice.ValueDouble("ValorSeguroFrete", 9), 2),
                                       taxNote)
        End If
      End If
      fiscoNotes = Left(NfceUtilities.CleanText(Trim(Replace(CStr(invoice.Value("ObeservacoesNotaFiscaldeEntr")), ", ", ";") & ";" & retainedNote & ";" & internetNote & ";" & expenseNote), False, False, False, False), 1200)
      AccountingRules.ReplaceDecimalPlaceholders(taxpayerNotes, document)
      AccountingRules.ReplaceDecimalPlaceholders(fiscoNotes, document)
      .Header.Identity.FiscoNotes = NfceUtilities.CleanText(fiscoNotes, False, False, False, False)
      .Header.Identity.TaxpayerNotes = NfceUtilities.CleanText(taxpayerNotes, False, False, False, False)
    End With
    invoice = Nothing
    extraInvoice = Nothing
    LoadEntryDocument = True
  End Function
End Class
