Imports System.Reflection
Imports System.Windows.Forms
Imports Quadatro.Recursos

''' <summary>
''' 004's finance jobs (bank slips and billing), through the program's own classes. The tests
''' begin behind the licence check (its stand-in always refuses): they set up what the login would
''' have set (the session's database, a SQLite file made here). Where a hidden string
''' (StringResources placeholder) stops a job, the test shows how far it got; the message boxes the
''' program shows on the way are closed and kept (Caixas).
''' </summary>
Public Class FinanceTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>Modulo 11 with weights 2..9 from the right, remainders 0 and 1 giving 0 (BoletoBarcode's rule).</summary>
    Private Shared Function Modulo11(corpo As String) As Integer
        Dim soma As Integer = 0, peso As Integer = 2
        For i As Integer = corpo.Length - 1 To 0 Step -1
            soma += (AscW(corpo(i)) - 48) * peso
            peso = If(peso = 9, 2, peso + 1)
        Next
        Dim resto As Integer = soma Mod 11
        Return If(resto < 2, 0, 11 - resto)
    End Function

    ''' <summary>Generate a slip's barcode (BoletoBarcode): its 44 digits and the check digit.</summary>
    <Fact>
    Public Sub BoletoBarcode_GeraCodigoDeBarrasComDigito()
        Dim boleto As New BoletoBarcode()
        Dim chave As Integer
        Dim codigo As String = boleto.BuildBarcode("1", New Date(2026, 12, 20), "12345678901234", "104", "001", 15000, CType(1, FiscalTextWriter.Situation), chave)
        saida.WriteLine("barcode " & codigo & ", key " & chave)

        Assert.Equal(44, codigo.Length)
        Assert.True(codigo.All(Function(c) Char.IsDigit(c)))
        Assert.Equal(boleto.ComputeBarcodeNumber(15000, "12345678901234"), chave)
        Assert.Equal("01" & "2612" & "12345678901234", codigo.Substring(0, 20))
        Assert.Equal(Modulo11(codigo.Substring(0, 43)), CInt(Val(codigo.Substring(43))))
        Assert.True(boleto.IsValidLine(codigo))
        Dim trocado As String = codigo.Substring(0, 43) & CStr((CInt(Val(codigo.Substring(43))) + 1) Mod 10)
        Assert.False(boleto.IsValidLine(trocado))
    End Sub

    ''' <summary>A 39-character payment line (BuildPaymentLine) passes IsValidLine; with its last digit changed it does not.</summary>
    <Fact>
    Public Sub BoletoBarcode_LinhaDe39ComDigitoErradoNaoValida()
        Dim boleto As New BoletoBarcode()
        Dim chave As Integer
        Dim linha As String = boleto.BuildPaymentLine("1", New Date(2026, 12, 20), "12345678901234", "98", "001", 15000, CType(1, FiscalTextWriter.Situation), chave)
        saida.WriteLine("line " & linha)

        Assert.Equal(39, linha.Length)
        Assert.True(boleto.IsValidLine(linha))
        Dim trocado As String = linha.Substring(0, 38) & CStr((CInt(Val(linha.Substring(38))) + 1) Mod 10)
        Assert.False(boleto.IsValidLine(trocado))
    End Sub

    ''' <summary>A 44-character barcode whose type field (21-22) reads 58 is read back as type 58, as ParseSlip reads it.</summary>
    <Fact>
    Public Sub BoletoBarcode_Tipo58Identificado()
        Dim boleto As New BoletoBarcode()
        Dim chave As Integer
        Dim codigo As String = boleto.BuildBarcode("1", New Date(2026, 12, 20), "12345678901234", "58", "001", 15000, CType(1, FiscalTextWriter.Situation), chave)
        saida.WriteLine("barcode " & codigo)

        Assert.Equal(44, codigo.Length)
        Assert.Equal(58, CInt(boleto.GetBarcodeType(codigo)))
        Assert.Equal(CInt(boleto.ParseSlip(codigo, "", 0)), CInt(boleto.GetBarcodeType(codigo)))
    End Sub

    ''' <summary>
    ''' Generate a bank slip (BankSlipGenerator) through the slip's own events: the renderer's
    ''' record asks the bank's class for our number, typed line and barcode. Our number and its
    ''' check digit come out; the barcode stops at the hidden string that ends the free field
    ''' (#1276648305): the code is then not 44 digits long and the program says so.
    ''' </summary>
    <Fact>
    Public Sub BankSlipGenerator_NossoNumeroComDigitoEAteOndeVaiOCodigo()
        Dim gerador As New BankSlipGenerator()
        Dim renderizador As New BankSlipRenderer()
        ' The bank's class keeps the renderer it shows the slip with (ExecuteFilteredQuery sets it
        ' the same way once the record loads).
        GetType(DataAccessBase).GetProperty("FPreviewDocument", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(gerador, renderizador)
        renderizador.InitializeDocument()
        Dim registro As CustomerRecord = renderizador.GetRecordSource()
        Assert.Equal(237, registro.GetNumber())

        ' What CustomerRecord.LoadRecord reads for a slip: sequence, agency, account, wallet, value, due date.
        registro.Sequencial = 123
        registro.SetCityName("1234")
        registro.SetNeighborhood("0012345-6")
        registro.SetFullName("09")
        registro.SetReference("150")
        registro.SetBalance(150.5)
        registro.SetBirthDate(New Date(2026, 12, 20))

        Dim nosso As String = "", linha As String = "", barras As String = ""
        Dim vistas As List(Of String) = Caixas(Sub() registro.NotifyFieldsChanged(nosso, linha, barras))
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
        saida.WriteLine("our number " & nosso & ", line '" & linha & "', barcode '" & barras & "'")

        Dim comDigito As String = gerador.BuildBarcodeLine("123", "1234", "0012345-6", "09", 0, True)
        Assert.Equal("0900000000123", gerador.BuildBarcodeLine("123", "1234", "0012345-6", "09", 0, False))
        Assert.StartsWith("0900000000123-", comDigito)
        Assert.Equal("09-00000000123-" & comDigito.Substring(14), nosso)
        ' The hidden tail makes the code longer than 44 digits: the program warns (an "Atenção" box)
        ' and clears the typed line and the barcode.
        Assert.Equal(String.Empty, barras)
        Assert.Equal(String.Empty, linha)
        Assert.Contains(vistas, Function(v) v.StartsWith("Aten"))
    End Sub

    ''' <summary>
    ''' Read a return-file line of the bank AccessKeyGenerator serves whose document-number columns
    ''' (38 to 50) hold a one-digit value: the line is read, the number keeps its one digit.
    ''' </summary>
    <Fact>
    Public Sub AccessKeyGenerator_LeLinhaDeRetornoComNumeroDeUmDigito()
        Dim gerador As New AccessKeyGenerator()
        Dim linha As String = New String(" "c, 37) & "0000000000007" & "1234567" & New String(" "c, 20)
        Dim argumentos As Object() = {linha, "", "", ""}
        GetType(AccessKeyGenerator).GetMethod("RunQuery", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(gerador, argumentos)
        saida.WriteLine("number '" & CStr(argumentos(2)) & "', reference '" & CStr(argumentos(3)) & "'")

        Assert.Equal("7", CStr(argumentos(2)))
        Assert.Equal("00000000000071234567", CStr(argumentos(3)))
    End Sub

    ''' <summary>
    ''' Render a slip to a file (BankSlipRenderer). The public way, ExportPdf, loads the record
    ''' first and stops there: CustomerRecord.LoadRecord's SQL is a hidden string. With the record
    ''' filled as the load would fill it, the renderer's own drawing writes the file (whose PDF
    ''' tokens are 001's hidden strings).
    ''' </summary>
    <Fact>
    Public Sub BankSlipRenderer_DesenhaOBoletoNumPdf()
        Dim arquivo As String = AbrirBancoDaSessao("g3")
        Try
            Dim renderizador As New BankSlipRenderer()
            Dim pdf As String = renderizador.GetFileName()
            Dim feito As Boolean = True
            Dim vistas As List(Of String) = Caixas(Sub() feito = renderizador.ExportPdf("X1", 150, True, False))
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            Assert.False(feito)

            Dim r As CustomerRecord = renderizador.GetRecordSource()
            r.Sequencial = 123
            r.SetTradeName("Cliente Teste")
            r.SetFormattedDocument("123.456.789-09")
            r.SetDocumentNumber("150")
            r.SetBalance(150.5)
            r.SetBirthDate(New Date(2026, 12, 20))
            r.SetDueDate(New Date(2026, 12, 1))
            Dim mensagem As String = ""
            Dim desenhou As Object = Nothing
            vistas = Caixas(Sub() desenhou = GetType(BankSlipRenderer).GetMethod("TryWriteRecord", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(renderizador, New Object() {True, mensagem, False}))
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            saida.WriteLine("pdf " & pdf & ", drawn " & CStr(desenhou))

            Assert.True(CBool(desenhou))
            Assert.True(File.Exists(pdf))
            Assert.True(New FileInfo(pdf).Length > 500)
            ' 001's PDFCreator writes the PDF syntax through StringLookup.nw, a placeholder in this
            ' build: the file is all there, but its tokens read "#<key>" instead of "%PDF-" and the like.
            Dim inicio As String = System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 5)
            saida.WriteLine("file begins " & inicio)
            Assert.True(inicio = "%PDF-" OrElse inicio.StartsWith("#-"), inicio)
            Try : File.Delete(pdf) : Catch : End Try
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Compute installments and interest. The plan (InstallmentPlan) spreads a total over its
    ''' installments; BillingCalculator's late charges read the debt and its rules with hidden SQL
    ''' and stop there (no charge).
    ''' </summary>
    <Fact>
    Public Sub Parcelas_EJurosDeAtraso()
        Dim plano As New InstallmentPlan()
        plano.SetStartDate(New Date(2026, 1, 10))
        plano.SetTotal(100)
        plano.BuildSchedule(3, False, 0)
        Assert.Equal(3, plano.CountItems())
        Assert.Equal({33.33, 33.33, 33.34}, Enumerable.Range(0, 3).Select(Function(i) plano.GetInstallment(i).GetAmount()).ToArray())
        Assert.Equal(New Date(2026, 2, 9), plano.GetInstallment(0).GetDueDate())
        Assert.Equal(90, plano.GetInstallment(2).GetDays())
        plano.SetTotal(1000)
        Assert.Equal({333.3, 333.3, 333.4}, Enumerable.Range(0, 3).Select(Function(i) plano.GetInstallment(i).GetAmount()).ToArray())
        plano.BuildSchedule(2, True, 5)
        Assert.Equal(New Date(2026, 3, 5), plano.GetInstallment(1).GetDueDate())
        Assert.Equal({30D, 35D, 35D}, InstallmentPlan.DistributeRounding(3, 100, New List(Of Decimal) From {30D}, 1).ToArray())

        Dim arquivo As String = AbrirBancoDaSessao("g3")
        Try
            Dim credito As String = "", debito As String = ""
            Dim juros As Double = -1
            Dim vistas As List(Of String) = Caixas(Sub() juros = BillingCalculator.CalculateLateCharges("7", 1, New Date(2026, 12, 20), credito, debito, False))
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            Assert.Equal(0, juros)
            Assert.Equal(String.Empty, credito)
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Post an accounting entry (AccountingRules.ValidateAndSaveRecord) on a SQLite database made
    ''' here: the item's table is a hidden string, so the check that the item exists fails and
    ''' nothing is written.
    ''' </summary>
    <Fact>
    Public Sub AccountingRules_LancamentoParaNoNomeDaTabela()
        Dim arquivo As String = AbrirBancoDaSessao("g3")
        Try
            Dim codigo As Integer = 0
            Dim feito As Boolean = True
            Dim vistas As List(Of String) = Caixas(Sub() feito = AccountingRules.ValidateAndSaveRecord("E", 2, "P1", "UN", "01", True, RecordKind.[New], "Entrada", 10, 1, New Date(2026, 12, 14), False, True, False, 0, codigo))
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            Assert.False(feito)
            Assert.Equal(0, codigo)
        Finally
            FecharBancoDaSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' Write two remittance (CNAB) files with one PaymentReportWriter: the second file's trailer
    ''' carries the total of its own slip only, not the first file's too.
    ''' </summary>
    <Fact>
    Public Sub PaymentReportWriter_SegundoArquivoTotalizaSoOsSeusTitulos()
        Dim arquivo As String = AbrirBancoDaSessao("g3")
        Dim remessas As String() = {IO.Path.GetTempFileName(), IO.Path.GetTempFileName()}
        Try
            Dim escritor As New PaymentReportWriter()
            ' The bank's class answers the check digits and the formatted slip number (DataAccessBase).
            AddHandler escritor.CodeLookup, Sub(valor As String, modulo As Boolean, ByRef digito As String) digito = "0"
            AddHandler escritor.FormatRequest, Sub(cedente As String, nosso As String, registra As Boolean, tipo As Short, ByRef resultado As String, carteira As String, agencia As String, conta As String, docto As Double) resultado = nosso
            Dim valores As Double() = {100, 25.5}
            Dim vistas As List(Of String) = Caixas(
                Sub()
                    For i As Integer = 0 To 1
                        Assert.True(escritor.OpenFile(DocumentKind.SAN, "SANTANDER", remessas(i), True, CType(0, InterestMode), CType(0, ColumnSpec), CType(0, DocumentCode), False, CType(0, BankInfo), CType(0, CalcKind), 0, 0, 0, 0, GroupCode.NoProtest, 0, CType(0, IndexSpec), 0, CType(0, CalcKind), 0, 0))
                        escritor.WriteHeader("123", "4567", "1234", "56789", i + 1, False, False, 1, "", "", "")
                        escritor.WriteDetail("101", 1, 1000 + i, New Date(2026, 12, 20), valores(i), New Date(2026, 12, 1), False, "12345678909", "CLIENTE", "RUA A", "CENTRO", "01001000", "SAO PAULO", "SP", False, "", "", 1, 1, CType(0, FieldKind), "", False, "", "")
                        escritor.WriteFooter()
                        escritor.CloseFile()
                    Next
                End Sub)
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            Dim trailer1 As String = IO.File.ReadAllLines(remessas(0)).Last()
            Dim trailer2 As String = IO.File.ReadAllLines(remessas(1)).Last()
            saida.WriteLine(trailer1)
            saida.WriteLine(trailer2)
            Dim total As Func(Of Double, String) = Function(v) FieldFormatter.FormatNumberField(v, 11, 2, True)
            ' SAN trailer: its code, the sequence (6), then the total.
            Assert.Equal(total(100), trailer1.Substring(17, total(100).Length))
            Assert.Equal(total(25.5), trailer2.Substring(17, total(25.5).Length))
        Finally
            FecharBancoDaSessao(arquivo)
            For Each r In remessas : Try : IO.File.Delete(r) : Catch : End Try : Next
        End Try
    End Sub

    ''' <summary>
    ''' ReportFileWriter2 writes the payer record (segment Q) with the guarantor the caller gives, and
    ''' the remark record (segment R) of Banco do Brasil with the information text next to the message.
    ''' </summary>
    <Fact>
    Public Sub ReportFileWriter2_RegistrosLevamOAvalistaEAInformacao()
        Dim arquivo As String = AbrirBancoDaSessao("g3")
        Dim remessa As String = IO.Path.GetTempFileName()
        Try
            Dim escritor As New ReportFileWriter2()
            Dim vistas As List(Of String) = Caixas(
                Sub()
                    Assert.True(escritor.OpenFile(DocumentKind.BancoDoBrasil, "BANCO DO BRASIL", remessa, True, CType(0, InterestMode), CType(0, ColumnSpec), CType(0, DocumentCode), False, CType(0, BankInfo), CType(0, CalcKind), 0, 0, 0, 0, GroupCode.NoProtest, 0, CType(0, IndexSpec), 0, CType(0, CalcKind), 0, 0))
                    escritor.WriteAddressRecord(False, "12345678909", "CLIENTE", "RUA A", "CENTRO", "01001000", "SAO PAULO", "SP", False, "98765432100", "MARIA SOUZA")
                    escritor.WriteRemark("PAGAVEL EM QUALQUER BANCO", "INFO123")
                    escritor.CloseFile()
                End Sub)
            For Each v In vistas : saida.WriteLine("box: " & v) : Next
            Dim texto As String = IO.File.ReadAllText(remessa)
            saida.WriteLine(texto)
            Assert.Contains("98765432100", texto)
            Assert.Contains("MARIA SOUZA", texto)
            Assert.Contains("INFO123   PAGAVEL EM QUALQUER BANCO", texto)
        Finally
            FecharBancoDaSessao(arquivo)
            Try : IO.File.Delete(remessa) : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' BankSlip's agency/account check digit (ValidateEntry) for "6": weighted sum 12, remainder 1,
    ''' so 11 - 1 = 10 does not fit one digit and the digit is 0, as remainder 0 gives.
    ''' </summary>
    <Fact>
    Public Sub BankSlip_DigitoDeRestoUmEZero()
        Dim argumentos As Object() = {"6", False, ""}
        GetType(BankSlip).GetMethod("ValidateEntry", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New BankSlip(), argumentos)
        Assert.Equal("0", CStr(argumentos(2)))
    End Sub

End Class
