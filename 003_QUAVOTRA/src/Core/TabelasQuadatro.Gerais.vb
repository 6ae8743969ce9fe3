' Appends a fixed set of table and view definitions to the class's listaTabelas and listaViews
' collections, but only when VersaoQuadatro is at least 2. Each table is built as an InfoTabela:
' the field entries are gathered into a string array and turned into Campos through
' CamposPorArray, the index entries become Indices through IndicesPorArray, and the finished
' object is added to listaTabelas. Views are InfoView objects whose Sql text is assembled in
' place, sometimes with integers, loop counters or CDataDB(Nothing) spliced between segments, and
' are added to listaViews. Definitions are appended in source order, and the code does not check
' whether an entry already exists.
Imports System.Security
Imports NORRARA.ComumLogica
Imports NORRARA.DadosComuns
Imports NORRARA.Dados
Imports NORRARA.Dados.ITabelas
Imports NORRARA.Dados.ITabelas.InfoTabela
Imports NORRARA.Dados.IRecordset.TiposDadosDB
Imports QUAVOTRA.ParametrosSistema
Imports QUAVOTRA.Core

Namespace Core
    Partial Public NotInheritable Class TabelasQuadatro
        Inherits NORRARA.Dados.ITabelas

        ''' <summary>
        ''' Returns nothing and works only by appending to listaTabelas and listaViews. Being
        ''' Private, it can be called only from code inside TabelasQuadatro, including its other
        ''' partial parts. Running it twice on the same instance appends every definition a second
        ''' time, because nothing here looks for existing entries.
        ''' </summary>
        Private Sub ObterTabelasGerais()

            ' When VersaoQuadatro is below 2 the method adds nothing at all, because every table
            ' and view is inside this single If. A definition placed after End If would be
            ' registered whatever the version.
            If VersaoQuadatro >= 2 Then

                ' This one variable is reused for every table. Each region assigns it a fresh
                ' InfoTabela before setting properties, so no table inherits another table's
                ' settings.
                Dim infot As InfoTabela
                ' The field array is rebuilt with a new array literal in each region. Reassigning
                ' the variable points it at the new array and leaves the previous table's array as
                ' it was.
                Dim camposT() As String
                Dim indicesT() As String

#Region " Views novas para acesso ao tipo de operação sem passar pela classe ProdutoCusto "

                ' Declared here but first assigned at the View region further down. It is then
                ' reused for every view in the method, and each view starts with a new InfoView.
                Dim infov As InfoView

                ' This first table has thirteen field entries and a single index entry. Its region
                ' title mentions views, but the code in the region registers only an InfoTabela.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125895267)
                    .Descricao = ob(1125895272)
                    ' The position of an entry in this literal is its position in the array handed
                    ' to CamposPorArray. Reordering the entries therefore changes the order in
                    ' which they reach Campos.
                    camposT = New String() {ob(1125895352), ob(1125895375), ob(1125895409), ob(1125892871), ob(1125892902), _
                                            ob(1125892940), ob(1125892997), ob(1125893025), ob(1125893067), ob(1125893096), _
                                            ob(1125892661), ob(1125892720), ob(1125892763)}
                    ' Campos is assigned only after the whole array literal is built, so it
                    ' receives all thirteen entries at once.
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125892778)}
                    ' IndicesPorArray receives a one-element array here. Tables with several index
                    ' entries pass longer arrays in exactly the same way.
                    .Indices = IndicesPorArray(indicesT)
                End With
                ' The Add comes after End With so that the object is fully configured before it
                ' joins listaTabelas. Entries are appended, so this table comes before every later
                ' one in the list.
                listaTabelas.Add(infot)


#End Region

#Region " TipoDeOperacao "
                ' TipoDeOperacao is a separate table from the TipoOperacao region further down.
                ' Its Nome and its field list are different. It has twenty field entries and one
                ' index.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125892862)
                    .Descricao = ob(1125892843)
                    ' The first entry, ob(1125892388), also starts the field lists of many later
                    ' tables, such as Comunidade, Localidade, Area and Produto. A change to what
                    ' that entry yields therefore reaches all of them.
                    camposT = New String() {ob(1125892388), ob(1125892444), ob(1125892452), ob(1125892494), ob(1125892521), _
                                            ob(1125892555), ob(1125892118), ob(1125892145), ob(1125892177), ob(1125892213), _
                                            ob(1125892252), ob(1125892259), ob(1125892319), ob(1125892339), ob(1125893911), _
                                            ob(1125893900), ob(1125893921), ob(1125893979), ob(1125894001), ob(1125893993)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125894016)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " TipoRegistroProducao "
                ' TipoRegistroProducao has six field entries and one index. Its last entry,
                ' ob(1125893810), is the entry that appears in more of this method's field lists
                ' than any other.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125894060)
                    .Descricao = ob(1125894086)
                    camposT = New String() {ob(1125894112), ob(1125893634), ob(1125893668), ob(1125893707), ob(1125893743), _
                                            ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125893847)}
                    .Indices = IndicesPorArray(indicesT)
                    ' Only four tables in this method set TabelaOculta to True: this one, RUBLog,
                    ' AreaCx and PMEView. Every other table leaves the property at whatever value
                    ' a new InfoTabela starts with.
                    .TabelaOculta = True
                End With
                listaTabelas.Add(infot)
#End Region

#Region " FinalidadeArtigo "
                ' Creating a new InfoTabela here matters because the previous table set
                ' TabelaOculta to True. Reusing the old object would carry that flag into
                ' FinalidadeArtigo, and would also change the entry already added to the list.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125893869)
                    .Descricao = ob(1125893406)
                    ' The pair ob(1125893429) and ob(1125893420) also begins the field lists of
                    ' DocumentoComercial and OperacaoAcelerada. The same pair is followed here by
                    ' ob(1125893810).
                    camposT = New String() {ob(1125893429), ob(1125893420), ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125893452)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " GrupoOrigemArtigo "
                ' GrupoOrigemArtigo has thirteen field entries and four index entries. All four
                ' index entries are passed together in one array to IndicesPorArray.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125893484)
                    .Descricao = ob(1125893531)
                    ' The last entry, ob(1125907224), reappears near or at the end of the field
                    ' lists of DocumentoComercialEco, LinhaDocumentoComercial, SugestaoM2M, the
                    ' M2M configuration table and LinhaDocApoio.
                    camposT = New String() {ob(1125892388), ob(1125893567), ob(1125893599), ob(1125893707), ob(1125893810), _
                                            ob(1125893631), ob(1125893146), ob(1125893154), ob(1125893198), ob(1125893278), _
                                            ob(1125893283), ob(1125893322), ob(1125907224)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125907259), ob(1125907289), ob(1125907302), ob(1125907340)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " DocumentoComercialOrigemDocEco "
                ' DocumentoComercialOrigemDocEco has five field entries. The first three are the
                ' same entries that make up TipoOrdemDocEco just below, and two more follow them.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125907412)
                    .Descricao = ob(1125907399)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810), ob(1125907427), ob(1125906994)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125907033)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " TipoOrdemDocEco "
                ' TipoOrdemDocEco, PragasDoencas, Comunidade and Machina all pass exactly the same
                ' three entries in the same order. They differ only in Nome, Descricao and their
                ' index entry.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125907067)
                    .Descricao = ob(1125907040)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125907086)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " FichaTecnicaProducao "
                ' FichaTecnicaProducao and FichaTecnicaCustosInd each have three field entries.
                ' They share the middle one, ob(1125907192), which also appears in Subparcela.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125907106)
                    .Descricao = ob(1125907166)
                    camposT = New String() {ob(1125907190), ob(1125907192), ob(1125906719)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125906696)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " FichaTecnicaCustosInd "
                ' Apart from the shared middle entry, the first and last field entries here differ
                ' from those of FichaTecnicaProducao. The two tables are therefore registered as
                ' separate definitions.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125906782)
                    .Descricao = ob(1125906812)
                    camposT = New String() {ob(1125906875), ob(1125907192), ob(1125906856)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125906940)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " RUBIntervencao "
                ' RUBIntervencao's third entry, ob(1125906550), is also one of the entries in the
                ' long ParcelasSubsidios list.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125906493)
                    .Descricao = ob(1125906477)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125906550)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125906534)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " RUBLog "
                ' RUBLog is hidden and has just two field entries. The same pair, ob(1125892388)
                ' followed by ob(1125906650), also starts the hidden AreaCx table.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125906575)
                    .Descricao = ob(1125906608)
                    camposT = New String() {ob(1125892388), ob(1125906650)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125906682)}
                    .Indices = IndicesPorArray(indicesT)
                    .TabelaOculta = True
                End With
                listaTabelas.Add(infot)
