' Describes a fixed set of database tables for the Dados layer, and provides shared helpers for
' table versioning, for preparing and opening a web database connection, and for pushing local
' query results to that connection. Creating an instance fills the inherited ListaTabelas through
' MontaLista. Two extra hidden tables are added only when the caller asks for offline tables. The
' version checks compare the VersaoCoreTabelas constant with the value stored in BC_VERSAO_DB, and
' InformaVersaoTabela inserts a row holding the constant there. LicencaWebDB builds the licence
' data that AbrirWebDB hands to a new Dados.BaseWebDB, and EnviarDadosTabelaSite reads rows
' locally and sends them over such a connection.
Imports NORRARA

Namespace Core

''' <summary>
''' A sealed subclass of Dados.ITabelas. Its constructor passes the negated offline flag to the base
''' constructor as the fourth argument, then stores the flag, and calls MontaLista itself only when
''' the flag is True. Example: New(tipo, like, data, True) hands False to the base and then builds
''' the list here with both guarded hidden tables included. With the default False, the base
''' receives True and this constructor makes no call of its own.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class TabelasRepVendas
    Inherits Dados.ITabelas

    ''' <summary>
    ''' This is the only code-side input to both shared version checks and the value
    ''' InformaVersaoTabela inserts. If the table list changes but this number does not, those
    ''' checks get the same inputs as before. Its twelve digits fit in the 20-character
    ''' VERSAOCORETABELAS column declared below.
    ''' </summary>
    Public Const VersaoCoreTabelas As Int64 = 201811182326  'yyyyMMddHHnn

    'Var
    Dim bIncluirTabelasOffLine As Boolean = False   'Incluir Tabelas OffLine ?
    'PARA EVITAR CONFUSION... se o proprietario do Core nao mandar este parametro ENTAO nao incluiremos as tabelas OffLine

    Public Sub New(ByVal TipoBaseDados As Dados.TiposBaseDados, ByVal CarLike As String, ByVal CarData As String, Optional ByVal IncluirTabelasOffLine As Boolean = False)

        'Faz tudo
        MyBase.New(TipoBaseDados, CarLike, CarData, Not IncluirTabelasOffLine)

        'Incluir OFFLINE ?
        bIncluirTabelasOffLine = IncluirTabelasOffLine

        'Monta as tabelas laz TB
        If bIncluirTabelasOffLine Then MontaLista()

    End Sub

    'Monta a lista
    Protected Overrides Sub MontaLista()
        'Variáveis
        Dim I As Dados.ITabelas.InfoTabela = Nothing

        'BC_VERSAO_DB
        I = New Dados.ITabelas.InfoTabela
        ' Every table block follows one pattern: create a fresh InfoTabela, set its name and
        ' description, add columns and indexes, then append it to ListaTabelas. The list therefore
        ' keeps the order of the blocks. InfoCampo.Criar takes a column name, a TiposDadosDB type,
        ' a size and a fourth string. In this method the size is nonzero only for dbText columns
        ' and is 0 for long, double, date and memo columns.
        I.Nome = "BC_VERSAO_DB"
        I.Descricao = "Controle de versões do BaseDados"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_899967", Dados.IRecordset.TiposDadosDB.dbDate, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_899950", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_899997", Dados.IRecordset.TiposDadosDB.dbDate, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_899978", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        ' This is the column read by PermiteAtualizarTabela and PrecisaAtualizarTabela and written
        ' by InformaVersaoTabela. Those three methods name it and the table as string literals, so
        ' renaming either here means editing them too.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("VERSAOCORETABELAS", Dados.IRecordset.TiposDadosDB.dbText, 20, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_899540", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        ' InfoIndice.Criar takes an index name, the indexed column and a flag; here the flag is
        ' True for a single index over SB_ID.
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("PK_BC_BACKUPS", "SB_ID", True))
        ListaTabelas.Add(I)

        ' Each block starts from a new InfoTabela so that its columns and indexes are not added on
        ' top of those set for the previous table.
        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_805755"
        I.Descricao = "TXT_805741"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790283", Dados.IRecordset.TiposDadosDB.dbText, 80, "TXT_790283"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790320", Dados.IRecordset.TiposDadosDB.dbText, 20, "TXT_790309"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790358", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_790349"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790438", Dados.IRecordset.TiposDadosDB.dbText, 80, "TXT_789977"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_790017", "SB_ID", True))
        ListaTabelas.Add(I)

        ' This block and the two guarded ones below are the only tables filled wholesale from
        ' string arrays through CamposPorArray and IndicesPorArray. That assignment replaces
        ' Campos and Indices rather than adding to them one column at a time.
        I = New Dados.ITabelas.InfoTabela
        With I
            .Nome = "TXT_807118"
            .Descricao = "TXT_807165"
            .Campos = Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"TXT_807173", "TXT_807225", "TXT_807255", "TXT_807242", "TXT_807288", "TXT_807307", "TXT_807352", "TXT_804827", "TXT_804810"})
            .Indices = Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"TXT_804838", "TXT_804875", "TXT_804952"})
            ' TabelaOculta is set on exactly the three array-built tables and on none of the
            ' hand-listed ones.
            .TabelaOculta = True
        End With
        ' Added whatever the offline flag is, so this hidden table always comes before the two
        ' optional ones in the list.
        ListaTabelas.Add(I)

        ' bIncluirTabelasOffLine holds True only after the constructor has assigned it, which happens after MyBase.New
        ' returns. These two hidden tables therefore appear only in the list built by the
        ' constructor's own call. Any build of the list that runs during MyBase.New sees False and
        ' leaves them out.
        If bIncluirTabelasOffLine Then
            ' First of the two tables that exist only in a list built with the offline flag set.
            ' Both are hidden and built from arrays like the table before them.
            I = New Dados.ITabelas.InfoTabela
            With I
                .Nome = "TXT_899136"
                .Descricao = "TXT_804993"
                .Campos = Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"TXT_899176", "TXT_899215", "TXT_899238", "TXT_805035", "TXT_804555"})
                .Indices = Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"TXT_790074", "TXT_790087", "TXT_802503", "TXT_790126"})
                .TabelaOculta = True
            End With
            ListaTabelas.Add(I)

            ' Its column array begins with the same entry as the unconditional hidden table above.
            ' The arrays are passed exactly as written, so that shared name appears in both
            ' tables.
            I = New Dados.ITabelas.InfoTabela
            With I
                .Nome = "TXT_782898"
                .Descricao = "TXT_782898"
                .Campos = Dados.ITabelas.InfoTabela.CamposPorArray(New String() {"TXT_807173", "TXT_782882", "TXT_782941", "TXT_782922", "TXT_782950", "TXT_900785"})
                .Indices = Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {"TXT_782996"})
                .TabelaOculta = True
            End With
            ListaTabelas.Add(I)
        End If

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_790145"
        I.Descricao = "TXT_790145"
        ' Unlike the SB_ID columns of the other tables, this one is text of 2 characters rather
        ' than dbLong, so its key values are short strings.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbText, 2, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790283", Dados.IRecordset.TiposDadosDB.dbText, 40, "TXT_790283"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790199", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_790199"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790204", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_790190"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_789702", "SB_ID", True))
        ListaTabelas.Add(I)

        ' The widest hand-listed table in the method: 30 columns added one by one, SB_ID included,
        ' plus two indexes.
        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_784241"
        I.Descricao = "TXT_779142"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790283", Dados.IRecordset.TiposDadosDB.dbText, 80, "TXT_790283"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789748", Dados.IRecordset.TiposDadosDB.dbText, 40, "TXT_789728"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789788", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_789775"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790320", Dados.IRecordset.TiposDadosDB.dbText, 20, "TXT_790309"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789821", Dados.IRecordset.TiposDadosDB.dbText, 20, "TXT_789794"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789854", Dados.IRecordset.TiposDadosDB.dbText, 15, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789828", Dados.IRecordset.TiposDadosDB.dbText, 15, "TXT_789832"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789883", Dados.IRecordset.TiposDadosDB.dbText, 15, "TXT_789871"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789906", Dados.IRecordset.TiposDadosDB.dbText, 254, "TXT_789895"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789898", Dados.IRecordset.TiposDadosDB.dbText, 80, "TXT_789951"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791511", Dados.IRecordset.TiposDadosDB.dbText, 40, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791517", Dados.IRecordset.TiposDadosDB.dbText, 10, "TXT_791488"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791539", Dados.IRecordset.TiposDadosDB.dbText, 20, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791521", Dados.IRecordset.TiposDadosDB.dbText, 30, "TXT_791521"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791571", Dados.IRecordset.TiposDadosDB.dbText, 30, "TXT_791565"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791591", Dados.IRecordset.TiposDadosDB.dbText, 15, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791594", Dados.IRecordset.TiposDadosDB.dbText, 20, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791645", Dados.IRecordset.TiposDadosDB.dbText, 8, "TXT_791619"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791625", Dados.IRecordset.TiposDadosDB.dbText, 2, "TXT_791664"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791655", Dados.IRecordset.TiposDadosDB.dbDate, 0, "TXT_791699"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791695", Dados.IRecordset.TiposDadosDB.dbText, 20, "TXT_791731"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791724", Dados.IRecordset.TiposDadosDB.dbText, 20, "TXT_791232"))
        ' These two column names match the Nome given to two tables declared further down. Nothing
        ' in this method ties a column to a table of the same name; both are plain strings.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_882825", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_791265"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_778397", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_791310"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791354", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_791338"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791423", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_791403"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791427", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_791487"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791466", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_790991"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791023", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_791067"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_791093", "SB_ID", True))
        ' Secondary index over TXT_790283, with the flag False. Every other InfoIndice.Criar call
        ' in this method passes True, so this table's SB_ID index stays the first one.
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_791085", "TXT_790283", False))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_778397"
        I.Descricao = "TXT_779099"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790283", Dados.IRecordset.TiposDadosDB.dbText, 40, "TXT_790283"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789828", Dados.IRecordset.TiposDadosDB.dbText, 15, "TXT_789832"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789883", Dados.IRecordset.TiposDadosDB.dbText, 15, "TXT_789871"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789854", Dados.IRecordset.TiposDadosDB.dbText, 15, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789906", Dados.IRecordset.TiposDadosDB.dbText, 254, "TXT_789895"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791109", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_791155"))
        ' The same column name is declared as dbDouble again in the next table. Recurring names
        ' are repeated by hand in each block rather than shared.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791149", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_791197"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791220", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_791200"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790722", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_790783"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790790", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_790837"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790851", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_790837"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790898", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_790893"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_790968", "SB_ID", True))
        ListaTabelas.Add(I)

        ' Several columns here recur elsewhere with the same type, such as TXT_788477 as
        ' 13-character text in later tables. Nothing in this method checks that a repeated name
        ' keeps the same type or size.
        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_901205"
        I.Descricao = "TXT_788435"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788425", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788477", Dados.IRecordset.TiposDadosDB.dbText, 13, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_778397", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788463", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791149", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788496", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788490", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_788536", "SB_ID", True))
        ListaTabelas.Add(I)

        ' Fifteen listed columns, SB_ID included, plus 36 generated by the loop below, for 51
        ' columns in all.
        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_882825"
        I.Descricao = "TXT_779014"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_899916"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788570", Dados.IRecordset.TiposDadosDB.dbText, 40, "TXT_790283"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788554", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788580"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788614", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788656"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788178", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788172"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788206", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788248"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788282", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788308"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788342", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788332"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788403", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_788394"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787913", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_787937"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787970", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788029"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788060", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788045", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788090", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788076", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788097"))
        ' Adds 36 dbLong columns, each named by joining the first literal, the counter as text and
        ' the second literal. N = 1 gives TXT_7881381TXT_787679, and N = 36 gives
        ' TXT_78813836TXT_787679. N is not zero-padded, so names for 10 and above are one
        ' character longer than those for 1 to 9.
        For N As Short = 1 To 36
            I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788138" & N & "TXT_787679", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        Next
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_787651", "SB_ID", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_907412"
        I.Descricao = "TXT_787708"
        ' SB_ID here has an empty fourth argument, unlike the SB_ID columns of the tables above,
        ' which all pass TXT_899916.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788570", Dados.IRecordset.TiposDadosDB.dbText, 40, "TXT_787736"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_787720", "SB_ID", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_908299"
        I.Descricao = "TXT_777656"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787747", Dados.IRecordset.TiposDadosDB.dbText, 13, ""))
        ' In this table SB_ID is not the first column and is text of 13 characters. Its index at
        ' the end of the block is still built over SB_ID.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("SB_ID", Dados.IRecordset.TiposDadosDB.dbText, 13, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788570", Dados.IRecordset.TiposDadosDB.dbText, 60, "TXT_787736"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787794", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_787791"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787828", Dados.IRecordset.TiposDadosDB.dbText, 3, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788425", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_783036", Dados.IRecordset.TiposDadosDB.dbText, 254, "TXT_787814"))
        ' dbMemo columns get size 0, the same as the numeric and date types.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787860", Dados.IRecordset.TiposDadosDB.dbMemo, 0, "TXT_787841"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787901", Dados.IRecordset.TiposDadosDB.dbText, 13, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787882", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789469", Dados.IRecordset.TiposDadosDB.dbText, 2, "TXT_789442"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789501", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_789485"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791539", Dados.IRecordset.TiposDadosDB.dbText, 40, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789533", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789504", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789554", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789536", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789593", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789618", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789653", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789685", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789665", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789203", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_789198"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789221", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_789266"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_789306", "SB_ID", True))
        ListaTabelas.Add(I)

        ' From this table to the end of the method no table has an SB_ID column, and each indexes
        ' some other name. Code that expects SB_ID in every entry of ListaTabelas does not hold
        ' for these.
        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_906782"
        I.Descricao = "TXT_906812"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789331", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_789314"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788477", Dados.IRecordset.TiposDadosDB.dbText, 13, "TXT_789349"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789404", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_789389"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_789436", "TXT_788930", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_788985"
        I.Descricao = "TXT_789015"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791517", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788993"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788570", Dados.IRecordset.TiposDadosDB.dbText, 40, "TXT_787736"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789051", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_789038"))
        ' The index is over TXT_791517, which is dbLong in this table. Other tables declare a
        ' column with the same name as 10-character text.
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_789110", "TXT_791517", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_789100"
        I.Descricao = "TXT_789121"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791517", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788993"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788477", Dados.IRecordset.TiposDadosDB.dbText, 13, "TXT_789349"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789152", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_788692"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_788696", "TXT_788709", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_902470"
        I.Descricao = "TXT_788752"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788463", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788788"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788477", Dados.IRecordset.TiposDadosDB.dbText, 13, "TXT_789349"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789152", Dados.IRecordset.TiposDadosDB.dbDouble, 0, "TXT_788692"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_788779", "TXT_788811", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_788836"
        I.Descricao = "TXT_788836"
        ' This table repeats many column names and sizes from the 30-column table declared
        ' earlier, and adds several of its own.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_778397", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_791310"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788463", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789788", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_789775"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790283", Dados.IRecordset.TiposDadosDB.dbText, 40, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791511", Dados.IRecordset.TiposDadosDB.dbText, 40, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791517", Dados.IRecordset.TiposDadosDB.dbText, 10, "TXT_791488"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791539", Dados.IRecordset.TiposDadosDB.dbText, 20, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791591", Dados.IRecordset.TiposDadosDB.dbText, 15, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791594", Dados.IRecordset.TiposDadosDB.dbText, 20, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791645", Dados.IRecordset.TiposDadosDB.dbText, 8, "TXT_791619"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791664", Dados.IRecordset.TiposDadosDB.dbText, 2, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790320", Dados.IRecordset.TiposDadosDB.dbText, 20, "TXT_790309"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791521", Dados.IRecordset.TiposDadosDB.dbText, 30, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788886", Dados.IRecordset.TiposDadosDB.dbDate, 0, "TXT_788888"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_783036", Dados.IRecordset.TiposDadosDB.dbText, 254, "TXT_787814"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788917", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_788900"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_882825", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_786384"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786420", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_786404"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786456", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_902686"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786487", Dados.IRecordset.TiposDadosDB.dbDate, 0, "TXT_786469"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786527", Dados.IRecordset.TiposDadosDB.dbText, 10, "TXT_786505"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786531", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_786580"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786596", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_786600"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786183", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_786226"))
        ' The single index is over TXT_786420, a 50-character text column that also appears, with
        ' the same type and size, in the next two tables.
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_786326", "TXT_786420", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_786304"
        I.Descricao = "TXT_786361"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786420", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_786404"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788477", Dados.IRecordset.TiposDadosDB.dbText, 13, "TXT_789349"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789331", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787828", Dados.IRecordset.TiposDadosDB.dbText, 3, "TXT_787828"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791539", Dados.IRecordset.TiposDadosDB.dbText, 40, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785873", Dados.IRecordset.TiposDadosDB.dbText, 60, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789152", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785871", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785919", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785902", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785935", Dados.IRecordset.TiposDadosDB.dbMemo, 0, "TXT_785980"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786009", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786032", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786025", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786052", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787913", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786107", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_790199", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786092", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        ' TXT_783036 is memo here but text of 254 in two other tables, an example of a recurring
        ' name whose type differs by table.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_783036", Dados.IRecordset.TiposDadosDB.dbMemo, 0, "TXT_787814"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_785616", "TXT_785649", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_785641"
        I.Descricao = "TXT_785665"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791517", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_791488"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788463", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_778397", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_786420", Dados.IRecordset.TiposDadosDB.dbText, 50, "TXT_786404"))
        ' TXT_785702 is a date column that the next table declares again.
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785702", Dados.IRecordset.TiposDadosDB.dbDate, 0, "TXT_785704"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785730", Dados.IRecordset.TiposDadosDB.dbDate, 0, "TXT_786469"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785791", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_785774"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785820", Dados.IRecordset.TiposDadosDB.dbText, 30, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785801", Dados.IRecordset.TiposDadosDB.dbText, 254, "TXT_785826"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787454", Dados.IRecordset.TiposDadosDB.dbText, 254, "TXT_787433"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_787499", "TXT_791517", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_787531"
        I.Descricao = "TXT_787567"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787597", Dados.IRecordset.TiposDadosDB.dbLong, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787632", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_787617"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787166", Dados.IRecordset.TiposDadosDB.dbText, 3, "TXT_787136"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785702", Dados.IRecordset.TiposDadosDB.dbDate, 0, "TXT_787198"))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_787218", "TXT_787262", True))
        ListaTabelas.Add(I)

        I = New Dados.ITabelas.InfoTabela
        I.Nome = "TXT_787288"
        I.Descricao = "TXT_787303"
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_791517", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_791488"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787331", Dados.IRecordset.TiposDadosDB.dbLong, 0, "TXT_787339"))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788477", Dados.IRecordset.TiposDadosDB.dbText, 13, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789331", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787386", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_787828", Dados.IRecordset.TiposDadosDB.dbText, 3, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_789404", Dados.IRecordset.TiposDadosDB.dbDouble, 0, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_788570", Dados.IRecordset.TiposDadosDB.dbText, 30, ""))
        I.Campos.Add(Dados.ITabelas.InfoCampo.Criar("TXT_785820", Dados.IRecordset.TiposDadosDB.dbText, 30, ""))
        I.Indices.Add(Dados.ITabelas.InfoIndice.Criar("TXT_786902", "TXT_786941", True))
        ' Last table in the method; it ends up last in ListaTabelas only because this is the final
        ' block.
        ListaTabelas.Add(I)

    End Sub

    'Deve ser chamado para indicar que tabelas foi atualizada com sucesso
    Public Shared Sub InformaVersaoTabela(ByRef vBaseDados As Dados.BaseDados)

        'Alterar a tabela da versão do BD
        vBaseDados.TBExecutaSql("INSERT INTO BC_VERSAO_DB (BC_VERSAO_DB.VERSAOCORETABELAS) VALUES (" & VersaoCoreTabelas.ToString & ")")

    End Sub

    'Determina se deve atualizar as tabelas do COMUM do Core, passa o ponteiro para a conexão de efeito
    Public Shared Function PermiteAtualizarTabela(ByRef vBaseDados As Dados.BaseDados) As Boolean
        ' The type test runs before any read, so a web connection is never queried for
        ' BC_VERSAO_DB. Otherwise the stored version comes from TBLerCampoTabela with the third
        ' argument shown, and Numeros.ValBigInt turns it into an Int64.
        If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
            'Evita gerar campos que os SPs usam
            Return False
        End If

        'BUSCA BD_VERSAO DO CORETABELAS
        Dim VersaoTabelas As Int64

        'Primeiro, ler o controle no banco de dados
        VersaoTabelas = Numeros.ValBigInt(vBaseDados.TBLerCampoTabela("VERSAOCORETABELAS", "BC_VERSAO_DB", "TXT_899623"))

        'BaseDados está nova
        If VersaoTabelas <= 0 Then
            ' Any stored value that converts to zero or less returns True without the base
            ' comparison; for example, a read that yields 0 allows the update. Other values go to
            ' Dados.ITabelas.PermiteAtualizarTabela with the code constant first and the stored
            ' number second.
            Return True
        End If

        'Não permite regredir versões.
        Return Dados.ITabelas.PermiteAtualizarTabela(VersaoCoreTabelas, VersaoTabelas)

    End Function

    'Verifica se o pacote de tabelas comuns precisa de alguma atualização
    Public Shared Function PrecisaAtualizarTabela(ByRef vBaseDados As Dados.BaseDados) As Boolean

        ' Same type test and read as PermiteAtualizarTabela, so both checks see the same stored
        ' version and differ only in which base comparison they call.
        If TypeOf vBaseDados Is NORRARA.Dados.BaseWebDB Then
            'Evita gerar campos que os SPs usam
            Return False
        End If

        'BUSCA BD_VERSAO DO CORETABELAS
        Dim VersaoTabelas As Int64

        'Primeiro, ler o controle no banco de dados
        VersaoTabelas = Numeros.ValBigInt(vBaseDados.TBLerCampoTabela("VERSAOCORETABELAS", "BC_VERSAO_DB", "TXT_899623"))

        'BaseDados está nova
        If VersaoTabelas <= 0 Then
            ' A stored value of zero or below reports that an update is needed, matching the True
            ' that PermiteAtualizarTabela returns for the same value, so both checks agree for
            ' such a database.
            Return True
        End If

        ' Arguments are in the same order as in PermiteAtualizarTabela, code constant first and
        ' stored value second. Swapping them would pass the stored value where the base method
        ' receives the code's.
        Return Dados.ITabelas.PrecisaAtualizarTabela(VersaoCoreTabelas, VersaoTabelas)

    End Function

