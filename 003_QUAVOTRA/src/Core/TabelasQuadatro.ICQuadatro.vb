' Declares, for one store version at a time, the metadata tables a Quadatro store holds, and for
' Quadatro8 also two views. Each of the four methods compares the class's VersaoQuadatro with a
' single VersoesQuadatro value. On a match, it builds InfoTabela records from name, description,
' field and index arrays and appends them to listaTabelas. ICQuadatro8 also appends InfoView
' records, which carry SQL text, to listaViews. VersaoQuadatro must be set before any of these
' methods runs, because each one reads it once and does nothing when it differs.
Imports NORRARA.Dados

Namespace Core
Partial Public NotInheritable Class TabelasQuadatro

    ''' <summary>
    ''' Adds the metadata tables of a Quadatro1 store to listaTabelas. Each table gets a name, a
    ''' description, its fields and its indexes.
    ''' </summary>
    Private Sub ICQuadatro1()
        ' Only an exact match on Quadatro1 adds these tables. A store at any other version, later
        ' ones included, gets nothing from this method.
        If VersaoQuadatro = NORRARA.Licencas.Lorrania.VersoesQuadatro.Quadatro1 Then
            ' Each table is filled in a With block: Nome and Descricao are plain strings, while
            ' the field and index name arrays pass through CamposPorArray and IndicesPorArray to
            ' become the record's Campos and Indices.
            Dim i As New ITabelas.InfoTabela
            With i
                .Nome = "CONTROLE"
                .Descricao = "CONTROLE DE TABELAS"
                ' CONTROLE lists 20 field names, and several of them, such as CAMPOS, PASSOS,
                ' FASES, GRADES, TITGRADE, CABEC, ESTILO and GRAFICOS, are also the names of
                ' tables declared in this file.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "DESCR", "VERSAO", "VRINI", "FLAG7", "FLAG8", "CAMPOS", "RODAPE", "PASSOS", "FASES", "AREAS", "GRADES", "TITGRADE", "RELACIONAMENTOS", "CABEC", "ESTILO", "PASSO", "GRAFICOS", "BANCOVIRTUAL", "UNIVERSAL"})
                ' The eight index names CLASSE_1 to CLASSE_8 are given apart from the field list,
                ' and none of them appears among CONTROLE's fields.
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CLASSE_1", "CLASSE_2", "CLASSE_3", "CLASSE_4", "CLASSE_5", "CLASSE_6", "CLASSE_7", "CLASSE_8"})
            End With
            ' Each record is appended as soon as it is filled, so for Quadatro1 listaTabelas
            ' receives CONTROLE, CAMPOS, RELACIONA and TABELA01 in that order.
            listaTabelas.Add(i)
            ' i is given a new InfoTabela before each table, so the next With block starts from a
            ' fresh record rather than from the previous table's Nome, Campos and Indices.
            i = New ITabelas.InfoTabela
            With i
                .Nome = "CAMPOS"
                .Descricao = "CAMPO"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO", "CAMPODE", "TIPO", "NCAMPO", "FGRID", "BANCOVIRTUAL"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CLASSIFICACAO", "TITULOS", "INDICE01", "INDICE02", "INDICE03"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "RELACIONA"
                .Descricao = "RELACIONAMENTO"
                ' RELACIONA repeats most of CONTROLE's fields, from VERSAO through UNIVERSAL, but
                ' lacks DESCR, CAMPOS, GRAFICOS and BANCOVIRTUAL. In their place it has NRELAC,
                ' TABREL, CONDIC, ACAO, INDICE and CAMPO01.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "VERSAO", "VRINI", "FLAG7", "FLAG8", "NRELAC", "TABREL", "RODAPE", "PASSOS", "FASES", "AREAS", "GRADES", "TITGRADE", "RELACIONAMENTOS", "CABEC", "ESTILO", "PASSO", "CONDIC", "ACAO", "INDICE", "CAMPO01", "UNIVERSAL"})
                ' RELAC_1 is declared again as the only index of IMPDAPAM in ICQuadatro8.
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"RELAC_1", "RELAC_2", "INDICE04", "INDICE05", "INDICE06", "INDICE07"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELA01"
                .Descricao = "TABELA01"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO02", "PASSO"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"INDICE08"})
            End With
            ' TABELA01 is the last of the four Quadatro1 tables, and this version adds nothing to
            ' listaViews.
            listaTabelas.Add(i)
        End If
    End Sub

    ''' <summary>
    ''' Adds the step, phase, area and grid tables of a Quadatro4 store.
    ''' </summary>
    Private Sub ICQuadatro4()
        ' The test is equality, so this method declares these tables for Quadatro4 alone and does
        ' not carry them into later versions.
        If VersaoQuadatro = NORRARA.Licencas.Lorrania.VersoesQuadatro.Quadatro4 Then
            Dim i As New ITabelas.InfoTabela
            With i
                .Nome = "PASSOS"
                .Descricao = "PASSO"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NOPASSO", "PASSO", "HTML", "WEB"})
                ' Index names repeat across tables: PASSO is declared for PASSOS, FASES and AREAS,
                ' and NGRADE for GRADES, TITGRADE and PROMENSAL.
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"PASSO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "FASES"
                .Descricao = "FASE"
                ' FASES and AREAS are the only tables in this file whose field lists have no
                ' CLASSE.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"NOMEFASE", "NOPASSO", "PASSO", "FASE"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"PASSO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "AREAS"
                .Descricao = "AREA"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"NGRADE", "SCRIPT"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"PASSO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "GRADES"
                .Descricao = "GRADE"
                ' GRADES has 26 fields, the most in this method. One of them is TABELAF, but a
                ' table named TABELAF is declared only for Quadatro8. A Quadatro4 store therefore
                ' gets the field without that table.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NGRADE", "SCRIPT", "TITULO", "LINHAS", "CAMPOS", "TABELA", "PASSO", "TABELAF", "POSFG", "WHEREGRID", "ORDEMGRID", "COMENT", "FORMATACAO", "DIGITA", "SUMARIO", "CWRDGRID", "ABIERTO", "INFOADD", "DESDOBRAR", "SCRIPTDESDOBRAR", "CAMPOSDESDOBRAR", "PERMENSAL", "CAMPO03", "CAMPO04", "CAMPO05"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"NGRADE"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TITGRADE"
                .Descricao = "TITULO DE GRID"
                ' TITGRADE shares NGRADE with GRADES as both a field and an index name.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NGRADE", "NOMKIT", "NOME", "CAMPO06", "CAMPO07", "CAMPO08", "CAMPO09", "CAMPO10", "CAMPO11", "CAMPO12"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"NGRADE"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELA02"
                .Descricao = "TABELA02"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"COMENT", "CAMPO13", "CLASSE", "CAMPO14", "CAMPO15", "CAMPO16"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"INDICE09"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELA03"
                .Descricao = "TABELA03"
                ' TABELA03 exists only for Quadatro4. Its fields CLASSE, CAMPO17, CAMPO18, NOME
                ' and CAMPO19 appear again in TABELA04 under Quadatro7.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO17", "CAMPO18", "NOME", "CAMPO19", "CAMPO20", "CAMPO21"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"INDICE10"})
            End With
            listaTabelas.Add(i)
        End If
    End Sub

    ''' <summary>
    ''' Adds the header, style, parameter and chart tables of a Quadatro7 store.
    ''' </summary>
    Private Sub ICQuadatro7()
        ' The same exact-version rule applies here: only Quadatro7 receives these five tables.
        If VersaoQuadatro = NORRARA.Licencas.Lorrania.VersoesQuadatro.Quadatro7 Then
            ' For Quadatro7 this method adds five tables, CABEC, ESTILO, PARAM, GRAFICOS and
            ' TABELA04, and no views.
            Dim i As New ITabelas.InfoTabela
            With i
                .Nome = "CABEC"
                .Descricao = "CABEC"
                ' CABEC and ESTILO have identical field lists, CLASSE, NOPASSO and PASSO, but each
                ' is its own array, so editing one list leaves the other as it is.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NOPASSO", "PASSO"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CABEC"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "ESTILO"
                .Descricao = "ESTILO"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NOPASSO", "PASSO"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"ESTILO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "PARAM"
                .Descricao = "PARAM"
                ' PARAM declares 13 fields. CAMPO25 also appears in IMPDAPAA under Quadatro8.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "PARAM", "DESCRIPARAM", "PASSO", "CAMPO22", "CAMPO23", "CAMPO24", "NOPASSO", "CAMPO25", "CAMPO26", "CAMPO27", "CAMPO28", "CAMPO29"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"PARAM"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "GRAFICOS"
                .Descricao = "GRAFICO"
                ' GRAFICOS is indexed on NGRAF, and ARGUMGRAF in Quadatro8 carries NGRAF as a
                ' field.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NGRAF", "FILTROHTML", "FILTROASP", "PASSO", "WHERE", "COMENT", "COLOCA01"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"NGRAF"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELA04"
                .Descricao = "TABELA04"
                ' Take a store at Quadatro7: the equality test in ICQuadatro4 fails, so TABELA03
                ' is not added and TABELA04 is added here. The fields CAMPO20 and CAMPO21, which
                ' only TABELA03 declares, are therefore absent.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO17", "CAMPO18", "NOME", "CAMPO30", "CAMPO19", "CAMPO31", "CAMPO32", "CAMPO33"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"INDICE11"})
            End With
            listaTabelas.Add(i)
        End If
    End Sub

    ''' <summary>
    ''' Adds the Quadatro8 tables, then the views that read from the LORRANIA schema.
    ''' </summary>
    Private Sub ICQuadatro8()
        ' Only Quadatro8 receives these tables and the two views declared after them.
        If VersaoQuadatro = NORRARA.Licencas.Lorrania.VersoesQuadatro.Quadatro8 Then
            ' For Quadatro8 this method appends thirteen tables, from ARGUMGRAF to TABELA06, and
            ' only then the two views.
            Dim i As New ITabelas.InfoTabela
            With i
                .Nome = "ARGUMGRAF"
                .Descricao = "ARGUMENTO DE GRAFICO"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "PASSO", "NGRAF", "ARGUMENTO", "TITULO", "ESTILO", "PIECOR", "BGLISTA1", "BGLISTA2", "DEFCOLS", "WIDTHS", "LINEAH", "BGTOTAL"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"ARGUMENTO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "ESTILOSGRAF"
                .Descricao = "ESTILO DE GRAFICO"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "ESTILO", "DESCRICAO"})
                ' ESTILO is also the index name of the ESTILO table in ICQuadatro7.
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"ESTILO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELAF"
                .Descricao = "TABELA"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "TABELAF", "NOME", "DESCRTAB"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"TABELAF"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "IMPDAPA"
                .Descricao = "IMPDAPA"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPOD", "ENTIDAD", "ENTIDADD"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CAMPOD"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "IMPDAPAA"
                .Descricao = "IMPDAPAA"
                ' IMPDAPAA declares 26 fields, including CAMPO34 to CAMPO46 with CAMPO25 placed
                ' between CAMPO41 and CAMPO42.
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO", "PASSO", "CAMPO_PROP", "PICTURE", "FIELDGRID", "POSICIO", "COMENTARIO", "VALIDADOR", "BTNBANCO", "GATILHO", "INIPADRAO", "CAMPO34", "CAMPO35", "CAMPO36", "CAMPO37", "CAMPO38", "CAMPO39", "CAMPO40", "CAMPO41", "CAMPO25", "CAMPO42", "CAMPO43", "CAMPO44", "CAMPO45", "CAMPO46"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CAMPO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "IMPDAPAM"
                .Descricao = "IMPDAPAM"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO", "PASSO", "NRELAC", "CONDICAO"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"RELAC_1"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "MENS"
                .Descricao = "MENS"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CAMPO", "PASSO", "DIGITA", "MENS", "USER"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CODMENS"})
            End With
            listaTabelas.Add(i)
            ' v is declared here but first used after all thirteen tables have been appended.
            ' Views go to listaViews, a separate list from listaTabelas.
            Dim v As ITabelas.InfoView
            i = New ITabelas.InfoTabela
            With i
                .Nome = "REMESSAS"
                .Descricao = "REMESSAS"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "ENTIDAD"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CODREMESSA"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "OPCOES"
                .Descricao = "OPCOES"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "NOMEFASE", "CAMPO", "PASSO", "CODOPC", "VALOR", "CAMPOD", "USER", "CAMPO47", "CAMPO48"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CODOPC"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "MENSDET"
                .Descricao = "MENSDET"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CODMENS", "ENTIDAD", "CODCAMPO", "VREADONLY", "VDISABLED", "CAMPO49", "CAMPO50", "CAMPO51", "CAMPO52", "CAMPO53", "CAMPO54"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"CODCAMPO"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "PROMENSAL"
                .Descricao = "PROMENSAL"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CODMENS", "ENTIDADD", "NGRADE", "CAMPO", "FECHA", "MENS", "CAMPO30", "CAMPO55"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"NGRADE"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELA05"
                .Descricao = "TABELA05"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CODMENS", "NGRADE", "PASSO", "CAMPO56", "CAMPO57", "CAMPO58"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"INDICE12"})
            End With
            listaTabelas.Add(i)
            i = New ITabelas.InfoTabela
            With i
                .Nome = "TABELA06"
                .Descricao = "TABELA06"
                .Campos = ITabelas.InfoTabela.CamposPorArray({"CLASSE", "CODMENS", "NGRADE", "ENTIDAD", "PASSO", "CAMPO59", "CAMPO60", "CAMPO61", "CAMPO62", "CAMPO63", "CAMPO64", "CAMPO65", "CAMPO66", "CAMPO67", "CAMPO68"})
                .Indices = ITabelas.InfoTabela.IndicesPorArray({"INDICE13"})
            End With
            listaTabelas.Add(i)
            ' An InfoView record holds a name, a description and the full SELECT text in Sql. It
            ' has no field or index arrays, so its columns are whatever the query returns.
            v = New ITabelas.InfoView()
            v.Nome = "EVDAPAST"
            v.Descricao = "EVDAPAST"
            ' The query reads classe and ESPECIE from EVDAPA in the LORRANIA schema through the
            ' alias Tabela_de_evento. It keeps only rows whose DESCR equals the quoted literal, so
            ' editing that literal changes which rows the view yields.
            v.Sql = "SELECT Tabela_de_evento.classe, Tabela_de_evento.ESPECIE FROM LORRANIA.EVDAPA AS Tabela_de_evento WHERE Tabela_de_evento.DESCR='LORRANIA COACH'"
            listaViews.Add(v)
            v = New ITabelas.InfoView()
            v.Nome = "CODSISTEMA"
            v.Descricao = "CODIGO DE SISTEMA"
            ' This view returns a single computed column, clasinst2.Codigo passed through val,
            ' with no alias. It reads from the clasinst row whose CLASSE equals the quoted
            ' literal.
            v.Sql = "Select val(clasinst2.Codigo) from lorrania.clasinst  clasinst2 where clasinst2.CLASSE='c_12345041'"
            ' After this line listaViews holds EVDAPAST and then CODSISTEMA. No other method in
            ' this file appends views.
            listaViews.Add(v)

        End If

    End Sub

End Class
End Namespace