#End Region

#Region " PragasDoencas "
                ' PragasDoencas registers the same three-entry field list as TipoOrdemDocEco. Only
                ' its Nome, Descricao and index entry are its own.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125908250)
                    .Descricao = ob(1125908237)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125908265)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " ParcelasSubsidios "
                ' ParcelasSubsidios has eighty-five field entries, written as seventeen
                ' continuation rows of five, plus three index entries.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125908299)
                    .Descricao = ob(1125908348)
                    ' Every row except the last ends with a comma and a line continuation. A new
                    ' field entry must keep that layout, or the array literal will not compile.
                    camposT = New String() {ob(1125908370), ob(1125908439), ob(1125908460), ob(1125908011), ob(1125908094), _
                                            ob(1125908131), ob(1125908162), ob(1125908192), ob(1125907726), ob(1125907756), _
                                            ob(1125907786), ob(1125907816), ob(1125907849), ob(1125907921), ob(1125907478), _
                                            ob(1125907459), ob(1125907513), ob(1125907545), ob(1125907556), ob(1125907639), _
                                            ob(1125907627), ob(1125906550), ob(1125907648), ob(1125907684), ob(1125905172), _
                                            ob(1125905163), ob(1125905186), ob(1125905266), ob(1125905286), ob(1125905342), _
                                            ob(1125905320), ob(1125905399), ob(1125893810), ob(1125905384), ob(1125904921), _
                                            ob(1125904944), ob(1125904978), ob(1125904973), ob(1125905020), ob(1125905052), _
                                            ob(1125905080), ob(1125905151), ob(1125904646), ob(1125904687), ob(1125904715), _
                                            ob(1125904794), ob(1125904849), ob(1125904878), ob(1125904413), ob(1125904395), _
                                            ob(1125904421), ob(1125904496), ob(1125904525), ob(1125904553), ob(1125904635), _
                                            ob(1125906191), ob(1125906269), ob(1125906275), ob(1125906367), ob(1125906374), _
                                            ob(1125906410), ob(1125905971), ob(1125906038), ob(1125906100), ob(1125906173), _
                                            ob(1125905673), ob(1125905749), ob(1125905778), ob(1125905796), ob(1125905878), _
                                            ob(1125905898), ob(1125905440), ob(1125905516), ob(1125905573), ob(1125905614), _
                                            ob(1125905635), ob(1125903128), ob(1125903164), ob(1125903177), ob(1125903250), _
                                            ob(1125903314), ob(1125903334), ob(1125902861), ob(1125902916), ob(1125902982)}
                    .Campos = CamposPorArray(camposT)
                    ' The three index entries are passed in this order. Whatever IndicesPorArray
                    ' produces receives them in that same sequence.
                    indicesT = New String() {ob(1125903057), ob(1125903089), ob(1125902598)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " UnidadeProd "
                ' UnidadeProd has three field entries and two index entries. Its first entry,
                ' ob(1125902664), is also the first entry of Subparcela.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125902624)
                    .Descricao = ob(1125902686)
                    camposT = New String() {ob(1125902664), ob(1125893567), ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125902743), ob(1125902772)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Subparcela "
                ' Subparcela shares its first entry with UnidadeProd and its middle entry with the
                ' two FichaTecnica tables. Its third entry, ob(1125902362), also appears in
                ' DocumentoComercialEco and LinhaDocumentoComercial.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125902791)
                    .Descricao = ob(1125902844)
                    camposT = New String() {ob(1125902664), ob(1125907192), ob(1125902362)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125902388), ob(1125902400)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CadastroFracoesUrbana "
                ' CadastroFracoesUrbana has fifteen field entries and two index entries. Several
                ' of its entries, such as ob(1125904921), ob(1125904849), ob(1125904496) and
                ' ob(1125907513), also appear in ParcelasSubsidios.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125902470)
                    .Descricao = ob(1125902526)
                    camposT = New String() {ob(1125902579), ob(1125904156), ob(1125893810), ob(1125904186), ob(1125893283), _
                                            ob(1125904206), ob(1125904921), ob(1125904849), ob(1125904278), ob(1125904344), _
                                            ob(1125903902), ob(1125903904), ob(1125904496), ob(1125903998), ob(1125907513)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125904063), ob(1125904069)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " ComiteGestor "
                ' ComiteGestor has ten field entries, written as one row of five and one
                ' continuation row of five, and a single index entry.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125903632)
                    .Descricao = ob(1125903622)
                    camposT = New String() {ob(1125903651), ob(1125893420), ob(1125893810), ob(1125903705), ob(1125903733), _
                                            ob(1125903768), ob(1125903801), ob(1125903835), ob(1125903847), ob(1125903417)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125903481)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Comunidade "
                ' Comunidade uses the same three-entry field list as TipoOrdemDocEco and
                ' PragasDoencas.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125903518)
                    .Descricao = ob(1125903497)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125903558)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CDPICepComunidade "
                ' CDPICepComunidade has only two field entries. The second one, ob(1125905384), is
                ' also in ParcelasSubsidios, LinhaM2MOperacao and Refeicao.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125903584)
                    .Descricao = ob(1125901061)
                    camposT = New String() {ob(1125901103), ob(1125905384)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125901145)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CDPICEPIdentificacao "
                ' CDPICEPIdentificacao has eleven field entries. ob(1125901253) and ob(1125901305)
                ' appear here and again in CDPICEP just below.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125901205)
                    .Descricao = ob(1125901199)
                    camposT = New String() {ob(1125892388), ob(1125901253), ob(1125893420), ob(1125901305), ob(1125901290), _
                                            ob(1125900860), ob(1125900888), ob(1125900921), ob(1125900935), ob(1125901015), _
                                            ob(1125901042)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125901039)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CDPICEP "
                ' CDPICEP has thirty-seven field entries, written as seven full rows of five and a
                ' final row of two, and one index entry.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125900552)
                    .Descricao = ob(1125900579)
                    camposT = New String() {ob(1125892388), ob(1125900657), ob(1125901253), ob(1125893567), ob(1125901305), _
                                            ob(1125900682), ob(1125900718), ob(1125900737), ob(1125900785), ob(1125900781), _
                                            ob(1125900300), ob(1125900329), ob(1125900388), ob(1125900452), ob(1125900506), _
                                            ob(1125900518), ob(1125902111), ob(1125902137), ob(1125902149), ob(1125902224), _
                                            ob(1125902242), ob(1125902275), ob(1125901846), ob(1125901878), ob(1125905342), _
                                            ob(1125901905), ob(1125901924), ob(1125901961), ob(1125902047), ob(1125901590), _
                                            ob(1125901620), ob(1125901656), ob(1125901716), ob(1125901759), ob(1125901765), _
                                            ob(1125901817), ob(1125903250)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125901322)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Localidade "
                ' Localidade has six field entries. The first three are the common trio of
                ' ob(1125892388), ob(1125893420) and ob(1125893810), and three entries of its own
                ' follow them.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125901396)
                    .Descricao = ob(1125901400)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810), ob(1125901428), ob(1125901470), _
                                            ob(1125901455)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125901503)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Area "
                ' Area has five field entries. Its last one, ob(1125882680), also ends the hidden
                ' AreaCx table.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125901522)
                    .Descricao = ob(1125901506)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810), ob(1125901544), ob(1125882680)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125882697)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " AreaCx "
                ' AreaCx is hidden. Its three field entries combine the pair that starts RUBLog
                ' with the last entry of Area.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125882728)
                    .Descricao = ob(1125882758)
                    camposT = New String() {ob(1125892388), ob(1125906650), ob(1125882680)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125882796)}
                    .Indices = IndicesPorArray(indicesT)
                    .TabelaOculta = True
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LocalArmazenN "
                ' LocalArmazenN has ninety-five field entries, written as nineteen rows of five,
                ' and one index entry. It is one of the longest field lists in the method.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125882825)
                    .Descricao = ob(1125882874)
                    camposT = New String() {ob(1125892388), ob(1125893810), ob(1125882397), ob(1125893420), ob(1125882461), _
                                            ob(1125882469), ob(1125882508), ob(1125882580), ob(1125882619), ob(1125882115), _
                                            ob(1125882154), ob(1125882226), ob(1125882265), ob(1125882273), ob(1125882312), _
                                            ob(1125881872), ob(1125881895), ob(1125881935), ob(1125882006), ob(1125882046), _
                                            ob(1125882053), ob(1125882093), ob(1125883700), ob(1125883738), ob(1125883759), _
                                            ob(1125883829), ob(1125883866), ob(1125883872), ob(1125883445), ob(1125883487), _
                                            ob(1125883515), ob(1125883536), ob(1125883558), ob(1125883595), ob(1125883153), _
                                            ob(1125883174), ob(1125883212), ob(1125883281), ob(1125883303), ob(1125883340), _
                                            ob(1125882898), ob(1125882919), ob(1125882957), ob(1125883026), ob(1125883064), _
                                            ob(1125883085), ob(1125880595), ob(1125880632), ob(1125880654), ob(1125880723), _
                                            ob(1125880761), ob(1125880782), ob(1125880340), ob(1125880377), ob(1125880399), _
                                            ob(1125880468), ob(1125880506), ob(1125880527), ob(1125880085), ob(1125880122), _
                                            ob(1125880128), ob(1125880213), ob(1125880251), ob(1125880256), ob(1125879830), _
                                            ob(1125879867), ob(1125879873), ob(1125879958), ob(1125879996), ob(1125880001), _
                                            ob(1125881623), ob(1125881660), ob(1125881666), ob(1125881751), ob(1125881789), _
                                            ob(1125881794), ob(1125881832), ob(1125881405), ob(1125881411), ob(1125881448), _
                                            ob(1125881507), ob(1125881584), ob(1125881100), ob(1125881176), ob(1125881237), _
                                            ob(1125881249), ob(1125881340), ob(1125880887), ob(1125880904), ob(1125880969), _
                                            ob(1125881034), ob(1125878539), ob(1125878604), ob(1125878708), ob(1125878724)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125878765)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Produto "
                ' Produto has fourteen field entries. The list opens with ob(1125892388) and has
                ' ob(1125893810) in third place, unlike most tables, where that entry comes later.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125878285)
                    .Descricao = ob(1125878320)
                    camposT = New String() {ob(1125892388), ob(1125878355), ob(1125893810), ob(1125878338), ob(1125878413), _
                                            ob(1125878511), ob(1125878074), ob(1125878113), ob(1125878157), ob(1125878225), _
                                            ob(1125878261), ob(1125877788), ob(1125877818), ob(1125877869)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125877950)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " DocumentoComercial "
                ' DocumentoComercial has thirty-two field entries: six rows of five and a final
                ' row of two. Its fourth, fifth and sixth entries are the same as
                ' FinalidadeArtigo's three entries.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125877968)
                    .Descricao = ob(1125877952)
                    camposT = New String() {ob(1125877990), ob(1125879562), ob(1125879640), ob(1125893429), ob(1125893420), _
                                            ob(1125893810), ob(1125879711), ob(1125879767), ob(1125879805), ob(1125879350), _
                                            ob(1125879414), ob(1125879427), ob(1125879511), ob(1125879549), ob(1125879068), _
                                            ob(1125879098), ob(1125879135), ob(1125879163), ob(1125879195), ob(1125879200), _
                                            ob(1125879240), ob(1125878815), ob(1125878821), ob(1125878911), ob(1125878920), _
                                            ob(1125878989), ob(1125879020), ob(1125876542), ob(1125876548), ob(1125876627), _
                                            ob(1125876640), ob(1125876707)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125876263)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " DocumentoComercialEco "
                ' DocumentoComercialEco and LinhaDocumentoComercial each have nine field entries.
                ' The entries in positions two, four, five, seven and nine are identical in both
                ' lists.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125876298)
                    .Descricao = ob(1125876326)
                    camposT = New String() {ob(1125876368), ob(1125876414), ob(1125876433), ob(1125876476), ob(1125902362), _
                                            ob(1125875991), ob(1125901305), ob(1125875977), ob(1125907224)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125876059)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaDocumentoComercial "
                ' Positions one, three, six and eight are where this list differs from
                ' DocumentoComercialEco. The shared positions, for example ob(1125901305) in
                ' seventh place, hold the same entries in both tables.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125876070)
                    .Descricao = ob(1125876115)
                    camposT = New String() {ob(1125876110), ob(1125876414), ob(1125876141), ob(1125876476), ob(1125902362), _
                                            ob(1125876170), ob(1125901305), ob(1125876207), ob(1125907224)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125875762)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaDocLote "
                ' LinhaDocLote has fourteen field entries and two index entries. It reuses
                ' ob(1125892319) and ob(1125892177) from TipoDeOperacao.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125875806)
                    .Descricao = ob(1125875784)
                    camposT = New String() {ob(1125875860), ob(1125875891), ob(1125875905), ob(1125893567), ob(1125893810), _
                                            ob(1125875961), ob(1125892319), ob(1125877530), ob(1125877562), ob(1125877592), _
                                            ob(1125877618), ob(1125877612), ob(1125892177), ob(1125877682)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125877725), ob(1125877734)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " TipoOperacao "
                ' TipoOperacao has fifteen field entries. The run from ob(1125877356) through
                ' ob(1125892177) appears again, in the same order, in the first LinhaMovimentoFixo
                ' table.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125877303)
                    .Descricao = ob(1125877281)
                    camposT = New String() {ob(1125877618), ob(1125875905), ob(1125877325), ob(1125877592), ob(1125893567), _
                                            ob(1125877356), ob(1125877376), ob(1125877409), ob(1125877445), ob(1125877499), _
                                            ob(1125892177), ob(1125893810), ob(1125877011), ob(1125875860), ob(1125877050)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125877105)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " TipoDocComercial "
                ' The last three of TipoDocComercial's six entries, ob(1125876752), ob(1125901042)
                ' and ob(1125876745), also end the field list of the second LinhaMovimentoFixo
                ' region.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125877124)
                    .Descricao = ob(1125877158)
                    camposT = New String() {ob(1125875905), ob(1125877618), ob(1125877242), ob(1125876752), ob(1125901042), _
                                            ob(1125876745)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125876778)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaMovimentoFixo "
                ' This LinhaMovimentoFixo table has twenty-one field entries, written as four rows
                ' of five and one trailing entry, and a single index entry.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125876895)
                    .Descricao = ob(1125876917)
                    camposT = New String() {ob(1125876906), ob(1125875905), ob(1125876930), ob(1125876966), ob(1125877325), _
                                            ob(1125877592), ob(1125893567), ob(1125890832), ob(1125890875), ob(1125890910), _
                                            ob(1125890932), ob(1125877356), ob(1125877376), ob(1125877409), ob(1125877445), _
                                            ob(1125877499), ob(1125892177), ob(1125875860), ob(1125893810), ob(1125877011), _
                                            ob(1125890945)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125891033)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaMovimentoFixo "
                ' This second region with the same title registers a different table. Its Nome,
                ' ob(1125890586), and its eight field entries do not match those of the region
                ' above.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125890586)
                    .Descricao = ob(1125890616)
                    camposT = New String() {ob(1125876930), ob(1125876966), ob(1125875905), ob(1125876906), ob(1125890669), _
                                            ob(1125876752), ob(1125901042), ob(1125876745)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125890693)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " ProdParticipacao "
                ' ProdParticipacao has nine field entries. Its last entry, ob(1125876930), appears
                ' as the first entry of the second LinhaMovimentoFixo table.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125900065)
                    .Descricao = ob(1125890808)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810), ob(1125890309), ob(1125890346), _
                                            ob(1125890419), ob(1125876966), ob(1125890401), ob(1125876930)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125890439)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " ProdutoCusto "
                ' ProdutoCusto has twenty-three field entries and eight index entries, which is
                ' more index entries than any other table in this method.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125890489)
                    .Descricao = ob(1125890472)
                    camposT = New String() {ob(1125892388), ob(1125892871), ob(1125877592), ob(1125893283), ob(1125893810), _
                                            ob(1125893631), ob(1125877562), ob(1125893146), ob(1125893154), ob(1125890499), _
                                            ob(1125893278), ob(1125877618), ob(1125890536), ob(1125890062), ob(1125890092), _
                                            ob(1125890139), ob(1125890159), ob(1125890231), ob(1125875860), ob(1125890257), _
                                            ob(1125890275), ob(1125891895), ob(1125891924)}
                    .Campos = CamposPorArray(camposT)
                    ' The index array continues onto a second row, giving five plus three entries.
                    ' A new entry must keep the comma and continuation layout.
                    indicesT = New String() {ob(1125891937), ob(1125891983), ob(1125892055), ob(1125892093), ob(1125891612), _
                                             ob(1125891621), ob(1125891661), ob(1125891732)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " PMEView "
                ' PMEView is hidden and has twenty-five field entries. Although its region title
                ' mentions a view, it is registered as an InfoTabela in listaTabelas, not in
                ' listaViews.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125891832)
                    .Descricao = ob(1125891358)
                    camposT = New String() {ob(1125891374), ob(1125891408), ob(1125891404), ob(1125891453), ob(1125891433), _
                                            ob(1125891480), ob(1125891509), ob(1125891490), ob(1125891548), ob(1125891532), _
                                            ob(1125891577), ob(1125891103), ob(1125891084), ob(1125901042), ob(1125891131), _
                                            ob(1125891154), ob(1125891136), ob(1125891196), ob(1125891178), ob(1125891203), _
                                            ob(1125891248), ob(1125891242), ob(1125891265), ob(1125891301), ob(1125888784)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125888814)}
                    .Indices = IndicesPorArray(indicesT)
                    .TabelaOculta = True
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaMovimento "
                ' LinhaMovimento has thirty-six field entries, written as seven rows of five and
                ' one trailing entry, and five index entries.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125888899)
                    .Descricao = ob(1125888957)
                    camposT = New String() {ob(1125888970), ob(1125875891), ob(1125875860), ob(1125876752), ob(1125888533), _
                                            ob(1125888516), ob(1125893567), ob(1125877592), ob(1125888563), ob(1125875961), _
                                            ob(1125888606), ob(1125893810), ob(1125876966), ob(1125876170), ob(1125888632), _
                                            ob(1125888653), ob(1125888729), ob(1125888736), ob(1125888308), ob(1125888338), _
                                            ob(1125888368), ob(1125888437), ob(1125888453), ob(1125888031), ob(1125888049), _
                                            ob(1125888089), ob(1125888101), ob(1125888132), ob(1125888174), ob(1125888255), _
                                            ob(1125889807), ob(1125889859), ob(1125889949), ob(1125889957), ob(1125889987), _
                                            ob(1125889563)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125889571), ob(1125889654), ob(1125889693), ob(1125889702), ob(1125889741)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " AprovedLoteNSerie "
                ' AprovedLoteNSerie and AprovedReservaLotes use the same Descricao value,
                ' ob(1125889335). They also end with the same four field entries.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125889297)
                    .Descricao = ob(1125889335)
                    camposT = New String() {ob(1125876752), ob(1125888533), ob(1125889373), ob(1125889404), ob(1125889439), _
                                            ob(1125889458)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125889491)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaReservaFicheiro "
                ' LinhaReservaFicheiro has nineteen field entries and three index entries. Many of
                ' its entries repeat those of LinhaMovimento, but in a different order.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125889055)
                    .Descricao = ob(1125889077)
                    camposT = New String() {ob(1125888970), ob(1125889104), ob(1125875860), ob(1125876752), ob(1125890401), _
                                            ob(1125893567), ob(1125877592), ob(1125888563), ob(1125875961), ob(1125888606), _
                                            ob(1125893810), ob(1125876966), ob(1125889144), ob(1125890536), ob(1125875891), _
                                            ob(1125889182), ob(1125889236), ob(1125889262), ob(1125886755)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125886823), ob(1125886909), ob(1125886912)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " AprovedReservaLotes "
                ' Only Nome and the leading entries set this table apart from AprovedLoteNSerie.
                ' Its Descricao value is identical to that one's.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125886485)
                    .Descricao = ob(1125889335)
                    camposT = New String() {ob(1125889144), ob(1125876752), ob(1125890401), ob(1125889373), ob(1125889404), _
                                            ob(1125889439), ob(1125889458)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125886519)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " View "
                ' The first view registered here. Its Sql is assembled from eight text segments
                ' with a literal 2 between each pair, then CDataDB(Nothing), then a final segment.
                infov = New InfoView
                infov.Nome = ob(1125886566)
                infov.Descricao = ob(1125886595)
                ' In Visual Basic the & operator turns the Integer 2 into its decimal text, so
                ' each & 2 inserts the character 2 between neighbouring segments. Changing the
                ' literal changes every place it is inserted.
                infov.Sql = ob(1125886677) & 2 & ob(1125886286) & 2 & ob(1125885955) & 2 & ob(1125886158) & 2 & ob(1125887778) & 2 & _
                            ob(1125887493) & 2 & ob(1125887584) & 2 & ob(1125887286) & CDataDB(Nothing) & ob(1125887316)
                listaViews.Add(infov)
