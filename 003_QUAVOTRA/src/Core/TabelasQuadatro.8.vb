' Builds a license record for a Quadatro installation, defines the numbered origins of cash-flow
' entries, and provides the version helpers for the Quadatro core. InformaVersaoTabela writes the
' class's VersaoCoreTabelas into the database. PermiteAtualizarTabela and PrecisaAtualizarTabela
' read the stored version back, skip web connections, and treat zero or less as no recorded
' version before comparing.
Imports NORRARA.Dados
Imports NORRARA.Licencas.Lorrania

Namespace Core
Partial Public NotInheritable Class TabelasQuadatro
    Inherits ITabelas

#Region "Versões da Quadatro para Impressão de Licenças"
    ''
    '' retorna a informação sobre a licença com as informações necesárias para a instalação
    Public Shared Function LicencaWebDB(VersaoQuadatro As VersoesQuadatro, AppVersion As System.Version, SenhaLiberacaoLicenca As String, NomeMaquinaLicenca As String, DataLicenca As DateTime, Optional ByRef ErrosRetorno As String = "") As LicencasWebDB
        ' Converts AppVersion to the text stored in VersaoSistema, with True passed as the second
        ' argument to RetornaVersaoSistema.
        Dim sNovaVersao As String = NORRARA.Geral.RetornaVersaoSistema(AppVersion, True)
        Dim sLic As New NORRARA.Licencas.Lorrania.LicencasWebDB

        sLic.IdSistema = 1
        ' The edition is the numeric value of the VersoesQuadatro member passed in.
        sLic.EdicaoSistema = VersaoQuadatro
        sLic.VersaoSistema = sNovaVersao

        sLic.Licenca_SenhaAtivacao = SenhaLiberacaoLicenca
        sLic.Licenca_NomePC = NomeMaquinaLicenca
        sLic.Licenca_Data = DataLicenca

        Return sLic
    End Function
    ''
#End Region
    ''' <summary>
    ''' Each member has an explicit number, and some numbers are skipped (5, 8 to 10, and 13).
    ''' Converting one of those integers to this type gives a value with no member name.
    ''' </summary>
    Public Enum OrigensFluxoCaixa
        CaixaAcertoManual = 0
        CaixaTitulosEmitidos = 1
        CaixaTitulosTerceiros = 2
        CaixaEmissaoCupomFiscal = 3
        CaixaRecibosEmitidos = 4
        CaixaChequesEmitidos = 6
        CaixaChequesTerceiros = 7
        CaixaComandas = 11
        CaixaFolhaPgto = 12
        CaixaComissoes = 14
        CaixaHospedagem = 15
        CaixaVendaAvulsa = 16
        CaixaComissoesDevolvidas = 17
        CaixaCompraAvulsa = 18
        '' tabelas especializadas PARA ENTENDER O CAIXA E NAO SERVE PARA CONTROLAR ORIGEM DE DADOS NA TABELA FLUXO/PLANOS (só serve como parametro auxilar)
        CaixaDebitosACredito = 97
        CaixaProjecoesContratos = 98
        CaixaProjecoesPediVenda = 99
    End Enum
#Region "Informação o CORE perencente ao módulo Quadatro (em virtude do uso tbm na Rede Quadatro)"

    ''' <summary>
    ''' Builds the same kind of insert as the Orca Vendas version but uses this class's
    ''' VersaoCoreTabelas, so each core writes its own version number.
    ''' </summary>
    Public Shared Sub InformaVersaoTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados)
        Dim sSql As String
        sSql = My.Resources.SqlInsertKeyEstrutura.Replace(My.Resources.cSqlParam_SQLTokenInsert, My.Resources.cKeyInfoTabelaEstruturaCore & VersaoCoreTabelas.ToString & My.Resources.cNomeCore)

        vBaseDados.TBExecutaSql(sSql)
    End Sub
    ''' <summary>
    ''' Web connections give False, and a stored version of zero or less gives True. A positive
    ''' version is compared with TabelasQuadatro.VersaoCoreTabelas.
    ''' </summary>
    Public Shared Function PermiteAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
        If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
            Return False
        Else
            Dim iVersaoTabela As Int64 = NORRARA.Numeros.ValBigInt(vBaseDados.TBLerCampoTabela(My.Resources.cValue, My.Resources.cViewInfoTabelaEstrutura, My.Resources.cCampoKey))
            If iVersaoTabela <= 0 Then
                Return True
            Else
                Return NORRARA.Dados.ITabelas.PermiteAtualizarTabela(TabelasQuadatro.VersaoCoreTabelas, iVersaoTabela)
            End If
        End If
    End Function
    Public Shared Function PrecisaAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
        If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
            'não atualiza dados em WebDB
            Return False
        Else
            ' Reads the same cValue column and key as PermiteAtualizarTabela, so both checks see
            ' the same stored version.
            Dim iVersaoTabela As Int64 = NORRARA.Numeros.ValBigInt(vBaseDados.TBLerCampoTabela(My.Resources.cValue, My.Resources.cViewInfoTabelaEstrutura, My.Resources.cCampoKey))
            If iVersaoTabela <= 0 Then
                Return True
            Else
                Return NORRARA.Dados.ITabelas.PrecisaAtualizarTabela(TabelasQuadatro.VersaoCoreTabelas, iVersaoTabela)
            End If
        End If
    End Function

#End Region

End Class
End Namespace
