Imports Quadatro.Recursos

''' <summary>
''' Names other screens fill on a screen after opening it (key boxes:
''' CustomerForm2, RecordEditForm7/8/14, RecordEditorForm/3/7, TimeEntryForm, AccountForm,
''' ContractForm), driven through the callers' own code, on a SQLite database made here.
''' </summary>
Public Class CallerKeyBoxesTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    Private Shared Function AbrirSessao() As String
        Return AbrirSessaoSemLicenca("jn")
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        Dim falhas As List(Of Exception) = Nothing
        Rodar(Sub()
                  For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                      Try : janela.Close() : Catch : End Try
                      Try : janela.Dispose() : Catch : End Try
                  Next
              End Sub, falhas)
        FecharBancoDaSessao(arquivo)
    End Sub

    ''' <summary>
    ''' Runs the action while a timer closes the message boxes and dialogs it opens; returns their
    ''' texts and, in falhas, what the action or a window message threw.
    ''' </summary>
    Private Shared Function Rodar(acao As Action, ByRef falhas As List(Of Exception)) As List(Of String)
        Dim lista As New List(Of Exception)
        Dim vistas As New List(Of String)
        Dim guarda As Threading.ThreadExceptionEventHandler = Sub(o, ev) lista.Add(ev.Exception)
        AddHandler Application.ThreadException, guarda
        Using relogio As New Timer() With {.Interval = 50}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If janela.GetType().Name.Contains("MessageBox") Then
                            Dim texto As String = janela.Text
                            For Each campo In janela.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                If campo.FieldType Is GetType(String) Then texto &= " | " & CStr(campo.GetValue(janela))
                            Next
                            vistas.Add(texto)
                            janela.Close()
                        ElseIf janela.Modal Then
                            vistas.Add("modal:" & janela.GetType().Name)
                            janela.Close()
                        End If
                    Next
                End Sub
            relogio.Start()
            Try
                acao()
                Application.DoEvents()
            Catch ex As Exception
                lista.Add(ex)
            Finally
                relogio.Stop()
                RemoveHandler Application.ThreadException, guarda
            End Try
        End Using
        falhas = lista
        Return vistas
    End Function

    Private Sub Anotar(passo As String, textos As List(Of String), falhas As List(Of Exception))
        saida.WriteLine(passo & ": " & String.Join(" || ", textos) & " / falhas: " & String.Join(" || ", falhas.Select(Function(x) x.GetType().Name & " " & x.Message & If(x.InnerException Is Nothing, "", " <- " & x.InnerException.Message) & " @ " & x.StackTrace)))
    End Sub

    Private Shared Sub Executar(ParamArray comandos() As String)
        For Each comando As String In comandos
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Dim erro As String = String.Empty
            AppSession.GetDatabase().TBExecutaSql(comando, rs, erro, False)
            Assert.True(erro = String.Empty, comando & ": " & erro)
        Next
    End Sub

    Private Shared Sub Chamar(alvo As Object, metodo As String, ParamArray args() As Object)
        alvo.GetType().GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(alvo, args)
    End Sub

    Private Shared ReadOnly Link As New LinkLabelLinkClickedEventArgs(Nothing)

    Private Const Impressoras As String = "CREATE TABLE CADASTROIMPRESSORAS (CODIGO INTEGER, MODELO INTEGER, SERIE TEXT, DEFEITOS TEXT, CODIGOLEITURA INTEGER, NF TEXT, REVENDA TEXT, MODELOUNIDADE TEXT, MARCAUNIDADE TEXT, TELEFONEUNIDADE TEXT, TELEFONECONTATO TEXT, CODIGOPESSOA TEXT, SALTOPAGINAS INTEGER, DESABILITADO INTEGER)"

    ''' <summary>Puts one row, its code in column 0, in a query screen's grid (stands in for its query).</summary>
    Private Shared Sub UmaLinha(grade As NORRARA.Visual.FlexGrid, codigo As String)
        If grade.Cols = 0 Then grade.AddColText("Codigo")
        grade.Rows = 1
        grade.SetValue(0, 0, codigo)
        grade.Row = 0
    End Sub

    ''' <summary>
    ''' The callers stop at the licence: each asks access with the screen's hidden code, which the
    ''' licence catalogue knows, and edition 0 answers with the edition message (#1276683099); the
    ''' screen is not shown, so no key is handed in.
    ''' </summary>
    Private Sub ParamNaLicenca(tela As Func(Of Form), ParamArray chamadas() As Action)
        For Each chamada As Action In chamadas
            Dim falhas As List(Of Exception) = Nothing
            Dim textos = Rodar(chamada, falhas)
            Anotar("chamador", textos, falhas)
            Assert.Empty(falhas)
            Assert.Equal(1, textos.Count)
            Assert.Contains("#1276683099", textos(0))
            Assert.False(tela().Visible)
        Next
    End Sub

    ''' <summary>
    ''' Opens the screen as the dispatcher opens it once access passes, puts the key in through the
    ''' name the callers use and returns what its load showed: the load's SQL is made of hidden words,
    ''' so it stops at SQLite with the key right after the first hidden word.
    ''' </summary>
    Private Function Carga(tela As Form, poe As Action(Of String), chave As String) As List(Of String)
        Dim falhas As List(Of Exception) = Nothing
        If Not tela.Visible Then Rodar(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None), falhas)
        Dim textos = Rodar(Sub() poe(chave), falhas)
        Anotar("carga " & chave, textos, falhas)
        Assert.Empty(falhas)
        Return textos
    End Function

    Private Shared Sub Viu(textos As List(Of String), trecho As String)
        Assert.Contains(textos, Function(t) t.Contains("SQL") AndAlso t.Contains(trecho))
    End Sub

    ''' <summary>
    ''' ConsultaForm9, RecordEditForm8's query screen (its own query is malformed, so the row is put
    ''' in its grid here): the double click asks access with a plain name (passes), shows
    ''' RecordEditForm8 and hands it column 0 through its CodeTextBox; the editor loads
    ''' the printer written here (its SQL is plain).
    ''' </summary>
    <Fact>
    Public Sub ConsultaForm9_LinhaCarregaRecordEditForm8()
        Dim sessao As String = AbrirSessao()
        Try
            Executar(Impressoras, "INSERT INTO CADASTROIMPRESSORAS VALUES (5, 5, 'SX-99', 'toner', 33, '123', '', '', '', '', '', '', 1, 0)")
            Dim falhas As List(Of Exception) = Nothing
            Dim consulta As ConsultaForm9 = Quadatro.Recursos.My.MyProject.Forms.ConsultaForm9
            ' Its set-up stops at a hidden member name (ApplyQueryStatusStyle's CallByName).
            Rodar(Sub() FormStateHelpers.ShowOrActivateForm(consulta, False, False, True, True, String.Empty, 0, DialogResult.None), falhas)
            Assert.Contains(falhas, Function(x) TypeOf x Is MissingMemberException AndAlso x.Message.Contains("#1276643883"))
            Dim textos = Rodar(Sub()
                                   UmaLinha(consulta.flgPreview, "5")
                                   Chamar(consulta, "SaidaConsultas", 0, 1)
                               End Sub, falhas)
            Anotar("linha", textos, falhas)
            Assert.Empty(falhas)
            Dim editor As RecordEditForm8 = Quadatro.Recursos.My.MyProject.Forms.RecordEditForm8
            Assert.True(editor.Visible)
            Assert.Equal("5", editor.CodeTextBox.Text)
            Assert.Equal("SX-99", editor.TitleTextBox.Text)
            Assert.Equal("toner", editor.NotesTextBox.Text)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' ReportSearchForm's unit link hands RecordEditForm8 the unit code through CodeBox before it asks
    ''' access: the printer written here is loaded; the access check (hidden code #1276643818) then
    ''' refuses at the licence and the caller drops the screen.
    ''' </summary>
    <Fact>
    Public Sub ReportSearchForm_UnidadeCarregaRecordEditForm8()
        Dim sessao As String = AbrirSessao()
        Try
            Executar(Impressoras, "INSERT INTO CADASTROIMPRESSORAS VALUES (8, 8, 'LZ-8', 'papel', 33, '', '', '', '', '', '', '', 1, 0)")
            Dim falhas As List(Of Exception) = Nothing
            Dim busca As ReportSearchForm = Quadatro.Recursos.My.MyProject.Forms.ReportSearchForm
            Dim editor As RecordEditForm8 = Quadatro.Recursos.My.MyProject.Forms.RecordEditForm8
            Dim titulos As New List(Of String)
            AddHandler editor.TitleTextBox.TextChanged, Sub() titulos.Add(editor.TitleTextBox.Text)
            Dim textos = Rodar(Sub()
                                   busca.UnitCombo.Items.Add("8 - Unidade")
                                   busca.UnitCombo.SelectedIndex = busca.UnitCombo.Items.Count - 1
                                   busca.OpenUnitForm(Nothing, Link)
                               End Sub, falhas)
            Anotar("unidade", textos, falhas)
            Assert.Empty(falhas)
            Assert.Contains("LZ-8", titulos)
            Assert.Contains("#1276683099", textos.Last())
            Assert.False(editor.Visible)
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' PrintQueryForm2, RecordEditorForm7's query screen: the double click asks access with a plain
    ''' name (passes), shows the editor and hands it column 0 through txtPermutaID; the editor's load
    ''' sends it in SQL of hidden words ("#1277027768" and 7) and stops there.
    ''' </summary>
    <Fact>
    Public Sub PrintQueryForm2_LinhaChegaARecordEditorForm7()
        Dim sessao As String = AbrirSessao()
        Try
            Dim falhas As List(Of Exception) = Nothing
            Dim consulta As PrintQueryForm2 = Quadatro.Recursos.My.MyProject.Forms.PrintQueryForm2
            Rodar(Sub() FormStateHelpers.ShowOrActivateForm(consulta, False, False, True, True, String.Empty, 0, DialogResult.None), falhas)
            Dim textos = Rodar(Sub()
                                   UmaLinha(consulta.DetailGrid, "7")
                                   Chamar(consulta, "ShowDetail", 0, 0)
                               End Sub, falhas)
            Anotar("linha", textos, falhas)
            Assert.Empty(falhas)
            Assert.True(Quadatro.Recursos.My.MyProject.Forms.RecordEditorForm7.Visible)
            Viu(textos, "#12770277687")
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' CustomerForm2: ReportFilterForm, ReportQueryForm4, ReportQueryForm2 and QueryForm23 stop at the
    ''' licence; each name they use is the key box its load sends ("#1275796397" and the key).
    ''' </summary>
    <Fact>
    Public Sub CustomerForm2_NomesDosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .CustomerForm2,
                               Sub() .ReportFilterForm.OnClientLinkClicked(Nothing, Link),
                               Sub() .ReportQueryForm4.OnCustomerLookupClicked(Nothing, Link),
                               Sub() .ReportQueryForm2.OpenItemLookupLink(Nothing, Link),
                               Sub() .QueryForm23.OnPickThirdLinkClicked(Nothing, Link))
                Dim tela As CustomerForm2 = .CustomerForm2
                Viu(Carga(tela, Sub(k) tela.CustomerCodeBox.Text = k, "71"), "#127579639771")
                Viu(Carga(tela, Sub(k) tela.CustomerCodeTextBox.Text = k, "72"), "#127579639772")
                Viu(Carga(tela, Sub(k) tela.IdTextBox.Text = k, "73"), "#127579639773")
                Viu(Carga(tela, Sub(k) tela.NameBox().Text = k, "74"), "#127579639774")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditForm14: its query screen ReportSearchForm6 stops at the licence; CodeText is the key its load sends.</summary>
    <Fact>
    Public Sub RecordEditForm14_LinhaDeReportSearchForm6()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditForm14, Sub() Chamar(.ReportSearchForm6, "Ajuda", 0, 0))
                Dim tela As RecordEditForm14 = .RecordEditForm14
                Viu(Carga(tela, Sub(k) tela.CodeText.Text = k, "7"), "#12764840687")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm7: QueryListForm (its query screen; the row is put in its grid here) and
    ''' ReportFilterForm7's name link ask access with the hidden code #1276646155, which the licence
    ''' lets through; each shows the editor and hands it the code (RegistroATUAL,
    ''' CodeBox): its load sends it in SQL of hidden words ("#1276627965" and the
    ''' code) and stops there.
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm7_NomesDosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            Dim falhas As List(Of Exception) = Nothing
            With Quadatro.Recursos.My.MyProject.Forms
                Dim consulta As QueryListForm = .QueryListForm
                Rodar(Sub() FormStateHelpers.ShowOrActivateForm(consulta, False, False, True, True, String.Empty, 0, DialogResult.None), falhas)
                Dim textos = Rodar(Sub()
                                       UmaLinha(consulta.DetailGrid, "7")
                                       Chamar(consulta, "RotinaDuploClick", 0, 0)
                                   End Sub, falhas)
                Anotar("linha", textos, falhas)
                Assert.Empty(falhas)
                Assert.True(.RecordEditForm7.Visible)
                Viu(textos, "#12766279657")
                Dim filtro As ReportFilterForm7 = .ReportFilterForm7
                textos = Rodar(Sub()
                                   filtro.SecondCodeTextBox.Text = "8"
                                   filtro.OpenNameLookup(Nothing, Link)
                               End Sub, falhas)
                Anotar("nome", textos, falhas)
                Assert.Empty(falhas)
                Viu(textos, "#12766279658")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditorForm: its query screen ReportFilterForm7 stops at the licence; GetCodigoTipoBox is the key its load sends.</summary>
    <Fact>
    Public Sub RecordEditorForm_LinhaDeReportFilterForm7()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditorForm, Sub() Chamar(.ReportFilterForm7, "ResultGrid_DblClick", 0, 0))
                Dim tela As RecordEditorForm = .RecordEditorForm
                Viu(Carga(tela, Sub(k) tela.GetCodigoTipoBox.Text = k, "7"), "#12755980257")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditorForm3: ReportQueryForm4's supplier link stops at the licence; SupplierCodeTextBox is the key its load sends.</summary>
    <Fact>
    Public Sub RecordEditorForm3_FornecedorDeReportQueryForm4()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditorForm3, Sub() .ReportQueryForm4.OnSupplierLookupClicked(Nothing, Link))
                Dim tela As RecordEditorForm3 = .RecordEditorForm3
                Viu(Carga(tela, Sub(k) tela.SupplierCodeTextBox.Text = k, "7"), "#12757486737")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditorForm7: RecordEditForm2's person link stops at the licence; GetFilterNameTextBox is the key its load sends.</summary>
    <Fact>
    Public Sub RecordEditorForm7_PessoaDeRecordEditForm2()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditorForm7, Sub() .RecordEditForm2.OpenPersonLookup(Nothing, Link))
                Dim tela As RecordEditorForm7 = .RecordEditorForm7
                Viu(Carga(tela, Sub(k) tela.GetFilterNameTextBox().Text = k, "7"), "#12770277687")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>TimeEntryForm: its query screen ReportFilterForm stops at the licence; ReferenceCodeBox is the key its load sends.</summary>
    <Fact>
    Public Sub TimeEntryForm_LinhaDeReportFilterForm()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .TimeEntryForm, Sub() Chamar(.ReportFilterForm, "DataGrid_DblClick", 0, 0))
                Dim tela As TimeEntryForm = .TimeEntryForm
                Viu(Carga(tela, Sub(k) tela.ReferenceCodeBox.Text = k, "7"), "#12768249077")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>AccountForm: ProductForm and RecordEditForm2 stop at the licence; CodeBox and GetFilterNameTextBox are the key its load sends.</summary>
    <Fact>
    Public Sub AccountForm_NomesDosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .AccountForm,
                               Sub() .ProductForm.PickSecondaryFromWindow(Nothing, Link),
                               Sub() .RecordEditForm2.OpenAccountLookup(Nothing, Link))
                Dim tela As AccountForm = .AccountForm
                Viu(Carga(tela, Sub(k) tela.CodeBox.Text = k, "7"), "#12770320887")
                Viu(Carga(tela, Sub(k) tela.GetFilterNameTextBox().Text = k, "8"), "#12770320888")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a caller's handler after putting the code in the caller's box; the screen's access
    ''' passes, so the caller hands the code through its name and the load's SQL shows it.
    ''' </summary>
    Private Function Chega(passo As String, chamada As Action) As List(Of String)
        Dim falhas As List(Of Exception) = Nothing
        Dim textos = Rodar(chamada, falhas)
        Anotar(passo, textos, falhas)
        Assert.Empty(falhas)
        Return textos
    End Function

    ''' <summary>
    ''' RecordEditForm7 (#1276646155, which the licence lets through): the links of RecordEditForm6,
    ''' RecordEditForm2, MovementEditForm, SearchForm4, ItemSelectionForm (CodeTextBox/GetCodeTextBox),
    ''' RecordEditorForm (CodigoTextBox), ClientRecordForm (NotesTextBox), GridEditForm (CodeField) and
    ''' SelectionForm (LinkedTextBox) show the editor and hand it their code: its load sends it in SQL
    ''' of hidden words ("#1276627965" and the code) and stops there.
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm7_OutrosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                Viu(Chega("RecordEditForm6", Sub()
                                                 .RecordEditForm6.QuantityTextBox.Text = "21"
                                                 .RecordEditForm6.PickItemLookup(Nothing, Link)
                                             End Sub), "#127662796521")
                Assert.True(.RecordEditForm7.Visible)
                Viu(Chega("RecordEditForm2", Sub()
                                                 .RecordEditForm2.AccountingCodeTextBox.Text = "22"
                                                 .RecordEditForm2.OnSelectLinkClicked(Nothing, Link)
                                             End Sub), "#127662796522")
                Viu(Chega("MovementEditForm", Sub()
                                                  .MovementEditForm.ThirdCodeTextBox.Text = "23"
                                                  .MovementEditForm.OpenCodeLookup(Nothing, Link)
                                              End Sub), "#127662796523")
                Viu(Chega("SearchForm4", Sub()
                                             .SearchForm4.TextBoxCode.Text = "24"
                                             .SearchForm4.OnLinkSelectClicked(Nothing, Link)
                                         End Sub), "#127662796524")
                Viu(Chega("ItemSelectionForm", Sub()
                                                   .ItemSelectionForm.GetLookupCodeInput.Text = "25"
                                                   .ItemSelectionForm.OnCodeLinkClicked(Nothing, Link)
                                               End Sub), "#127662796525")
                Viu(Chega("RecordEditorForm", Sub()
                                                  .RecordEditorForm.ContaBox.Text = "26"
                                                  .RecordEditorForm.OpenLinkedRecord(Nothing, Link)
                                              End Sub), "#127662796526")
                Viu(Chega("ClientRecordForm", Sub()
                                                  .ClientRecordForm.SearchTextBox.Text = "27"
                                                  .ClientRecordForm.OnSearchLinkClicked(Nothing, Link)
                                              End Sub), "#127662796527")
                Viu(Chega("GridEditForm", Sub()
                                              .GridEditForm.CodeBox.Text = "28"
                                              .GridEditForm.OpenConfigLink(Nothing, Link)
                                          End Sub), "#127662796528")
                Viu(Chega("SelectionForm", Sub()
                                               .SelectionForm.NoticeTextBox.Text = "29"
                                               .SelectionForm.RecordEditLink_LinkClicked(Nothing, Link)
                                           End Sub), "#127662796529")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' CustomerForm2 (#1276645522): the other callers stop at the licence; CodeBox, Id and
    ''' NumberTextBox are the key box its load sends ("#1275796397" and the key).
    ''' </summary>
    <Fact>
    Public Sub CustomerForm2_OutrosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .CustomerForm2,
                               Sub() .RecordEditForm4.EditPrimaryLink(Nothing, Link),
                               Sub() .RecordEntryForm2.OpenDescriptionLink(Nothing, Link),
                               Sub() .TaskForm.LookupLinkLabel_LinkClicked(Nothing, Link),
                               Sub() .CalendarReportForm.OnHelpLinkClicked(Nothing, Link),
                               Sub() .FreightReportForm.lbCliente_LinkClicked(Nothing, Link),
                               Sub() .ConfigForm.OpenLinkedFormOne(Nothing, Link),
                               Sub() Chamar(.ReportSearchForm5, "fgPanorama_DblClick", 0, 0),
                               Sub() .ReportQueryForm3.OnSecondLinkClicked(Nothing, Link),
                               Sub() Chamar(.RecordEditorForm6, "ItemsGrid_MenuClick", 0, 0, "#1276645522"),
                               Sub() .RecordMaintenanceForm3.OnSecondLinkClicked(Nothing, Link),
                               Sub() .RecordForm8.OnFirstLinkClicked(Nothing, Link),
                               Sub() .EntryEditForm.OnSecondCodeLinkClicked(Nothing, Link),
                               Sub() .QueryForm11.OnCodeLookupLinkClicked(Nothing, Link))
                Dim tela As CustomerForm2 = .CustomerForm2
                Viu(Carga(tela, Sub(k) tela.CodeBox.Text = k, "81"), "#127579639781")
                Viu(Carga(tela, Sub(k) tela.Id.Text = k, "82"), "#127579639782")
                Viu(Carga(tela, Sub(k) tela.NumberTextBox.Text = k, "83"), "#127579639783")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditorForm3 (#1276646052): ClientRecordForm, RecordEditForm6, QueryForm2, FreightReportForm,
    ''' RecordEditorForm6's menu and EntryEditForm stop at the licence; CodeTextBox, CodeBox and Id are the
    ''' key its load sends ("#1275748673" and the key).
    ''' </summary>
    <Fact>
    Public Sub RecordEditorForm3_OutrosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditorForm3,
                               Sub() .ClientRecordForm.OpenFirstLookupLinkClick(Nothing, Link),
                               Sub() .RecordEditForm6.PickHourCodeLookup(Nothing, Link),
                               Sub() Chamar(.QueryForm2, "GetResultGrid_DblClick", 0, 0),
                               Sub() .FreightReportForm.OpenCodeLookup(Nothing, Link),
                               Sub() Chamar(.RecordEditorForm6, "ItemsGrid_MenuClick", 0, 0, "#1276646052"),
                               Sub() .EntryEditForm.OnCodeLinkClicked(Nothing, Link))
                Dim tela As RecordEditorForm3 = .RecordEditorForm3
                Viu(Carga(tela, Sub(k) tela.CodeTextBox.Text = k, "81"), "#127574867381")
                Viu(Carga(tela, Sub(k) tela.CodeBox.Text = k, "82"), "#127574867382")
                Viu(Carga(tela, Sub(k) tela.Id.Text = k, "83"), "#127574867383")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm8 (#1276643818): RecordEditorForm8, RecordEditForm15, ReportForm3, ItemSearchForm and
    ''' RecordEditForm3 stop at the licence; CodeEntryBox, GetCodeTextBox, GetReferenceCodeBox and
    ''' SearchCodeBox are the key box: each loads the printer written here (plain SQL).
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm8_OutrosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            Executar(Impressoras,
                     "INSERT INTO CADASTROIMPRESSORAS VALUES (41, 5, 'A-41', '', 33, '', '', '', '', '', '', '', 1, 0)",
                     "INSERT INTO CADASTROIMPRESSORAS VALUES (42, 5, 'B-42', '', 33, '', '', '', '', '', '', '', 1, 0)",
                     "INSERT INTO CADASTROIMPRESSORAS VALUES (43, 5, 'C-43', '', 33, '', '', '', '', '', '', '', 1, 0)",
                     "INSERT INTO CADASTROIMPRESSORAS VALUES (44, 5, 'D-44', '', 33, '', '', '', '', '', '', '', 1, 0)")
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditForm8,
                               Sub() .RecordEditorForm8.SelectShortCode(Nothing, Link),
                               Sub() .RecordEditForm15.EditTitle(Nothing, EventArgs.Empty),
                               Sub() .ReportForm3.PickThirdFilter(Nothing, Link),
                               Sub() .ItemSearchForm.OnItemLinkClicked(Nothing, Link),
                               Sub() .RecordEditForm3.OnThirdLinkClicked(Nothing, Link))
                Dim tela As RecordEditForm8 = .RecordEditForm8
                Carga(tela, Sub(k) tela.CodeEntryBox.Text = k, "41")
                Assert.Equal("A-41", tela.TitleTextBox.Text)
                Carga(tela, Sub(k) tela.GetCodeTextBox.Text = k, "42")
                Assert.Equal("B-42", tela.TitleTextBox.Text)
                Carga(tela, Sub(k) tela.GetReferenceCodeBox().Text = k, "43")
                Assert.Equal("C-43", tela.TitleTextBox.Text)
                Carga(tela, Sub(k) tela.SearchCodeBox.Text = k, "44")
                Assert.Equal("D-44", tela.TitleTextBox.Text)
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm17 (#1276646650): SearchForm4, RecordForm10, RecordEditForm3, SearchReportForm,
    ''' RecordEditForm, ItemSelectionForm and QueryForm14 stop at the licence; GetCodeBox is the key its
    ''' load sends ("#1276168369" and the key).
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm17_GetCodeBox()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditForm17,
                               Sub() .SearchForm4.OnStreetLinkClicked(Nothing, Link),
                               Sub() .RecordForm10.lk_codigo_LinkClicked(Nothing, Link),
                               Sub() .RecordEditForm3.OnSecondLinkClicked(Nothing, Link),
                               Sub() .SearchReportForm.OpenCustomerLookup(Nothing, Link),
                               Sub() .RecordEditForm.OpenNameLookup(Nothing, Link),
                               Sub() .ItemSelectionForm.ApplyTitleLink(Nothing, Link),
                               Sub() .QueryForm14.OpenListSearch(Nothing, Link))
                Dim tela As RecordEditForm17 = .RecordEditForm17
                Viu(Carga(tela, Sub(k) tela.GetCodeBox.Text = k, "91"), "#127616836991")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditForm11 (#1276646251): QueryForm20 stops at the licence; GetCodeTextBox is the key its load sends ("#1275594048" and the key).</summary>
    <Fact>
    Public Sub RecordEditForm11_GetCodeTextBox()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditForm11, Sub() .QueryForm20.PickFirstFilter(Nothing, Link))
                Dim tela As RecordEditForm11 = .RecordEditForm11
                Viu(Carga(tela, Sub(k) tela.GetCodeTextBox.Text = k, "91"), "#127559404891")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditorForm6 (#1276646775): ClientRecordForm and FreightReportForm stop at the licence; GetCodeBox is the key its load sends ("#1275737973" and the key).</summary>
    <Fact>
    Public Sub RecordEditorForm6_GetCodeBox()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditorForm6,
                               Sub() .ClientRecordForm.OpenFilteredLookupLinkClick(Nothing, Link),
                               Sub() .FreightReportForm.lbRegistro6_LinkClicked(Nothing, Link))
                Dim tela As RecordEditorForm6 = .RecordEditorForm6
                Viu(Carga(tela, Sub(k) tela.GetCodeBox.Text = k, "91"), "#127573797391")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEntryForm2 (#1276645601; its callers RecordEditForm10, ReportForm4, BatchGenerationForm and
    ''' DocumentSearchForm ask access with it first): GetCodeBox is the key its load sends ("#1275794571"
    ''' and the key).
    ''' </summary>
    <Fact>
    Public Sub RecordEntryForm2_GetCodeBox()
        Dim sessao As String = AbrirSessao()
        Try
            Dim tela As RecordEntryForm2 = Quadatro.Recursos.My.MyProject.Forms.RecordEntryForm2
            Viu(Carga(tela, Sub(k) tela.GetCodeBox.Text = k, "91"), "#127579457191")
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>RecordEditForm16 (#1276646098): RecordEditor stops at the licence; GetCodeBox loads the row written here (plain SQL).</summary>
    <Fact>
    Public Sub RecordEditForm16_GetCodeBox()
        Dim sessao As String = AbrirSessao()
        Try
            Executar("CREATE TABLE T00096 (Codigo INTEGER, Nome TEXT, Email TEXT)",
                     "INSERT INTO T00096 VALUES (91, 'Noventa e um', 'n@x')")
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .RecordEditForm16, Sub() .RecordEditor.OpenSecondaryLink(Nothing, Link))
                Dim tela As RecordEditForm16 = .RecordEditForm16
                Carga(tela, Sub(k) tela.GetCodeBox.Text = k, "91")
                Assert.Equal("Noventa e um", tela.TitleTextBox.Text)
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' ControlHandle (#1276643783): EntryForm and RecordEntryForm2 stop at the licence; TB_CodigoPesq,
    ''' NumberBox, CodeBox, LoteNumeroBox and GetGroupEntryBox are the key its load sends ("#1276512165"
    ''' and the key).
    ''' </summary>
    <Fact>
    Public Sub ControlHandle_NomesDosChamadores()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                ParamNaLicenca(Function() .ControlHandle,
                               Sub() .EntryForm.OnNewItemLinkClicked(Nothing, Link),
                               Sub() .RecordEntryForm2.OpenCategoryLink(Nothing, Link))
                Dim tela As ControlHandle = .ControlHandle
                Viu(Carga(tela, Sub(k) tela.TB_CodigoPesq.Text = k, "91"), "#127651216591")
                Viu(Carga(tela, Sub(k) tela.NumberBox.Text = k, "92"), "#127651216592")
                Viu(Carga(tela, Sub(k) tela.CodeBox.Text = k, "93"), "#127651216593")
                Viu(Carga(tela, Sub(k) tela.LoteNumeroBox.Text = k, "94"), "#127651216594")
                Viu(Carga(tela, Sub(k) tela.GetGroupEntryBox().Text = k, "95"), "#127651216595")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm3 as RecordEditForm10's case 1 fills it (GetProductCodeBox, ReferenceBox, LoadRecord):
    ''' the load sends ReferenceBox's number as the record number ("#1276526782" and the number); with
    ''' no row it goes on to reset a time from a hidden text (DatePicker.SetTime, FormatException).
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm3_ReferenceBox()
        Dim sessao As String = AbrirSessao()
        Try
            Dim tela As RecordEditForm3 = Quadatro.Recursos.My.MyProject.Forms.RecordEditForm3
            Dim falhas As List(Of Exception) = Nothing
            Rodar(Sub() FormStateHelpers.ShowOrActivateForm(tela, False, False, True, True, String.Empty, 0, DialogResult.None), falhas)
            Dim textos = Rodar(Sub()
                                   tela.GetProductCodeBox.Text = "7"
                                   tela.ReferenceBox.Text = "91"
                                   tela.LoadRecord()
                               End Sub, falhas)
            Anotar("carga", textos, falhas)
            Viu(textos, "#127652678291")
            Assert.True(falhas.All(Function(x) TypeOf x Is FormatException AndAlso x.StackTrace.Contains("SetTime")))
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

    ''' <summary>
    ''' RecordEditForm4 (#1276647384): InquiryForm, its query screen, stops at the licence (it would put
    ''' column 0 in CodeTextBox and call LoadRecord); RecordEditorForm8 does the same through
    ''' GetCodeTextBox. The load (which reads IdTextBox) sends that code ("#1276126583" and the code).
    ''' </summary>
    <Fact>
    Public Sub RecordEditForm4_LinhaDeInquiryForm()
        Dim sessao As String = AbrirSessao()
        Try
            With Quadatro.Recursos.My.MyProject.Forms
                Dim falhas As List(Of Exception) = Nothing
                Dim consulta As InquiryForm = .InquiryForm
                Rodar(Sub() FormStateHelpers.ShowOrActivateForm(consulta, False, False, True, True, String.Empty, 0, DialogResult.None), falhas)
                Dim textos = Rodar(Sub()
                                       UmaLinha(consulta.ResultGrid, "91")
                                       Chamar(consulta, "pDefaultSelcionar", 0, 0)
                                   End Sub, falhas)
                Anotar("linha", textos, falhas)
                Dim tela As RecordEditForm4 = .RecordEditForm4
                Assert.Empty(falhas)
                Assert.False(tela.Visible)
                Assert.Contains("#1276683099", textos.Last())
                Viu(Carga(tela, Sub(k)
                                    tela.CodeTextBox.Text = k
                                    tela.LoadRecord()
                                End Sub, "91"), "#127612658391")
                Viu(Carga(tela, Sub(k)
                                    tela.GetCodeTextBox.Text = k
                                    tela.LoadRecord()
                                End Sub, "92"), "#127612658392")
            End With
        Finally
            FecharSessao(sessao)
        End Try
    End Sub

End Class