#End Region

#Region " ConfigRastreioFilho "
                ' ConfigRastreioFilho has forty-nine field entries: nine rows of five and a final
                ' row of four. It shares ob(1125906191) and ob(1125906269) with ParcelasSubsidios.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125887051)
                    .Descricao = ob(1125887088)
                    camposT = New String() {ob(1125887131), ob(1125887192), ob(1125887204), ob(1125884699), ob(1125893420), _
                                            ob(1125884723), ob(1125884749), ob(1125884783), ob(1125884815), ob(1125884920), _
                                            ob(1125893810), ob(1125884435), ob(1125884454), ob(1125884490), ob(1125884546), _
                                            ob(1125906191), ob(1125906269), ob(1125884626), ob(1125884652), ob(1125884211), _
                                            ob(1125884233), ob(1125884264), ob(1125884346), ob(1125884363), ob(1125883906), _
                                            ob(1125883990), ob(1125883982), ob(1125884029), ob(1125884053), ob(1125884036), _
                                            ob(1125884092), ob(1125884075), ob(1125884099), ob(1125884146), ob(1125884138), _
                                            ob(1125885721), ob(1125903801), ob(1125885777), ob(1125885821), ob(1125885859), _
                                            ob(1125885944), ob(1125906994), ob(1125885474), ob(1125885507), ob(1125885550), _
                                            ob(1125901620), ob(1125885624), ob(1125885684), ob(1125903250)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125885212)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Vistas para ConfigRastreioFilho "

                infov = New InfoView
                infov.Nome = ob(1125885241)
                infov.Descricao = ob(1125885268)
                ' Both views in this region get their SQL from CriaTabelaOperacoesCaixa with a Boolean argument, which
                ' returns the text assigned to Sql. They differ in name and description and in the
                ' flag passed: False here, True for the next view.
                infov.Sql = CriaTabelaOperacoesCaixa(False)
                ' The view is added to listaViews, not listaTabelas, so it stays separate from the
                ' table definitions even though it is built between them.
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125885259)
                infov.Descricao = ob(1125885281)
                infov.Sql = CriaTabelaOperacoesCaixa(True)
                listaViews.Add(infov)

