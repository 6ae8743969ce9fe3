' Lists records in a grid filtered by company code, a free-text filter, a search text, a machine,
' a type and a date range, and lets privileged users delete the records matching the same filters.
' Initialize runs once from Load unless forced; it builds the grid columns, loads defaults and
' fills the machine combo from the database. SearchButton_Click builds SQL from lookup fragments
' and control values, hands it to ResultGrid.AddSql and updates the count label.
' DeleteButton_Click builds its criteria the same way, executes the statement, logs a warning and
' reruns the search. Typed text goes through EscapeSql before concatenation, and FormClosing
' stores the company code that Initialize reads back next time.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual.WinForms

Imports NORRARA.Licencas.Lorrania


Partial Public NotInheritable Class RecordSearchForm2

   ''' <summary>
   ''' Verifica se esse form já foi inicializado
   ''' </summary>
   ''' <remarks></remarks>
   Private hasInitialized As Boolean


   ''' <summary>
   ''' Runs only after confirmation. The button is shown and enabled only for the user types that
   ''' Initialize grants master access.
   ''' </summary>
   Private Sub DeleteButton_Click(ByVal sender As Object,
                                  ByVal e As System.EventArgs) _
               Handles DeleteButton.Click

      ' The delete proceeds only when the question helper returns True; any other answer leaves
      ' data and grid untouched.
      If Geral.MsgBox_Pergunta("Deseja realmente EXCLUIR os dados apresentados?", MsgBoxStyle.OkOnly, String.Empty) Then

         Dim dbExclui As BaseDadosX
         ' The connection used to execute is fetched once here, while the criteria below call
         ' GetDatabase again for MontaCriteriosSql and CDataDB.
         dbExclui = AppRuntime.GetDatabase()

         Dim sSQLExc As String

         ' The criteria come from what the controls show at the moment of the click, not from the
         ' last search. If a filter was edited after searching, rows that were never shown can be
         ' deleted. As in the search, users other than AdminMaster, AdminRep and AdminSql get the
         ' base criterion from lookup 735065414. The company code is not added here.
         sSQLExc = ResourceStrings.Lookup(735065204) &
                   AppRuntime.GetDatabase().MontaCriteriosSql(
                                            If(AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminMaster OrElse
                                               AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminRep OrElse
                                               AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminSql,
                                               String.Empty,
                                               ResourceStrings.Lookup(735065414)) &
                                            If(FilterTextBox.Text <> String.Empty,
                                                ResourceStrings.Lookup(735065174) & AppRuntime.StarSeparator & EscapeSql(FilterTextBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448),
                                                String.Empty) &
                                            If(SearchTextBox.Text <> String.Empty,
                                                ResourceStrings.Lookup(735065148) & AppRuntime.StarSeparator & EscapeSql(SearchTextBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448),
                                                String.Empty) &
                                            If(MachineComboBox.Text <> String.Empty,
                                                ResourceStrings.Lookup(735065126) & AppRuntime.StarSeparator & EscapeSql(MachineComboBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448),
                                                String.Empty) &
                                            If(TypeComboBox.Text <> ResourceStrings.Lookup(735080224),
                                                ResourceStrings.Lookup(735065103) &
                                                Val(TypeComboBox.Text),
                                                String.Empty) &
                                            ResourceStrings.Lookup(735065595) &
                                            AppRuntime.GetDatabase().CDataDB(EndDatePicker.Value, True) &
                                            ResourceStrings.Lookup(735065572) &
                                            AppRuntime.GetDatabase().CDataDB(ToDatePicker.Value, True), True)
         ' The statement is executed without a recordset. The search is then rerun so the grid and
         ' count label show what remains after the delete.
         dbExclui.TBExecutaSql(sSQLExc, False, 0, False, String.Empty, String.Empty)

         '------------------------------------
         'gera log de ações importantes
         '------------------------------------
         LicenseManager.WriteLog("Repasses exclui dados",
                                 String.Empty,
                                 BaseDadosX.TiposLogEventos.Warning,
                                 String.Empty,
                                 String.Empty)
         '--------------------------------------------------------------------
         SearchButton_Click(SearchButton, New System.EventArgs)

      End If

   End Sub

   ''' <summary>
   ''' Checks the date range, normalises the company code, builds the query and loads the grid.
   ''' DeleteButton_Click also calls this to refresh the grid after a delete.
   ''' </summary>
   Private Sub SearchButton_Click(ByVal sender As Object,
                                  ByVal e As System.EventArgs) _
               Handles SearchButton.Click

      'valida se datas estão certas
      If ToDatePicker.Value < EndDatePicker.Value Then
         ' EndDatePicker holds the start of the range and ToDatePicker holds the end. For example,
         ' a start of the 10th and an end of the 5th stops the search here, before any query runs.
         Geral.MsgBox(
            "Codigos da condição fora de sequencia. Verifique as datas!",
            MsgBoxStyle.Exclamation, String.Empty)

         '---------------------------------------------
         'seta objeto, caso esteja setado para isso
         '---------------------------------------------
         Dim objAtivoMsg As Control = ToDatePicker
         ' The picker is passed through a Control variable because SelecionaObjeto takes a Control
         ' by reference, so it can receive focus with the message.
         Base.SelecionaObjeto(objAtivoMsg, True, True)
         ' Writes back whatever SelecionaObjeto left in the variable, cast to DateTimePicker.
         ToDatePicker = CType(objAtivoMsg, DateTimePicker)
         '------------------------------------------------------------
         Exit Sub
      End If

      '----------------------------------------------------------
      'valida se objeto tem valor valido
      '----------------------------------------------------------
      If Val(CompanyCodeTextBox.Text) <= 0 Then
         ' Val reads only a leading number, so "abc" or "-3" becomes "1", while "7x" keeps its
         ' text and yields 7 in the query.
         CompanyCodeTextBox.Text = "1"
      End If

      'execula query de pesquisa no banco dados
      Me.Enabled = False
      ' Holds the base criterion that MontaCriteriosSql receives ahead of the optional filters.
      Dim sSQLPesq As String
      '------------------------
      'define sql de criterios
      '------------------------
      If ((AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminMaster OrElse
           AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminRep OrElse
           AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminSql)) Then
         ' AdminMaster, AdminRep and AdminSql search without the base criterion. SuperMaster is
         ' not in this list, so it gets the restricted criterion even though it can see the delete
         ' button.
         sSQLPesq = String.Empty
      Else
         sSQLPesq = ResourceStrings.Lookup(735065414)
      End If

      ' This instance is handed to the grid and then passed back through SetDatabase once the grid
      ' has loaded.
      Dim dbPesq As BaseDadosX = AppRuntime.GetDatabase()
      ' The company part is added outside MontaCriteriosSql. The search text uses its own lookup
      ' pair, which differs from the pair the delete uses for the same box. Each date is converted
      ' by CDataDB before it is concatenated.
      ResultGrid.AddSql(dbPesq,
                        ResourceStrings.Lookup(735064019) &
                        If(Val(CompanyCodeTextBox.Text) = 0,
                           String.Empty,
                           ResourceStrings.Lookup(735065363) &
                           Val(CompanyCodeTextBox.Text)) &
                        ResourceStrings.Lookup(735065351) &
                        AppRuntime.GetDatabase().MontaCriteriosSql(sSQLPesq &
                                                 If(FilterTextBox.Text <> String.Empty,
                                                    ResourceStrings.Lookup(735065174) & AppRuntime.StarSeparator & EscapeSql(FilterTextBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448),
                                                    String.Empty) &
                                                 If(SearchTextBox.Text <> String.Empty,
                                                    ResourceStrings.Lookup(735065699) & AppRuntime.StarSeparator & EscapeSql(SearchTextBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735065674),
                                                    String.Empty) &
                                                 If(MachineComboBox.Text <> String.Empty,
                                                    ResourceStrings.Lookup(735065126) & AppRuntime.StarSeparator & EscapeSql(MachineComboBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448),
                                                    String.Empty) &
                                                 If(TypeComboBox.Text <> ResourceStrings.Lookup(735080224),
                                                    ResourceStrings.Lookup(735065103) & Val(TypeComboBox.Text),
                                                    String.Empty) &
                                                 ResourceStrings.Lookup(735065595) & AppRuntime.GetDatabase().CDataDB(EndDatePicker.Value, True) &
                                                 ResourceStrings.Lookup(735065572) & AppRuntime.GetDatabase().CDataDB(ToDatePicker.Value, True), True) &
                        ResourceStrings.Lookup(735065667), False, True, False)

      ' Returns the instance used by the grid to AppRuntime after the query.
      AppRuntime.SetDatabase(dbPesq)

      ' The form is disabled while AddSql runs so input cannot change during the load. The count
      ' below comes from the grid after loading.
      Me.Enabled = True
      '----------------------------------------------
      'msg de registros
      '----------------------------------------------
      CountLabel.Text = "RESULTADO PESQUISA- " & ResultGrid.RowsCount & " REGISTROS"

   End Sub

   ''' <summary>
   ''' Duplica aspas simples de um valor digitado para uso em SQL
   ''' </summary>
   Private Shared Function EscapeSql(ByVal value As String) As String
      ' A null value becomes an empty string, and each quote is doubled: O'Neil becomes O''Neil,
      ' so typed text cannot end the SQL literal early.
      Return If(value, String.Empty).Replace("'", "''")
   End Function

   ''' <summary>
   ''' Sets the icon, registers the open form with the main window, then calls Initialize(False),
   ''' which does its work only on the first load.
   ''' </summary>
   Private Sub RecordSearchForm2_Load(ByVal sender As Object,
                                      ByVal e As System.EventArgs) _
               Handles Me.Load

      'recupera icone para o form
      Icon = QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735066096))

      '-----------------------------------------------------
      'sinaliza que formulario foi aberto
      '-----------------------------------------------------
      AppHost.Instance().MainWindow().RefreshFormList(Text, Name, False)
      '----------------------------------------

      '----------------------------------------------
      'inicializa objetos
      '----------------------------------------------
      Initialize(False)
      '----------------------------------------------

   End Sub

   ''' <summary>
   ''' Makes the same RefreshFormList call as Load, with the same arguments, then disposes the form.
   ''' </summary>
   Private Sub RecordSearchForm2_FormClosed(ByVal sender As Object,
                                            ByVal e As System.Windows.Forms.FormClosedEventArgs) _
               Handles Me.FormClosed

      '-----------------------------------------------------
      'sinaliza que formulario foi fechado
      '-----------------------------------------------------
      AppHost.Instance().MainWindow().RefreshFormList(Text, Name, False)
      '----------------------------------------

      MyBase.Dispose()

   End Sub

   ''' <summary>
   ''' Inicializa form
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub Initialize(Optional ByVal bPrefix As Boolean = False)

      '-------------------------------------------------
      'Prepara o form para entrada de dados
      '-------------------------------------------------
      If bPrefix = True OrElse
         hasInitialized = False Then

         '----------------------------------
         'limpa colunas e linhas das grids
         '----------------------------------
         ResultGrid.Columns.Clear()
         ' Columns and rows are cleared first so a forced re-initialization (bPrefix True) does
         ' not duplicate the eight columns configured below.
         ResultGrid.Rows.Clear()
         '----------------------------------
         'prepara colunas do GRID
         '----------------------------------
         ResultGrid.ConfigCol("Condição", String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ResultGrid.ConfigCol("Descrição", String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ResultGrid.ConfigCol("Item Por Dia", String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ResultGrid.ConfigCol("Empresa", String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ResultGrid.ConfigCol("Nome Empresa", String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ' This header lookup is the same key used below to read the machine column from the
         ' recordset.
         ResultGrid.ConfigCol(ResourceStrings.Lookup(735075927), String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ResultGrid.ConfigCol(ResourceStrings.Lookup(735060022), String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)
         ResultGrid.ConfigCol("Data1 Alt", String.Empty, TiposDadosForms.Texto, True, 0, False, Nothing, False)

         ' Rows come only from the search, so users cannot add or remove them in the grid.
         ResultGrid.AllowUserInsertRemoveRows(False)

         '------------------------------------------------------------------
         Dim rsVariedade As Recordset = Nothing
         '------------------------------------------------------------------
         CompanyCodeTextBox.Text = Val(AppRuntime.Paths.IniFile.aqk(Me.Name, "CodEmpresa", False))

         ' The Text was just set from a Val result, so CDbl receives a numeric string. A missing
         ' or non-numeric stored value gives 0 and falls back to "1".
         If CDbl(CompanyCodeTextBox.Text) <= 0 Then
            CompanyCodeTextBox.Text = "1"
         End If
         ' Configures the box as numeric after its initial value has been set.
         CompanyCodeTextBox.Configura(TiposDadosForms.Numerico, Nothing, Nothing, 0, False)
         ' The free-text filter starts with the machine name, so the first search is already
         ' narrowed by it.
         FilterTextBox.Text = Geral.RetornaNomeMaquina()
         ' The default range covers the last 30 days up to today. For example, if today is the
         ' 31st, the start is the 1st of the same month.
         EndDatePicker.Value = DateAdd(DateInterval.Day, -30, Today)
         ToDatePicker.Value = Today
         '------------------------------------------------------------------
         'Inicializa combo de pesquisas em campos
         '------------------------------------------------------------------
         Dim bAcessoMaster As Boolean = AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.SuperMaster OrElse
                                        AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminMaster OrElse
                                        AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminRep OrElse
                                        AppRuntime.Paths.CurrentUser.UserType = TiposUsuarios.AdminSql
         '------------------------------------------------------------------------
         'Lista Combo Variedade
         '------------------------------------------------------------------------
         MachineComboBox.Items.Clear()

         'executa query do banco de dados
         Dim dbPesq As BaseDadosX = AppRuntime.GetDatabase()
         Dim sSQLPesq As String
         '------------------------
         'define sql de criterios
         '------------------------
         sSQLPesq = ResourceStrings.Lookup(735066002)
         Dim sErro As String = String.Empty

         ' Machine names are loaded only when the query returns a positive count. With a count of
         ' zero or less, the combo stays empty and the recordset is not read.
         If dbPesq.TBExecutaSql(sSQLPesq, rsVariedade,
                                sErro, True, String.Empty, False) > 0 Then
            ' Each row adds one value from the column named by the lookup key shown above.
            ' Duplicate values are added as they come.
            Do While rsVariedade.EOF = False
               MachineComboBox.Items.Add(
                  rsVariedade.Value(ResourceStrings.Lookup(735075927)))
               rsVariedade.MoveNext()
            Loop
            ' The recordset is disposed and cleared only on the path that read it.
            rsVariedade.Dispose()
            rsVariedade = Nothing
         End If

         'Lista Combo Tamanhos
         '------------------------------------------------------------------------
         TypeComboBox.Items.Clear()
         ''-----------------------------------------------------
         'Adiciona itens ou tamanhos das caixas
         ''------------------------------------------------------
         TypeComboBox.Items.Add(ResourceStrings.Lookup(735080224))
         ' The search and delete filters use Val of the selected text, which takes only a leading
         ' number from the item.
         TypeComboBox.Items.Add(
            "Devolucao Vendas")
         TypeComboBox.Items.Add(
            "Remessa Bonificada")
         TypeComboBox.Items.Add(
            "Remessa Futura")
         TypeComboBox.Items.Add(
            "Venda Produto")
         ' Index 0 is the lookup item that the filters compare against, so no type criterion is
         ' added until the user picks another item.
         TypeComboBox.SelectedIndex = 0
         ' Master access here includes SuperMaster as well as the three admin types that the
         ' criteria exempt.
         DeleteButton.Visible = bAcessoMaster
         DeleteButton.Enabled = bAcessoMaster

         '-------------------------------------
         'flega sinalizadores de primeira execucao
         '-------------------------------------
         hasInitialized = True

      End If

   End Sub

   ''' <summary>
   ''' Runs before FormClosed, while the company box still holds the user's value.
   ''' </summary>
   Private Sub RecordSearchForm2_FormClosing(ByVal sender As Object,
                                             ByVal e As System.Windows.Forms.FormClosingEventArgs) _
               Handles Me.FormClosing

      ' Val normalises the text to a number before storing it under the same form-name section and
      ' "CodEmpresa" key that Initialize reads. For example, "7x" is saved as "7".
      AppRuntime.Paths.IniFile.aqk(Me.Name, "CodEmpresa",
                                   CStr(Val(CompanyCodeTextBox.Text)), True)

   End Sub

End Class
