' Holds table definitions built on the ITabelas base, together with the license version they are
' built for. The constructor hands the database type and the two marker strings to the base,
' stores the version, and only then calls MontaLista, so that call can read the caller's version
' through VersaoQuadatro. A shared function turns each cash-flow origin into a Portuguese label. A
' private helper compares the stored version against the Smart or Plus level.
Namespace Core
<Security.SecuritySafeCritical()> Partial Public NotInheritable Class TabelasQuadatro
    Inherits NORRARA.Dados.ITabelas

    Public Const VersaoCoreTabelas As Int64 = 201905061157

    ''' <summary>
    ''' Definição do produto padrão.
    ''' </summary>
    Public Const ProdutoGenerico99 As String = "9999999999999"
    ''' <summary>
    ''' Definição do serviço padrão.
    ''' </summary>
    Public Const ServicoGenerico00 As String = "0000000000000"

    ''' <summary>
    ''' Starts as Plus, but the constructor replaces it with its argument. Code reads it only
    ''' through VersaoQuadatro.
    ''' </summary>
    Private prVersaoQuadatro As NORRARA.Licencas.Lorrania.VersoesQuadatro = NORRARA.Licencas.Lorrania.VersoesQuadatro.Plus

    Public Sub New(ByVal VersaoQuadatro As NORRARA.Licencas.Lorrania.VersoesQuadatro, ByVal TipoBaseDados As NORRARA.Dados.TiposBaseDados, ByVal CarLike As String, ByVal CarData As String)
        ' The base is built first with the database type and the two marker strings. The version
        ' is stored only after this call returns.
        MyBase.New(TipoBaseDados, CarLike, CarData, False)
        prVersaoQuadatro = VersaoQuadatro

        ' Runs last, after the version is stored, so anything it reads through VersaoQuadatro sees
        ' the caller's value instead of the Plus default.
        MontaLista()
    End Sub

    ''' <summary>
    ''' Shared, so callers need no instance. It is a plain one-to-one lookup: for example,
    ''' OrigensFluxoCaixa.CaixaComandas returns "Comandas".
    ''' </summary>
    Public Shared Function DescreveOrigemFluxoCaixa(ByVal vOrigemFluxo As OrigensFluxoCaixa) As String
        Select Case vOrigemFluxo
            Case OrigensFluxoCaixa.CaixaAcertoManual
                DescreveOrigemFluxoCaixa = "Acerto manual"
            Case OrigensFluxoCaixa.CaixaTitulosEmitidos
                DescreveOrigemFluxoCaixa = "Títulos emitidos"
            Case OrigensFluxoCaixa.CaixaTitulosTerceiros
                DescreveOrigemFluxoCaixa = "Títulos de terceiros"
            Case OrigensFluxoCaixa.CaixaFolhaPgto
                DescreveOrigemFluxoCaixa = "Folha de pagamento"
            Case OrigensFluxoCaixa.CaixaRecibosEmitidos
                DescreveOrigemFluxoCaixa = "Recibos"
            Case OrigensFluxoCaixa.CaixaChequesEmitidos
                DescreveOrigemFluxoCaixa = "Cheques emitidos"
            Case OrigensFluxoCaixa.CaixaChequesTerceiros
                DescreveOrigemFluxoCaixa = "Cheques de terceiros"
            Case OrigensFluxoCaixa.CaixaHospedagem
                DescreveOrigemFluxoCaixa = "Hospedagens"
            Case OrigensFluxoCaixa.CaixaComandas
                DescreveOrigemFluxoCaixa = "Comandas"
            Case OrigensFluxoCaixa.CaixaProjecoesContratos
                DescreveOrigemFluxoCaixa = "Projeção de contratos"
            Case OrigensFluxoCaixa.CaixaProjecoesPediVenda
                DescreveOrigemFluxoCaixa = "Projeção de pedido de venda"
            Case OrigensFluxoCaixa.CaixaVendaAvulsa
                DescreveOrigemFluxoCaixa = "Venda avulsa"
            Case OrigensFluxoCaixa.CaixaCompraAvulsa
                DescreveOrigemFluxoCaixa = "Compra avulsa"
            Case OrigensFluxoCaixa.CaixaComissoes
                DescreveOrigemFluxoCaixa = "Registro de comissões"
            Case OrigensFluxoCaixa.CaixaComissoesDevolvidas
                DescreveOrigemFluxoCaixa = "Devolução de comissões"
            Case OrigensFluxoCaixa.CaixaEmissaoCupomFiscal
                DescreveOrigemFluxoCaixa = "ECF"
            Case OrigensFluxoCaixa.CaixaDebitosACredito
                DescreveOrigemFluxoCaixa = "Débitos"
            ' Any origin without its own case falls here, including enum values added later. It
            ' yields "Desconhecida" instead of an empty string.
            Case Else
                DescreveOrigemFluxoCaixa = "Desconhecida"
        End Select
    End Function

    ''' <summary>
    ''' Tipo de licença do Quadatro.
    ''' </summary>
    Public ReadOnly Property VersaoQuadatro() As NORRARA.Licencas.Lorrania.VersoesQuadatro
        Get
            ' The version checks in VersoesIdPro compare against this value, not the field
            ' directly.
            Return Me.prVersaoQuadatro
        End Get
    End Property

    ''' <summary>
    ''' PlusOuSmartNaoIncluido wins when both flags are set and needs at least Smart. Every other
    ''' combination needs at least Plus, so PlusOuSmartIncluido alone gives the same result as both
    ''' flags false. The &gt;= tests compare the underlying VersoesQuadatro enum values.
    ''' </summary>
    Private Function VersoesIdPro(ByVal PlusOuSmartIncluido As Boolean, ByVal PlusOuSmartNaoIncluido As Boolean) As Boolean
        ' Starts False, but each branch below assigns it, so that default is never returned.
        Dim Resp As Boolean

        If PlusOuSmartNaoIncluido OrElse PlusOuSmartIncluido Then

            If PlusOuSmartNaoIncluido Then
                ' With both flags true this branch is taken, so PlusOuSmartIncluido has no effect.
                Resp = VersaoQuadatro >= NORRARA.Licencas.Lorrania.VersoesQuadatro.Smart
            Else
                Resp = VersaoQuadatro >= NORRARA.Licencas.Lorrania.VersoesQuadatro.Plus
            End If

        Else
            Resp = VersaoQuadatro >= NORRARA.Licencas.Lorrania.VersoesQuadatro.Plus
        End If

        Return Resp
    End Function

End Class
End Namespace