#End Region

#Region " ConfigRastreioPai "
                ' ConfigRastreioPai has twenty-two field entries. It shares ob(1125890875),
                ' ob(1125890910) and ob(1125885387) with the first LinhaMovimentoFixo table and
                ' with the later M2M configuration tables.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125885364)
                    .Descricao = ob(1125885351)
                    camposT = New String() {ob(1125892388), ob(1125885393), ob(1125890875), ob(1125890910), ob(1125885387), _
                                            ob(1125885420), ob(1125884956), ob(1125884979), ob(1125884970), ob(1125884993), _
                                            ob(1125893810), ob(1125885038), ob(1125885082), ob(1125885118), ob(1125885132), _
                                            ob(1125866264), ob(1125866272), ob(1125866358), ob(1125866392), ob(1125866412), _
                                            ob(1125866441), ob(1125866007)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125866034)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " ConfiguraM2M "
                ' ConfiguraM2M has thirty-three field entries: six rows of five and a final row of
                ' three. Many of these entries reappear in SugestaoM2M.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125866068)
                    .Descricao = ob(1125866061)
                    camposT = New String() {ob(1125866083), ob(1125900888), ob(1125877562), ob(1125866143), ob(1125866154), _
                                            ob(1125875905), ob(1125866185), ob(1125875961), ob(1125893810), ob(1125876170), _
                                            ob(1125865751), ob(1125865780), ob(1125865817), ob(1125865829), ob(1125865861), _
                                            ob(1125865900), ob(1125865973), ob(1125865502), ob(1125865511), ob(1125865591), _
                                            ob(1125865616), ob(1125865648), ob(1125865690), ob(1125865721), ob(1125867313), _
                                            ob(1125867355), ob(1125867370), ob(1125867449), ob(1125867457), ob(1125867500), _
                                            ob(1125867059), ob(1125867100), ob(1125867119)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125867197)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaM2M "
                ' LinhaM2M has sixteen field entries. Its opening entries, ob(1125875905) and
                ' ob(1125902579), also start RegraM2mArtigo.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125867205)
                    .Descricao = ob(1125867237)
                    camposT = New String() {ob(1125875905), ob(1125902579), ob(1125893599), ob(1125907513), ob(1125907627), _
                                            ob(1125866803), ob(1125866833), ob(1125866878), ob(1125906875), ob(1125866886), _
                                            ob(1125866914), ob(1125866970), ob(1125866990), ob(1125906719), ob(1125892177), _
                                            ob(1125866549)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125866566)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " SugestaoM2M "
                ' SugestaoM2M has fifty-four field entries, written as ten rows of five and a
                ' final row of four, and four index entries.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125866651)
                    .Descricao = ob(1125866679)
                    camposT = New String() {ob(1125866656), ob(1125866746), ob(1125864205), ob(1125864263), ob(1125867457), _
                                            ob(1125864319), ob(1125864346), ob(1125867059), ob(1125867449), ob(1125875891), _
                                            ob(1125864359), ob(1125864438), ob(1125863958), ob(1125875905), ob(1125865648), _
                                            ob(1125863950), ob(1125864016), ob(1125864038), ob(1125875961), ob(1125893810), _
                                            ob(1125876170), ob(1125866154), ob(1125877562), ob(1125865829), ob(1125865861), _
                                            ob(1125864095), ob(1125900888), ob(1125865751), ob(1125865817), ob(1125865900), _
                                            ob(1125865973), ob(1125865502), ob(1125865511), ob(1125865591), ob(1125865616), _
                                            ob(1125865690), ob(1125865721), ob(1125867313), ob(1125864111), ob(1125866990), _
                                            ob(1125864161), ob(1125863736), ob(1125863752), ob(1125863816), ob(1125863891), _
                                            ob(1125863930), ob(1125863450), ob(1125867100), ob(1125863518), ob(1125863607), _
                                            ob(1125863677), ob(1125865271), ob(1125907224), ob(1125865292)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125865373), ob(1125865400), ob(1125865410), ob(1125864991)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " RegraM2mArtigo "
                ' RegraM2mArtigo has thirty-four field entries and six index entries. Its index
                ' array continues onto a second row.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125865045)
                    .Descricao = ob(1125865032)
                    camposT = New String() {ob(1125875905), ob(1125902579), ob(1125866803), ob(1125893599), ob(1125866833), _
                                            ob(1125865113), ob(1125865147), ob(1125866878), ob(1125906875), ob(1125907513), _
                                            ob(1125907627), ob(1125866886), ob(1125866914), ob(1125906719), ob(1125865155), _
                                            ob(1125865214), ob(1125864726), ob(1125866970), ob(1125866990), ob(1125900921), _
                                            ob(1125893810), ob(1125864714), ob(1125864784), ob(1125864824), ob(1125864843), _
                                            ob(1125892177), ob(1125866549), ob(1125864916), ob(1125864946), ob(1125864473), _
                                            ob(1125864499), ob(1125864525), ob(1125864607), ob(1125864622)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125864701), ob(1125862197), ob(1125862260), ob(1125862311), ob(1125862369), _
                                             ob(1125861935)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Configura M2M para Configurar "
                ' This M2M configuration table has one of the longest field lists in the method
                ' and three index entries. LinhaDocApoio repeats long runs of its entries in the
                ' same order.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125862014)
                    .Descricao = ob(1125862035)
                    camposT = New String() {ob(1125862070), ob(1125862081), ob(1125861654), ob(1125861669), ob(1125861744), _
                                            ob(1125861760), ob(1125861794), ob(1125887131), ob(1125861875), ob(1125861390), _
                                            ob(1125861445), ob(1125861535), ob(1125861557), ob(1125861619), ob(1125863172), _
                                            ob(1125863252), ob(1125863289), ob(1125863334), ob(1125863417), ob(1125875891), _
                                            ob(1125862965), ob(1125863007), ob(1125863058), ob(1125863101), ob(1125863134), _
                                            ob(1125865861), ob(1125893154), ob(1125875905), ob(1125876752), ob(1125875961), _
                                            ob(1125863140), ob(1125862684), ob(1125884699), ob(1125876170), ob(1125862668), _
                                            ob(1125862690), ob(1125862732), ob(1125862805), ob(1125862845), ob(1125862852), _
                                            ob(1125862421), ob(1125862444), ob(1125862489), ob(1125862518), ob(1125862499), _
                                            ob(1125890910), ob(1125885387), ob(1125890875), ob(1125862546), ob(1125884956), _
                                            ob(1125862584), ob(1125862594), ob(1125862641), ob(1125860125), ob(1125860130), _
                                            ob(1125860167), ob(1125860194), ob(1125860274), ob(1125860302), ob(1125859870), _
                                            ob(1125859879), ob(1125859916), ob(1125859947), ob(1125860006), ob(1125860043), _
                                            ob(1125859603), ob(1125859638), ob(1125859654), ob(1125859685), ob(1125859712), _
                                            ob(1125859797), ob(1125884783), ob(1125859834), ob(1125859352), ob(1125859360), _
                                            ob(1125859446), ob(1125865817), ob(1125865616), ob(1125859433), ob(1125867313), _
                                            ob(1125859513), ob(1125893810), ob(1125859520), ob(1125859582), ob(1125888516), _
                                            ob(1125861148), ob(1125861166), ob(1125861196), ob(1125861269), ob(1125861299), _
                                            ob(1125861340), ob(1125861370), ob(1125860867), ob(1125860897), ob(1125860938), _
                                            ob(1125860968), ob(1125861041), ob(1125861087), ob(1125861112), ob(1125860614), _
                                            ob(1125860655), ob(1125860685), ob(1125860758), ob(1125860788), ob(1125860829), _
                                            ob(1125860857), ob(1125860352), ob(1125860396), ob(1125860467), ob(1125860511), _
                                            ob(1125884454), ob(1125860518), ob(1125865690), ob(1125865721), ob(1125865648), _
                                            ob(1125864263), ob(1125860601), ob(1125874470), ob(1125866990), ob(1125874559), _
                                            ob(1125874591), ob(1125874617), ob(1125874677), ob(1125874229), ob(1125874269), _
                                            ob(1125874299), ob(1125874307), ob(1125874350), ob(1125874419), ob(1125873922), _
                                            ob(1125873994), ob(1125874056), ob(1125874161), ob(1125873701), ob(1125873814), _
                                            ob(1125873852), ob(1125873868), ob(1125873912), ob(1125875472), ob(1125875468), _
                                            ob(1125875495), ob(1125875521), ob(1125875563), ob(1125875593), ob(1125875671), _
                                            ob(1125875686), ob(1125875214), ob(1125875291), ob(1125875307), ob(1125875376), _
                                            ob(1125875395), ob(1125874974), ob(1125874986), ob(1125875059), ob(1125875120), _
                                            ob(1125874707), ob(1125874727), ob(1125874763), ob(1125874833), ob(1125874855), _
                                            ob(1125874936), ob(1125872397), ob(1125872426), ob(1125872484), ob(1125872526), _
                                            ob(1125872600), ob(1125872147), ob(1125872163), ob(1125872250), ob(1125872293), _
                                            ob(1125872356), ob(1125866656), ob(1125871913), ob(1125871970), ob(1125872039), _
                                            ob(1125872123), ob(1125871627), ob(1125871687), ob(1125871763), ob(1125871791), _
                                            ob(1125871867), ob(1125873463), ob(1125873475), ob(1125873567), ob(1125873579), _
                                            ob(1125873639), ob(1125873201), ob(1125873227), ob(1125873285), ob(1125873375), _
                                            ob(1125873387), ob(1125872976), ob(1125873019), ob(1125873052), ob(1125873085), _
                                            ob(1125873117), ob(1125873128), ob(1125872672), ob(1125872762), ob(1125872820), _
                                            ob(1125872894), ob(1125870374), ob(1125870444), ob(1125870504), ob(1125870098), _
                                            ob(1125870170), ob(1125870238), ob(1125870275), ob(1125869842), ob(1125869862), _
                                            ob(1125869901), ob(1125869957), ob(1125869996), ob(1125870052), ob(1125869579), _
                                            ob(1125869635), ob(1125869708), ob(1125869820), ob(1125871396), ob(1125871485), _
                                            ob(1125871536), ob(1125871566), ob(1125907224), ob(1125871125)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125871164), ob(1125871178), ob(1125871260)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " RegraM2mArtigoPrevA "
                ' RegraM2mArtigoPrevA starts from just two fixed field entries. The rest of its
                ' fields are added in the loop below rather than listed in an array.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125871275)
                    .Descricao = ob(1125871306)
                    camposT = New String() {ob(1125875905), ob(1125876752)}
                    .Campos = CamposPorArray(camposT)
                    ' The loop runs i from 13 to 36 inclusive, which is 24 passes. Each pass adds
                    ' three fields, so the table ends with 2 + 72 = 74 fields.
                    For i As Integer = 13 To 36
                        ' The loop appends to the collection assigned to Campos just before it, so
                        ' that assignment must come first. Assigning Campos after the loop would
                        ' replace the appended fields.
                        .Campos.Add(InfoCampo.Criar(ob(1125870877) & i, IRecordset.TiposDadosDB.dbLong, 0, ob(1125870863) & i))
                        ' Each field's name and description end with the current value of i. On
                        ' the first pass both texts end in 13; on the last pass they end in 36.
                        .Campos.Add(InfoCampo.Criar(ob(1125870907) & i, IRecordset.TiposDadosDB.dbBoolean, 0, ob(1125870892) & i))
                        ' Within each pass the order is fixed: one dbLong field, then two
                        ' dbBoolean fields. All three are created with the same third argument, 0.
                        .Campos.Add(InfoCampo.Criar(ob(1125870916) & i, IRecordset.TiposDadosDB.dbBoolean, 0, ob(1125870972) & i))
                    Next
                    ' Indices are set only after the loop, so the index entry is assigned once the
                    ' full set of 74 fields is in place.
                    indicesT = New String() {ob(1125870992)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaM2MOperacao "
                ' LinhaM2MOperacao has ninety-one field entries, written as eighteen rows of five
                ' and one trailing entry, and four index entries.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125871016)
                    .Descricao = ob(1125871092)
                    camposT = New String() {ob(1125870607), ob(1125908460), ob(1125863058), ob(1125870686), ob(1125862684), _
                                            ob(1125884699), ob(1125870702), ob(1125875905), ob(1125876752), ob(1125906719), _
                                            ob(1125902579), ob(1125870783), ob(1125905384), ob(1125870839), ob(1125907627), _
                                            ob(1125893599), ob(1125868309), ob(1125866154), ob(1125905342), ob(1125903705), _
                                            ob(1125905266), ob(1125865616), ob(1125868350), ob(1125868380), ob(1125868390), _
                                            ob(1125868425), ob(1125900921), ob(1125866970), ob(1125866990), ob(1125866914), _
                                            ob(1125868507), ob(1125906191), ob(1125906269), ob(1125868048), ob(1125868065), _
                                            ob(1125868107), ob(1125874559), ob(1125868188), ob(1125874591), ob(1125868192), _
                                            ob(1125868286), ob(1125859834), ob(1125867780), ob(1125867820), ob(1125867894), _
                                            ob(1125867910), ob(1125903733), ob(1125884435), ob(1125867950), ob(1125865817), _
                                            ob(1125859433), ob(1125867313), ob(1125906173), ob(1125908370), ob(1125885474), _
                                            ob(1125885507), ob(1125903768), ob(1125873375), ob(1125873285), ob(1125873387), _
                                            ob(1125905673), ob(1125905749), ob(1125901620), ob(1125905778), ob(1125905796), _
                                            ob(1125872820), ob(1125872894), ob(1125870374), ob(1125870444), ob(1125870504), _
                                            ob(1125870098), ob(1125875563), ob(1125874727), ob(1125875593), ob(1125874707), _
                                            ob(1125868021), ob(1125867547), ob(1125867563), ob(1125885684), ob(1125903128), _
                                            ob(1125903164), ob(1125903177), ob(1125903250), ob(1125874269), ob(1125874299), _
                                            ob(1125901817), ob(1125867673), ob(1125867682), ob(1125867721), ob(1125869339), _
                                            ob(1125869398)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125869426), ob(1125869454), ob(1125869506), ob(1125869076)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CircuitoControlo "
                ' CircuitoControlo has thirteen field entries. It reuses ob(1125892319) from
                ' TipoDeOperacao and ob(1125865829) from ConfiguraM2M.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125869095)
                    .Descricao = ob(1125869141)
                    camposT = New String() {ob(1125892388), ob(1125893810), ob(1125869180), ob(1125869206), ob(1125865861), _
                                            ob(1125876752), ob(1125869247), ob(1125869274), ob(1125893420), ob(1125865829), _
                                            ob(1125869290), ob(1125892319), ob(1125868834)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125868875)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CircuitoControloFP "
                ' CircuitoControloFP has six field entries. Its last entry, ob(1125906719), also
                ' ends FichaTecnicaProducao's list.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125868904)
                    .Descricao = ob(1125868941)
                    camposT = New String() {ob(1125869005), ob(1125869035), ob(1125866914), ob(1125876476), ob(1125868309), _
                                            ob(1125906719)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125868551)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CircuitoControloPA "
                ' CircuitoControloPA has seven field entries and six index entries, almost one
                ' index entry per field entry.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125868585)
                    .Descricao = ob(1125868617)
                    camposT = New String() {ob(1125868682), ob(1125868712), ob(1125868799), ob(1125849863), ob(1125849902), _
                                            ob(1125849931), ob(1125849961)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125850040), ob(1125850082), ob(1125849637), ob(1125849717), ob(1125849742), _
                                             ob(1125849773)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " OperacaoAcelerada "
                ' OperacaoAcelerada has fifteen field entries. It opens with the same three
                ' entries as FinalidadeArtigo.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125849846)
                    .Descricao = ob(1125849849)
                    camposT = New String() {ob(1125893429), ob(1125893420), ob(1125893810), ob(1125849350), ob(1125849378), _
                                            ob(1125849442), ob(1125849479), ob(1125849537), ob(1125849138), ob(1125849183), _
                                            ob(1125849277), ob(1125849294), ob(1125873052), ob(1125850905), ob(1125850967)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125850988)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Seasonalidade "
                ' Seasonalidade has seven field entries. It reuses ob(1125876752) at the start and
                ' ob(1125901305) at the end.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125851022)
                    .Descricao = ob(1125851065)
                    camposT = New String() {ob(1125876752), ob(1125851124), ob(1125850644), ob(1125850658), ob(1125850698), _
                                            ob(1125850726), ob(1125901305)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125850775)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " DocumentoCfg "
                ' DocumentoCfg has three field entries of its own. None of them appears in any
                ' other table in this method.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125850809)
                    .Descricao = ob(1125850834)
                    camposT = New String() {ob(1125850389), ob(1125850403), ob(1125850480)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125850496)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Views para Documento Config "

                ' Each of the views from here through the view at 1060 takes its whole Sql from a
                ' single value, with nothing spliced in.
                infov = New InfoView
                infov.Nome = ob(1125850579)
                infov.Descricao = ob(1125850569)
                infov.Sql = ob(1125850117)
                listaViews.Add(infov)

                ' This view uses the same Descricao value as the previous one, ob(1125850569).
                ' Only its Nome and Sql tell the two apart.
                infov = New InfoView
                infov.Nome = ob(1125847937)
                infov.Descricao = ob(1125850569)
                infov.Sql = ob(1125848019)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125847368)
                infov.Descricao = ob(1125847405)
                infov.Sql = ob(1125847466)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125848736)
                infov.Descricao = ob(1125848794)
                infov.Sql = ob(1125848801)
                listaViews.Add(infov)

                ' This view's Sql is built from one piece per value of i from 13 to 36. The field
                ' loop in RegraM2mArtigoPrevA uses exactly the same bounds, but changing one range
                ' does not change the other.
                infov = New InfoView
                infov.Nome = ob(1125848560)
                infov.Descricao = ob(1125848088)
                ' s starts empty, so the If on the first pass inserts no separator. Every later
                ' pass puts ob(1125848132) in front of its piece.
                Dim s As String = String.Empty
                For i As Integer = 13 To 36
                    ' Each pass inserts i five times and CDataDB(Nothing) once. With 24 passes, s
                    ' ends up with 24 pieces joined by 23 separators: the piece for 13 has no
                    ' separator, and the piece for 14 is preceded by one.
                    s &= If(s.Length = 0, String.Empty, ob(1125848132)) & ob(1125848140) & i & ob(1125848223) & i & ob(1125848234) & i & ob(1125848261) & i & ob(1125845783) & CDataDB(Nothing) & ob(1125845767) & i & ob(1125845805) & i & ob(1125845849)
                Next
                ' The joined pieces are wrapped between a leading and a trailing segment. An empty
                ' loop range would leave only those two segments.
                infov.Sql = ob(1125845824) & s & ob(1125845899)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125845551)
                infov.Descricao = ob(1125845582)
                infov.Sql = ob(1125845660)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125845502)
                infov.Descricao = ob(1125845006)
                infov.Sql = ob(1125845059)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125846617)
                infov.Descricao = ob(1125846635)
                infov.Sql = ob(1125846689)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125843797)
                infov.Descricao = ob(1125843836)
                infov.Sql = ob(1125843841)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125842959)
                infov.Descricao = ob(1125842985)
                infov.Sql = ob(1125843064)
                listaViews.Add(infov)

                ' Here the literal 1 is inserted seven times, and CDataDB(Nothing) is spliced in
                ' twice: once after the first segment and once before the last.
                infov = New InfoView
                infov.Nome = ob(1125844540)
                infov.Descricao = ob(1125844573)
                infov.Sql = ob(1125844579) & CDataDB(Nothing) & ob(1125844228) & 1 & ob(1125844477) & 1 & ob(1125844185) & 1 & ob(1125858212) & 1 & _
                            ob(1125857951) & 1 & ob(1125857681) & 1 & ob(1125857379) & 1 & ob(1125859151) & CDataDB(Nothing) & ob(1125859246)
                listaViews.Add(infov)

                ' This view follows the same pattern as the view at 664, with a literal inserted
                ' seven times and then ob(1125887286) followed by CDataDB(Nothing). The literal is
                ' 14 here instead of 2, so each insertion puts the text 14.
                infov = New InfoView
                infov.Nome = ob(1125859041)
                infov.Descricao = ob(1125858568)
                infov.Sql = ob(1125858624) & 14 & ob(1125858811) & 14 & ob(1125858455) & 14 & ob(1125856009) & 14 & ob(1125856102) & 14 & _
                            ob(1125855792) & 14 & ob(1125855892) & 14 & ob(1125887286) & CDataDB(Nothing) & ob(1125855982)
                listaViews.Add(infov)

                ' This view shares its Descricao, ob(1125858568), with the previous view, but its
                ' Sql is a single value with nothing spliced in.
                infov = New InfoView
                infov.Nome = ob(1125855236)
                infov.Descricao = ob(1125858568)
                infov.Sql = ob(1125855279)
                listaViews.Add(infov)

