' Declares the tables this calculation module keeps in the database and tracks which schema
' version has been applied to them. MontaLista fills the inherited ListaTabelas with one
' InfoTabela per table, and the base class works from that list. The shared version methods read
' and write the NUMERODSGERAL column of the DSGERAL row whose CODIGO is 17, a table that
' MontaLista declares last. PrecisaAtualizarTabela and PermiteAtualizarTabela compare that stored
' value with VersaoCoreTabelas, and InformaVersaoTabela brings the stored value up to that
' constant.
Imports NORRARA.Dados
Imports NORRARA.Dados.ITabelas
Imports NORRARA.Numeros
Imports NORRARA.Dados.IRecordset

Namespace Core
    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class TabelasFnCalc
        Inherits NORRARA.Dados.ITabelas
        ''' <summary>
        ''' Schema version of the tables declared below, written as text into DSGERAL and compared
        ''' with the stored value by the update checks; if the table list changes but this value
        ''' does not, the stored version still equals it.
        ''' </summary>
        Public Const VersaoCoreTabelas As Long = 201805241803

#Region "Construtores"
        Public Sub New(ByVal TipoBaseDados As TiposBaseDados, ByVal CarLike As String, ByVal CarData As String)
            MyBase.New(TipoBaseDados, CarLike, CarData, True)
        End Sub
#End Region

#Region "Gerenciamento da Versão da Tabela"

        Public Overloads Shared Sub InformaVersaoTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados)
            ' Overwrites the stored version with VersaoCoreTabelas as a quoted string, because
            ' NUMERODSGERAL is declared as varchar(20) in MontaLista and the constant's twelve
            ' digits fit that width. It is an UPDATE only, so nothing is written if no row with
            ' CODIGO 17 exists.
            vBaseDados.TBExecutaSql(String.Concat("UPDATE DSGERAL SET NUMERODSGERAL = '", VersaoCoreTabelas.ToString(), "' WHERE CODIGO=17"))
        End Sub

        Public Overloads Shared Function PermiteAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
            ' Databases of type BaseWebDB are never updated through this class, so both checks
            ' answer False for them before DSGERAL is read.
            If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
                Return False
            End If
            ' The stored version comes back as text from NUMERODSGERAL and is turned into a Long
            ' by ValBigInt.
            Dim VersaoAnterior As Long = ValBigInt(vBaseDados.TBLerCampoTabela("NUMERODSGERAL", "DSGERAL", "CODIGO=17"))
            ' A stored version of zero or less is treated as nothing recorded yet, so the update
            ' is allowed without the base comparison.
            If VersaoAnterior <= 0 Then
                Return True
            Else
                ' Otherwise the answer comes from the base class comparison of this class's
                ' constant with the stored version.
                Return ITabelas.PermiteAtualizarTabela(VersaoCoreTabelas, VersaoAnterior)
            End If
        End Function

        Public Overloads Shared Function PrecisaAtualizarTabela(ByRef vBaseDados As NORRARA.Dados.BaseDados) As Boolean
            If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
                Return False
            End If
            Dim VersaoAnterior As Long = ValBigInt(vBaseDados.TBLerCampoTabela("NUMERODSGERAL", "DSGERAL", "CODIGO=17"))
            ' Same rule as in PermiteAtualizarTabela: if no positive version is stored, the tables
            ' are reported as needing an update.
            If VersaoAnterior <= 0 Then
                Return True
            Else
                Return ITabelas.PrecisaAtualizarTabela(VersaoCoreTabelas, VersaoAnterior)
            End If
        End Function
#End Region

#Region "Pré-Definições"

        ''' <summary>
        ''' Registers every table of this module in ListaTabelas. The first nine entries give only
        ''' column and index names, while DSGERAL states each column's type, and size where needed.
        ''' </summary>
        Protected Overrides Sub MontaLista()
            Dim tmpInfoTabela As InfoTabela = Nothing

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSGENERO"
                .Descricao = "Tabela de Generos"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "GENERO", "SEXO", "ATIVO", "LERAPENAS"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSGENERO"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFTABELA"
                .Descricao = "Tabela de Formulas"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "DESCRICAO"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFTABELA"})
                ' This is the only entry in the list that sets TabelaOculta.
                .TabelaOculta = True
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFFORMULA"
                .Descricao = "Tabela de Formulas"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "NOMEVARIAVEL", "DESCFORMULA", "DESCRICAO", "FUNCAO", "ULTIMAALTERACAO"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFFORMULA"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFVARIAVEL"
                .Descricao = "Tabela com as variaveis para as fórmulas"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "NOMEVARIAVEL", "DESCVARIAVEL", "DESCRICAO", "INICIALIZADA", "FUNCAO", "MOSTRACALC", "MOSTRATELA", "ULTIMAALTERACAO"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFVARIAVEL"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFCICLO"
                .Descricao = "Tabela com os ciclos de cálculo"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "DESCRICAO"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFCICLO"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFSUMARIO"
                .Descricao = "Tabela com os sumarios para as fórmulas"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "DESCRICAO", "FUNCAO", "TIPO", "PERMITEPARCIAL", "FORMATACAO", "INICIALIZADO", "QMSG"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFSUMARIO"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFUNDREP"
                .Descricao = "Tabela com as Unidades Representativas"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "DESCRICAO", "FUNCAO", "TIPO", "ULTIMAALTERACAO", "FORMATACAO", "INICIALIZADO", "QMSG"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFUNDREP"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFPLANO"
                .Descricao = "Tabela com os planos definidos"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "DESCRICAO", "FUNCAO", "TIPO", "FORMATACAO", "INICIALIZADO", "ALTERAFORMULA", "ATIVO", "QEXECUTAMSG", "QMSG", "SEXO"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFPLANO"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            tmpInfoTabela = New InfoTabela
            With tmpInfoTabela
                .Nome = "DSFCIDADE"
                .Descricao = "Tabela com as cidades brasileiras"
                .Campos = InfoTabela.CamposPorArray({"CODIGO", "NOME", "ATIVO", "QEXECUTAMSG"})
                .Indices = InfoTabela.IndicesPorArray({"PK_DSFCIDADE"})
            End With
            ListaTabelas.Add(tmpInfoTabela)

            ' DSGERAL is built column by column, and the version methods above depend on its
            ' CODIGO and NUMERODSGERAL columns.
            tmpInfoTabela = New InfoTabela
            tmpInfoTabela.Nome = "DSGERAL"
            tmpInfoTabela.Descricao = "DsGeral - Formulas Calc - De Para"
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("CODIGO", IRecordset.TiposDadosDB.dbLong, , "Identificador Inteiro Único do Registro (Pré Definido)"))
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("VERSAO", IRecordset.TiposDadosDB.dbBigint))
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("TIPOREGISTRO", IRecordset.TiposDadosDB.dbInteger))
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("IDENTIFICADOR", IRecordset.TiposDadosDB.dbBigint))
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("IDENTIFICADORANTERIOR", IRecordset.TiposDadosDB.dbInteger))
            ' Twenty characters hold the version text written by InformaVersaoTabela.
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("NUMERODSGERAL", IRecordset.TiposDadosDB.dbVarchar, 20))
            tmpInfoTabela.Campos.Add(InfoCampo.Criar("FLAGEXCLUSAO", IRecordset.TiposDadosDB.dbLong))
            ' Index on CODIGO, the column the version methods filter on to reach row 17.
            tmpInfoTabela.Indices.Add(InfoIndice.Criar("PK_DSFDEPARA", "CODIGO", True))
            ListaTabelas.Add(tmpInfoTabela)
        End Sub
#End Region
    End Class
End Namespace
