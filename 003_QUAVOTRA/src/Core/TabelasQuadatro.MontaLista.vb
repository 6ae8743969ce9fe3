' Declares a set of database tables and views by filling the class's listaTabelas and listaViews
' inside the MontaLista override of ITabelas. Each table gets a fresh InfoTabela. The first is
' built field by field with explicit data types and sizes. The rest take whole field and index
' collections from string arrays passed to CamposPorArray and IndicesPorArray. Every name,
' description, field, index and SQL string comes from a ModoDev.Xobfus call with a numeric
' argument, and each entry is appended only once it is fully set. Other builders of the same class
' run at the end.
Option Explicit On

Imports NORRARA.Dados.IRecordset
Imports NORRARA.Dados
Imports NORRARA.IInterface

Namespace Core
    Partial Public NotInheritable Class TabelasQuadatro
        Inherits NORRARA.Dados.ITabelas

        ''' <summary>
        ''' Entries land in listaTabelas in the order of the Add calls below, thirty tables in all.
        ''' Nothing in this method checks whether a Nome is already present before adding, so a
        ''' repeated argument in a new block is not caught here.
        ''' </summary>
        Protected Overrides Sub MontaLista()
            ' One variable serves every table block. Each block starts with New before any
            ' property is set, and ends with Add once the table is complete.
            Dim X As NORRARA.Dados.ITabelas.InfoTabela

            '/Prioridad
            X = New NORRARA.Dados.ITabelas.InfoTabela()
            ' The identifying strings are produced at run time by ModoDev.Xobfus from the numeric
            ' argument. The only way to tell tables apart in this method is by which argument each
            ' call passes.
            X.Nome = ModoDev.Xobfus(1125899855)
            X.Descricao = ModoDev.Xobfus(1125899902)
            ' Calling Campos.Add right after New relies on a new InfoTabela already holding Campos
            ' and Indices collections. For this table the seven fields are two gdbLong, two
            ' gdbDate, two gdbDouble and one gdbText. This first field is the only one given a
            ' non-empty fourth argument.
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125899929), NORRARA.Dados.IRecordset.TiposDadosDB.gdbLong, 0, ModoDev.Xobfus(1125899916)))
            ' The size argument is 0 for every non-text field in this table. The fourth argument
            ' is an empty string for all fields after the first.
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125899967), NORRARA.Dados.IRecordset.TiposDadosDB.gdbDate, 0, ""))
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125899950), NORRARA.Dados.IRecordset.TiposDadosDB.gdbDouble, 0, ""))
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125899997), NORRARA.Dados.IRecordset.TiposDadosDB.gdbDate, 0, ""))
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125899978), NORRARA.Dados.IRecordset.TiposDadosDB.gdbDouble, 0, ""))
            ' This text field is the only field in the whole method given a nonzero size, 20.
            ' Every other table leaves sizing to CamposPorArray.
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125900007), NORRARA.Dados.IRecordset.TiposDadosDB.gdbText, 20, ""))
            X.Campos.Add(NORRARA.Dados.ITabelas.InfoCampo.Criar(ModoDev.Xobfus(1125899540), NORRARA.Dados.IRecordset.TiposDadosDB.gdbLong, 0, ""))
            ' The second argument is the same Xobfus call as the first field's name, so this index
            ' is tied to the gdbLong field. If that field's argument is changed, this one has to
            ' change with it. The third argument passed is True.
            X.Indices.Add(NORRARA.Dados.ITabelas.InfoIndice.Criar(ModoDev.Xobfus(1125899522), ModoDev.Xobfus(1125899929), True))
            ' The table is added only after all seven fields and the index are attached, so the
            ' list never holds a half-built entry from this block.
            Me.listaTabelas.Add(X)

            '/Scripts
            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125807118)
                .Descricao = ModoDev.Xobfus(1125807165)
                ' CamposPorArray replaces the Campos collection outright rather than adding to it.
                ' No data type or size is passed on this path, so each string is the field's whole
                ' definition as far as this method is concerned. This table gets nine fields.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125807173), ModoDev.Xobfus(1125807225), ModoDev.Xobfus(1125807255), ModoDev.Xobfus(1125807242), ModoDev.Xobfus(1125807288), ModoDev.Xobfus(1125807307), ModoDev.Xobfus(1125807352), ModoDev.Xobfus(1125804827), ModoDev.Xobfus(1125804810)})
                ' Indices is replaced the same way, here with three index strings. The index
                ' strings are separate calls from the field strings, so renaming a field does not
                ' update any index that refers to it.
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125804838), ModoDev.Xobfus(1125804875), ModoDev.Xobfus(1125804952)})
                ' TabelaOculta is set to True on ten of the thirty tables. The others never assign
                ' it and keep whatever a new InfoTabela starts with.
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            ' Creating a new instance before setting anything means properties a block leaves
            ' unset, such as TabelaOculta, start at their defaults. They do not inherit the
            ' previous table's values.
            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125805014)
                .Descricao = ModoDev.Xobfus(1125804993)
                ' Five fields and four indices, the most indices of any table in this method.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125899176), ModoDev.Xobfus(1125899215), ModoDev.Xobfus(1125899238), ModoDev.Xobfus(1125805035), ModoDev.Xobfus(1125804555)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125804589), ModoDev.Xobfus(1125804658), ModoDev.Xobfus(1125804673), ModoDev.Xobfus(1125804716)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125804791)
                .Descricao = ModoDev.Xobfus(1125804772)
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125804292), ModoDev.Xobfus(1125804346), ModoDev.Xobfus(1125804371), ModoDev.Xobfus(1125804365), ModoDev.Xobfus(1125804390), ModoDev.Xobfus(1125804429), ModoDev.Xobfus(1125804462), ModoDev.Xobfus(1125852241)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125804533)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                ' This block does not set TabelaOculta, unlike the three blocks before it.
                .Nome = ModoDev.Xobfus(1125804049)
                .Descricao = ModoDev.Xobfus(1125804033)
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125804081), ModoDev.Xobfus(1125804073), ModoDev.Xobfus(1125862444), ModoDev.Xobfus(1125862518), ModoDev.Xobfus(1125862499), ModoDev.Xobfus(1125804121), ModoDev.Xobfus(1125862489), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125821960), ModoDev.Xobfus(1125804148), ModoDev.Xobfus(1125804140)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125804199)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125804230)
                .Descricao = ModoDev.Xobfus(1125804236)
                ' The fifth field call is the same one that recurs across many tables in this
                ' method. The Xobfus call with that argument appears in most of the CamposPorArray
                ' lists.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125805846), ModoDev.Xobfus(1125805837), ModoDev.Xobfus(1125905342), ModoDev.Xobfus(1125805863), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125804121), ModoDev.Xobfus(1125805901), ModoDev.Xobfus(1125805974), ModoDev.Xobfus(1125805992)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125806051)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125805571)
                .Descricao = ModoDev.Xobfus(1125805622)
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125805600), ModoDev.Xobfus(1125805656), ModoDev.Xobfus(1125805687)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125805721)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125805755)
                .Descricao = ModoDev.Xobfus(1125805741)
                ' Twenty-four fields with a single index. Nine consecutive field calls here, from
                ' its fourth field through its twelfth, reappear in the same order in the last
                ' table of this method.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125805766), ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125885393), ModoDev.Xobfus(1125890875), ModoDev.Xobfus(1125890910), ModoDev.Xobfus(1125885387), ModoDev.Xobfus(1125885420), ModoDev.Xobfus(1125884956), ModoDev.Xobfus(1125884979), ModoDev.Xobfus(1125884970), ModoDev.Xobfus(1125884993), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125805812), ModoDev.Xobfus(1125805328), ModoDev.Xobfus(1125805359), ModoDev.Xobfus(1125805434), ModoDev.Xobfus(1125805525), ModoDev.Xobfus(1125805080), ModoDev.Xobfus(1125805096), ModoDev.Xobfus(1125805183), ModoDev.Xobfus(1125805210), ModoDev.Xobfus(1125805220), ModoDev.Xobfus(1125805298), ModoDev.Xobfus(1125802805)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125802819)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125899136)
                .Descricao = ModoDev.Xobfus(1125802852)
                ' The first field call matches the first field of the Scripts table, and the last
                ' matches the third field of the following hidden table. Each use is a separate
                ' call, so editing one leaves the others unchanged.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125807173), ModoDev.Xobfus(1125802883), ModoDev.Xobfus(1125802938), ModoDev.Xobfus(1125899238)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125802961), ModoDev.Xobfus(1125802982), ModoDev.Xobfus(1125802503)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125802554)
                .Descricao = ModoDev.Xobfus(1125802539)
                ' Thirty fields and three indices; it is marked hidden like its neighbours.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125802561), ModoDev.Xobfus(1125802623), ModoDev.Xobfus(1125805837), ModoDev.Xobfus(1125885038), ModoDev.Xobfus(1125802646), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125802672), ModoDev.Xobfus(1125802716), ModoDev.Xobfus(1125802263), ModoDev.Xobfus(1125802276), ModoDev.Xobfus(1125802359), ModoDev.Xobfus(1125802369), ModoDev.Xobfus(1125802470), ModoDev.Xobfus(1125802031), ModoDev.Xobfus(1125802141), ModoDev.Xobfus(1125802191), ModoDev.Xobfus(1125803809), ModoDev.Xobfus(1125803893), ModoDev.Xobfus(1125803938), ModoDev.Xobfus(1125803551), ModoDev.Xobfus(1125803591), ModoDev.Xobfus(1125803702), ModoDev.Xobfus(1125803772), ModoDev.Xobfus(1125803312), ModoDev.Xobfus(1125803356), ModoDev.Xobfus(1125803366), ModoDev.Xobfus(1125803392), ModoDev.Xobfus(1125803437), ModoDev.Xobfus(1125803469), ModoDev.Xobfus(1125803038)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125803081), ModoDev.Xobfus(1125803114), ModoDev.Xobfus(1125803193)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125803204)
                .Descricao = ModoDev.Xobfus(1125803251)
                ' Starts with the same first field call as the Scripts table, as does the next
                ' table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125807173), ModoDev.Xobfus(1125784347), ModoDev.Xobfus(1125784331), ModoDev.Xobfus(1125784377), ModoDev.Xobfus(1125784360), ModoDev.Xobfus(1125784390)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125784434), ModoDev.Xobfus(1125784473)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125784527)
                .Descricao = ModoDev.Xobfus(1125784574)
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125807173), ModoDev.Xobfus(1125784070)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125784114)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                ' Nome and Descricao are given the same argument here, and again in three later
                ' tables.
                .Nome = ModoDev.Xobfus(1125784133)
                .Descricao = ModoDev.Xobfus(1125784133)
                ' Not hidden, with five fields and one index. Its last field call is the commonly
                ' shared one.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125838740), ModoDev.Xobfus(1125784182), ModoDev.Xobfus(1125784184), ModoDev.Xobfus(1125894961), ModoDev.Xobfus(1125893810)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125784214)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125784241)
                .Descricao = ModoDev.Xobfus(1125784241)
                ' Sixty-nine fields, the widest table in this method, with three indices. Several
                ' of its calls also appear in the twenty-four-field hidden table and in later
                ' tables, but not as one unbroken run.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125805766), ModoDev.Xobfus(1125864263), ModoDev.Xobfus(1125784225), ModoDev.Xobfus(1125784261), ModoDev.Xobfus(1125784312), ModoDev.Xobfus(1125783840), ModoDev.Xobfus(1125783875), ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125885393), ModoDev.Xobfus(1125783935), ModoDev.Xobfus(1125890875), ModoDev.Xobfus(1125890910), ModoDev.Xobfus(1125885387), ModoDev.Xobfus(1125885420), ModoDev.Xobfus(1125884956), ModoDev.Xobfus(1125884979), ModoDev.Xobfus(1125884970), ModoDev.Xobfus(1125866007), ModoDev.Xobfus(1125884993), ModoDev.Xobfus(1125888516), ModoDev.Xobfus(1125783943), ModoDev.Xobfus(1125783978), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125885082), ModoDev.Xobfus(1125784039), ModoDev.Xobfus(1125783563), ModoDev.Xobfus(1125783595), ModoDev.Xobfus(1125783671), ModoDev.Xobfus(1125892452), ModoDev.Xobfus(1125856859), ModoDev.Xobfus(1125783700), ModoDev.Xobfus(1125783740), ModoDev.Xobfus(1125783769), ModoDev.Xobfus(1125785374), ModoDev.Xobfus(1125785379), ModoDev.Xobfus(1125785470), ModoDev.Xobfus(1125785472), ModoDev.Xobfus(1125785552), ModoDev.Xobfus(1125785593), ModoDev.Xobfus(1125785139), ModoDev.Xobfus(1125785153), ModoDev.Xobfus(1125785239), ModoDev.Xobfus(1125785267), ModoDev.Xobfus(1125785251), ModoDev.Xobfus(1125785294), ModoDev.Xobfus(1125785315), ModoDev.Xobfus(1125784884), ModoDev.Xobfus(1125784899), ModoDev.Xobfus(1125784982), ModoDev.Xobfus(1125874229), ModoDev.Xobfus(1125784997), ModoDev.Xobfus(1125861794), ModoDev.Xobfus(1125785079), ModoDev.Xobfus(1125785068), ModoDev.Xobfus(1125860125), ModoDev.Xobfus(1125784590), ModoDev.Xobfus(1125784617), ModoDev.Xobfus(1125869842), ModoDev.Xobfus(1125784648), ModoDev.Xobfus(1125784734), ModoDev.Xobfus(1125784781), ModoDev.Xobfus(1125782334), ModoDev.Xobfus(1125869635), ModoDev.Xobfus(1125869708), ModoDev.Xobfus(1125869820), ModoDev.Xobfus(1125782427), ModoDev.Xobfus(1125782464), ModoDev.Xobfus(1125871566), ModoDev.Xobfus(1125782067)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125782141), ModoDev.Xobfus(1125782172), ModoDev.Xobfus(1125782182)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125782219)
                .Descricao = ModoDev.Xobfus(1125782242)
                ' Twelve fields. Its last call is also the thirty-first field of the
                ' sixty-nine-field table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125805837), ModoDev.Xobfus(1125781772), ModoDev.Xobfus(1125781818), ModoDev.Xobfus(1125781854), ModoDev.Xobfus(1125885420), ModoDev.Xobfus(1125884956), ModoDev.Xobfus(1125884979), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125781874), ModoDev.Xobfus(1125866914), ModoDev.Xobfus(1125783700)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125781914)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125781920)
                .Descricao = ModoDev.Xobfus(1125781966)
                ' Two fields and one index, the smallest schema among the non-hidden tables here.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125781504), ModoDev.Xobfus(1125893283)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125781542)})
            End With
            Me.listaTabelas.Add(X)

            ' Views use a separate variable and go to listaViews. Declaring them between tables
            ' does not change the order of entries in listaTabelas.
            Dim V As ITabelas.InfoView
            V = New ITabelas.InfoView()
            V.Nome = ModoDev.Xobfus(1125781625)
            V.Descricao = ModoDev.Xobfus(1125781659)
            ' The SQL text is stored as given. Nothing in this method runs it or checks it against
            ' the tables declared here.
            V.Sql = ModoDev.Xobfus(1125781668)
            Me.listaViews.Add(V)

            V = New ITabelas.InfoView()
            V.Nome = ModoDev.Xobfus(1125783379)
            V.Descricao = ModoDev.Xobfus(1125783414)
            V.Sql = ModoDev.Xobfus(1125783430)
            ' Only two views are declared in this method, and neither sets anything beyond Nome,
            ' Descricao and Sql.
            Me.listaViews.Add(V)

            ' Table building resumes after the views, with the next two tables again marked
            ' hidden.
            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125783151)
                .Descricao = ModoDev.Xobfus(1125783186)
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125783230), ModoDev.Xobfus(1125783260), ModoDev.Xobfus(1125783291), ModoDev.Xobfus(1125782805), ModoDev.Xobfus(1125782838)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125782827)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125782898)
                .Descricao = ModoDev.Xobfus(1125782898)
                ' Shares the first field call with the Scripts table. Its sixth field is a call
                ' not used elsewhere in this method.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125807173), ModoDev.Xobfus(1125782882), ModoDev.Xobfus(1125782941), ModoDev.Xobfus(1125782922), ModoDev.Xobfus(1125782950), ModoDev.Xobfus(1125900785)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125782996)})
                .TabelaOculta = True
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125783036)
                .Descricao = ModoDev.Xobfus(1125783010)
                ' From here on no table sets TabelaOculta. Most of these lists begin with one
                ' shared call and include the common call near the front.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125821390), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125782533), ModoDev.Xobfus(1125782609), ModoDev.Xobfus(1125782625), ModoDev.Xobfus(1125782689), ModoDev.Xobfus(1125782755)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125780318)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125780339)
                .Descricao = ModoDev.Xobfus(1125780328)
                ' The fourth field call is also used in the twenty-four-field hidden table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125893420), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125805183)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125780362)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125780446)
                .Descricao = ModoDev.Xobfus(1125780427)
                ' Thirty-five fields and one index. Its thirteenth field call reappears as the
                ' third field of the next table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125805837), ModoDev.Xobfus(1125801490), ModoDev.Xobfus(1125801893), ModoDev.Xobfus(1125801971), ModoDev.Xobfus(1125801942), ModoDev.Xobfus(1125884956), ModoDev.Xobfus(1125818600), ModoDev.Xobfus(1125884979), ModoDev.Xobfus(1125884970), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125780461), ModoDev.Xobfus(1125779997), ModoDev.Xobfus(1125780019), ModoDev.Xobfus(1125780061), ModoDev.Xobfus(1125780090), ModoDev.Xobfus(1125780151), ModoDev.Xobfus(1125780189), ModoDev.Xobfus(1125784617), ModoDev.Xobfus(1125780220), ModoDev.Xobfus(1125779727), ModoDev.Xobfus(1125779768), ModoDev.Xobfus(1125779799), ModoDev.Xobfus(1125779825), ModoDev.Xobfus(1125838483), ModoDev.Xobfus(1125779864), ModoDev.Xobfus(1125779872), ModoDev.Xobfus(1125779916), ModoDev.Xobfus(1125779467), ModoDev.Xobfus(1125779550), ModoDev.Xobfus(1125779613), ModoDev.Xobfus(1125900921), ModoDev.Xobfus(1125779711), ModoDev.Xobfus(1125781303), ModoDev.Xobfus(1125781337)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125781356)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125781384)
                .Descricao = ModoDev.Xobfus(1125781435)
                ' Four fields built largely from calls already used by the tables before it.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125893420), ModoDev.Xobfus(1125779997), ModoDev.Xobfus(1125893810)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125781470)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125781488)
                .Descricao = ModoDev.Xobfus(1125781474)
                ' Like the previous few tables, it opens with the same two shared field calls and
                ' then the common one, differing only in its final field.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125893420), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125781000)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125781115)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125781148)
                .Descricao = ModoDev.Xobfus(1125781174)
                ' Three fields; the middle call is not used by any other table in this method.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125907513), ModoDev.Xobfus(1125893810)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125781201)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125781242)
                .Descricao = ModoDev.Xobfus(1125780763)
                ' Three fields, none of them shared with other tables in this method.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125780778), ModoDev.Xobfus(1125780810), ModoDev.Xobfus(1125780889)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125780950)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125780498)
                .Descricao = ModoDev.Xobfus(1125780498)
                ' Same first three field calls as the surrounding small tables, plus one of its
                ' own.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125893420), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125780482)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125780522)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125780553)
                .Descricao = ModoDev.Xobfus(1125780604)
                ' Twelve fields. Its second field call is also used in the sixty-nine-field table.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125892452), ModoDev.Xobfus(1125906650), ModoDev.Xobfus(1125780627), ModoDev.Xobfus(1125780609), ModoDev.Xobfus(1125905052), ModoDev.Xobfus(1125780668), ModoDev.Xobfus(1125780698), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125780680), ModoDev.Xobfus(1125780711), ModoDev.Xobfus(1125778197)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125778225)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125778259)
                .Descricao = ModoDev.Xobfus(1125778244)
                ' This field list and the next table's are identical. The two tables differ only
                ' in name, description and index.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125893420), ModoDev.Xobfus(1125893810)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125778299)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125778331)
                .Descricao = ModoDev.Xobfus(1125778316)
                ' Same three field calls as the previous table. Changing one list does not change
                ' the other.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125893420), ModoDev.Xobfus(1125893810)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125778365)})
            End With
            Me.listaTabelas.Add(X)

            X = New NORRARA.Dados.ITabelas.InfoTabela()
            With X
                .Nome = ModoDev.Xobfus(1125778397)
                .Descricao = ModoDev.Xobfus(1125778368)
                ' Twenty-one fields. Its fourth to twelfth calls repeat, in the same order, a run
                ' from the twenty-four-field hidden table, so keeping the two in step means
                ' editing both lists.
                .Campos = NORRARA.Dados.ITabelas.InfoTabela.CamposPorArray({ModoDev.Xobfus(1125777941), ModoDev.Xobfus(1125892388), ModoDev.Xobfus(1125805837), ModoDev.Xobfus(1125890875), ModoDev.Xobfus(1125890910), ModoDev.Xobfus(1125885387), ModoDev.Xobfus(1125885420), ModoDev.Xobfus(1125884956), ModoDev.Xobfus(1125884979), ModoDev.Xobfus(1125884970), ModoDev.Xobfus(1125884993), ModoDev.Xobfus(1125893810), ModoDev.Xobfus(1125885082), ModoDev.Xobfus(1125777930), ModoDev.Xobfus(1125784982), ModoDev.Xobfus(1125778001), ModoDev.Xobfus(1125900921), ModoDev.Xobfus(1125778030), ModoDev.Xobfus(1125778097), ModoDev.Xobfus(1125778135), ModoDev.Xobfus(1125877562)})
                .Indices = NORRARA.Dados.ITabelas.InfoTabela.IndicesPorArray({ModoDev.Xobfus(1125778164)})
            End With
            ' This is the last table added directly by this method. Everything after this point is
            ' added by the builders below.
            Me.listaTabelas.Add(X)

            ' These calls run only after every table and view above is already in the lists: the
            ' builders in the other files of this class.
            Me.ObterTabelasGerais()
            Me.ObterTabelas()
            Me.ObterTabelasOblano()
            Me.ObterTabelasDratevik()
            ' The ICQuadatro builders run after the Obter builders and in the order written here.
            Me.ICQuadatro1()
            Me.ICQuadatro4()
            Me.ICQuadatro7()
            Me.ICQuadatro8()

        End Sub

    End Class
End Namespace