#End Region

#Region " LinhaDocumentoCfg "
                ' LinhaDocumentoCfg has fourteen field entries. Its first entry, ob(1125857270),
                ' and its fourth, ob(1125891548), also appear in CondLinhaDocumentoCfg.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125857199)
                    .Descricao = ob(1125857247)
                    camposT = New String() {ob(1125857270), ob(1125856789), ob(1125856831), ob(1125891548), ob(1125856859), _
                                            ob(1125856867), ob(1125877562), ob(1125901305), ob(1125892177), ob(1125856925), _
                                            ob(1125856904), ob(1125877530), ob(1125856952), ob(1125890092)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125856963)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " CondLinhaDocumentoCfg "
                ' CondLinhaDocumentoCfg has three field entries. Two of them are shared with
                ' LinhaDocumentoCfg, and the middle one, ob(1125856551), is its own.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125856994)
                    .Descricao = ob(1125856540)
                    camposT = New String() {ob(1125857270), ob(1125856551), ob(1125891548)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125856593)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " OperacoesAdministrativas "
                ' OperacoesAdministrativas uses the same value, ob(1125899289), for both Nome and
                ' Descricao. A change to that entry therefore alters both.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125899289)
                    .Descricao = ob(1125899289)
                    camposT = New String() {ob(1125892388), ob(1125856608), ob(1125893420), ob(1125893810), ob(1125877592), _
                                            ob(1125856664), ob(1125856700), ob(1125892177), ob(1125876170), ob(1125856720)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125856736)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Machina "
                ' Machina repeats the common three-entry field list used by TipoOrdemDocEco,
                ' PragasDoencas and Comunidade.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125856256)
                    .Descricao = ob(1125856315)
                    camposT = New String() {ob(1125892388), ob(1125893420), ob(1125893810)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125856338)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " DocApoio "
                ' DocApoio has seven field entries, written as a row of four and a row of three.
                ' Its first entry, ob(1125856458), also starts LocalQuarto.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125856380)
                    .Descricao = ob(1125856396)
                    camposT = New String() {ob(1125856458), ob(1125876752), ob(1125901042), ob(1125902579), _
                                            ob(1125893599), ob(1125856493), ob(1125854001)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125854022)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaDocApoio "
                ' LinhaDocApoio has one of the longest field lists in the method and a single
                ' index entry. Long runs of its entries, such as ob(1125862444) through
                ' ob(1125862641), match the M2M configuration table.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125854173)
                    .Descricao = ob(1125854206)
                    camposT = New String() {ob(1125853699), ob(1125853729), ob(1125861744), ob(1125853769), ob(1125853854), _
                                            ob(1125853911), ob(1125884454), ob(1125863058), ob(1125853930), ob(1125863134), _
                                            ob(1125865861), ob(1125893154), ob(1125875905), ob(1125876752), ob(1125875961), _
                                            ob(1125853451), ob(1125862684), ob(1125884699), ob(1125875991), ob(1125862668), _
                                            ob(1125853524), ob(1125862444), ob(1125862489), ob(1125862518), ob(1125862499), _
                                            ob(1125890910), ob(1125885387), ob(1125890875), ob(1125862546), ob(1125884956), _
                                            ob(1125862584), ob(1125862594), ob(1125862641), ob(1125860125), ob(1125860130), _
                                            ob(1125860167), ob(1125860194), ob(1125860274), ob(1125860302), ob(1125859870), _
                                            ob(1125859879), ob(1125859947), ob(1125860006), ob(1125860043), ob(1125859603), _
                                            ob(1125859638), ob(1125859654), ob(1125859685), ob(1125859712), ob(1125859797), _
                                            ob(1125853557), ob(1125853589), ob(1125853619), ob(1125853659), ob(1125853665), _
                                            ob(1125853197), ob(1125859433), ob(1125853229), ob(1125859513), ob(1125893810), _
                                            ob(1125853303), ob(1125853284), ob(1125861196), ob(1125853314), ob(1125861299), _
                                            ob(1125853344), ob(1125861370), ob(1125853390), ob(1125860897), ob(1125853420), _
                                            ob(1125860968), ob(1125854986), ob(1125861087), ob(1125855016), ob(1125860614), _
                                            ob(1125855094), ob(1125860685), ob(1125855124), ob(1125860788), ob(1125855154), _
                                            ob(1125860857), ob(1125855198), ob(1125860396), ob(1125855226), ob(1125860511), _
                                            ob(1125890536), ob(1125877242), ob(1125864263), ob(1125874470), ob(1125854726), _
                                            ob(1125854765), ob(1125854793), ob(1125854864), ob(1125854908), ob(1125854915), _
                                            ob(1125854959), ob(1125854518), ob(1125854546), ob(1125854585), ob(1125854597), _
                                            ob(1125854636), ob(1125854664), ob(1125854239), ob(1125854267), ob(1125854274), _
                                            ob(1125854318), ob(1125854389), ob(1125854417), ob(1125854456), ob(1125851908), _
                                            ob(1125851947), ob(1125852023), ob(1125852062), ob(1125852090), ob(1125852097), _
                                            ob(1125852141), ob(1125851700), ob(1125851728), ob(1125851751), ob(1125851779), _
                                            ob(1125851818), ob(1125851894), ob(1125851421), ob(1125851449), ob(1125851456), _
                                            ob(1125851500), ob(1125851571), ob(1125851615), ob(1125851622), ob(1125851138), _
                                            ob(1125851177), ob(1125851253), ob(1125851292), ob(1125851320), ob(1125851343), _
                                            ob(1125851371), ob(1125852978), ob(1125853022), ob(1125874677), ob(1125853031), _
                                            ob(1125853110), ob(1125853151), ob(1125852679), ob(1125852741), ob(1125859446), _
                                            ob(1125852814), ob(1125907224), ob(1125852891)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125852906)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Refeicao "
                ' Refeicao has forty-five field entries, written as exactly nine rows of five, and
                ' two index entries. Many of its entries come from LinhaM2MOperacao.
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125852449)
                    .Descricao = ob(1125852489)
                    camposT = New String() {ob(1125870686), ob(1125862684), ob(1125884699), ob(1125852598), ob(1125863058), _
                                            ob(1125875905), ob(1125876752), ob(1125906719), ob(1125902579), ob(1125852615), _
                                            ob(1125905384), ob(1125870839), ob(1125907627), ob(1125893599), ob(1125868309), _
                                            ob(1125866154), ob(1125905342), ob(1125903705), ob(1125875991), ob(1125905266), _
                                            ob(1125853197), ob(1125868350), ob(1125852191), ob(1125852222), ob(1125868425), _
                                            ob(1125866970), ob(1125852241), ob(1125852233), ob(1125867820), ob(1125852316), _
                                            ob(1125852324), ob(1125852405), ob(1125833503), ob(1125833535), ob(1125833539), _
                                            ob(1125833581), ob(1125833659), ob(1125853589), ob(1125833665), ob(1125833233), _
                                            ob(1125833273), ob(1125833335), ob(1125833373), ob(1125903768), ob(1125833390)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125833469), ob(1125833010)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LinhaRefeicao "
                ' LinhaRefeicao reuses Refeicao's Descricao value, ob(1125852489). It also ends
                ' with the same field entry, ob(1125833390).
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125833087)
                    .Descricao = ob(1125852489)
                    camposT = New String() {ob(1125833114), ob(1125876752), ob(1125875905), ob(1125833097), ob(1125833169), _
                                            ob(1125833208), ob(1125832718), ob(1125833390)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125832770)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " LocalQuarto "
                ' LocalQuarto has seven field entries. It shares its first four positions' pattern
                ' with DocApoio: ob(1125856458), then ob(1125876752), ob(1125902579) and
                ' ob(1125893599).
                infot = New InfoTabela
                With infot
                    .Nome = ob(1125832891)
                    .Descricao = ob(1125832911)
                    camposT = New String() {ob(1125856458), ob(1125876752), ob(1125902579), ob(1125893599), ob(1125834499), _
                                            ob(1125901042), ob(1125834537)}
                    .Campos = CamposPorArray(camposT)
                    indicesT = New String() {ob(1125834608)}
                    .Indices = IndicesPorArray(indicesT)
                End With
                listaTabelas.Add(infot)
#End Region

#Region " Views para Refeicao "

                ' These three views are the last additions the method makes. Each takes its Sql
                ' from one value, and after them the If closes with nothing further added.
                infov = New InfoView
                infov.Nome = ob(1125834689)
                infov.Descricao = ob(1125834720)
                infov.Sql = ob(1125834288)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125834217)
                infov.Descricao = ob(1125833741)
                infov.Sql = ob(1125833772)
                listaViews.Add(infov)

                infov = New InfoView
                infov.Nome = ob(1125831499)
                infov.Descricao = ob(1125831523)
                infov.Sql = ob(1125831610)
                listaViews.Add(infov)

#End Region

            End If

        End Sub

    End Class
End Namespace