#Region " RETORNA INFO DE CONEXÃO WEB DB "

    ''' <summary>
    ''' Value type holding a name, a description and an SQL text; being a Structure, each copy
    ''' carries its own three fields.
    ''' </summary>
    Public Structure InfoTabelasRepVendasWeb
        Public Nome As String
        Public Descricao As String
        Public Sql As String
        ''' <summary>
        ''' Builds the value in a single call by filling a fresh instance field by field. The
        ''' arguments are stored as given, Nothing included.
        ''' </summary>
        Public Shared Function Criar(ByVal Nome As String, ByVal Descricao As String, ByVal Sql As String) As InfoTabelasRepVendasWeb
            Dim N As New InfoTabelasRepVendasWeb
            N.Nome = Nome
            N.Descricao = Descricao
            N.Sql = Sql
            Return N
        End Function
    End Structure

    'Cria a info conexao!
    Public Shared Function LicencaWebDB(ByVal SenhaAtivacao As String) As Licencas.Lorrania.LicencasWebDB

        'Monta o traba
        LicencaWebDB = Nothing
        ' The function's own result variable is filled through this With block, so the value
        ' returned is what these assignments leave in it. The system fields are fixed, while the
        ' machine name and date come from the running computer at call time.
        With LicencaWebDB
            'Informações Fixas...
            .IdSistema = 6
            .VersaoSistema = "4"
            .EdicaoSistema = 0
            'Com dados obtidos
            .Licenca_NomePC = Geral.RetornaNomeMaquina
            ' Date.Today has no time of day, so two calls on the same day give the same
            ' Licenca_Data.
            .Licenca_Data = Date.Today
            'Solicitação de senha?
            If SenhaAtivacao.Length > 0 Then
                'Então, informação obrigatória!
                .Licenca_TokenSeg = "XML:Sis-Id,Versao,Nome-PC?,Data?,SenhaAtivacao"
                ' SenhaAtivacao must not be Nothing, because its Length is read. A zero-length
                ' value leaves Licenca_TokenSeg and Licenca_SenhaAtivacao unassigned. Any
                ' non-empty value sets the fixed token descriptor together with the password.
                .Licenca_SenhaAtivacao = SenhaAtivacao
            End If
        End With

    End Function

    'Abre a conexão web
    Public Shared Function AbrirWebDB(ByVal TokenAcesso As String, Optional ByRef Info As Licencas.Lorrania.LicencasWebDB = Nothing, Optional ByRef ErrosRetorno As String = "", Optional ServidorWebDB As String = "") As Dados.BaseWebDB

        'Cria a base aberta
        Dim Banco As New Dados.BaseWebDB

        'Ponteiro para Info de Conexão
        Banco.Licenca = Info

        'Abre o BD com token
        If Not Banco.DBAbrirToken(TokenAcesso, 720, ErrosRetorno, True, "TXT_895686", False, ServidorWebDB) Then

            'Erro na abertura
            Banco = Nothing
            ' Info is attached to the connection before DBAbrirToken runs, so licence data such as
            ' the value from LicencaWebDB must be ready by then. On failure the connection is
            ' dropped and Nothing is returned. This line fills ErrosRetorno with a fixed message
            ' only if it is still blank, so a caller that gets Nothing always finds some text
            ' there.
            If String.IsNullOrWhiteSpace(ErrosRetorno) Then ErrosRetorno = "Erro substituir na TabelasCOMUM_RV"

        End If

        'Retorna...
        Return Banco

    End Function

