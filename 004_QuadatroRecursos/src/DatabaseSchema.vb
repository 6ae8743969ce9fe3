Imports NORRARA.Dados
Imports NORRARA.Numeros
Imports NORRARA.Licencas.Lorrania

''' <summary>
''' Builds the full table and view catalogue for one licensed edition. MontaLista always adds the
''' base tables. Blocks are then appended for edition 2 and above, edition 3 and above, exactly
''' edition 5 and exactly edition 6. Every table name, description, field, index and piece of view
''' SQL comes from a StringResources key, so the keys decide the schema, not the local names. The
''' same key is reused across many tables. Editing the text behind one key changes every table or
''' view that uses it.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class DatabaseSchema
    Inherits NORRARA.Dados.Tabelas

    ''' <summary>
    ''' The constructor always overwrites this before MontaLista runs, so no builder here ever sees
    ''' the initial value. Visual Basic runs field initializers only after the base constructor
    ''' returns. Anything read from this field during MyBase.New would therefore be zero, not this
    ''' value.
    ''' </summary>
    Private _lic As EdicoesQuadatro = CType(2, EdicoesQuadatro)

    ''' <summary>
    ''' The edition has to be stored before the catalogue is built, because every gated builder
    ''' reads it through GetEdition. The fourth argument to the base constructor is always False
    ''' here.
    ''' </summary>
    Public Sub New(ByVal licenca As EdicoesQuadatro, ByVal tipoDB As TiposDB, ByVal super As String, ByVal cfgBasePastas As String)
        ' The caller's tipoDB, super and cfgBasePastas go to the base constructor unchanged and in
        ' that order, followed by a fixed False. licenca is not passed on; this class alone keeps
        ' it, in _lic, on the next step, so the base call cannot depend on the caller's edition.
        MyBase.New(tipoDB, super, cfgBasePastas, False)
        ' Keep this assignment ahead of MontaLista. Moving it after the call would build the
        ' catalogue against the initializer's value instead of the caller's edition.
        Me._lic = licenca
        ' Only this call builds the list here. The list therefore matches the edition passed in,
        ' and building it again on the same instance would append a second copy of every entry.
        MontaLista()
    End Sub

    ''' <summary>
    ''' The single read point for the edition. All four gates and ConsultasSQLLicencaVinculos
    ''' compare against this value, so it returns the constructor's value unchanged.
    ''' </summary>
    Public Function GetEdition() As EdicoesQuadatro
        ' The stored enum comes back with no range check. An edition above 6, for example 7,
        ' passes both greater-or-equal gates and fails both equality gates, so it receives the
        ' base, edition-2 and edition-3 sets. An edition of 0 or 1 receives only the base set
        ' built in MontaLista.
        Return Me._lic
    End Function

    ''' <summary>
    ''' Decides whether an optional section of the summary query is included. Only razSocOfuscado
    ''' raises the threshold to edition 3. With razSocOfuscado False the answer is edition 2 or
    ''' higher, whether vinculosAtivo is True or False. For example, edition 2 gives False for
    ''' (True, True) and True for (True, False) or (False, False), while edition 3 and above give
    ''' True for all four combinations.
    ''' </summary>
    Private Function ConsultasSQLLicencaVinculos(ByVal vinculosAtivo As Boolean, ByVal razSocOfuscado As Boolean) As Boolean
        ' Every branch of the If below assigns Resultado, so the False that a Boolean starts with
        ' never reaches the Return.
        Dim Resultado As Boolean
        ' Any combination with razSocOfuscado False ends up at the same edition-2 threshold,
        ' whichever branch is taken.
        If razSocOfuscado OrElse vinculosAtivo Then
            ' Entered when at least one flag is True. With edition 2, razSocOfuscado True lands
            ' here and gives 2 >= 3, which is False. vinculosAtivo True on its own drops to the
            ' Else and gives 2 >= 2, which is True.
            If razSocOfuscado Then
                ' Edition 2 fails here and edition 3 passes, so this branch alone separates the
                ' two.
                Resultado = GetEdition() >= CType(3, EdicoesQuadatro)
            Else
                ' Only vinculosAtivo True with razSocOfuscado False reaches this line. Edition 2
                ' gives True and edition 1 gives False, the same answers as the no-flag branch
                ' below.
                Resultado = GetEdition() >= CType(2, EdicoesQuadatro)
            End If
        Else
            ' Same threshold as the vinculosAtivo branch. Turning vinculosAtivo on or off never
            ' changes the result by itself.
            Resultado = GetEdition() >= CType(2, EdicoesQuadatro)
        End If
        ' Both calls in this class pass True for both flags. Within this file the answer therefore
        ' comes down to whether the edition is 3 or higher, and the two edition-2 comparisons
        ' never decide those calls.
        Return Resultado
    End Function

    ''' <summary>
    ''' Adds the tables and views for edition 2 and above. The test is greater-or-equal, so editions
    ''' 3, 4, 5, 6 and any higher value also get all of this. Below edition 2 nothing here is added,
    ''' and only the tables from MontaLista remain.
    ''' </summary>
    Private Sub IncluiTabelasNivel2()
        ' Editions 2 to 6 pass, and so does any larger value. When the test passes, the body
        ' appends 64 tables to listaTabelas and 19 views to listaViews, after the 30 tables and 2
        ' views MontaLista has already added.
        If GetEdition() >= CType(2, EdicoesQuadatro) Then
            ' One variable is reused for every table in this block. Each block assigns a new
            ' InfoTabela before filling it, because listaTabelas keeps the object reference.
            ' Filling the previous object again would change the table already in the list.
            Dim Tabela As New NORRARA.Dados.ITabelas.InfoTabela
            ' Declared without an instance. Every view below assigns New before setting its
            ' properties, for the same reason as the tables.
            Dim tmpView As NORRARA.Dados.ITabelas.InfoView

            ' The first table is filled into the instance created by the Dim, so it needs no New
            ' of its own. Every later table in this method reassigns Tabela before its With block.
            With Tabela
                ' First edition-2 table. It uses a single index definition.
                .Nome = StringResources.GetCachedString(1276687544)
                .Descricao = StringResources.GetCachedString(1276687495)
                ' Thirteen field keys. The list does not start with 1276686971, which opens many
                ' tables in this file, and it does not contain 1276690093 either. Its fourth key,
                ' 1276687380, comes back as the second field of the table that has twelve index
                ' keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276687607), StringResources.GetCachedString(1276687580), StringResources.GetCachedString(1276687406), StringResources.GetCachedString(1276687380), StringResources.GetCachedString(1276687477),
                    StringResources.GetCachedString(1276687779), StringResources.GetCachedString(1276687770), StringResources.GetCachedString(1276687870), StringResources.GetCachedString(1276687648), StringResources.GetCachedString(1276687623),
                    StringResources.GetCachedString(1276687722), StringResources.GetCachedString(1276687023), StringResources.GetCachedString(1276686992)})
                ' A single index key, passed as a one-element array. Within this block the index
                ' arrays range from one key up to twelve.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276687041)})
            End With
            ' MontaLista calls this method only after its own Adds are done, so this table is the
            ' first entry after the base set in listaTabelas.
            listaTabelas.Add(Tabela)

            ' A new instance is needed here. Without it the fields below would overwrite the table
            ' that was just added.
            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                ' Name key for the second table of the block. It differs from the description key
                ' on the next line; only six tables in the whole file use one key for both.
                .Nome = StringResources.GetCachedString(1276686893)
                .Descricao = StringResources.GetCachedString(1276686848)
                ' Nineteen field keys. The list opens with 1276686971 but, like the table before
                ' it, has no 1276690093. The ninth key, 1276687182, and the thirteenth,
                ' 1276686540, both appear again in the fourteen-field table with two index keys
                ' later in this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276686931), StringResources.GetCachedString(1276687291), StringResources.GetCachedString(1276687261), StringResources.GetCachedString(1276687302),
                    StringResources.GetCachedString(1276687136), StringResources.GetCachedString(1276687109), StringResources.GetCachedString(1276687214), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276686506),
                    StringResources.GetCachedString(1276686483), StringResources.GetCachedString(1276686584), StringResources.GetCachedString(1276686540), StringResources.GetCachedString(1276686376), StringResources.GetCachedString(1276686340),
                    StringResources.GetCachedString(1276686435), StringResources.GetCachedString(1276686462), StringResources.GetCachedString(1276686420), StringResources.GetCachedString(1276686764)})
                ' One index key on a nineteen-field table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276686725)})
            End With
            listaTabelas.Add(Tabela)

            ' Each table also gets a blank instance so that a flag set on one table, such as the
            ' TabelaOculta set just below, cannot carry over into the next. Every With block
            ' starts from the values a new InfoTabela has.
            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276686825)
                .Descricao = StringResources.GetCachedString(1276677365)
                ' Six fields ending with 1276690093. The fourth key, 1276686692, is also the
                ' fourth key of the thirteen-field table two entries later. It is also the second
                ' key of two edition-3 tables that share their first three keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686787), StringResources.GetCachedString(1276686813), StringResources.GetCachedString(1276686655), StringResources.GetCachedString(1276686692), StringResources.GetCachedString(1276686656),
                    StringResources.GetCachedString(1276690093)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276690056)})
                ' Among the first tables of this block, only this one and a few later ones set
                ' TabelaOculta. The rest leave it unset.
                .TabelaOculta = True
            End With
            ' The first hidden table of the block. The two tables before it never set
            ' TabelaOculta, so they keep whatever value a new InfoTabela starts with.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276685091)
                .Descricao = StringResources.GetCachedString(1276672514)
                ' These three field keys, in this order, also open two other tables in this block.
                ' A change meant for all of them has to be made in each.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276690118), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276689983)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276689951)
                .Descricao = StringResources.GetCachedString(1276673365)
                ' Thirteen field keys. Keys six, seven, eight and ten (1276690348, 1276690321,
                ' 1276690425, 1276690189) appear again, in the same relative order, in the table
                ' with twelve index keys. The last key, 1276689559, also closes several other
                ' tables in this file.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276686692), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276690348), StringResources.GetCachedString(1276690321), StringResources.GetCachedString(1276690425), StringResources.GetCachedString(1276690397), StringResources.GetCachedString(1276690189),
                    StringResources.GetCachedString(1276690296), StringResources.GetCachedString(1276689569), StringResources.GetCachedString(1276689559)})
                ' Four index definitions on one table. IndicesPorArray receives them as one array,
                ' so their order here is the order passed on.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276689648), StringResources.GetCachedString(1276689622), StringResources.GetCachedString(1276689461), StringResources.GetCachedString(1276689507)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276684513)
                .Descricao = StringResources.GetCachedString(1276670780)
                ' Five fields: the three-key run 1276686971, 1276690143 and 1276690093, then
                ' 1276689483 and 1276689848. The last of these is also a field of the 53-field
                ' table built right after the first view of this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276689483), StringResources.GetCachedString(1276689848)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276689889)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276684822)
                .Descricao = StringResources.GetCachedString(1276674043)
                ' Same three field keys, in the same order, as several other tables in this file.
                ' The layout is repeated rather than shared, so each copy changes independently.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                ' One index key. The field keys are the same three, in the same order, as those of
                ' the tables indexed by 1276688962, 1276696192 and 1276743279 in this block. This
                ' key, the name and the description are what set the table apart.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276689859)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276684864)
                .Descricao = StringResources.GetCachedString(1276689887)
                ' Three fields, none of them the common opening keys. The second key, 1276689665,
                ' is also the middle field of the three-field table indexed by 1276693773 and
                ' 1276693825. The third, 1276689694, recurs in several later tables.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276689719), StringResources.GetCachedString(1276689665), StringResources.GetCachedString(1276689694)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276689777)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276689759)
                .Descricao = StringResources.GetCachedString(1276689071)
                ' The third field key here also appears in the large table built a few blocks
                ' later.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276689046)})
                ' One index key. In the field list above, 1276689046 takes the place of the
                ' 1276690093 that closes the otherwise identical three-key run of nearby tables.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276689126)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276689097)
                .Descricao = StringResources.GetCachedString(1276689112)
                ' This pair of field keys opens several other tables as well, some of them in the
                ' edition-3 and base blocks.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276688898)})
                ' A single index key for this two-field hidden table. Its second field key,
                ' 1276688898, also sits second in the hidden three-field table later in this
                ' block.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276688994)})
                ' Flagged TabelaOculta, like the other two-field table with this first pair
                ' further down.
                .TabelaOculta = True
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276684491)
                .Descricao = StringResources.GetCachedString(1276670096)
                ' The same three field keys, in the same order, as the table indexed by
                ' 1276689859, four entries earlier. Only the name, description and index keys
                ' differ between the two.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276688962)})
            End With
            listaTabelas.Add(Tabela)

            ' Fresh instance for the largest table built so far in this block. It takes 86 field
            ' keys and four index keys, each set passed through a single CamposPorArray or
            ' IndicesPorArray call.
            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276685106)
                .Descricao = StringResources.GetCachedString(1276668124)
                ' The widest table of the first part of this block. The shared key used in nearly
                ' every table sits in the middle of this list rather than near the start.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276688988), StringResources.GetCachedString(1276689307), StringResources.GetCachedString(1276689366), StringResources.GetCachedString(1276689175), StringResources.GetCachedString(1276689216),
                    StringResources.GetCachedString(1276688527), StringResources.GetCachedString(1276688620), StringResources.GetCachedString(1276688594), StringResources.GetCachedString(1276688432), StringResources.GetCachedString(1276688406),
                    StringResources.GetCachedString(1276688500), StringResources.GetCachedString(1276688474), StringResources.GetCachedString(1276688821), StringResources.GetCachedString(1276688797), StringResources.GetCachedString(1276688856),
                    StringResources.GetCachedString(1276688687), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276688741), StringResources.GetCachedString(1276688718), StringResources.GetCachedString(1276692155),
                    StringResources.GetCachedString(1276692119), StringResources.GetCachedString(1276689046), StringResources.GetCachedString(1276692210), StringResources.GetCachedString(1276692174), StringResources.GetCachedString(1276692190),
                    StringResources.GetCachedString(1276692023), StringResources.GetCachedString(1276691980), StringResources.GetCachedString(1276692092), StringResources.GetCachedString(1276692392), StringResources.GetCachedString(1276692352),
                    StringResources.GetCachedString(1276692378), StringResources.GetCachedString(1276692475), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276692442), StringResources.GetCachedString(1276692261),
                    StringResources.GetCachedString(1276692226), StringResources.GetCachedString(1276692252), StringResources.GetCachedString(1276692337), StringResources.GetCachedString(1276692294), StringResources.GetCachedString(1276691622),
                    StringResources.GetCachedString(1276691594), StringResources.GetCachedString(1276691651), StringResources.GetCachedString(1276691496), StringResources.GetCachedString(1276691475), StringResources.GetCachedString(1276691575),
                    StringResources.GetCachedString(1276691876), StringResources.GetCachedString(1276691869), StringResources.GetCachedString(1276691920), StringResources.GetCachedString(1276691745), StringResources.GetCachedString(1276691767),
                    StringResources.GetCachedString(1276691721), StringResources.GetCachedString(1276691778), StringResources.GetCachedString(1276691121), StringResources.GetCachedString(1276691093), StringResources.GetCachedString(1276691143),
                    StringResources.GetCachedString(1276690995), StringResources.GetCachedString(1276691041), StringResources.GetCachedString(1276691023), StringResources.GetCachedString(1276691380), StringResources.GetCachedString(1276691424),
                    StringResources.GetCachedString(1276691403), StringResources.GetCachedString(1276691204), StringResources.GetCachedString(1276691274), StringResources.GetCachedString(1276690573), StringResources.GetCachedString(1276690625),
                    StringResources.GetCachedString(1276690469), StringResources.GetCachedString(1276690440), StringResources.GetCachedString(1276690541), StringResources.GetCachedString(1276690527), StringResources.GetCachedString(1276690825),
                    StringResources.GetCachedString(1276690885), StringResources.GetCachedString(1276690691), StringResources.GetCachedString(1276690759), StringResources.GetCachedString(1276694206), StringResources.GetCachedString(1276694241),
                    StringResources.GetCachedString(1276694268), StringResources.GetCachedString(1276694235), StringResources.GetCachedString(1276694071), StringResources.GetCachedString(1276694122), StringResources.GetCachedString(1276694093),
                    StringResources.GetCachedString(1276694413), StringResources.GetCachedString(1276694521), StringResources.GetCachedString(1276694310), StringResources.GetCachedString(1276694303), StringResources.GetCachedString(1276694361),
                    StringResources.GetCachedString(1276693650)})
                ' Four index definitions for this table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276693752), StringResources.GetCachedString(1276693720), StringResources.GetCachedString(1276693511), StringResources.GetCachedString(1276693609)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276684334)
                .Descricao = StringResources.GetCachedString(1276693586)
                ' Three fields. The first key, 1276693924, also opens the next table, which
                ' replaces the other two keys with 1276689665 and 1276693819.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276693924), StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276690093)})
                ' Two index definitions on a three-field table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276693893), StringResources.GetCachedString(1276693992)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276684451)
                .Descricao = StringResources.GetCachedString(1276693973)
                ' The third key, 1276693819, is also the fifth field of the two nine-field tables
                ' further down whose field lists are largely the same.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276693924), StringResources.GetCachedString(1276689665), StringResources.GetCachedString(1276693819)})
                ' Two index keys on a three-field table, as on the table just before, but none of
                ' the keys is the same.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276693773), StringResources.GetCachedString(1276693825)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276645091)
                .Descricao = StringResources.GetCachedString(1276693183)
                ' The field list repeats keys that also appear in the large table above, in a
                ' different order.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276693213), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276692995), StringResources.GetCachedString(1276690296),
                    StringResources.GetCachedString(1276693103), StringResources.GetCachedString(1276692261), StringResources.GetCachedString(1276691869), StringResources.GetCachedString(1276693079), StringResources.GetCachedString(1276693473),
                    StringResources.GetCachedString(1276693471), StringResources.GetCachedString(1276693257), StringResources.GetCachedString(1276691778), StringResources.GetCachedString(1276693375), StringResources.GetCachedString(1276688645)})
                ' Two index keys for the fifteen field keys listed above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276692670), StringResources.GetCachedString(1276692708)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276692697)
                .Descricao = StringResources.GetCachedString(1276671343)
                ' Ten fields, with one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276692519), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276692541), StringResources.GetCachedString(1276692497),
                    StringResources.GetCachedString(1276692546), StringResources.GetCachedString(1276692573), StringResources.GetCachedString(1276692927), StringResources.GetCachedString(1276692963), StringResources.GetCachedString(1276692957)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276692765)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276692856)
                .Descricao = StringResources.GetCachedString(1276692813)
                ' The same three field keys, in the same order, as the tables indexed by
                ' 1276689859 and 1276688962 earlier in this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276696192)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276696298)
                .Descricao = StringResources.GetCachedString(1276696257)
                ' Two fields only. The second key also appears in the large table above.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276696107), StringResources.GetCachedString(1276692442)})
                ' One index key for a two-field table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276696125)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276696177)
                .Descricao = StringResources.GetCachedString(1276696139)
                ' Eleven fields. The second and fourth keys recur in later tables of this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276696449), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276696556),
                    StringResources.GetCachedString(1276696542), StringResources.GetCachedString(1276696322), StringResources.GetCachedString(1276696349), StringResources.GetCachedString(1276696387), StringResources.GetCachedString(1276695731),
                    StringResources.GetCachedString(1276695700)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276695787)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276695762)
                .Descricao = StringResources.GetCachedString(1276695591)
                ' A long field list with one index definition. Several of its keys reappear in
                ' other tables, so the names are not unique to this table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276695573), StringResources.GetCachedString(1276696449), StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276696477),
                    StringResources.GetCachedString(1276695628), StringResources.GetCachedString(1276695976), StringResources.GetCachedString(1276695941), StringResources.GetCachedString(1276695957), StringResources.GetCachedString(1276696041),
                    StringResources.GetCachedString(1276696014), StringResources.GetCachedString(1276695853), StringResources.GetCachedString(1276695910), StringResources.GetCachedString(1276695206), StringResources.GetCachedString(1276695228),
                    StringResources.GetCachedString(1276695264), StringResources.GetCachedString(1276695291), StringResources.GetCachedString(1276695261), StringResources.GetCachedString(1276695041), StringResources.GetCachedString(1276695162),
                    StringResources.GetCachedString(1276695460), StringResources.GetCachedString(1276695431), StringResources.GetCachedString(1276695536), StringResources.GetCachedString(1276695504), StringResources.GetCachedString(1276692352),
                    StringResources.GetCachedString(1276695349), StringResources.GetCachedString(1276695398), StringResources.GetCachedString(1276695373), StringResources.GetCachedString(1276694715), StringResources.GetCachedString(1276694768),
                    StringResources.GetCachedString(1276694742), StringResources.GetCachedString(1276694530), StringResources.GetCachedString(1276694646), StringResources.GetCachedString(1276694619), StringResources.GetCachedString(1276694913),
                    StringResources.GetCachedString(1276694941), StringResources.GetCachedString(1276694093)})
                ' A single index key for the 37 field keys above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276694988)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276694838)
                .Descricao = StringResources.GetCachedString(1276673740)
                ' Six fields: the three-key run, then 1276694786, 1276694884 and 1276694903. The
                ' last of these is also a field of the thirty-five-field base table, so the same
                ' key names a field in both a gated table and a base table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276694786), StringResources.GetCachedString(1276694884),
                    StringResources.GetCachedString(1276694903)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276694855)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276698272)
                .Descricao = StringResources.GetCachedString(1276698288)
                ' The same three leading keys as the plain three-field tables, with two more
                ' fields appended.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276698270), StringResources.GetCachedString(1276698318)})
                ' One index key for this five-field table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276698169)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276698142)
                .Descricao = StringResources.GetCachedString(1276698220)
                ' Same first two keys as the hidden two-field table above, plus the last key of
                ' the preceding table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276688898), StringResources.GetCachedString(1276698318)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276698202)})
                ' Hidden as well.
                .TabelaOculta = True
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276698553)
                .Descricao = StringResources.GetCachedString(1276661810)
                ' A very wide table with a single index definition. The only index key here is the
                ' one passed below.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276698504), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276698568),
                    StringResources.GetCachedString(1276698416), StringResources.GetCachedString(1276698393), StringResources.GetCachedString(1276698433), StringResources.GetCachedString(1276697774), StringResources.GetCachedString(1276697750),
                    StringResources.GetCachedString(1276697855), StringResources.GetCachedString(1276697639), StringResources.GetCachedString(1276697612), StringResources.GetCachedString(1276697716), StringResources.GetCachedString(1276697693),
                    StringResources.GetCachedString(1276697989), StringResources.GetCachedString(1276698098), StringResources.GetCachedString(1276698074), StringResources.GetCachedString(1276697859), StringResources.GetCachedString(1276697963),
                    StringResources.GetCachedString(1276697936), StringResources.GetCachedString(1276697272), StringResources.GetCachedString(1276697313), StringResources.GetCachedString(1276697295), StringResources.GetCachedString(1276697146),
                    StringResources.GetCachedString(1276697184), StringResources.GetCachedString(1276697167), StringResources.GetCachedString(1276697525), StringResources.GetCachedString(1276697568), StringResources.GetCachedString(1276697546),
                    StringResources.GetCachedString(1276697390), StringResources.GetCachedString(1276697349), StringResources.GetCachedString(1276697459), StringResources.GetCachedString(1276697438), StringResources.GetCachedString(1276696708),
                    StringResources.GetCachedString(1276696819), StringResources.GetCachedString(1276696793), StringResources.GetCachedString(1276696580), StringResources.GetCachedString(1276696690), StringResources.GetCachedString(1276696665),
                    StringResources.GetCachedString(1276696967), StringResources.GetCachedString(1276697074), StringResources.GetCachedString(1276697048), StringResources.GetCachedString(1276696839), StringResources.GetCachedString(1276696941),
                    StringResources.GetCachedString(1276696920), StringResources.GetCachedString(1276700294), StringResources.GetCachedString(1276700397), StringResources.GetCachedString(1276700379), StringResources.GetCachedString(1276700166),
                    StringResources.GetCachedString(1276700268), StringResources.GetCachedString(1276700251), StringResources.GetCachedString(1276700545), StringResources.GetCachedString(1276700652), StringResources.GetCachedString(1276700634),
                    StringResources.GetCachedString(1276700417), StringResources.GetCachedString(1276700527), StringResources.GetCachedString(1276700506), StringResources.GetCachedString(1276699776), StringResources.GetCachedString(1276699887),
                    StringResources.GetCachedString(1276699861), StringResources.GetCachedString(1276699648), StringResources.GetCachedString(1276699758), StringResources.GetCachedString(1276699733), StringResources.GetCachedString(1276700035),
                    StringResources.GetCachedString(1276700142), StringResources.GetCachedString(1276700116), StringResources.GetCachedString(1276699907), StringResources.GetCachedString(1276700009), StringResources.GetCachedString(1276699988),
                    StringResources.GetCachedString(1276699266), StringResources.GetCachedString(1276699369), StringResources.GetCachedString(1276699351), StringResources.GetCachedString(1276699138), StringResources.GetCachedString(1276699240),
                    StringResources.GetCachedString(1276699223), StringResources.GetCachedString(1276699581), StringResources.GetCachedString(1276699624), StringResources.GetCachedString(1276699606), StringResources.GetCachedString(1276699453),
                    StringResources.GetCachedString(1276699510), StringResources.GetCachedString(1276698789), StringResources.GetCachedString(1276698777), StringResources.GetCachedString(1276698829), StringResources.GetCachedString(1276698624),
                    StringResources.GetCachedString(1276698740), StringResources.GetCachedString(1276699049), StringResources.GetCachedString(1276699106), StringResources.GetCachedString(1276699101), StringResources.GetCachedString(1276698908),
                    StringResources.GetCachedString(1276698975), StringResources.GetCachedString(1276702366), StringResources.GetCachedString(1276702425), StringResources.GetCachedString(1276702305), StringResources.GetCachedString(1276702289)})
                ' One index key for 95 field keys. No table before the first view of this block
                ' passes more fields through a single CamposPorArray call.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276702648)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276660816)
                .Descricao = StringResources.GetCachedString(1276702616)
                ' The leading keys follow the common first-and-third pattern, with a different key
                ' in second place.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276702709), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276702666), StringResources.GetCachedString(1276702479),
                    StringResources.GetCachedString(1276701865), StringResources.GetCachedString(1276701922), StringResources.GetCachedString(1276701739), StringResources.GetCachedString(1276701711), StringResources.GetCachedString(1276701819),
                    StringResources.GetCachedString(1276701783), StringResources.GetCachedString(1276702140), StringResources.GetCachedString(1276702178), StringResources.GetCachedString(1276701999)})
                ' One index key on this fourteen-field table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276701982)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276702072)
                .Descricao = StringResources.GetCachedString(1276702024)
                ' Opens with three keys unique to this table, then the three-key run that also
                ' opens two other tables.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276701350), StringResources.GetCachedString(1276701330), StringResources.GetCachedString(1276701376), StringResources.GetCachedString(1276690118), StringResources.GetCachedString(1276690143),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276701241), StringResources.GetCachedString(1276701297), StringResources.GetCachedString(1276701279), StringResources.GetCachedString(1276701590),
                    StringResources.GetCachedString(1276701654), StringResources.GetCachedString(1276701445), StringResources.GetCachedString(1276701553), StringResources.GetCachedString(1276701535), StringResources.GetCachedString(1276700860),
                    StringResources.GetCachedString(1276700898), StringResources.GetCachedString(1276700921), StringResources.GetCachedString(1276700893), StringResources.GetCachedString(1276700733), StringResources.GetCachedString(1276700776),
                    StringResources.GetCachedString(1276700752), StringResources.GetCachedString(1276701113), StringResources.GetCachedString(1276701159), StringResources.GetCachedString(1276701145), StringResources.GetCachedString(1276700944),
                    StringResources.GetCachedString(1276701007), StringResources.GetCachedString(1276704428), StringResources.GetCachedString(1276704414), StringResources.GetCachedString(1276704452), StringResources.GetCachedString(1276704309),
                    StringResources.GetCachedString(1276704360), StringResources.GetCachedString(1276704677)})
                ' One index key for the 32 field keys above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276704737)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276704722)
                .Descricao = StringResources.GetCachedString(1276657473)
                ' This table and the next share most of their field keys at the same positions,
                ' including the last one. They differ in the first, third and sixth keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704550), StringResources.GetCachedString(1276704516), StringResources.GetCachedString(1276704609), StringResources.GetCachedString(1276704586), StringResources.GetCachedString(1276693819),
                    StringResources.GetCachedString(1276704607), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276703929), StringResources.GetCachedString(1276689559)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276703979)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276703948)
                .Descricao = StringResources.GetCachedString(1276656735)
                ' Mirrors the field layout of the previous table apart from three keys. Keep the
                ' two in step when one of the shared keys changes.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276703779), StringResources.GetCachedString(1276704516), StringResources.GetCachedString(1276703744), StringResources.GetCachedString(1276704586), StringResources.GetCachedString(1276693819),
                    StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276703810), StringResources.GetCachedString(1276689559)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276704175)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276704147)
                .Descricao = StringResources.GetCachedString(1276704229)
                ' Fourteen fields with two index definitions.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704201), StringResources.GetCachedString(1276704046), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276686540), StringResources.GetCachedString(1276704087), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276703381),
                    StringResources.GetCachedString(1276703471), StringResources.GetCachedString(1276703425), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276703279)})
                ' Two index keys, 1276703248 and 1276703355, for the fourteen fields listed above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276703248), StringResources.GetCachedString(1276703355)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276703658)
                .Descricao = StringResources.GetCachedString(1276703676)
                ' Shares many field keys with the previous table and with the larger table that
                ' follows, but in a different order.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276703471), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276703712), StringResources.GetCachedString(1276703381), StringResources.GetCachedString(1276690028),
                    StringResources.GetCachedString(1276703681), StringResources.GetCachedString(1276703709), StringResources.GetCachedString(1276703548), StringResources.GetCachedString(1276703512), StringResources.GetCachedString(1276703606),
                    StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703566), StringResources.GetCachedString(1276704201), StringResources.GetCachedString(1276702903)})
                ' One index key for fifteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276702956)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276702937)
                .Descricao = StringResources.GetCachedString(1276702779)
                ' Six fields, several of them shared with the tables on either side.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276703471), StringResources.GetCachedString(1276702839), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276695700),
                    StringResources.GetCachedString(1276703140)})
                ' One index key for six fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276703111)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276703186)
                .Descricao = StringResources.GetCachedString(1276662743)
                ' Repeats most of the field keys of the table two blocks earlier, with extra keys
                ' interleaved.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276703016), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276702976), StringResources.GetCachedString(1276703004), StringResources.GetCachedString(1276703712),
                    StringResources.GetCachedString(1276703381), StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276703094), StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276706484),
                    StringResources.GetCachedString(1276706450), StringResources.GetCachedString(1276703681), StringResources.GetCachedString(1276703709), StringResources.GetCachedString(1276703548), StringResources.GetCachedString(1276703512),
                    StringResources.GetCachedString(1276703606), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276704201), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703566),
                    StringResources.GetCachedString(1276706497)})
                ' One index key for 21 fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276706361)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276706424)
                .Descricao = StringResources.GetCachedString(1276706398)
                ' Eight fields. The last three keys also end the table two blocks earlier.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276702976), StringResources.GetCachedString(1276703004), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276703016), StringResources.GetCachedString(1276706789),
                    StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276695700), StringResources.GetCachedString(1276703140)})
                ' One index key for the eight fields above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276706813)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276706590)
                .Descricao = StringResources.GetCachedString(1276660470)
                ' Common leading three keys, then six more. Several of these also appear in the
                ' tables just above.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276706667), StringResources.GetCachedString(1276706646),
                    StringResources.GetCachedString(1276705977), StringResources.GetCachedString(1276703004), StringResources.GetCachedString(1276705935), StringResources.GetCachedString(1276702976)})
                ' One index key for nine fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276706021)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276705991)
                .Descricao = StringResources.GetCachedString(1276660702)
                ' Twelve index definitions are given for this one table, more than for any other
                ' table in this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276687380), StringResources.GetCachedString(1276703381), StringResources.GetCachedString(1276690296), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276690348), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276690321), StringResources.GetCachedString(1276690425), StringResources.GetCachedString(1276706004),
                    StringResources.GetCachedString(1276690189), StringResources.GetCachedString(1276703471), StringResources.GetCachedString(1276705795), StringResources.GetCachedString(1276705817), StringResources.GetCachedString(1276705919),
                    StringResources.GetCachedString(1276705868), StringResources.GetCachedString(1276706232), StringResources.GetCachedString(1276706272), StringResources.GetCachedString(1276704201), StringResources.GetCachedString(1276706250),
                    StringResources.GetCachedString(1276706100), StringResources.GetCachedString(1276706144), StringResources.GetCachedString(1276706119)})
                ' The index array is split across three physical lines but is a single array of
                ' twelve keys.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276705466), StringResources.GetCachedString(1276705432), StringResources.GetCachedString(1276705472), StringResources.GetCachedString(1276705326), StringResources.GetCachedString(1276705295),
                    StringResources.GetCachedString(1276705398), StringResources.GetCachedString(1276705374), StringResources.GetCachedString(1276705671), StringResources.GetCachedString(1276705731), StringResources.GetCachedString(1276705555),
                    StringResources.GetCachedString(1276705630), StringResources.GetCachedString(1276705009)})
            End With
            ' This Add carries 23 fields and twelve index keys. Only one table in the file passes
            ' more index keys to IndicesPorArray: the edition-6 table with fourteen.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276704776)
                .Descricao = StringResources.GetCachedString(1276704870)
                ' A wide hidden table whose fields are mostly unique keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704854), StringResources.GetCachedString(1276705184), StringResources.GetCachedString(1276705204), StringResources.GetCachedString(1276705159), StringResources.GetCachedString(1276705179),
                    StringResources.GetCachedString(1276705256), StringResources.GetCachedString(1276705279), StringResources.GetCachedString(1276705234), StringResources.GetCachedString(1276705060), StringResources.GetCachedString(1276705076),
                    StringResources.GetCachedString(1276705035), StringResources.GetCachedString(1276705121), StringResources.GetCachedString(1276705140), StringResources.GetCachedString(1276695700), StringResources.GetCachedString(1276705093),
                    StringResources.GetCachedString(1276708514), StringResources.GetCachedString(1276708528), StringResources.GetCachedString(1276708484), StringResources.GetCachedString(1276708506), StringResources.GetCachedString(1276708589),
                    StringResources.GetCachedString(1276708544), StringResources.GetCachedString(1276708570), StringResources.GetCachedString(1276708403), StringResources.GetCachedString(1276708367), StringResources.GetCachedString(1276708448)})
                ' One index key for the 25 fields of this hidden table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276708438)})
                ' Hidden.
                .TabelaOculta = True
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276708845)
                .Descricao = StringResources.GetCachedString(1276708807)
                ' Eight index definitions follow for this table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276708666), StringResources.GetCachedString(1276704046), StringResources.GetCachedString(1276704201), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276708639),
                    StringResources.GetCachedString(1276708716), StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276703381), StringResources.GetCachedString(1276708733), StringResources.GetCachedString(1276704116),
                    StringResources.GetCachedString(1276708006), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703004), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276707976),
                    StringResources.GetCachedString(1276708087), StringResources.GetCachedString(1276707883), StringResources.GetCachedString(1276707856), StringResources.GetCachedString(1276707964), StringResources.GetCachedString(1276708258),
                    StringResources.GetCachedString(1276708224), StringResources.GetCachedString(1276708351), StringResources.GetCachedString(1276708143), StringResources.GetCachedString(1276708193), StringResources.GetCachedString(1276708163),
                    StringResources.GetCachedString(1276707499), StringResources.GetCachedString(1276707471), StringResources.GetCachedString(1276707564), StringResources.GetCachedString(1276707542), StringResources.GetCachedString(1276707329),
                    StringResources.GetCachedString(1276707441), StringResources.GetCachedString(1276707757), StringResources.GetCachedString(1276707815), StringResources.GetCachedString(1276707791), StringResources.GetCachedString(1276707629),
                    StringResources.GetCachedString(1276707685)})
                ' The eight keys spread over two lines form one array. They index a table of 36
                ' fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276707661), StringResources.GetCachedString(1276707006), StringResources.GetCachedString(1276707047), StringResources.GetCachedString(1276707022), StringResources.GetCachedString(1276706871),
                    StringResources.GetCachedString(1276706915), StringResources.GetCachedString(1276706906), StringResources.GetCachedString(1276707200)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276707326)
                ' The description key here is the same one used by a later table in this block.
                ' Both tables also end with the same four field keys.
                .Descricao = StringResources.GetCachedString(1276707284)
                ' Six fields. The first two, 1276702797 and 1276708639, are the fourth and fifth
                ' keys of the table just before.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276708639), StringResources.GetCachedString(1276707074), StringResources.GetCachedString(1276707171), StringResources.GetCachedString(1276707196),
                    StringResources.GetCachedString(1276707161)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276710584)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276710652)
                .Descricao = StringResources.GetCachedString(1276710618)
                ' Nineteen fields with three index definitions.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276708666), StringResources.GetCachedString(1276710463), StringResources.GetCachedString(1276704201), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276705935),
                    StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276703381), StringResources.GetCachedString(1276708733), StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276708006),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703004), StringResources.GetCachedString(1276710503), StringResources.GetCachedString(1276705795), StringResources.GetCachedString(1276704046),
                    StringResources.GetCachedString(1276710525), StringResources.GetCachedString(1276710843), StringResources.GetCachedString(1276710893), StringResources.GetCachedString(1276710696)})
                ' Three index keys for the nineteen fields listed above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276710756), StringResources.GetCachedString(1276710050), StringResources.GetCachedString(1276710031)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276710138)
                ' The description key matches an earlier table in this block, and so do the last
                ' four field keys. A change meant for one table has to be made in both.
                .Descricao = StringResources.GetCachedString(1276707284)
                ' Seven fields. The first three each also appear in the nineteen-field table
                ' above, where 1276710503 is the thirteenth key.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276710503), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276705935), StringResources.GetCachedString(1276707074), StringResources.GetCachedString(1276707171),
                    StringResources.GetCachedString(1276707196), StringResources.GetCachedString(1276707161)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276710100)})
            End With
            listaTabelas.Add(Tabela)

            ' tmpView has held Nothing since its Dim, so this New must come before the first
            ' property is set. Assigning Nome to Nothing would throw a NullReferenceException.
            tmpView = New NORRARA.Dados.ITabelas.InfoView
            ' First view of this block. It is added to listaViews, not listaTabelas.
            tmpView.Nome = StringResources.GetCachedString(1276709989)
            tmpView.Descricao = StringResources.GetCachedString(1276709960)
            ' The integer 2 is concatenated seven times and becomes the text "2" in the SQL each
            ' time. The seven insertions are written separately, so changing the value means
            ' changing all seven. CStr(Nothing) passes a null String to CDataDB, and whatever that
            ' returns is inserted once before the closing piece. A later view has the same shape
            ' with 14 and reuses the piece that comes just before CDataDB.
            tmpView.Sql = StringResources.GetCachedString(1276710330) & 2 & StringResources.GetCachedString(1276710157) & 2 & StringResources.GetCachedString(1276709576) & 2 & StringResources.GetCachedString(1276709773) & 2 & StringResources.GetCachedString(1276709673) & 2 & StringResources.GetCachedString(1276709066) & 2 & StringResources.GetCachedString(1276708975) & 2 & StringResources.GetCachedString(1276709333) & MyBase.CDataDB(CStr(Nothing)) & StringResources.GetCachedString(1276709179)
            ' The view goes to listaViews, so the next table is appended to listaTabelas directly
            ' after the table added before this view.
            listaViews.Add(tmpView)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276712464)
                .Descricao = StringResources.GetCachedString(1276712479)
                ' A wide field list with a single index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276712512), StringResources.GetCachedString(1276712839), StringResources.GetCachedString(1276712939), StringResources.GetCachedString(1276712896), StringResources.GetCachedString(1276690143),
                    StringResources.GetCachedString(1276712920), StringResources.GetCachedString(1276712722), StringResources.GetCachedString(1276712812), StringResources.GetCachedString(1276712780), StringResources.GetCachedString(1276712167),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276712184), StringResources.GetCachedString(1276711973), StringResources.GetCachedString(1276711953), StringResources.GetCachedString(1276712009),
                    StringResources.GetCachedString(1276690995), StringResources.GetCachedString(1276691041), StringResources.GetCachedString(1276712377), StringResources.GetCachedString(1276712435), StringResources.GetCachedString(1276712408),
                    StringResources.GetCachedString(1276712214), StringResources.GetCachedString(1276712311), StringResources.GetCachedString(1276711585), StringResources.GetCachedString(1276711568), StringResources.GetCachedString(1276711625),
                    StringResources.GetCachedString(1276711477), StringResources.GetCachedString(1276711437), StringResources.GetCachedString(1276711522), StringResources.GetCachedString(1276711546), StringResources.GetCachedString(1276711499),
                    StringResources.GetCachedString(1276711843), StringResources.GetCachedString(1276711856), StringResources.GetCachedString(1276711816), StringResources.GetCachedString(1276711833), StringResources.GetCachedString(1276711921),
                    StringResources.GetCachedString(1276711878), StringResources.GetCachedString(1276692573), StringResources.GetCachedString(1276711742), StringResources.GetCachedString(1276711778), StringResources.GetCachedString(1276711080),
                    StringResources.GetCachedString(1276711143), StringResources.GetCachedString(1276689848), StringResources.GetCachedString(1276710953), StringResources.GetCachedString(1276710920), StringResources.GetCachedString(1276711021),
                    StringResources.GetCachedString(1276694742), StringResources.GetCachedString(1276711335), StringResources.GetCachedString(1276711323), StringResources.GetCachedString(1276694093), StringResources.GetCachedString(1276711363),
                    StringResources.GetCachedString(1276711171), StringResources.GetCachedString(1276711295), StringResources.GetCachedString(1276714634)})
                ' One index key for the 53 field keys above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276714701)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276685597)
                .Descricao = StringResources.GetCachedString(1276654544)
                ' Many of these keys also appear, in the same relative order, in two tables built
                ' in MontaLista.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276714544), StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276706484), StringResources.GetCachedString(1276714506),
                    StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276714562), StringResources.GetCachedString(1276714587), StringResources.GetCachedString(1276714923), StringResources.GetCachedString(1276714880),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276714983), StringResources.GetCachedString(1276715003), StringResources.GetCachedString(1276714967), StringResources.GetCachedString(1276714757),
                    StringResources.GetCachedString(1276714873), StringResources.GetCachedString(1276714145), StringResources.GetCachedString(1276714131), StringResources.GetCachedString(1276714230), StringResources.GetCachedString(1276714196)})
                ' One index key for twenty fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276714041)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276714011)
                .Descricao = StringResources.GetCachedString(1276653659)
                ' Thirty-three fields. Long runs of these keys repeat in later tables of this and
                ' the edition-3 block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276714098), StringResources.GetCachedString(1276696322), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276714054), StringResources.GetCachedString(1276714427),
                    StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276714392), StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703847),
                    StringResources.GetCachedString(1276714494), StringResources.GetCachedString(1276714461), StringResources.GetCachedString(1276714248), StringResources.GetCachedString(1276714348), StringResources.GetCachedString(1276714316),
                    StringResources.GetCachedString(1276713653), StringResources.GetCachedString(1276713628), StringResources.GetCachedString(1276713671), StringResources.GetCachedString(1276713518), StringResources.GetCachedString(1276713502),
                    StringResources.GetCachedString(1276713537), StringResources.GetCachedString(1276713889), StringResources.GetCachedString(1276713867), StringResources.GetCachedString(1276713960), StringResources.GetCachedString(1276713760),
                    StringResources.GetCachedString(1276713738), StringResources.GetCachedString(1276713851), StringResources.GetCachedString(1276713128), StringResources.GetCachedString(1276713104), StringResources.GetCachedString(1276713205),
                    StringResources.GetCachedString(1276712994), StringResources.GetCachedString(1276712965), StringResources.GetCachedString(1276713078)})
                ' One index key for the 33 fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276713380)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276713356)
                .Descricao = StringResources.GetCachedString(1276713452)
                ' This layout, with small variations, recurs in several later tables. Each copy is
                ' independent.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119),
                    StringResources.GetCachedString(1276713250), StringResources.GetCachedString(1276713216), StringResources.GetCachedString(1276713319), StringResources.GetCachedString(1276713295), StringResources.GetCachedString(1276716706),
                    StringResources.GetCachedString(1276716678), StringResources.GetCachedString(1276716702), StringResources.GetCachedString(1276716746), StringResources.GetCachedString(1276689694), StringResources.GetCachedString(1276687182),
                    StringResources.GetCachedString(1276716595)})
                ' One index key for sixteen fields. The field list ends with 1276716595, which
                ' also ends the thirteen-field edition-3 table of similar layout.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276716642)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276716633)
                .Descricao = StringResources.GetCachedString(1276653847)
                ' A wide table. Many of its keys are shared with the table two blocks earlier and
                ' with edition-3 tables.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276716973), StringResources.GetCachedString(1276717031), StringResources.GetCachedString(1276717008), StringResources.GetCachedString(1276716810), StringResources.GetCachedString(1276713104),
                    StringResources.GetCachedString(1276716898), StringResources.GetCachedString(1276716871), StringResources.GetCachedString(1276712994), StringResources.GetCachedString(1276713128), StringResources.GetCachedString(1276704046),
                    StringResources.GetCachedString(1276716202), StringResources.GetCachedString(1276716187), StringResources.GetCachedString(1276716283), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276713889),
                    StringResources.GetCachedString(1276716243), StringResources.GetCachedString(1276716093), StringResources.GetCachedString(1276716139), StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276714427), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276714348), StringResources.GetCachedString(1276714316),
                    StringResources.GetCachedString(1276716098), StringResources.GetCachedString(1276696322), StringResources.GetCachedString(1276714494), StringResources.GetCachedString(1276714248), StringResources.GetCachedString(1276713653),
                    StringResources.GetCachedString(1276713628), StringResources.GetCachedString(1276713671), StringResources.GetCachedString(1276713518), StringResources.GetCachedString(1276713502), StringResources.GetCachedString(1276713537),
                    StringResources.GetCachedString(1276713867), StringResources.GetCachedString(1276713960), StringResources.GetCachedString(1276713760), StringResources.GetCachedString(1276716466), StringResources.GetCachedString(1276716746),
                    StringResources.GetCachedString(1276716524), StringResources.GetCachedString(1276716325), StringResources.GetCachedString(1276716302), StringResources.GetCachedString(1276716407), StringResources.GetCachedString(1276716375),
                    StringResources.GetCachedString(1276712965), StringResources.GetCachedString(1276715667), StringResources.GetCachedString(1276715717), StringResources.GetCachedString(1276715582), StringResources.GetCachedString(1276689559),
                    StringResources.GetCachedString(1276715637)})
                ' Four index definitions.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276715940), StringResources.GetCachedString(1276715913), StringResources.GetCachedString(1276716019), StringResources.GetCachedString(1276715814)})
            End With
            ' Added with 51 field keys and four index keys.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276715804)
                .Descricao = StringResources.GetCachedString(1276715897)
                ' Thirty-four fields with six index definitions.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276713250), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276713216),
                    StringResources.GetCachedString(1276715176), StringResources.GetCachedString(1276715146), StringResources.GetCachedString(1276713319), StringResources.GetCachedString(1276713295), StringResources.GetCachedString(1276688645),
                    StringResources.GetCachedString(1276692119), StringResources.GetCachedString(1276716706), StringResources.GetCachedString(1276716678), StringResources.GetCachedString(1276689694), StringResources.GetCachedString(1276715250),
                    StringResources.GetCachedString(1276715207), StringResources.GetCachedString(1276715231), StringResources.GetCachedString(1276716702), StringResources.GetCachedString(1276716746), StringResources.GetCachedString(1276696349),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276715067), StringResources.GetCachedString(1276715105), StringResources.GetCachedString(1276715081), StringResources.GetCachedString(1276715450),
                    StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276716595), StringResources.GetCachedString(1276715421), StringResources.GetCachedString(1276715459), StringResources.GetCachedString(1276715304),
                    StringResources.GetCachedString(1276715266), StringResources.GetCachedString(1276715380), StringResources.GetCachedString(1276718758), StringResources.GetCachedString(1276718743)})
                ' Six index keys, given as one array split over two lines.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276718788), StringResources.GetCachedString(1276718652), StringResources.GetCachedString(1276718717), StringResources.GetCachedString(1276718990), StringResources.GetCachedString(1276719056),
                    StringResources.GetCachedString(1276718870)})
            End With
            ' Many of these field keys, including the pair 1276715421 and 1276715459, also make up
            ' the nineteen-field table built last in the edition-3 block.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276718919)
                .Descricao = StringResources.GetCachedString(1276718242)
                ' The widest table in this file. A large share of its keys also appear in the wide
                ' table built near the end of this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276718271), StringResources.GetCachedString(1276718320), StringResources.GetCachedString(1276718089), StringResources.GetCachedString(1276718197), StringResources.GetCachedString(1276718467),
                    StringResources.GetCachedString(1276718574), StringResources.GetCachedString(1276718559), StringResources.GetCachedString(1276718352), StringResources.GetCachedString(1276718400), StringResources.GetCachedString(1276717730),
                    StringResources.GetCachedString(1276712512), StringResources.GetCachedString(1276717709), StringResources.GetCachedString(1276717766), StringResources.GetCachedString(1276717631), StringResources.GetCachedString(1276717681),
                    StringResources.GetCachedString(1276717647), StringResources.GetCachedString(1276717965), StringResources.GetCachedString(1276718076), StringResources.GetCachedString(1276717868), StringResources.GetCachedString(1276717851),
                    StringResources.GetCachedString(1276717918), StringResources.GetCachedString(1276717211), StringResources.GetCachedString(1276704046), StringResources.GetCachedString(1276717263), StringResources.GetCachedString(1276717105),
                    StringResources.GetCachedString(1276717170), StringResources.GetCachedString(1276717143), StringResources.GetCachedString(1276717494), StringResources.GetCachedString(1276714316), StringResources.GetCachedString(1276690425),
                    StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276717468), StringResources.GetCachedString(1276717556),
                    StringResources.GetCachedString(1276712896), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276717508), StringResources.GetCachedString(1276717346), StringResources.GetCachedString(1276717316),
                    StringResources.GetCachedString(1276717423), StringResources.GetCachedString(1276717399), StringResources.GetCachedString(1276720828), StringResources.GetCachedString(1276720879), StringResources.GetCachedString(1276720676),
                    StringResources.GetCachedString(1276720699), StringResources.GetCachedString(1276720654), StringResources.GetCachedString(1276720669), StringResources.GetCachedString(1276706484), StringResources.GetCachedString(1276714506),
                    StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276720754), StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276720728), StringResources.GetCachedString(1276721026),
                    StringResources.GetCachedString(1276721043), StringResources.GetCachedString(1276721143), StringResources.GetCachedString(1276720930), StringResources.GetCachedString(1276720953), StringResources.GetCachedString(1276720994),
                    StringResources.GetCachedString(1276720978), StringResources.GetCachedString(1276720262), StringResources.GetCachedString(1276720374), StringResources.GetCachedString(1276720345), StringResources.GetCachedString(1276720132),
                    StringResources.GetCachedString(1276720229), StringResources.GetCachedString(1276720222), StringResources.GetCachedString(1276720517), StringResources.GetCachedString(1276720621), StringResources.GetCachedString(1276720590),
                    StringResources.GetCachedString(1276720446), StringResources.GetCachedString(1276720415), StringResources.GetCachedString(1276720448), StringResources.GetCachedString(1276719791), StringResources.GetCachedString(1276712812),
                    StringResources.GetCachedString(1276719770), StringResources.GetCachedString(1276719864), StringResources.GetCachedString(1276719648), StringResources.GetCachedString(1276719630), StringResources.GetCachedString(1276714248),
                    StringResources.GetCachedString(1276713537), StringResources.GetCachedString(1276719723), StringResources.GetCachedString(1276713760), StringResources.GetCachedString(1276719707), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276720000), StringResources.GetCachedString(1276720022), StringResources.GetCachedString(1276708716), StringResources.GetCachedString(1276720116), StringResources.GetCachedString(1276719910),
                    StringResources.GetCachedString(1276719876), StringResources.GetCachedString(1276719983), StringResources.GetCachedString(1276719949), StringResources.GetCachedString(1276719284), StringResources.GetCachedString(1276719258),
                    StringResources.GetCachedString(1276719357), StringResources.GetCachedString(1276719139), StringResources.GetCachedString(1276719114), StringResources.GetCachedString(1276719208), StringResources.GetCachedString(1276719187),
                    StringResources.GetCachedString(1276719537), StringResources.GetCachedString(1276719512), StringResources.GetCachedString(1276719614), StringResources.GetCachedString(1276719393), StringResources.GetCachedString(1276719367),
                    StringResources.GetCachedString(1276719470), StringResources.GetCachedString(1276719436), StringResources.GetCachedString(1276722871), StringResources.GetCachedString(1276722843), StringResources.GetCachedString(1276722880),
                    StringResources.GetCachedString(1276722724), StringResources.GetCachedString(1276722701), StringResources.GetCachedString(1276722801), StringResources.GetCachedString(1276711973), StringResources.GetCachedString(1276722782),
                    StringResources.GetCachedString(1276713867), StringResources.GetCachedString(1276713960), StringResources.GetCachedString(1276713889), StringResources.GetCachedString(1276716810), StringResources.GetCachedString(1276723099),
                    StringResources.GetCachedString(1276723166), StringResources.GetCachedString(1276716746), StringResources.GetCachedString(1276722961), StringResources.GetCachedString(1276723057), StringResources.GetCachedString(1276723035),
                    StringResources.GetCachedString(1276722319), StringResources.GetCachedString(1276722383), StringResources.GetCachedString(1276722231), StringResources.GetCachedString(1276722197), StringResources.GetCachedString(1276722301),
                    StringResources.GetCachedString(1276722598), StringResources.GetCachedString(1276722573), StringResources.GetCachedString(1276722639), StringResources.GetCachedString(1276722492), StringResources.GetCachedString(1276722500),
                    StringResources.GetCachedString(1276721802), StringResources.GetCachedString(1276721869), StringResources.GetCachedString(1276721689), StringResources.GetCachedString(1276722088), StringResources.GetCachedString(1276722070),
                    StringResources.GetCachedString(1276722118), StringResources.GetCachedString(1276722138), StringResources.GetCachedString(1276721970), StringResources.GetCachedString(1276721926), StringResources.GetCachedString(1276721947),
                    StringResources.GetCachedString(1276722045), StringResources.GetCachedString(1276721319), StringResources.GetCachedString(1276721285), StringResources.GetCachedString(1276721387), StringResources.GetCachedString(1276721368),
                    StringResources.GetCachedString(1276721152), StringResources.GetCachedString(1276721271), StringResources.GetCachedString(1276721575), StringResources.GetCachedString(1276721554), StringResources.GetCachedString(1276721663),
                    StringResources.GetCachedString(1276721456), StringResources.GetCachedString(1276721508), StringResources.GetCachedString(1276721487), StringResources.GetCachedString(1276724882), StringResources.GetCachedString(1276724783),
                    StringResources.GetCachedString(1276724763), StringResources.GetCachedString(1276724807), StringResources.GetCachedString(1276725165), StringResources.GetCachedString(1276725147), StringResources.GetCachedString(1276725210),
                    StringResources.GetCachedString(1276724993), StringResources.GetCachedString(1276725092), StringResources.GetCachedString(1276725086), StringResources.GetCachedString(1276724352), StringResources.GetCachedString(1276724474),
                    StringResources.GetCachedString(1276724271), StringResources.GetCachedString(1276724255), StringResources.GetCachedString(1276724308), StringResources.GetCachedString(1276724633), StringResources.GetCachedString(1276724702),
                    StringResources.GetCachedString(1276716973), StringResources.GetCachedString(1276724581), StringResources.GetCachedString(1276724572), StringResources.GetCachedString(1276723867), StringResources.GetCachedString(1276723927),
                    StringResources.GetCachedString(1276723719), StringResources.GetCachedString(1276723835), StringResources.GetCachedString(1276724143), StringResources.GetCachedString(1276724195), StringResources.GetCachedString(1276724183),
                    StringResources.GetCachedString(1276723979), StringResources.GetCachedString(1276724095), StringResources.GetCachedString(1276723379), StringResources.GetCachedString(1276723431), StringResources.GetCachedString(1276723419),
                    StringResources.GetCachedString(1276723213), StringResources.GetCachedString(1276723271), StringResources.GetCachedString(1276723641), StringResources.GetCachedString(1276723699), StringResources.GetCachedString(1276723495),
                    StringResources.GetCachedString(1276723570), StringResources.GetCachedString(1276723543), StringResources.GetCachedString(1276726966), StringResources.GetCachedString(1276726929), StringResources.GetCachedString(1276727025),
                    StringResources.GetCachedString(1276726826), StringResources.GetCachedString(1276726882), StringResources.GetCachedString(1276726868), StringResources.GetCachedString(1276727182), StringResources.GetCachedString(1276727248),
                    StringResources.GetCachedString(1276727064), StringResources.GetCachedString(1276726438), StringResources.GetCachedString(1276726506), StringResources.GetCachedString(1276726316), StringResources.GetCachedString(1276726388),
                    StringResources.GetCachedString(1276726704), StringResources.GetCachedString(1276726783), StringResources.GetCachedString(1276726572), StringResources.GetCachedString(1276726552), StringResources.GetCachedString(1276726593),
                    StringResources.GetCachedString(1276725945), StringResources.GetCachedString(1276725990), StringResources.GetCachedString(1276725982), StringResources.GetCachedString(1276725767), StringResources.GetCachedString(1276725887),
                    StringResources.GetCachedString(1276726150), StringResources.GetCachedString(1276726230), StringResources.GetCachedString(1276726046), StringResources.GetCachedString(1276726097), StringResources.GetCachedString(1276725394),
                    StringResources.GetCachedString(1276725440), StringResources.GetCachedString(1276689559), StringResources.GetCachedString(1276725289), StringResources.GetCachedString(1276725270)})
                ' Five index definitions for this table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276725322), StringResources.GetCachedString(1276725688), StringResources.GetCachedString(1276725738), StringResources.GetCachedString(1276725723), StringResources.GetCachedString(1276725508)})
            End With
            ' The table just added has the longest single CamposPorArray call in the file. The
            ' next entry in listaTabelas is the table whose numbered fields come from a loop.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276725622)
                .Descricao = StringResources.GetCachedString(1276725591)
                ' The table starts with two fixed fields. The numbered fields are appended after
                ' them by the loop below, not passed through CamposPorArray.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276702797)})
                ' Runs 24 times, for indices 13 through 36 inclusive, and adds three fields per
                ' pass. That is 72 numbered fields plus the two fixed ones, 74 in all. The order
                ' is index 13's three fields, then index 14's, and so on. Each name and
                ' description ends with the decimal digits of i, for example the three keys
                ' followed by 13 on the first pass. The view built later from a union uses its own
                ' 13 to 36 loop. Changing one range does not change the other.
                For i As Integer = 13 To 36
                    ' Declared with type 8 and size 0. The two fields after it use type 7 and size
                    ' 0.
                    .Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276728960) & i, CType(8, TiposDadosDB), 0, StringResources.GetCachedString(1276728978) & i))
                    ' Second field of each pass, with type 7 and size 0. On the first pass, i =
                    ' 13, its name is the text behind 1276729062 followed by 13, and its
                    ' description is the text behind 1276729073 followed by 13.
                    .Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276729062) & i, CType(7, TiposDadosDB), 0, StringResources.GetCachedString(1276729073) & i))
                    ' Third and last field of each pass, also type 7 and size 0. The final pass, i
                    ' = 36, adds this field last, so the field built from key 1276729033 with
                    ' suffix 36 ends the table's field list.
                    .Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276729033) & i, CType(7, TiposDadosDB), 0, StringResources.GetCachedString(1276728865) & i))
                Next
                ' One index definition. None of the numbered fields has its own index here.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276728893)})
            End With
            ' Added only after all 24 passes of the loop have run, so the entry appended here
            ' already holds every numbered field.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276728949)
                .Descricao = StringResources.GetCachedString(1276728921)
                ' Ninety-two fields with four index definitions. Most keys are shared with other
                ' tables in this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276729234), StringResources.GetCachedString(1276689366), StringResources.GetCachedString(1276717170), StringResources.GetCachedString(1276729283), StringResources.GetCachedString(1276717556),
                    StringResources.GetCachedString(1276712896), StringResources.GetCachedString(1276729139), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276689694),
                    StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276729186), StringResources.GetCachedString(1276692442), StringResources.GetCachedString(1276729178), StringResources.GetCachedString(1276692119),
                    StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276728504), StringResources.GetCachedString(1276714427), StringResources.GetCachedString(1276692352), StringResources.GetCachedString(1276692541),
                    StringResources.GetCachedString(1276692092), StringResources.GetCachedString(1276713537), StringResources.GetCachedString(1276728547), StringResources.GetCachedString(1276728513), StringResources.GetCachedString(1276728363),
                    StringResources.GetCachedString(1276728340), StringResources.GetCachedString(1276696349), StringResources.GetCachedString(1276716702), StringResources.GetCachedString(1276716746), StringResources.GetCachedString(1276716678),
                    StringResources.GetCachedString(1276728390), StringResources.GetCachedString(1276690995), StringResources.GetCachedString(1276691041), StringResources.GetCachedString(1276728765), StringResources.GetCachedString(1276728812),
                    StringResources.GetCachedString(1276728790), StringResources.GetCachedString(1276722961), StringResources.GetCachedString(1276728577), StringResources.GetCachedString(1276723057), StringResources.GetCachedString(1276728685),
                    StringResources.GetCachedString(1276727971), StringResources.GetCachedString(1276719770), StringResources.GetCachedString(1276727945), StringResources.GetCachedString(1276728049), StringResources.GetCachedString(1276728027),
                    StringResources.GetCachedString(1276727819), StringResources.GetCachedString(1276692497), StringResources.GetCachedString(1276712184), StringResources.GetCachedString(1276727923), StringResources.GetCachedString(1276714248),
                    StringResources.GetCachedString(1276719723), StringResources.GetCachedString(1276713760), StringResources.GetCachedString(1276690573), StringResources.GetCachedString(1276688988), StringResources.GetCachedString(1276710953),
                    StringResources.GetCachedString(1276710920), StringResources.GetCachedString(1276692546), StringResources.GetCachedString(1276723699), StringResources.GetCachedString(1276723641), StringResources.GetCachedString(1276723495),
                    StringResources.GetCachedString(1276690625), StringResources.GetCachedString(1276690469), StringResources.GetCachedString(1276690440), StringResources.GetCachedString(1276694742), StringResources.GetCachedString(1276690541),
                    StringResources.GetCachedString(1276690527), StringResources.GetCachedString(1276727182), StringResources.GetCachedString(1276727248), StringResources.GetCachedString(1276727064), StringResources.GetCachedString(1276726438),
                    StringResources.GetCachedString(1276726506), StringResources.GetCachedString(1276726316), StringResources.GetCachedString(1276721319), StringResources.GetCachedString(1276724763), StringResources.GetCachedString(1276721285),
                    StringResources.GetCachedString(1276724783), StringResources.GetCachedString(1276727896), StringResources.GetCachedString(1276728198), StringResources.GetCachedString(1276728310), StringResources.GetCachedString(1276711323),
                    StringResources.GetCachedString(1276694235), StringResources.GetCachedString(1276694071), StringResources.GetCachedString(1276694122), StringResources.GetCachedString(1276694093), StringResources.GetCachedString(1276722231),
                    StringResources.GetCachedString(1276722197), StringResources.GetCachedString(1276694941), StringResources.GetCachedString(1276728068), StringResources.GetCachedString(1276728175), StringResources.GetCachedString(1276728148),
                    StringResources.GetCachedString(1276727430), StringResources.GetCachedString(1276727547)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276727519), StringResources.GetCachedString(1276727315), StringResources.GetCachedString(1276727375), StringResources.GetCachedString(1276727737)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276727786)
                .Descricao = StringResources.GetCachedString(1276727800)
                ' Fifteen fields. The last two keys also appear in the widest table above.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276727585), StringResources.GetCachedString(1276727611), StringResources.GetCachedString(1276714316),
                    StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276727650), StringResources.GetCachedString(1276727623), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276714348),
                    StringResources.GetCachedString(1276731063), StringResources.GetCachedString(1276686540), StringResources.GetCachedString(1276731119), StringResources.GetCachedString(1276717709), StringResources.GetCachedString(1276717766)})
                ' One index key for fifteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276731094)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276730933)
                .Descricao = StringResources.GetCachedString(1276730896)
                ' Six fields. The second key is reused by an edition-3 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276730960), StringResources.GetCachedString(1276731318), StringResources.GetCachedString(1276716678), StringResources.GetCachedString(1276704586), StringResources.GetCachedString(1276728504),
                    StringResources.GetCachedString(1276689694)})
                ' One index key. The second field key, 1276731318, also opens two edition-3
                ' tables.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276731274)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276731380)
                .Descricao = StringResources.GetCachedString(1276731348)
                ' Seven fields with six index definitions. The third, fourth, sixth and seventh
                ' keys also appear in an edition-3 table of the same shape.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276731159), StringResources.GetCachedString(1276731253), StringResources.GetCachedString(1276730530), StringResources.GetCachedString(1276730506), StringResources.GetCachedString(1276730611),
                    StringResources.GetCachedString(1276730582), StringResources.GetCachedString(1276730420)})
                ' The edition-3 table with the same seven-field shape has five index keys, and
                ' none of them repeats any of these six.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276730469), StringResources.GetCachedString(1276730799), StringResources.GetCachedString(1276730856), StringResources.GetCachedString(1276730840), StringResources.GetCachedString(1276730643),
                    StringResources.GetCachedString(1276730736)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276730715)
                .Descricao = StringResources.GetCachedString(1276656116)
                ' Same leading three keys as the other tables that open with this run.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276690118), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276730020), StringResources.GetCachedString(1276729992),
                    StringResources.GetCachedString(1276730056), StringResources.GetCachedString(1276729895), StringResources.GetCachedString(1276729961), StringResources.GetCachedString(1276730296), StringResources.GetCachedString(1276730271),
                    StringResources.GetCachedString(1276730173), StringResources.GetCachedString(1276730220), StringResources.GetCachedString(1276726966), StringResources.GetCachedString(1276729505), StringResources.GetCachedString(1276729495)})
                ' One index key for fifteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276729554)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276729388)
                .Descricao = StringResources.GetCachedString(1276729345)
                ' Seven fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276729466), StringResources.GetCachedString(1276729434), StringResources.GetCachedString(1276729736), StringResources.GetCachedString(1276729840),
                    StringResources.GetCachedString(1276729796), StringResources.GetCachedString(1276696477)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276729815)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276729601)
                .Descricao = StringResources.GetCachedString(1276729624)
                ' Three fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276729685), StringResources.GetCachedString(1276733067), StringResources.GetCachedString(1276733182)})
                ' One index key for the three fields above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276732974)})
            End With
            listaTabelas.Add(Tabela)

            ' The views in this run sit between tables in the code, but their position affects
            ' only the order of listaViews.
            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276732955)
            ' This view and the next share a description key. Only the name and SQL keys differ.
            tmpView.Descricao = StringResources.GetCachedString(1276733041)
            ' The statement is read whole from one key, with no edition number or CDataDB text
            ' mixed in. It is therefore identical for every edition that reaches this block.
            tmpView.Sql = StringResources.GetCachedString(1276733349)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276732457)
            ' Same description key as the previous view.
            tmpView.Descricao = StringResources.GetCachedString(1276733041)
            ' Single-key SQL, read the same way as the previous view's statement.
            tmpView.Sql = StringResources.GetCachedString(1276732443)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276732150)
            tmpView.Descricao = StringResources.GetCachedString(1276732109)
            ' Single-key SQL with nothing inserted.
            tmpView.Sql = StringResources.GetCachedString(1276731920)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276731662)
            tmpView.Descricao = StringResources.GetCachedString(1276731744)
            tmpView.Sql = StringResources.GetCachedString(1276731721)
            listaViews.Add(tmpView)

            ' This view is filled inside a With block because a local string is built up before
            ' .Sql is set.
            tmpView = New NORRARA.Dados.ITabelas.InfoView
            With tmpView
                .Nome = StringResources.GetCachedString(1276735102)
                ' The SQL is assembled below from 24 repeated pieces rather than read whole from
                ' one key.
                .Descricao = StringResources.GetCachedString(1276735398)
                ' Starts empty so the first piece gets no separator.
                Dim sqlUnion As String = String.Empty
                ' Uses the same 13 to 36 range as the loop that adds the numbered fields, giving
                ' 24 pieces. The two ranges are written separately, and nothing ties one to the
                ' other.
                For j As Integer = 13 To 36
                    ' Each piece contains the digits of j, so after the first pass the length is
                    ' never zero again, and every later piece is preceded by the separator. 24
                    ' pieces therefore get 23 separators. Within a piece, j is inserted six times,
                    ' and CDataDB of a null String once.
                    sqlUnion &= If(sqlUnion.Length = 0, String.Empty, StringResources.GetCachedString(1276644857)) & StringResources.GetCachedString(1276735466) & j & StringResources.GetCachedString(1276735447) & j & StringResources.GetCachedString(1276735240) & j & StringResources.GetCachedString(1276735261) & j & StringResources.GetCachedString(1276735311) & MyBase.CDataDB(CStr(Nothing)) & StringResources.GetCachedString(1276735327) & j & StringResources.GetCachedString(1276734597) & j & StringResources.GetCachedString(1276681075)
                Next
                ' The union text is wrapped by an opening and a closing piece. The loop alone does
                ' not produce a complete statement.
                .Sql = StringResources.GetCachedString(1276734617) & sqlUnion & StringResources.GetCachedString(1276734498)
            End With
            ' By this point .Sql holds the opening piece, the 24 union pieces and the closing
            ' piece. Only then is the view added.
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276734910)
            tmpView.Descricao = StringResources.GetCachedString(1276734879)
            ' Single-key SQL. Nothing computed in this class is mixed into it.
            tmpView.Sql = StringResources.GetCachedString(1276734925)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276734063)
            tmpView.Descricao = StringResources.GetCachedString(1276734047)
            tmpView.Sql = StringResources.GetCachedString(1276734362)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276733840)
            tmpView.Descricao = StringResources.GetCachedString(1276733890)
            tmpView.Sql = StringResources.GetCachedString(1276733752)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276736644)
            tmpView.Descricao = StringResources.GetCachedString(1276736749)
            tmpView.Sql = StringResources.GetCachedString(1276736728)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276736094)
            tmpView.Descricao = StringResources.GetCachedString(1276736384)
            tmpView.Sql = StringResources.GetCachedString(1276736497)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276735917)
            tmpView.Descricao = StringResources.GetCachedString(1276735884)
            ' The integer 1 is concatenated seven times as the text "1". CDataDB of a null String
            ' is inserted twice, once near the start and once near the end. Each of these
            ' insertions is separate, so a change to the number has to be made in all seven
            ' places.
            tmpView.Sql = StringResources.GetCachedString(1276735994) & MyBase.CDataDB(CStr(Nothing)) & StringResources.GetCachedString(1276735829) & 1 & StringResources.GetCachedString(1276739180) & 1 & StringResources.GetCachedString(1276739344) & 1 & StringResources.GetCachedString(1276738613) & 1 & StringResources.GetCachedString(1276739022) & 1 & StringResources.GetCachedString(1276738248) & 1 & StringResources.GetCachedString(1276738554) & 1 & StringResources.GetCachedString(1276737694) & MyBase.CDataDB(CStr(Nothing)) & StringResources.GetCachedString(1276737599)
            ' After this Add the block has put twelve views into listaViews.
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276737858)
            tmpView.Descricao = StringResources.GetCachedString(1276741291)
            ' Same shape as the first view of this block, with 14 in place of 2 in all seven
            ' places. The piece before CDataDB is the same key as in that view.
            tmpView.Sql = StringResources.GetCachedString(1276741347) & 14 & StringResources.GetCachedString(1276741236) & 14 & StringResources.GetCachedString(1276741576) & 14 & StringResources.GetCachedString(1276740778) & 14 & StringResources.GetCachedString(1276740857) & 14 & StringResources.GetCachedString(1276741043) & 14 & StringResources.GetCachedString(1276741071) & 14 & StringResources.GetCachedString(1276709333) & MyBase.CDataDB(CStr(Nothing)) & StringResources.GetCachedString(1276740929)
            ' Added right after the view built with 1. Like that view, its CDataDB text is taken
            ' once, while the constructor runs, and kept inside the SQL string.
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276740191)
            ' Shares its description key with the previous view.
            tmpView.Descricao = StringResources.GetCachedString(1276741291)
            ' This view shares its description key with the one before it, but its SQL is a single
            ' key with nothing inserted.
            tmpView.Sql = StringResources.GetCachedString(1276740480)
            listaViews.Add(tmpView)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276739584)
                .Descricao = StringResources.GetCachedString(1276652046)
                ' Fourteen fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276739600), StringResources.GetCachedString(1276739697), StringResources.GetCachedString(1276739675), StringResources.GetCachedString(1276705060), StringResources.GetCachedString(1276740031),
                    StringResources.GetCachedString(1276740071), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276740089),
                    StringResources.GetCachedString(1276740050), StringResources.GetCachedString(1276704087), StringResources.GetCachedString(1276739874), StringResources.GetCachedString(1276705919)})
                ' One index key for the fourteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276739847)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276739940)
                .Descricao = StringResources.GetCachedString(1276739966)
                ' Three fields. 1276739600 also opens the fourteen-field table just before, where
                ' 1276705060 is the fourth key.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276739600), StringResources.GetCachedString(1276743331), StringResources.GetCachedString(1276705060)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276743349)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                ' The name and the description use the same key.
                .Nome = StringResources.GetCachedString(1276676040)
                .Descricao = StringResources.GetCachedString(1276676040)
                ' Nine fields. The sixth and seventh keys, 1276743362 and 1276743390, appear as
                ' the same adjacent pair in an edition-3 table and in the first edition-5 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276743402), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703381),
                    StringResources.GetCachedString(1276743362), StringResources.GetCachedString(1276743390), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276703847)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276743226)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276743194)
                .Descricao = StringResources.GetCachedString(1276675649)
                ' The common three-key layout again. This is the fourth table in this block with
                ' exactly these field keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276743279)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276743249)
                .Descricao = StringResources.GetCachedString(1276743600)
                ' A very wide table. It shares long runs of keys with the widest table above, but
                ' not in the same order.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276743583), StringResources.GetCachedString(1276726826), StringResources.GetCachedString(1276743677), StringResources.GetCachedString(1276718352), StringResources.GetCachedString(1276743461),
                    StringResources.GetCachedString(1276743440), StringResources.GetCachedString(1276743499), StringResources.GetCachedString(1276711973), StringResources.GetCachedString(1276717170), StringResources.GetCachedString(1276742788),
                    StringResources.GetCachedString(1276717494), StringResources.GetCachedString(1276714316), StringResources.GetCachedString(1276690425), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276702797),
                    StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276742887), StringResources.GetCachedString(1276717556), StringResources.GetCachedString(1276712896), StringResources.GetCachedString(1276704607),
                    StringResources.GetCachedString(1276717508), StringResources.GetCachedString(1276742862), StringResources.GetCachedString(1276720676), StringResources.GetCachedString(1276720699), StringResources.GetCachedString(1276720654),
                    StringResources.GetCachedString(1276720669), StringResources.GetCachedString(1276706484), StringResources.GetCachedString(1276714506), StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276720754),
                    StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276720728), StringResources.GetCachedString(1276721026), StringResources.GetCachedString(1276721043), StringResources.GetCachedString(1276721143),
                    StringResources.GetCachedString(1276720930), StringResources.GetCachedString(1276720953), StringResources.GetCachedString(1276720994), StringResources.GetCachedString(1276720978), StringResources.GetCachedString(1276720262),
                    StringResources.GetCachedString(1276720374), StringResources.GetCachedString(1276720345), StringResources.GetCachedString(1276720229), StringResources.GetCachedString(1276720222), StringResources.GetCachedString(1276720517),
                    StringResources.GetCachedString(1276720621), StringResources.GetCachedString(1276720590), StringResources.GetCachedString(1276720446), StringResources.GetCachedString(1276720415), StringResources.GetCachedString(1276720448),
                    StringResources.GetCachedString(1276719791), StringResources.GetCachedString(1276742697), StringResources.GetCachedString(1276742665), StringResources.GetCachedString(1276742767), StringResources.GetCachedString(1276742743),
                    StringResources.GetCachedString(1276743101), StringResources.GetCachedString(1276743137), StringResources.GetCachedString(1276719723), StringResources.GetCachedString(1276743105), StringResources.GetCachedString(1276719707),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276742955), StringResources.GetCachedString(1276742974), StringResources.GetCachedString(1276719876), StringResources.GetCachedString(1276742940),
                    StringResources.GetCachedString(1276719949), StringResources.GetCachedString(1276742978), StringResources.GetCachedString(1276719258), StringResources.GetCachedString(1276742304), StringResources.GetCachedString(1276719139),
                    StringResources.GetCachedString(1276742278), StringResources.GetCachedString(1276719208), StringResources.GetCachedString(1276742372), StringResources.GetCachedString(1276719537), StringResources.GetCachedString(1276742346),
                    StringResources.GetCachedString(1276719614), StringResources.GetCachedString(1276742184), StringResources.GetCachedString(1276719367), StringResources.GetCachedString(1276742158), StringResources.GetCachedString(1276719436),
                    StringResources.GetCachedString(1276742252), StringResources.GetCachedString(1276722843), StringResources.GetCachedString(1276742224), StringResources.GetCachedString(1276722724), StringResources.GetCachedString(1276742580),
                    StringResources.GetCachedString(1276722801), StringResources.GetCachedString(1276705795), StringResources.GetCachedString(1276702839), StringResources.GetCachedString(1276716810), StringResources.GetCachedString(1276723166),
                    StringResources.GetCachedString(1276742552), StringResources.GetCachedString(1276742593), StringResources.GetCachedString(1276742437), StringResources.GetCachedString(1276742418), StringResources.GetCachedString(1276742518),
                    StringResources.GetCachedString(1276742495), StringResources.GetCachedString(1276741763), StringResources.GetCachedString(1276741864), StringResources.GetCachedString(1276741836), StringResources.GetCachedString(1276741685),
                    StringResources.GetCachedString(1276741657), StringResources.GetCachedString(1276741702), StringResources.GetCachedString(1276742058), StringResources.GetCachedString(1276742035), StringResources.GetCachedString(1276742135),
                    StringResources.GetCachedString(1276742108), StringResources.GetCachedString(1276741888), StringResources.GetCachedString(1276741993), StringResources.GetCachedString(1276741965), StringResources.GetCachedString(1276745402),
                    StringResources.GetCachedString(1276745374), StringResources.GetCachedString(1276745415), StringResources.GetCachedString(1276745259), StringResources.GetCachedString(1276745232), StringResources.GetCachedString(1276745332),
                    StringResources.GetCachedString(1276745309), StringResources.GetCachedString(1276745601), StringResources.GetCachedString(1276745710), StringResources.GetCachedString(1276745682), StringResources.GetCachedString(1276745531),
                    StringResources.GetCachedString(1276745503), StringResources.GetCachedString(1276745540), StringResources.GetCachedString(1276744872), StringResources.GetCachedString(1276744849), StringResources.GetCachedString(1276744949),
                    StringResources.GetCachedString(1276744738), StringResources.GetCachedString(1276744710), StringResources.GetCachedString(1276744815), StringResources.GetCachedString(1276744787), StringResources.GetCachedString(1276745144),
                    StringResources.GetCachedString(1276745116), StringResources.GetCachedString(1276745157), StringResources.GetCachedString(1276745001), StringResources.GetCachedString(1276744982), StringResources.GetCachedString(1276745082),
                    StringResources.GetCachedString(1276744355), StringResources.GetCachedString(1276744327), StringResources.GetCachedString(1276744428), StringResources.GetCachedString(1276744400), StringResources.GetCachedString(1276722319),
                    StringResources.GetCachedString(1276744251), StringResources.GetCachedString(1276744296), StringResources.GetCachedString(1276744275), StringResources.GetCachedString(1276744603), StringResources.GetCachedString(1276744665),
                    StringResources.GetCachedString(1276719630), StringResources.GetCachedString(1276744544), StringResources.GetCachedString(1276689559), StringResources.GetCachedString(1276744535)})
                ' Three index definitions.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276743812), StringResources.GetCachedString(1276743933), StringResources.GetCachedString(1276743717)})
            End With
            ' The very wide table is now in the list. The next table returns to a short
            ' seven-field layout.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276743697)
                .Descricao = StringResources.GetCachedString(1276743745)
                ' Seven fields. The same first and second keys also open a table two blocks later.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276744071), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276695700), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996),
                    StringResources.GetCachedString(1276744160), StringResources.GetCachedString(1276744140)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276743995)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276747440)
                .Descricao = StringResources.GetCachedString(1276747416)
                ' This table and the next share a description key. Both also end with the same
                ' field key.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276729283), StringResources.GetCachedString(1276717556), StringResources.GetCachedString(1276712896), StringResources.GetCachedString(1276747487), StringResources.GetCachedString(1276717170),
                    StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276689694), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276747278),
                    StringResources.GetCachedString(1276692442), StringResources.GetCachedString(1276729178), StringResources.GetCachedString(1276692119), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276728504),
                    StringResources.GetCachedString(1276714427), StringResources.GetCachedString(1276692352), StringResources.GetCachedString(1276692541), StringResources.GetCachedString(1276704607), StringResources.GetCachedString(1276692092),
                    StringResources.GetCachedString(1276743137), StringResources.GetCachedString(1276728547), StringResources.GetCachedString(1276747334), StringResources.GetCachedString(1276747687), StringResources.GetCachedString(1276728340),
                    StringResources.GetCachedString(1276716702), StringResources.GetCachedString(1276747648), StringResources.GetCachedString(1276747672), StringResources.GetCachedString(1276728049), StringResources.GetCachedString(1276747717),
                    StringResources.GetCachedString(1276747565), StringResources.GetCachedString(1276747548), StringResources.GetCachedString(1276747590), StringResources.GetCachedString(1276746918), StringResources.GetCachedString(1276746898),
                    StringResources.GetCachedString(1276746996), StringResources.GetCachedString(1276746794), StringResources.GetCachedString(1276742665), StringResources.GetCachedString(1276746768), StringResources.GetCachedString(1276746816),
                    StringResources.GetCachedString(1276747176), StringResources.GetCachedString(1276747166), StringResources.GetCachedString(1276747204), StringResources.GetCachedString(1276692546), StringResources.GetCachedString(1276747063)})
                ' Two index keys for the 45 fields listed above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276747108), StringResources.GetCachedString(1276746403)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276746470)
                ' Same description key as the previous table.
                .Descricao = StringResources.GetCachedString(1276747416)
                ' Eight fields. The first key, 1276746443, also opens the hidden edition-3 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276746443), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276746456), StringResources.GetCachedString(1276746240),
                    StringResources.GetCachedString(1276746345), StringResources.GetCachedString(1276746327), StringResources.GetCachedString(1276747063)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276746643)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276746538)
                .Descricao = StringResources.GetCachedString(1276746518)
                ' Same first two keys as the table three blocks earlier, with a different tail.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276744071), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276746578),
                    StringResources.GetCachedString(1276695700), StringResources.GetCachedString(1276745912)})
                ' One index key for seven fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276745953)})
            End With
            ' The last table of the edition-2 block; only views follow it.
            listaTabelas.Add(Tabela)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276745744)
            tmpView.Descricao = StringResources.GetCachedString(1276745841)
            ' Single-key SQL.
            tmpView.Sql = StringResources.GetCachedString(1276746145)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276749432)
            tmpView.Descricao = StringResources.GetCachedString(1276749396)
            ' Single-key SQL.
            tmpView.Sql = StringResources.GetCachedString(1276749749)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276748954)
            tmpView.Descricao = StringResources.GetCachedString(1276749042)
            tmpView.Sql = StringResources.GetCachedString(1276748843)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276749166)
            tmpView.Descricao = StringResources.GetCachedString(1276659914)
            ' The SQL comes from ConsultasSQLLicenca without detail pieces. That builder checks
            ' the edition itself, so this view's SQL differs between edition 2 and edition 3 or
            ' higher.
            tmpView.Sql = ConsultasSQLLicenca(False)
            ' The SQL is computed once, here, from the edition stored by the constructor. Nothing
            ' in this class rebuilds it afterwards.
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276749123)
            tmpView.Descricao = StringResources.GetCachedString(1276749145)
            ' Same builder with details on. This view differs from the previous one only where
            ' incluiDetalhes adds pieces.
            tmpView.Sql = ConsultasSQLLicenca(True)
            ' For edition 2 exactly, this is the last entry added to listaViews, because the three
            ' builders that run after this one add nothing for that edition.
            listaViews.Add(tmpView)
        End If
    End Sub

    ''' <summary>
    ''' Adds tables and views for edition 3 and above. The test is greater-or-equal, so editions 4,
    ''' 5 and 6 get these as well. Editions 2 and below skip this block entirely.
    ''' </summary>
    Private Sub IncluiTabelasNivel3()
        ' Editions 3 to 6 and any larger value pass. When the test passes, this block appends 25
        ' tables and 3 views after everything the edition-2 block added.
        If GetEdition() >= CType(3, EdicoesQuadatro) Then
            ' Reused in the same way as in the edition-2 block. Each table after the first gets a
            ' fresh instance before it is filled.
            Dim Tabela As New NORRARA.Dados.ITabelas.InfoTabela
            ' Declared without an instance. All three views in this block assign New before any
            ' property is set.
            Dim tmpView As NORRARA.Dados.ITabelas.InfoView

            With Tabela
                .Nome = StringResources.GetCachedString(1276748426)
                .Descricao = StringResources.GetCachedString(1276748436)
                ' The second key also appears in several edition-2 and base tables.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276748524), StringResources.GetCachedString(1276688898), StringResources.GetCachedString(1276748490), StringResources.GetCachedString(1276748325), StringResources.GetCachedString(1276690093)})
                ' One index key for the five fields. The first field key, 1276748524, also opens
                ' two edition-6 tables.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276748316)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276673707)
                .Descricao = StringResources.GetCachedString(1276748415)
                ' Six fields. The first key, 1276731318, is the second field of a six-field
                ' edition-2 table, and it also opens the table after this one.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276731318), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276748707), StringResources.GetCachedString(1276748677), StringResources.GetCachedString(1276748783),
                    StringResources.GetCachedString(1276748749)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276748550)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276748641)
                .Descricao = StringResources.GetCachedString(1276748666)
                ' Four fields. The first key is shared with the table above it and with an
                ' edition-2 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276731318), StringResources.GetCachedString(1276747946), StringResources.GetCachedString(1276747961), StringResources.GetCachedString(1276747929)})
                ' One index key for four fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276747983)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276747833)
                .Descricao = StringResources.GetCachedString(1276747791)
                ' Six fields, opening with 1276704028 and closing with 1276689559, the same first
                ' and last keys as the first edition-5 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276747881), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276747848), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276689559)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276748167)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276748266)
                .Descricao = StringResources.GetCachedString(1276748283)
                ' Four fields ending with the key used in nearly every table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276748236), StringResources.GetCachedString(1276748074), StringResources.GetCachedString(1276748032), StringResources.GetCachedString(1276690093)})
                ' One index key for four fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276748140)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276748115)
                .Descricao = StringResources.GetCachedString(1276751534)
                ' The same five leading keys also open a table in the edition-5 block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119),
                    StringResources.GetCachedString(1276751584)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276751560)})
            End With
            listaTabelas.Add(Tabela)

            ' The first of two views placed between this block's tables. They go to listaViews, so
            ' the order of tables is unaffected.
            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276751420)
            tmpView.Descricao = StringResources.GetCachedString(1276751474)
            ' A single-key SQL view, added between two runs of tables.
            tmpView.Sql = StringResources.GetCachedString(1276751797)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276751305)
            tmpView.Descricao = StringResources.GetCachedString(1276751162)
            ' Single-key SQL, identical for every edition that reaches this block.
            tmpView.Sql = StringResources.GetCachedString(1276751218)
            listaViews.Add(tmpView)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276750780)
                .Descricao = StringResources.GetCachedString(1276750737)
                ' Five fields, none of them the common opening keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276750794), StringResources.GetCachedString(1276750636), StringResources.GetCachedString(1276750623), StringResources.GetCachedString(1276750665), StringResources.GetCachedString(1276750004)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276750061)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276749872)
                .Descricao = StringResources.GetCachedString(1276675056)
                ' Six fields. The first two keys are the pair that opens several other tables.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276688898), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276695700), StringResources.GetCachedString(1276749829),
                    StringResources.GetCachedString(1276749924)})
                ' One index key for six fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276749950)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276750240)
                .Descricao = StringResources.GetCachedString(1276666484)
                ' Twenty fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276705795), StringResources.GetCachedString(1276687291),
                    StringResources.GetCachedString(1276714392), StringResources.GetCachedString(1276743362), StringResources.GetCachedString(1276743390), StringResources.GetCachedString(1276750262), StringResources.GetCachedString(1276750226),
                    StringResources.GetCachedString(1276750318), StringResources.GetCachedString(1276750287), StringResources.GetCachedString(1276750126), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276750099),
                    StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276750185), StringResources.GetCachedString(1276750171), StringResources.GetCachedString(1276753540), StringResources.GetCachedString(1276753650)})
                ' One index key. In this twenty-field list, 1276743362 and 1276743390 sit seventh
                ' and eighth, the same adjacent pair found in a nine-field edition-2 table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276753627)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276753414)
                .Descricao = StringResources.GetCachedString(1276753520)
                ' Twelve fields. The fifth key also ends a table in the edition-5 block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704607), StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276753803),
                    StringResources.GetCachedString(1276753901), StringResources.GetCachedString(1276753873), StringResources.GetCachedString(1276753721), StringResources.GetCachedString(1276753693), StringResources.GetCachedString(1276753786),
                    StringResources.GetCachedString(1276753740), StringResources.GetCachedString(1276753077)})
                ' One index key for twelve fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276753050)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276752934)
                .Descricao = StringResources.GetCachedString(1276656561)
                ' A long run of these keys repeats a table from the edition-2 block with some keys
                ' added or dropped.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276752958), StringResources.GetCachedString(1276714427), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276714392),
                    StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276704607), StringResources.GetCachedString(1276714494), StringResources.GetCachedString(1276714348),
                    StringResources.GetCachedString(1276714316), StringResources.GetCachedString(1276714248), StringResources.GetCachedString(1276713653), StringResources.GetCachedString(1276713628), StringResources.GetCachedString(1276713671),
                    StringResources.GetCachedString(1276713518), StringResources.GetCachedString(1276713502), StringResources.GetCachedString(1276713537), StringResources.GetCachedString(1276713760), StringResources.GetCachedString(1276753014),
                    StringResources.GetCachedString(1276753320), StringResources.GetCachedString(1276713128), StringResources.GetCachedString(1276713104), StringResources.GetCachedString(1276713205), StringResources.GetCachedString(1276712994)})
                ' One index key for 25 fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276753308)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276753349)
                .Descricao = StringResources.GetCachedString(1276753194)
                ' Thirteen fields, mostly shared with edition-2 tables of similar layout.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276713216), StringResources.GetCachedString(1276713319),
                    StringResources.GetCachedString(1276713295), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119), StringResources.GetCachedString(1276713250), StringResources.GetCachedString(1276716706),
                    StringResources.GetCachedString(1276716678), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276716595)})
                ' One index key for thirteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276753177)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276753239)
                .Descricao = StringResources.GetCachedString(1276752566)
                ' Twenty-six fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276702797), StringResources.GetCachedString(1276752627), StringResources.GetCachedString(1276705060), StringResources.GetCachedString(1276752593), StringResources.GetCachedString(1276752430),
                    StringResources.GetCachedString(1276752394), StringResources.GetCachedString(1276752415), StringResources.GetCachedString(1276752494), StringResources.GetCachedString(1276752510), StringResources.GetCachedString(1276752461),
                    StringResources.GetCachedString(1276752808), StringResources.GetCachedString(1276752768), StringResources.GetCachedString(1276752794), StringResources.GetCachedString(1276752876), StringResources.GetCachedString(1276752672),
                    StringResources.GetCachedString(1276752696), StringResources.GetCachedString(1276752657), StringResources.GetCachedString(1276713295), StringResources.GetCachedString(1276752746), StringResources.GetCachedString(1276752767),
                    StringResources.GetCachedString(1276752713), StringResources.GetCachedString(1276752733), StringResources.GetCachedString(1276752052), StringResources.GetCachedString(1276752013), StringResources.GetCachedString(1276752106),
                    StringResources.GetCachedString(1276752076)})
                ' One index key for 26 fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276751926)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276751985)
                .Descricao = StringResources.GetCachedString(1276673198)
                ' This table and the next share their first three field keys.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276751951), StringResources.GetCachedString(1276686692), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276689694), StringResources.GetCachedString(1276752297)})
                ' One index key. The fourth and fifth field keys, 1276689694 and 1276752297, also
                ' close a ten-field edition-5 table in the same order.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276752318)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276752371)
                .Descricao = StringResources.GetCachedString(1276752346)
                ' Same first three keys as the previous table, with a different last field.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276751951), StringResources.GetCachedString(1276686692), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276752146)})
                ' One index key for four fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276752255)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276755593)
                .Descricao = StringResources.GetCachedString(1276665549)
                ' The common three-key layout again.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                ' One index key. Together with the name and description, it is all that sets this
                ' table apart from the others with the same three field keys.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276755682)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276755652)
                .Descricao = StringResources.GetCachedString(1276755677)
                ' Three field keys, none of them shared with the common layouts.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276755519), StringResources.GetCachedString(1276755483), StringResources.GetCachedString(1276755583)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276755872)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276662113)
                ' The name and the description use the same key.
                .Descricao = StringResources.GetCachedString(1276662113)
                ' The first three keys also appear together in edition-2 tables and in the widest
                ' table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276713867), StringResources.GetCachedString(1276713960), StringResources.GetCachedString(1276713889), StringResources.GetCachedString(1276755861), StringResources.GetCachedString(1276704028),
                    StringResources.GetCachedString(1276690028), StringResources.GetCachedString(1276755908), StringResources.GetCachedString(1276686540), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276755756),
                    StringResources.GetCachedString(1276755813), StringResources.GetCachedString(1276755798), StringResources.GetCachedString(1276755087), StringResources.GetCachedString(1276755188), StringResources.GetCachedString(1276754980),
                    StringResources.GetCachedString(1276754961), StringResources.GetCachedString(1276755014), StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276755384), StringResources.GetCachedString(1276755438)})
                ' One index key for twenty fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276755423)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276755260)
                .Descricao = StringResources.GetCachedString(1276755221)
                ' Three fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276755324), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276754598)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276754573)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276754625)
                .Descricao = StringResources.GetCachedString(1276754468)
                ' Same shape as an edition-2 table: seven fields, with four keys shared at the
                ' same positions.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276754539), StringResources.GetCachedString(1276754501), StringResources.GetCachedString(1276730530), StringResources.GetCachedString(1276730506), StringResources.GetCachedString(1276754862),
                    StringResources.GetCachedString(1276730582), StringResources.GetCachedString(1276730420)})
                ' Five index definitions.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276754837), StringResources.GetCachedString(1276754724), StringResources.GetCachedString(1276754791), StringResources.GetCachedString(1276754102), StringResources.GetCachedString(1276754159)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276753956)
                .Descricao = StringResources.GetCachedString(1276753977)
                ' Twenty-five fields. Long runs of these keys also appear in edition-2 tables.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276713104), StringResources.GetCachedString(1276716898), StringResources.GetCachedString(1276716871), StringResources.GetCachedString(1276712994), StringResources.GetCachedString(1276713128),
                    StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276753951), StringResources.GetCachedString(1276716139), StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276690093),
                    StringResources.GetCachedString(1276704607), StringResources.GetCachedString(1276714427), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276714348), StringResources.GetCachedString(1276714316),
                    StringResources.GetCachedString(1276714494), StringResources.GetCachedString(1276714248), StringResources.GetCachedString(1276713653), StringResources.GetCachedString(1276713628), StringResources.GetCachedString(1276713671),
                    StringResources.GetCachedString(1276713518), StringResources.GetCachedString(1276713502), StringResources.GetCachedString(1276713537), StringResources.GetCachedString(1276713760), StringResources.GetCachedString(1276689559)})
                ' One index key for 25 fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276754000)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276754362)
                .Descricao = StringResources.GetCachedString(1276754402)
                ' Five fields. The first key, 1276746443, also opens an eight-field edition-2
                ' table, and the third, 1276754234, closes the four-field edition-6 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276746443), StringResources.GetCachedString(1276754213), StringResources.GetCachedString(1276754234), StringResources.GetCachedString(1276754186), StringResources.GetCachedString(1276754196)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276754297)})
                ' Hidden.
                .TabelaOculta = True
            End With
            ' The only hidden table in the edition-3 block.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276757633)
                .Descricao = StringResources.GetCachedString(1276757730)
                ' Seven fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276703415),
                    StringResources.GetCachedString(1276696322), StringResources.GetCachedString(1276757697)})
                ' One index key for seven fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276757541)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276757527)
                .Descricao = StringResources.GetCachedString(1276757625)
                ' Nine fields. The last two keys also appear in an edition-2 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119), StringResources.GetCachedString(1276689996),
                    StringResources.GetCachedString(1276757941), StringResources.GetCachedString(1276757914), StringResources.GetCachedString(1276715176), StringResources.GetCachedString(1276715146)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276758010)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276757813)
                .Descricao = StringResources.GetCachedString(1276757783)
                ' Nineteen fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276713216), StringResources.GetCachedString(1276757837),
                    StringResources.GetCachedString(1276713319), StringResources.GetCachedString(1276713295), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119), StringResources.GetCachedString(1276713250),
                    StringResources.GetCachedString(1276716706), StringResources.GetCachedString(1276716678), StringResources.GetCachedString(1276715067), StringResources.GetCachedString(1276757153), StringResources.GetCachedString(1276757136),
                    StringResources.GetCachedString(1276687182), StringResources.GetCachedString(1276716595), StringResources.GetCachedString(1276715421), StringResources.GetCachedString(1276715459)})
                ' One index key for the nineteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276757199)})
            End With
            listaTabelas.Add(Tabela)

            ' The closing view of this block. For editions 3 and 4 it is the last entry in
            ' listaViews, because the edition-5 and edition-6 builders add nothing for them.
            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276756998)
            tmpView.Descricao = StringResources.GetCachedString(1276757017)
            ' The last view of this block, read whole from one key.
            tmpView.Sql = StringResources.GetCachedString(1276757069)
            listaViews.Add(tmpView)
        End If
    End Sub

    ''' <summary>
    ''' Adds tables and views only when the edition equals 5. It is not a threshold. Edition 6 and
    ''' above do not get these, even though they do get the edition-2 and edition-3 blocks.
    ''' </summary>
    Private Sub IncluiTabelasEdicao5()
        ' An equality test. Editions 5 and 6 get disjoint sets from this block and the next.
        If GetEdition() = CType(5, EdicoesQuadatro) Then
            ' Reached only for edition 5 exactly. This block appends 17 tables and 3 views after
            ' the edition-2 and edition-3 sets, which edition 5 also receives.
            Dim Tabela As New NORRARA.Dados.ITabelas.InfoTabela
            ' Declared without an instance. Each of the three views below assigns New before use.
            Dim tmpView As NORRARA.Dados.ITabelas.InfoView

            With Tabela
                .Nome = StringResources.GetCachedString(1276756080)
                .Descricao = StringResources.GetCachedString(1276756038)
                ' Eleven fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276743362), StringResources.GetCachedString(1276743390), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276756399),
                    StringResources.GetCachedString(1276750262), StringResources.GetCachedString(1276750226), StringResources.GetCachedString(1276756357), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276756461),
                    StringResources.GetCachedString(1276689559)})
                ' One index key. The fifth field key, 1276756399, opens the four-field table of
                ' this block and two of its three hidden tables.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276756275)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276756246)
                .Descricao = StringResources.GetCachedString(1276756333)
                ' The same five leading keys as an edition-3 table, with a different sixth key.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119),
                    StringResources.GetCachedString(1276753803)})
                ' One index key for six fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276759739)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276759792)
                .Descricao = StringResources.GetCachedString(1276666366)
                ' Sixteen fields.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276759747), StringResources.GetCachedString(1276759770), StringResources.GetCachedString(1276759588),
                    StringResources.GetCachedString(1276692252), StringResources.GetCachedString(1276759558), StringResources.GetCachedString(1276759578), StringResources.GetCachedString(1276759672), StringResources.GetCachedString(1276759630),
                    StringResources.GetCachedString(1276759645), StringResources.GetCachedString(1276759942), StringResources.GetCachedString(1276760033), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276760061),
                    StringResources.GetCachedString(1276760027)})
                ' One index key. The fourth field key here, 1276759770, also opens a five-field
                ' base table.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276759869)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276759837)
                .Descricao = StringResources.GetCachedString(1276759929)
                ' Four fields. The first key also opens this block's first table and several of
                ' the hidden tables below.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276756399), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276689996), StringResources.GetCachedString(1276759217)})
                ' One index key for four fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276759274)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276759260)
                .Descricao = StringResources.GetCachedString(1276759098)
                ' Two fields, 1276756399 and 1276759137.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276756399), StringResources.GetCachedString(1276759137)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276759113)})
                ' Hidden. This table and the next two are all two-field hidden tables in this
                ' block.
                .TabelaOculta = True
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276759426)
                .Descricao = StringResources.GetCachedString(1276759455)
                ' Two fields. The first key, 1276759497, becomes the second field of the next
                ' hidden table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276759497), StringResources.GetCachedString(1276759339)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276759318)})
                ' Hidden.
                .TabelaOculta = True
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276759378)
                .Descricao = StringResources.GetCachedString(1276758699)
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276756399), StringResources.GetCachedString(1276759497)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276758673)})
                ' Hidden. Its two keys appear in the two preceding hidden tables.
                .TabelaOculta = True
            End With
            ' After this Add the block's three hidden tables are all in place, one after another.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276758725)
                .Descricao = StringResources.GetCachedString(1276666284)
                ' The common three-key layout.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276758747)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276758590)
                .Descricao = StringResources.GetCachedString(1276758549)
                ' Eleven fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276758610), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276758967),
                    StringResources.GetCachedString(1276758943), StringResources.GetCachedString(1276758977), StringResources.GetCachedString(1276758819), StringResources.GetCachedString(1276758787), StringResources.GetCachedString(1276758813),
                    StringResources.GetCachedString(1276687182)})
                ' One index key for eleven fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276758909)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276758185)
                .Descricao = StringResources.GetCachedString(1276758153)
                ' Three fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276758232), StringResources.GetCachedString(1276758077)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276758045)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276758107)
                .Descricao = StringResources.GetCachedString(1276758443)
                ' Five fields. The last key also ends a later table in this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276758407), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276758429), StringResources.GetCachedString(1276758483)})
                ' One index key for five fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276758272)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276758369)
                .Descricao = StringResources.GetCachedString(1276758384)
                ' Six fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276759497), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276758362), StringResources.GetCachedString(1276761733), StringResources.GetCachedString(1276761851),
                    StringResources.GetCachedString(1276761817)})
                ' One index key. The first field key, 1276759497, is the key shared by two of the
                ' hidden tables above.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276761609)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276761719)
                .Descricao = StringResources.GetCachedString(1276761669)
                ' Twelve fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276762025), StringResources.GetCachedString(1276705795), StringResources.GetCachedString(1276704028), StringResources.GetCachedString(1276703415), StringResources.GetCachedString(1276716139),
                    StringResources.GetCachedString(1276704116), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276761994), StringResources.GetCachedString(1276762011),
                    StringResources.GetCachedString(1276762067), StringResources.GetCachedString(1276761869)})
                ' One index key for twelve fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276761979)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276761950)
                .Descricao = StringResources.GetCachedString(1276761268)
                ' Twenty-two fields with six index definitions.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276761241), StringResources.GetCachedString(1276759497), StringResources.GetCachedString(1276756399), StringResources.GetCachedString(1276761342),
                    StringResources.GetCachedString(1276758967), StringResources.GetCachedString(1276758943), StringResources.GetCachedString(1276743362), StringResources.GetCachedString(1276743390), StringResources.GetCachedString(1276750262),
                    StringResources.GetCachedString(1276750226), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276761293), StringResources.GetCachedString(1276761143),
                    StringResources.GetCachedString(1276761191), StringResources.GetCachedString(1276761165), StringResources.GetCachedString(1276761531), StringResources.GetCachedString(1276750126), StringResources.GetCachedString(1276761554),
                    StringResources.GetCachedString(1276761401), StringResources.GetCachedString(1276689559)})
                ' Six index keys in one array split over two lines.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276761455), StringResources.GetCachedString(1276761437), StringResources.GetCachedString(1276760718), StringResources.GetCachedString(1276760825), StringResources.GetCachedString(1276760618),
                    StringResources.GetCachedString(1276760598)})
            End With
            ' The third and fourth field keys, 1276759497 and 1276756399, are the same keys that
            ' make up the third hidden table of this block.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276760646)
                .Descricao = StringResources.GetCachedString(1276761002)
                ' Ten fields. Several keys also appear in an edition-6 table of similar layout.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276761241), StringResources.GetCachedString(1276761059), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276761025), StringResources.GetCachedString(1276761050),
                    StringResources.GetCachedString(1276760838), StringResources.GetCachedString(1276760853), StringResources.GetCachedString(1276753803), StringResources.GetCachedString(1276689694), StringResources.GetCachedString(1276752297)})
                ' One index key for ten fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276760959)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276760249)
                .Descricao = StringResources.GetCachedString(1276760212)
                ' Seven fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276761241), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276760272), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276692119),
                    StringResources.GetCachedString(1276691475), StringResources.GetCachedString(1276760127)})
                ' One index key for seven fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276760162)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276760150)
                .Descricao = StringResources.GetCachedString(1276760498)
                ' Ten fields ending with the key shared with an earlier table in this block.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276761241), StringResources.GetCachedString(1276693242), StringResources.GetCachedString(1276759497), StringResources.GetCachedString(1276760544), StringResources.GetCachedString(1276760524),
                    StringResources.GetCachedString(1276760375), StringResources.GetCachedString(1276760351), StringResources.GetCachedString(1276760445), StringResources.GetCachedString(1276763817), StringResources.GetCachedString(1276758483)})
                ' One index key for ten fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276763799)})
            End With
            ' The last table of the edition-5 block; the three views follow.
            listaTabelas.Add(Tabela)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276763857)
            tmpView.Descricao = StringResources.GetCachedString(1276763700)
            ' The SQL is built from two keys. The second is appended to the first with no
            ' separator, so either key must supply any needed spacing.
            tmpView.Sql = StringResources.GetCachedString(1276763667)
            ' Appends to the text already set above rather than replacing it.
            tmpView.Sql &= StringResources.GetCachedString(1276763268)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276762874)
            tmpView.Descricao = StringResources.GetCachedString(1276762846)
            With tmpView
                ' One condition string is read once and inserted nine times below.
                Dim strCond As String = StringResources.GetCachedString(1276762641)
                ' strCond is inserted nine times. The piece after the fifth insertion and the
                ' piece after the eighth use the same key. Changing strCond changes all nine
                ' places together.
                .Sql = StringResources.GetCachedString(1276763073) & strCond & StringResources.GetCachedString(1276762957) & strCond & StringResources.GetCachedString(1276762162) & strCond & StringResources.GetCachedString(1276762510) & strCond & StringResources.GetCachedString(1276762568) & strCond & StringResources.GetCachedString(1276762410) & strCond & StringResources.GetCachedString(1276765832) & strCond & StringResources.GetCachedString(1276762568) & strCond & StringResources.GetCachedString(1276765908)
            End With
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276766021)
            tmpView.Descricao = StringResources.GetCachedString(1276765344)
            ' A single-key SQL view.
            tmpView.Sql = StringResources.GetCachedString(1276765333)
            ' For edition 5 this is the last view in listaViews, because the edition-6 builder
            ' adds nothing for that edition.
            listaViews.Add(tmpView)
        End If
    End Sub

    ''' <summary>
    ''' Adds tables and views only when the edition equals 6. Edition 5 never gets these, and
    ''' edition 6 never gets the edition-5 block.
    ''' </summary>
    Private Sub IncluiTabelasEdicao6()
        ' An equality test, like the edition-5 gate.
        If GetEdition() = CType(6, EdicoesQuadatro) Then
            ' Reached only for edition 6. This block appends 11 tables and 8 views after the
            ' edition-2 and edition-3 sets; the edition-5 set is absent.
            Dim Tabela As New NORRARA.Dados.ITabelas.InfoTabela
            ' Declared without an instance. All eight views in this block assign New first.
            Dim tmpView As NORRARA.Dados.ITabelas.InfoView

            With Tabela
                .Nome = StringResources.GetCachedString(1276765666)
                .Descricao = StringResources.GetCachedString(1276765684)
                ' Thirteen fields with two index definitions. The first key also opens an
                ' edition-3 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276748524), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276765483), StringResources.GetCachedString(1276765500), StringResources.GetCachedString(1276696477),
                    StringResources.GetCachedString(1276765458), StringResources.GetCachedString(1276765559), StringResources.GetCachedString(1276765531), StringResources.GetCachedString(1276764857), StringResources.GetCachedString(1276764824),
                    StringResources.GetCachedString(1276764883), StringResources.GetCachedString(1276714983), StringResources.GetCachedString(1276764680)})
                ' Two index keys for thirteen fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276764779), StringResources.GetCachedString(1276764754)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276765058)
                .Descricao = StringResources.GetCachedString(1276765084)
                ' Four fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276764964), StringResources.GetCachedString(1276764944), StringResources.GetCachedString(1276765036), StringResources.GetCachedString(1276754234)})
                ' One index key for four fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276765052)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276764337)
                .Descricao = StringResources.GetCachedString(1276764296)
                ' Three fields, the first two shared with this block's first table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276748524), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276696477)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276764403)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276653497)
                .Descricao = StringResources.GetCachedString(1276764379)
                ' A wide table with fourteen index definitions, the most of any edition-6 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276764160), StringResources.GetCachedString(1276764270), StringResources.GetCachedString(1276764246), StringResources.GetCachedString(1276764544), StringResources.GetCachedString(1276764657),
                    StringResources.GetCachedString(1276764631), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276764475), StringResources.GetCachedString(1276764425), StringResources.GetCachedString(1276764527),
                    StringResources.GetCachedString(1276764495), StringResources.GetCachedString(1276767904), StringResources.GetCachedString(1276767887), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276767991),
                    StringResources.GetCachedString(1276767946), StringResources.GetCachedString(1276767784), StringResources.GetCachedString(1276767760), StringResources.GetCachedString(1276767829), StringResources.GetCachedString(1276768148),
                    StringResources.GetCachedString(1276768194), StringResources.GetCachedString(1276768040), StringResources.GetCachedString(1276768008), StringResources.GetCachedString(1276768028), StringResources.GetCachedString(1276768109),
                    StringResources.GetCachedString(1276768066), StringResources.GetCachedString(1276767410), StringResources.GetCachedString(1276767384), StringResources.GetCachedString(1276767431), StringResources.GetCachedString(1276767275),
                    StringResources.GetCachedString(1276767247), StringResources.GetCachedString(1276767339), StringResources.GetCachedString(1276767316), StringResources.GetCachedString(1276767621), StringResources.GetCachedString(1276767736),
                    StringResources.GetCachedString(1276767532), StringResources.GetCachedString(1276767518), StringResources.GetCachedString(1276767552), StringResources.GetCachedString(1276766883), StringResources.GetCachedString(1276766855),
                    StringResources.GetCachedString(1276766960), StringResources.GetCachedString(1276766755), StringResources.GetCachedString(1276766826), StringResources.GetCachedString(1276766805), StringResources.GetCachedString(1276767123),
                    StringResources.GetCachedString(1276767174), StringResources.GetCachedString(1276766990), StringResources.GetCachedString(1276767047), StringResources.GetCachedString(1276766347), StringResources.GetCachedString(1276766419),
                    StringResources.GetCachedString(1276766225), StringResources.GetCachedString(1276766630), StringResources.GetCachedString(1276766615), StringResources.GetCachedString(1276766660), StringResources.GetCachedString(1276766513),
                    StringResources.GetCachedString(1276766488), StringResources.GetCachedString(1276766538), StringResources.GetCachedString(1276689559), StringResources.GetCachedString(1276769927), StringResources.GetCachedString(1276770033),
                    StringResources.GetCachedString(1276770003), StringResources.GetCachedString(1276769851), StringResources.GetCachedString(1276769902)})
                ' Fourteen index keys in one array split over three lines.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276769872), StringResources.GetCachedString(1276770230), StringResources.GetCachedString(1276770202), StringResources.GetCachedString(1276770301), StringResources.GetCachedString(1276770093),
                    StringResources.GetCachedString(1276770119), StringResources.GetCachedString(1276769418), StringResources.GetCachedString(1276769487), StringResources.GetCachedString(1276769295), StringResources.GetCachedString(1276769350),
                    StringResources.GetCachedString(1276769714), StringResources.GetCachedString(1276769683), StringResources.GetCachedString(1276769739), StringResources.GetCachedString(1276769558)})
            End With
            ' Added with 63 field keys and fourteen index keys.
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276769662)
                .Descricao = StringResources.GetCachedString(1276769621)
                ' Seven fields. Six keys match, in the same order, part of an edition-5 table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276768906), StringResources.GetCachedString(1276761025), StringResources.GetCachedString(1276761050), StringResources.GetCachedString(1276760838), StringResources.GetCachedString(1276760853),
                    StringResources.GetCachedString(1276753803), StringResources.GetCachedString(1276689694)})
                ' One index key for seven fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276769006)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276768803)
                .Descricao = StringResources.GetCachedString(1276768817)
                ' Twenty-four fields. Two keys here also appear in this block's wide table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276768785), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276768886), StringResources.GetCachedString(1276768862),
                    StringResources.GetCachedString(1276769212), StringResources.GetCachedString(1276769254), StringResources.GetCachedString(1276769238), StringResources.GetCachedString(1276769024), StringResources.GetCachedString(1276768148),
                    StringResources.GetCachedString(1276768194), StringResources.GetCachedString(1276769126), StringResources.GetCachedString(1276769110), StringResources.GetCachedString(1276768441), StringResources.GetCachedString(1276768407),
                    StringResources.GetCachedString(1276768499), StringResources.GetCachedString(1276768465), StringResources.GetCachedString(1276768267), StringResources.GetCachedString(1276768332), StringResources.GetCachedString(1276768700),
                    StringResources.GetCachedString(1276768748), StringResources.GetCachedString(1276768732), StringResources.GetCachedString(1276768534), StringResources.GetCachedString(1276768583)})
                ' One index key for 24 fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276772020)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276771995)
                .Descricao = StringResources.GetCachedString(1276772072)
                ' Five fields. The first four keys also appear in the previous table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276768785), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276703847), StringResources.GetCachedString(1276768862), StringResources.GetCachedString(1276703415)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276772049)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276771895)
                .Descricao = StringResources.GetCachedString(1276771850)
                ' Six fields with four index definitions.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276771946), StringResources.GetCachedString(1276771932), StringResources.GetCachedString(1276772240), StringResources.GetCachedString(1276772348), StringResources.GetCachedString(1276696477),
                    StringResources.GetCachedString(1276703847)})
                ' Four index keys on six fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276772132), StringResources.GetCachedString(1276772111), StringResources.GetCachedString(1276772213), StringResources.GetCachedString(1276772188)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276771463)
                .Descricao = StringResources.GetCachedString(1276771485)
                ' One field and one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276771529)})
                ' One index key for the single field.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276771375)})
            End With
            listaTabelas.Add(Tabela)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276771354)
            tmpView.Descricao = StringResources.GetCachedString(1276771437)
            ' A view placed between tables. It is still added to listViews, so its position here
            ' has no effect on the table list.
            tmpView.Sql = StringResources.GetCachedString(1276771408)
            listaViews.Add(tmpView)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276770959)
                .Descricao = StringResources.GetCachedString(1276664401)
                ' Three fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276771048), StringResources.GetCachedString(1276771028), StringResources.GetCachedString(1276696477)})
                ' One index key.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276770820)})
            End With
            listaTabelas.Add(Tabela)

            Tabela = New NORRARA.Dados.ITabelas.InfoTabela
            With Tabela
                .Nome = StringResources.GetCachedString(1276770934)
                .Descricao = StringResources.GetCachedString(1276770892)
                ' Six fields, one index definition.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276695700), StringResources.GetCachedString(1276771200), StringResources.GetCachedString(1276696477), StringResources.GetCachedString(1276771300), StringResources.GetCachedString(1276771289),
                    StringResources.GetCachedString(1276771077)})
                ' One index key for six fields.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276771183)})
            End With
            ' The last table of the edition-6 block; only views follow it.
            listaTabelas.Add(Tabela)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276770470)
            tmpView.Descricao = StringResources.GetCachedString(1276770435)
            ' Single-key SQL.
            tmpView.Sql = StringResources.GetCachedString(1276770543)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276770383)
            tmpView.Descricao = StringResources.GetCachedString(1276770726)
            ' Single-key SQL.
            tmpView.Sql = StringResources.GetCachedString(1276770693)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276770565)
            tmpView.Descricao = StringResources.GetCachedString(1276770666)
            tmpView.Sql = StringResources.GetCachedString(1276770641)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276773991)
            tmpView.Descricao = StringResources.GetCachedString(1276773954)
            ' Single-key SQL.
            tmpView.Sql = StringResources.GetCachedString(1276774304)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276773556)
            tmpView.Descricao = StringResources.GetCachedString(1276773522)
            tmpView.Sql = StringResources.GetCachedString(1276773617)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276773497)
            tmpView.Descricao = StringResources.GetCachedString(1276773461)
            ' Single-key SQL. The next view reuses this view's description key.
            tmpView.Sql = StringResources.GetCachedString(1276773764)
            listaViews.Add(tmpView)

            tmpView = New NORRARA.Dados.ITabelas.InfoView
            tmpView.Nome = StringResources.GetCachedString(1276773119)
            ' Shares its description key with the previous view.
            tmpView.Descricao = StringResources.GetCachedString(1276773461)
            tmpView.Sql = StringResources.GetCachedString(1276773085)
            ' For edition 6 this is the last view in listaViews and the last entry the whole
            ' catalogue adds.
            listaViews.Add(tmpView)
        End If
    End Sub

    ''' <summary>
    ''' Builds the SQL for the two summary views. The result is a series of blocks, one per
    ''' EntryKind value, each carrying the number and its DescribeStatus text. The order is 0, 1, 2,
    ''' optionally 12, then 4, 6, 7, optionally 98, then 99, 16 and 18. Every block after the first
    ''' is preceded by the same separator key. incluiDetalhes only adds pieces inside the blocks for
    ''' 12, 6 and 7.
    ''' </summary>
    Private Function ConsultasSQLLicenca(ByVal incluiDetalhes As Boolean) As String
        ' Starts empty. The first block is appended without a separator, so a leading separator
        ' would be out of place.
        Dim Str As String = String.Empty
        ' Set to String.Empty only to be overwritten on the next line. Every block that uses
        ' strFiltro therefore sees the built filter text, never an empty one.
        Dim strFiltro As String = String.Empty
        ' Built once and reused by every block except the one for 12. The text from CarLike
        ' appears twice in it.
        strFiltro = StringResources.GetCachedString(1276773298) & CarLike & StringResources.GetCachedString(1276773131) & CarLike & StringResources.GetCachedString(1276773233)

        ' The literal 0 is inserted twice as the text "0", and its status description once. This
        ' is the only block not preceded by a separator.
        Str &= StringResources.GetCachedString(1276772513) & 0 & StringResources.GetCachedString(1276772489) & 0 & StringResources.GetCachedString(1276772581) & StatusMessages.DescribeStatus(CType(0, EntryKind)) & StringResources.GetCachedString(1276772601) & strFiltro & StringResources.GetCachedString(1276772752)
        ' The separator goes in before each later block, never after the last one. No trailing
        ' separator is left.
        Str &= StringResources.GetCachedString(1276776033)
        ' The block for 1 starts with a different opening key from the later blocks.
        Str &= StringResources.GetCachedString(1276776051) & 1 & StringResources.GetCachedString(1276776000) & StatusMessages.DescribeStatus(CType(1, EntryKind)) & StringResources.GetCachedString(1276776014) & strFiltro & StringResources.GetCachedString(1276776239)
        ' Every separator in this method reads the same key, 1276776033, so editing its text
        ' changes the join between all blocks at once.
        Str &= StringResources.GetCachedString(1276776033)
        ' Blocks for 2, 4, 16 and 18 use one key after the number, and blocks for 1, 6, 7, 12, 98
        ' and 99 use another. A block copied from one group carries that group's key.
        Str &= StringResources.GetCachedString(1276775841) & 2 & StringResources.GetCachedString(1276775857) & StatusMessages.DescribeStatus(CType(2, EntryKind)) & StringResources.GetCachedString(1276775870) & strFiltro & StringResources.GetCachedString(1276775786)

        ' Called with both flags True, so this block is present only for edition 3 and above. It
        ' is not present for edition 2.
        If ConsultasSQLLicencaVinculos(True, True) Then
            ' The separator sits inside the If. When the block is skipped, no empty segment or
            ' doubled separator is left behind.
            Str &= StringResources.GetCachedString(1276776033)
            ' The only block that does not use strFiltro. incluiDetalhes swaps one middle piece
            ' for another and adds a trailing piece when True.
            Str &= StringResources.GetCachedString(1276775841) & 12 & StringResources.GetCachedString(1276776000) & StatusMessages.DescribeStatus(CType(12, EntryKind)) & StringResources.GetCachedString(1276775331) & If(incluiDetalhes, StringResources.GetCachedString(1276775362), StringResources.GetCachedString(1276775400)) & StringResources.GetCachedString(1276775213) & If(incluiDetalhes, StringResources.GetCachedString(1276774818), String.Empty)
        End If

        ' Unconditional. For edition 2 it joins block 2 to block 4; for edition 3 and above it
        ' joins block 12 to block 4.
        Str &= StringResources.GetCachedString(1276776033)
        ' Block 4 follows the same pattern as block 2: opening key 1276775841, the number, key
        ' 1276775857, the status text, then its own middle key, strFiltro and its own closing key.
        Str &= StringResources.GetCachedString(1276775841) & 4 & StringResources.GetCachedString(1276775857) & StatusMessages.DescribeStatus(CType(4, EntryKind)) & StringResources.GetCachedString(1276774784) & strFiltro & StringResources.GetCachedString(1276774768)
        ' Separator before block 6, present for every edition.
        Str &= StringResources.GetCachedString(1276776033)
        ' With incluiDetalhes True, two extra pieces are added: one before the filter and one at
        ' the end. With False, both are left out.
        Str &= StringResources.GetCachedString(1276775841) & 6 & StringResources.GetCachedString(1276776000) & StatusMessages.DescribeStatus(CType(6, EntryKind)) & StringResources.GetCachedString(1276778050) & If(incluiDetalhes, StringResources.GetCachedString(1276778438), String.Empty) & StringResources.GetCachedString(1276777663) & strFiltro & StringResources.GetCachedString(1276777574) & If(incluiDetalhes, StringResources.GetCachedString(1276777121), String.Empty)
        ' Separator before block 7.
        Str &= StringResources.GetCachedString(1276776033)
        ' Same detail pattern as the block for 6, with its own keys.
        Str &= StringResources.GetCachedString(1276775841) & 7 & StringResources.GetCachedString(1276776000) & StatusMessages.DescribeStatus(CType(7, EntryKind)) & StringResources.GetCachedString(1276777066) & If(incluiDetalhes, StringResources.GetCachedString(1276777460), String.Empty) & StringResources.GetCachedString(1276776634) & strFiltro & StringResources.GetCachedString(1276776556) & If(incluiDetalhes, StringResources.GetCachedString(1276776799), String.Empty)

        ' The same test with the same arguments as the block for 12. Both optional blocks are
        ' therefore always present together or absent together.
        If ConsultasSQLLicencaVinculos(True, True) Then
            ' Inside the If, so when block 98 is skipped its separator goes with it, and the next
            ' separator joins block 7 directly to block 99.
            Str &= StringResources.GetCachedString(1276776033)
            ' Present only for edition 3 and above.
            Str &= StringResources.GetCachedString(1276775841) & 98 & StringResources.GetCachedString(1276776000) & StatusMessages.DescribeStatus(CType(98, EntryKind)) & StringResources.GetCachedString(1276780140) & strFiltro & StringResources.GetCachedString(1276780539)
        End If

        ' Unconditional separator before block 99. For edition 2 the text so far ends with block
        ' 7; for edition 3 and above it ends with block 98.
        Str &= StringResources.GetCachedString(1276776033)
        ' From here on the blocks are unconditional and always end the query in the order 99, 16,
        ' 18.
        Str &= StringResources.GetCachedString(1276775841) & 99 & StringResources.GetCachedString(1276776000) & StatusMessages.DescribeStatus(CType(99, EntryKind)) & StringResources.GetCachedString(1276779736) & strFiltro & StringResources.GetCachedString(1276779951)
        ' Separator before block 16.
        Str &= StringResources.GetCachedString(1276776033)
        ' Block 16 uses key 1276775857 after the number, like blocks 2 and 4, and its own middle
        ' key, 1276779136, before strFiltro.
        Str &= StringResources.GetCachedString(1276775841) & 16 & StringResources.GetCachedString(1276775857) & StatusMessages.DescribeStatus(CType(16, EntryKind)) & StringResources.GetCachedString(1276779136) & strFiltro & StringResources.GetCachedString(1276779028)
        ' Separator before the final block.
        Str &= StringResources.GetCachedString(1276776033)
        ' Block 18 closes the result. For edition 2 the block order is 0, 1, 2, 4, 6, 7, 99, 16,
        ' 18; for edition 3 and above it is 0, 1, 2, 12, 4, 6, 7, 98, 99, 16, 18.
        Str &= StringResources.GetCachedString(1276775841) & 18 & StringResources.GetCachedString(1276775857) & StatusMessages.DescribeStatus(CType(18, EntryKind)) & StringResources.GetCachedString(1276779364) & strFiltro & StringResources.GetCachedString(1276778751)

        ' Under edition 2 the result has nine blocks. Under edition 3 or higher it has eleven.
        Return Str
    End Function

    ''' <summary>
    ''' Adds the base tables every edition gets, then appends the gated blocks. The resulting list
    ''' order is base tables, edition 2 and up, edition 3 and up, edition 5 only, then edition 6
    ''' only.
    ''' </summary>
    Protected Overrides Sub MontaLista()
        ' This instance is filled through Campos.Add and Indices.Add, so a new InfoTabela must
        ' already have usable Campos and Indices collections. Every later table here assigns them
        ' from CamposPorArray and IndicesPorArray instead.
        Dim Tabela As New NORRARA.Dados.ITabelas.InfoTabela
        ' Declared without an instance. The two base views each assign New before use.
        Dim tmpView As NORRARA.Dados.ITabelas.InfoView

        ' This first table is built field by field with explicit types and sizes rather than
        ' through CamposPorArray. The version checks at the end of this class read their value
        ' from this table.
        Tabela.Nome = StringResources.GetCachedString(1276778956)
        Tabela.Descricao = StringResources.GetCachedString(1276778973)
        ' The index below is keyed on this field through the same name key.
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276644844), CType(4, TiposDadosDB), 0, StringResources.GetCachedString(1276778758)))
        ' Type 8, size 0, with an empty description. Of the seven fields in this table, only the
        ' first gets a description key; the other six pass String.Empty.
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276778771), CType(8, TiposDadosDB), 0, String.Empty))
        ' Type 7, size 0. The four middle fields alternate types 8, 7, 8, 7 before the size-20
        ' field.
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276778848), CType(7, TiposDadosDB), 0, String.Empty))
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276778865), CType(8, TiposDadosDB), 0, String.Empty))
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276778820), CType(7, TiposDadosDB), 0, String.Empty))
        ' The only base field with a nonzero size, 20. The version checks read this field. The
        ' schema-version literal used in this file is 12 digits long.
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276778843), CType(10, TiposDadosDB), 20, String.Empty))
        ' Type 4, like the first field. It closes the table at seven fields, so the size-20 field
        ' is the sixth.
        Tabela.Campos.Add(InfoCampo.Criar(StringResources.GetCachedString(1276782254), CType(4, TiposDadosDB), 0, String.Empty))
        ' The index is built from the same key as the first field. Changing one key without the
        ' other would point the index at a different name.
        Tabela.Indices.Add(InfoIndice.Criar(StringResources.GetCachedString(1276782268), StringResources.GetCachedString(1276644844), True))
        ' For every edition the version table is the first entry of listaTabelas, because it is
        ' added before the other base tables and before any gated builder runs. The base part adds
        ' 29 more tables and 2 views after it.
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276782229)
            .Descricao = StringResources.GetCachedString(1276782314)
            ' Ten fields. The second key, 1276782301, opens four other hidden base tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276782290), StringResources.GetCachedString(1276782301), StringResources.GetCachedString(1276782137), StringResources.GetCachedString(1276782095), StringResources.GetCachedString(1276782184),
                StringResources.GetCachedString(1276782206), StringResources.GetCachedString(1276782507), StringResources.GetCachedString(1276782526), StringResources.GetCachedString(1276782491), StringResources.GetCachedString(1276782568)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276782588)})
            ' Hidden. Most tables in this method are hidden, unlike the gated blocks.
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276650499)
            .Descricao = StringResources.GetCachedString(1276782558)
            ' Five fields with four index definitions.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276782336), StringResources.GetCachedString(1276782361), StringResources.GetCachedString(1276782454), StringResources.GetCachedString(1276782415), StringResources.GetCachedString(1276781743)})
            ' Four index keys for five fields. The third field key, 1276782454, is also the last
            ' field of the four-field hidden table that has three index keys.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276781705), StringResources.GetCachedString(1276781812), StringResources.GetCachedString(1276781605), StringResources.GetCachedString(1276781582)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276648100)
            .Descricao = StringResources.GetCachedString(1276781683)
            ' Eight fields. The last key also appears in an edition-2 table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276781651), StringResources.GetCachedString(1276781993), StringResources.GetCachedString(1276781952), StringResources.GetCachedString(1276781978), StringResources.GetCachedString(1276782061),
                StringResources.GetCachedString(1276782042), StringResources.GetCachedString(1276781877), StringResources.GetCachedString(1276747648)})
            ' One index key. The last field key, 1276747648, also appears in the 45-field
            ' edition-2 table.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276781922)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276647789)
            .Descricao = StringResources.GetCachedString(1276685678)
            ' Eleven fields. Four keys come from the widest edition-2 table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276781894), StringResources.GetCachedString(1276781918), StringResources.GetCachedString(1276720676), StringResources.GetCachedString(1276720654), StringResources.GetCachedString(1276720669),
                StringResources.GetCachedString(1276781230), StringResources.GetCachedString(1276720699), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276781187), StringResources.GetCachedString(1276781209),
                StringResources.GetCachedString(1276781297)})
            ' One index key for eleven fields.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276781098)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276781067)
            .Descricao = StringResources.GetCachedString(1276781073)
            ' Nine fields. The sixth key also appears in the previous table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276781179), StringResources.GetCachedString(1276781136), StringResources.GetCachedString(1276692352), StringResources.GetCachedString(1276781482), StringResources.GetCachedString(1276690093),
                StringResources.GetCachedString(1276781230), StringResources.GetCachedString(1276781456), StringResources.GetCachedString(1276781563), StringResources.GetCachedString(1276781365)})
            ' One index key for nine fields.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276781422)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276651162)
            .Descricao = StringResources.GetCachedString(1276781390)
            ' Three fields, none of them the common opening keys.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276780704), StringResources.GetCachedString(1276780728), StringResources.GetCachedString(1276780681)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276780795)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276675641)
            .Descricao = StringResources.GetCachedString(1276780757)
            ' Twenty-four fields. A long run of keys here repeats, in order, an edition-2 table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276780588), StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276714544), StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276706484),
                StringResources.GetCachedString(1276714506), StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276714562), StringResources.GetCachedString(1276714587), StringResources.GetCachedString(1276714923),
                StringResources.GetCachedString(1276714880), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276780546), StringResources.GetCachedString(1276780646), StringResources.GetCachedString(1276780631),
                StringResources.GetCachedString(1276780936), StringResources.GetCachedString(1276781021), StringResources.GetCachedString(1276780910), StringResources.GetCachedString(1276780894), StringResources.GetCachedString(1276784263),
                StringResources.GetCachedString(1276784360), StringResources.GetCachedString(1276784338), StringResources.GetCachedString(1276784128), StringResources.GetCachedString(1276784253)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276784563)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276650421)
            .Descricao = StringResources.GetCachedString(1276784530)
            ' Four fields with three index definitions.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276782301), StringResources.GetCachedString(1276784627), StringResources.GetCachedString(1276784584), StringResources.GetCachedString(1276782454)})
            ' Three index keys on four fields. The first field key matches the second field of the
            ' ten-field hidden table, and the last matches the third field of the five-field
            ' hidden table.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276784417), StringResources.GetCachedString(1276784396), StringResources.GetCachedString(1276784495)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276644517)
            .Descricao = StringResources.GetCachedString(1276672975)
            ' Twenty-eight fields with two index definitions.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276784456), StringResources.GetCachedString(1276784478), StringResources.GetCachedString(1276781136), StringResources.GetCachedString(1276714983), StringResources.GetCachedString(1276783799),
                StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276783769), StringResources.GetCachedString(1276783857), StringResources.GetCachedString(1276783658), StringResources.GetCachedString(1276783641),
                StringResources.GetCachedString(1276783690), StringResources.GetCachedString(1276784060), StringResources.GetCachedString(1276784091), StringResources.GetCachedString(1276783970), StringResources.GetCachedString(1276783280),
                StringResources.GetCachedString(1276783298), StringResources.GetCachedString(1276783132), StringResources.GetCachedString(1276783176), StringResources.GetCachedString(1276783519), StringResources.GetCachedString(1276783399),
                StringResources.GetCachedString(1276783476), StringResources.GetCachedString(1276782722), StringResources.GetCachedString(1276782822), StringResources.GetCachedString(1276782792), StringResources.GetCachedString(1276782642),
                StringResources.GetCachedString(1276782609), StringResources.GetCachedString(1276782705), StringResources.GetCachedString(1276783008)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276783093), StringResources.GetCachedString(1276783060)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276682437)
            .Descricao = StringResources.GetCachedString(1276782902)
            ' Six fields, opening with 1276782301 like several other hidden base tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276782301), StringResources.GetCachedString(1276782878), StringResources.GetCachedString(1276782958), StringResources.GetCachedString(1276782972), StringResources.GetCachedString(1276782925),
                StringResources.GetCachedString(1276786339)})
            ' Two index definitions on a six-field table.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276786359), StringResources.GetCachedString(1276786332)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276786218)
            .Descricao = StringResources.GetCachedString(1276786235)
            ' Two fields, the first again being 1276782301.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276782301), StringResources.GetCachedString(1276786275)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276786295)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            ' The name and the description use the same key.
            .Nome = StringResources.GetCachedString(1276652126)
            .Descricao = StringResources.GetCachedString(1276652126)
            ' Five fields. The first key, 1276759770, is also the fourth field of the
            ' sixteen-field edition-5 table, and 1276750318 appears in the twenty-field edition-3
            ' table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276759770), StringResources.GetCachedString(1276786592), StringResources.GetCachedString(1276786610), StringResources.GetCachedString(1276750318), StringResources.GetCachedString(1276690093)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276786560)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276671940)
            ' The name and the description use the same key.
            .Descricao = StringResources.GetCachedString(1276671940)
            ' The widest base table. Many keys are shared with edition-2 tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276780588), StringResources.GetCachedString(1276716810), StringResources.GetCachedString(1276786661), StringResources.GetCachedString(1276786625), StringResources.GetCachedString(1276786466),
                StringResources.GetCachedString(1276786432), StringResources.GetCachedString(1276786535), StringResources.GetCachedString(1276785839), StringResources.GetCachedString(1276785800), StringResources.GetCachedString(1276686971),
                StringResources.GetCachedString(1276714544), StringResources.GetCachedString(1276785820), StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276706484), StringResources.GetCachedString(1276714506),
                StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276714562), StringResources.GetCachedString(1276714587), StringResources.GetCachedString(1276714923), StringResources.GetCachedString(1276714196),
                StringResources.GetCachedString(1276714880), StringResources.GetCachedString(1276708716), StringResources.GetCachedString(1276785860), StringResources.GetCachedString(1276785713), StringResources.GetCachedString(1276690093),
                StringResources.GetCachedString(1276715003), StringResources.GetCachedString(1276785764), StringResources.GetCachedString(1276785744), StringResources.GetCachedString(1276786096), StringResources.GetCachedString(1276786068),
                StringResources.GetCachedString(1276687291), StringResources.GetCachedString(1276740031), StringResources.GetCachedString(1276786171), StringResources.GetCachedString(1276785955), StringResources.GetCachedString(1276785926),
                StringResources.GetCachedString(1276786045), StringResources.GetCachedString(1276785320), StringResources.GetCachedString(1276785309), StringResources.GetCachedString(1276785359), StringResources.GetCachedString(1276785215),
                StringResources.GetCachedString(1276785254), StringResources.GetCachedString(1276785240), StringResources.GetCachedString(1276785550), StringResources.GetCachedString(1276785652), StringResources.GetCachedString(1276785624),
                StringResources.GetCachedString(1276785448), StringResources.GetCachedString(1276785421), StringResources.GetCachedString(1276785512), StringResources.GetCachedString(1276785499), StringResources.GetCachedString(1276784776),
                StringResources.GetCachedString(1276784885), StringResources.GetCachedString(1276722383), StringResources.GetCachedString(1276784682), StringResources.GetCachedString(1276717730), StringResources.GetCachedString(1276784660),
                StringResources.GetCachedString(1276784755), StringResources.GetCachedString(1276721143), StringResources.GetCachedString(1276784717), StringResources.GetCachedString(1276785078), StringResources.GetCachedString(1276726572),
                StringResources.GetCachedString(1276785047), StringResources.GetCachedString(1276785149), StringResources.GetCachedString(1276784914), StringResources.GetCachedString(1276784989), StringResources.GetCachedString(1276725887),
                StringResources.GetCachedString(1276726150), StringResources.GetCachedString(1276726230), StringResources.GetCachedString(1276788416), StringResources.GetCachedString(1276788239), StringResources.GetCachedString(1276725440),
                StringResources.GetCachedString(1276788312), StringResources.GetCachedString(1276784338), StringResources.GetCachedString(1276718197), StringResources.GetCachedString(1276788706), StringResources.GetCachedString(1276755861)})
            ' Three index definitions.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276788512), StringResources.GetCachedString(1276788481), StringResources.GetCachedString(1276788587)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276684943)
            .Descricao = StringResources.GetCachedString(1276684965)
            ' Twelve fields. Keys 1276714597, 1276714562 and 1276714587 keep the same order here
            ' as in several other base tables and in the twenty-field edition-2 table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276781136), StringResources.GetCachedString(1276788566), StringResources.GetCachedString(1276787876), StringResources.GetCachedString(1276787840),
                StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276714562), StringResources.GetCachedString(1276714587), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276787868),
                StringResources.GetCachedString(1276716678), StringResources.GetCachedString(1276786171)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276787908)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276684838)
            .Descricao = StringResources.GetCachedString(1276685028)
            ' Two fields, one index definition.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276787762), StringResources.GetCachedString(1276690296)})
            ' One index key.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276787720)})
        End With
        listaTabelas.Add(Tabela)

        tmpView = New NORRARA.Dados.ITabelas.InfoView
        tmpView.Nome = StringResources.GetCachedString(1276787781)
        tmpView.Descricao = StringResources.GetCachedString(1276788135)
        ' Base views are added here, between base tables. They go to listaViews, so the table list
        ' order is unaffected.
        tmpView.Sql = StringResources.GetCachedString(1276788110)
        listaViews.Add(tmpView)

        tmpView = New NORRARA.Dados.ITabelas.InfoView
        tmpView.Nome = StringResources.GetCachedString(1276787999)
        tmpView.Descricao = StringResources.GetCachedString(1276788088)
        ' Single-key SQL for the second base view. The two base views are the first two entries of
        ' listaViews for every edition.
        tmpView.Sql = StringResources.GetCachedString(1276787368)
        listaViews.Add(tmpView)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276787283)
            .Descricao = StringResources.GetCachedString(1276787292)
            ' Five fields, none of them the common opening keys.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276787584), StringResources.GetCachedString(1276787686), StringResources.GetCachedString(1276787655), StringResources.GetCachedString(1276787673), StringResources.GetCachedString(1276787512)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276787479)})
            ' Hidden.
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276650271)
            ' The name and the description use the same key.
            .Descricao = StringResources.GetCachedString(1276650271)
            ' Six fields, opening with 1276782301, the key shared by several hidden base tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276782301), StringResources.GetCachedString(1276787580), StringResources.GetCachedString(1276787537), StringResources.GetCachedString(1276786852), StringResources.GetCachedString(1276786872),
                StringResources.GetCachedString(1276695957)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276786830)})
            .TabelaOculta = True
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276644303)
            .Descricao = StringResources.GetCachedString(1276786934)
            ' Nine fields, one index definition.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276786899), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276786725), StringResources.GetCachedString(1276786713),
                StringResources.GetCachedString(1276786761), StringResources.GetCachedString(1276787081), StringResources.GetCachedString(1276787147), StringResources.GetCachedString(1276786972)})
            ' One index key for nine fields.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276790441)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276685574)
            .Descricao = StringResources.GetCachedString(1276671705)
            ' The common three-key layout plus one field also used in a hidden base table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276784263)})
            ' One index key.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276790404)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276790512)
            .Descricao = StringResources.GetCachedString(1276790471)
            ' Thirty-five fields, one index definition.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276781136), StringResources.GetCachedString(1276790305), StringResources.GetCachedString(1276790321), StringResources.GetCachedString(1276790272),
                StringResources.GetCachedString(1276790369), StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276790340), StringResources.GetCachedString(1276714562), StringResources.GetCachedString(1276714923),
                StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276790705), StringResources.GetCachedString(1276790657), StringResources.GetCachedString(1276790687), StringResources.GetCachedString(1276790721),
                StringResources.GetCachedString(1276790564), StringResources.GetCachedString(1276790555), StringResources.GetCachedString(1276790593), StringResources.GetCachedString(1276785078), StringResources.GetCachedString(1276789926),
                StringResources.GetCachedString(1276789907), StringResources.GetCachedString(1276789994), StringResources.GetCachedString(1276694903), StringResources.GetCachedString(1276790011), StringResources.GetCachedString(1276760027),
                StringResources.GetCachedString(1276789792), StringResources.GetCachedString(1276789768), StringResources.GetCachedString(1276789868), StringResources.GetCachedString(1276790189), StringResources.GetCachedString(1276790174),
                StringResources.GetCachedString(1276790239), StringResources.GetCachedString(1276696349), StringResources.GetCachedString(1276790137), StringResources.GetCachedString(1276789425), StringResources.GetCachedString(1276789475)})
            ' One index key for 35 fields.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789452)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276789296)
            .Descricao = StringResources.GetCachedString(1276652947)
            ' The third key also appears in the previous table.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276790657), StringResources.GetCachedString(1276690093)})
            ' One index key.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789309)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276652809)
            .Descricao = StringResources.GetCachedString(1276789279)
            ' The common three keys plus 1276789317.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276789317)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789654)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276685218)
            .Descricao = StringResources.GetCachedString(1276668170)
            ' Three fields, but the middle key is 1276688645 rather than the 1276690143 of the
            ' common layout. This table is therefore not one of the identical three-field tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276688645), StringResources.GetCachedString(1276690093)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789745)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276685236)
            .Descricao = StringResources.GetCachedString(1276789720)
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276789513), StringResources.GetCachedString(1276789609), StringResources.GetCachedString(1276789598)})
            ' One index key for three fields that use none of the common keys.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276788877)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            ' The name and the description use the same key.
            .Nome = StringResources.GetCachedString(1276676900)
            .Descricao = StringResources.GetCachedString(1276676900)
            ' Four fields: the common three plus 1276788945.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276788945)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276788793)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276788766)
            .Descricao = StringResources.GetCachedString(1276675426)
            ' Twelve fields. The third key is the one that follows the first in several two-field
            ' tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276687291), StringResources.GetCachedString(1276688898), StringResources.GetCachedString(1276788843), StringResources.GetCachedString(1276788857),
                StringResources.GetCachedString(1276691622), StringResources.GetCachedString(1276788818), StringResources.GetCachedString(1276789168), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276789126),
                StringResources.GetCachedString(1276789143), StringResources.GetCachedString(1276789221)})
            ' One index key for twelve fields.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789193)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276789035)
            .Descricao = StringResources.GetCachedString(1276675323)
            ' This table and the next share the same three field keys in the same order, and
            ' differ only in name, description and index.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789050)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276789018)
            .Descricao = StringResources.GetCachedString(1276789093)
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276690143), StringResources.GetCachedString(1276690093)})
            ' One index key. The field keys match the previous table exactly.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276789108)})
        End With
        listaTabelas.Add(Tabela)

        Tabela = New NORRARA.Dados.ITabelas.InfoTabela
        With Tabela
            .Nome = StringResources.GetCachedString(1276682506)
            .Descricao = StringResources.GetCachedString(1276652614)
            ' The last base table. Its field keys largely repeat two other base tables.
            .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray(New String() {StringResources.GetCachedString(1276789076), StringResources.GetCachedString(1276686971), StringResources.GetCachedString(1276781136), StringResources.GetCachedString(1276703067), StringResources.GetCachedString(1276706484),
                StringResources.GetCachedString(1276714506), StringResources.GetCachedString(1276714597), StringResources.GetCachedString(1276714562), StringResources.GetCachedString(1276714587), StringResources.GetCachedString(1276714923),
                StringResources.GetCachedString(1276714880), StringResources.GetCachedString(1276690093), StringResources.GetCachedString(1276715003), StringResources.GetCachedString(1276792499), StringResources.GetCachedString(1276784885),
                StringResources.GetCachedString(1276696349), StringResources.GetCachedString(1276792472), StringResources.GetCachedString(1276792517), StringResources.GetCachedString(1276792355), StringResources.GetCachedString(1276703415)})
            ' One index key for twenty fields.
            .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray(New String() {StringResources.GetCachedString(1276792326)})
        End With
        ' The last Add of the base set. Every table appended after this one comes from a gated
        ' builder.
        listaTabelas.Add(Tabela)

        ' Called last so the gated tables follow the base tables in the list. Each builder checks
        ' the edition itself, so all four are always called, and the ones that do not apply add
        ' nothing.
        IncluiTabelasNivel2()
        ' Runs after the edition-2 builder, so for edition 3 and above the edition-3 tables follow
        ' the edition-2 tables in listaTabelas.
        IncluiTabelasNivel3()
        ' Runs only for edition 5. With edition 6, this call adds nothing and the next one adds
        ' the edition-6 set.
        IncluiTabelasEdicao5()
        ' The last call. For any edition other than 6 it adds nothing; for edition 6 its tables
        ' and views end both lists.
        IncluiTabelasEdicao6()
    End Sub

    ''' <summary>
    ''' Runs one SQL statement with the schema-version literal placed between two keys. The same
    ''' literal is compared in NeedsTableUpdate and RequiresTableUpdate. A new schema version has to
    ''' change all three places together, or the checks compare against a value this method never
    ''' writes. Long.ToString writes the literal as plain decimal digits with no group separators.
    ''' </summary>
    Public Shared Sub ApplySchemaUpdate(ByRef bdPrincipal As BaseDados)
        ' The last argument is fixed at True, and the other optional arguments are empty or
        ' Nothing.
        bdPrincipal.TBExecutaSql(StringResources.GetCachedString(1276792416) & 202201041100L.ToString() & StringResources.GetCachedString(1276792399), String.Empty, String.Empty, Nothing, True)
    End Sub

    ''' <summary>
    ''' Reads the stored version from the size-20 field of the first base table and asks
    ''' PermiteAtualizarTabela whether this build's version may be applied over it. Nothing is
    ''' written here.
    ''' </summary>
    Public Shared Function NeedsTableUpdate(ByRef bdPrincipal As BaseDados) As Boolean
        ' The text read is converted with ValBigInt before the comparison.
        Dim VerDB As Long = ValBigInt(bdPrincipal.TBLerCampoTabela(StringResources.GetCachedString(1276778843), StringResources.GetCachedString(1276778956), StringResources.GetCachedString(1276792742), String.Empty))
        ' Zero or any negative value is treated as an unstamped database and answers True without
        ' consulting the comparison. For example, a stored 0 or -1 gives True, whatever the
        ' literal is.
        If VerDB <= 0 Then
            ' No comparison runs on this path, so PermiteAtualizarTabela is never asked about a
            ' stored value of zero or below. Example: a stored 0 returns True here, while a stored
            ' positive value goes to the Else, and the answer there comes only from
            ' PermiteAtualizarTabela.
            Return True
        Else
            ' Compared against the same literal ApplySchemaUpdate writes.
            Return NORRARA.Dados.Tabelas.PermiteAtualizarTabela(202201041100L, VerDB)
        End If
    End Function

    ''' <summary>
    ''' Same read and the same zero-or-below rule as NeedsTableUpdate. The answer comes from
    ''' PrecisaAtualizarTabela instead of PermiteAtualizarTabela, so the two checks can disagree for
    ''' the same stored version.
    ''' </summary>
    Public Shared Function RequiresTableUpdate(ByRef bdPrincipal As BaseDados) As Boolean
        ' The same table key, field key and third key, 1276792742, as in NeedsTableUpdate. If one
        ' of these reads is changed, the other has to change with it, or the two checks read
        ' different places.
        Dim VerDB As Long = ValBigInt(bdPrincipal.TBLerCampoTabela(StringResources.GetCachedString(1276778843), StringResources.GetCachedString(1276778956), StringResources.GetCachedString(1276792742), String.Empty))
        ' A stored value of zero or below always gives True here too.
        If VerDB <= 0 Then
            ' Both checks answer True for a stored value of zero or below, so they can only
            ' disagree when the stored value is positive.
            Return True
        Else
            ' Uses the same version literal as the other two methods.
            Return NORRARA.Dados.Tabelas.PrecisaAtualizarTabela(202201041100L, VerDB)
        End If
    End Function

End Class