#End Region

#Region "Métodos estáticos para troca de dados entre aplicativos "

    'Método simples para enviar os dados de um SQL para um site
    Public Shared Function EnviarDadosTabelaSite(ByVal ConexaoLocal As Dados.BaseDados, ByRef ConexaoWebDB As Dados.BaseWebDB, ByVal NomeTabela As String, ByVal SqlOrigem As String, Optional ByVal ApagarTabelaDestinoAntes As Boolean = False, Optional ByVal CriterioApagarTabelaDestino As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef RegistrosEnviados As Integer = 0, Optional ByVal funcaoPreProcessaRecordset As EventHandler(Of EventArgs) = Nothing) As Boolean

        'Objetos
        Dim R As Dados.Recordset = Nothing

        'Apagar a tabela no lado online
        If ApagarTabelaDestinoAntes Then
            ' Clearing ErrosRetorno first makes the blank test below reflect only the DELETE. Any
            ' error text from it ends the method with False before anything is read locally or
            ' sent.
            ErrosRetorno = String.Empty
            ' The DELETE runs on the web connection; CriterioApagarTabelaDestino is turned into
            ' SQL by Dados.BaseDados.MontaCriteriosSql before being appended.
            ConexaoWebDB.TBExecutaSql("DELETE FROM " & NomeTabela & "TXT_787038" & Dados.BaseDados.MontaCriteriosSql(CriterioApagarTabelaDestino, True), ErrosRetorno, , Nothing, True)
            ' The delete is not undone by later steps, so a failure while reading or sending can
            ' still leave the destination rows removed.
            If Not String.IsNullOrWhiteSpace(ErrosRetorno) Then Return False
        End If

        'Gera recordset do SQL
        ErrosRetorno = String.Empty
        ' ErrosRetorno is cleared again so that text the caller passed in cannot count as a
        ' failure. The send branch runs only when the local call returns more than zero. The
        ' handler, if given, gets the recordset as its sender before RecordCount is read and
        ' before export, so its changes show in both RegistrosEnviados and the data sent. The
        ' whole recordset goes as one DIMPORTARINI statement, and success means ErrosRetorno is
        ' blank afterwards.
        If ConexaoLocal.TBExecutaSql(SqlOrigem, R, ErrosRetorno, , Nothing, False) > 0 Then

            'Pre processa, se necessário! (Aqui que entra a função pre processa!   =O))
            If funcaoPreProcessaRecordset IsNot Nothing Then funcaoPreProcessaRecordset(R, New EventArgs)

            'Informa os registros que serão enviados
            RegistrosEnviados = R.RecordCount

            'Envia
            ConexaoWebDB.TBExecutaSql("DIMPORTARINI " & R.ExportToIni(NomeTabela, , False), ErrosRetorno, , Nothing, True)

            'Retorna o resultado
            Return String.IsNullOrWhiteSpace(ErrosRetorno)

        Else
            ' Reached when the local call returns zero or less. A blank ErrosRetorno means there
            ' was nothing to send and counts as success; any error text counts as failure.
            ' RegistrosEnviados is assigned only in the send branch, so here it keeps the caller's
            ' value, 0 by default. Example: with ApagarTabelaDestinoAntes set and an empty result,
            ' the destination rows are deleted and the method still returns True.
            If String.IsNullOrWhiteSpace(ErrosRetorno) Then Return True Else Return False
        End If

    End Function

#End Region

End Class

End Namespace
