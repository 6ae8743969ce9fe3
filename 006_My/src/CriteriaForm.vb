Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual.WinForms
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class CriteriaForm

#Region "Declaração de variáveis de Escopo Geral"

    ''' <summary>
    ''' Extra condition supplied by callers. Pesquisar appends it after the field criteria, wrapped
    ''' between two looked-up strings, but only when it is not blank after trimming.
    ''' </summary>
    Public ExtraFilter As String
    ''' <summary>
    ''' Set by ApplyCode to the active code. Executar_Click and PrintIfRequested use it as the key
    ''' for saving and restoring field values, so it stays empty until ApplyCode runs.
    ''' </summary>
    Public ReportCode As String = String.Empty
    ''' <summary>
    ''' Targets filled from the confirmed grid row: entry i receives column i of the selected row.
    ''' When the array is Nothing, confirming succeeds but copies nothing.
    ''' </summary>
    Public ControlBindings As Array = Nothing
    ''' <summary>
    ''' Slot number from 1 to 11, recorded by the CampoPadrao handlers and persisted only when
    ''' DefaultFieldButton is clicked. It stays 0 if no field has raised that event.
    ''' </summary>
    Private campoInicial As Integer = 0
    ''' <summary>
    ''' Code passed to ApplyCode. ConfigurarLayout matches it against the known layouts.
    ''' </summary>
    Private codigoAtual As String = String.Empty
    ''' <summary>
    ''' When True, Pesquisar inserts an extra looked-up fragment right after the first piece of the
    ''' statement.
    ''' </summary>
    Private distinto As Boolean = False
    ''' <summary>
    ''' Query body set by ConfigurarLayout. While it is blank, Pesquisar builds no statement and the
    ''' grid is not reloaded.
    ''' </summary>
    Private consulta As String = String.Empty
    ''' <summary>
    ''' Ordering appended at the end of the statement, after a looked-up prefix, only when it is
    ''' non-blank.
    ''' </summary>
    Private ordenacao As String = String.Empty

    ''' <summary>
    ''' Indica que os Ok ou Yes foram selecionados
    ''' </summary>
    ''' <remarks></remarks>
    Public Function IsConfirmed() As Boolean
        ' Both comparisons are evaluated. The result is True after Executar_Click sets OK, and
        ' False after the form is closed through Sair_Click, where no result is set.
        Return DialogResult = Windows.Forms.DialogResult.OK Or _
               DialogResult = Windows.Forms.DialogResult.Yes
    End Function

#Region " Declaração de Variáveis "
    ''' <summary>
    ''' Maps a slot number to its field control: 1 gives Field1, and so on up to 11. Any other value
    ''' returns Nothing, which is why every loop over the fields runs from 1 to 11; for example,
    ''' CType(3, FieldSlot) yields Field3.
    ''' </summary>
    Private Function CpoGrid(ByVal indice As FieldSlot) As CampoVariavel

        Dim cpo As CampoVariavel

        Select Case indice
            Case 1
                cpo = Field1

            Case 2
                cpo = Field2

            Case 3
                cpo = Field3

            Case 4
                cpo = Field4

            Case 5
                cpo = Field5

            Case 6
                cpo = Field6

            Case 7
                cpo = Field7

            Case 8
                cpo = Field8

            Case 9
                cpo = Field9

            Case 10
                cpo = Field10

            Case 11
                cpo = Field11

            Case Else
                cpo = Nothing

        End Select


        Return cpo

    End Function


#End Region


#End Region

#Region "Métodos"

    Private Sub Sair_Click(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles ExitButton.Click
        ' Disposes the form without assigning DialogResult, so a caller checking IsConfirmed sees
        ' no confirmation from this path.
        MyBase.Dispose()
    End Sub

    Private Sub GravarCampoPadrao_Click(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles DefaultFieldButton.Click
        ' Saves campoInicial under a section named by the current caption. ApplyCode reads the
        ' same section and key back after it has set the caption, so each title keeps its own
        ' default field. A stored 0 is later treated as slot 1.
        AppRuntime.Paths.IniFile.IniValue(Text, ResourceStrings.Lookup(735063716), CStr(campoInicial), True)
    End Sub

    Private Sub LimparCampos_Click(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles ClearButton.Click

        ' Every slot is cleared, including those no layout made visible, and each call passes
        ' False.
        Field1.Limpar(False)
        Field2.Limpar(False)
        Field3.Limpar(False)
        Field4.Limpar(False)
        Field5.Limpar(False)
        Field6.Limpar(False)
        Field7.Limpar(False)
        Field8.Limpar(False)
        Field9.Limpar(False)
        Field10.Limpar(False)
        Field11.Limpar(False)

        ' The confirmation message is shown after all eleven fields have been cleared.
        Geral.MsgBox(ResourceStrings.Lookup(735063699), MsgBoxStyle.Information, String.Empty)

    End Sub

    Private Sub Executar_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) Handles ConfirmButton.Click

        ' The form closes only when TransferirSelecao succeeds. An empty grid leaves it open after
        ' a warning.
        If TransferirSelecao() Then
            ' Field values are saved only when the INI flag evaluates to 1. Val returns 0 for a
            ' missing or non-numeric value, so saving is then skipped. PrintIfRequested checks the
            ' same flag before restoring.
            If Val(AppRuntime.Paths.IniFile.IniValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735063647), False)) = 1 Then
                FormHelpers.SaveFormFields(Me, ReportCode)
            End If
            ' DialogResult is set before Close so that IsConfirmed returns True to the code that
            ' opened the form.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If

    End Sub

    Public Sub SearchClick(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles SearchButton.Click
        ' Public, so code outside the form can start the same search the button starts.
        Pesquisar()
    End Sub

    ''' <summary>
    ''' Builds a criteria string from the eleven fields, assembles the statement from consulta, the
    ''' criteria, ExtraFilter and ordenacao, fills in the two placeholder values, and loads
    ''' ResultsGrid. Nothing happens while the form is disabled, and the form disables itself during
    ''' the load, so a second call made meanwhile returns at once.
    ''' </summary>
    Private Sub Pesquisar()
        Dim indice As Short
        Dim sql, termo, criterios, operador As String
        Dim valor1 As String = String.Empty
        Dim valor2 As String = String.Empty

        If Me.Enabled Then
            For i As Short = 1 To 11
                ' Refresh is called on every slot before any of their values are read.
                CpoGrid(CType(i, FieldSlot)).Refresh()
            Next

            ' Every criterion added below begins with the same looked-up prefix, so pieces from
            ' several fields simply chain onto this string.
            criterios = String.Empty
            For indice = 1 To 11
                ' A field whose Variavel equals one of two looked-up names also supplies a
                ' placeholder value, captured into valor1 or valor2. The field still goes through
                ' the criteria branches below. If several slots share a name, the last one wins.
                If CpoGrid(CType(indice, FieldSlot)).Variavel = ResourceStrings.Lookup(735063613) Then
                    valor1 = CpoGrid(CType(indice, FieldSlot)).Text
                    If valor1 <> String.Empty Then
                        ' The same pair of looked-up strings is used for both captured values,
                        ' replacing the first with the second before substitution into the
                        ' statement.
                        valor1 = valor1.Replace(ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735063603))
                    End If
                ElseIf CpoGrid(CType(indice, FieldSlot)).Variavel = ResourceStrings.Lookup(735063592) Then
                    ' Handled the same way as valor1, but for the second placeholder name.
                    valor2 = CpoGrid(CType(indice, FieldSlot)).Text
                    If valor2 <> String.Empty Then
                        valor2 = valor2.Replace(ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735063603))
                    End If
                End If

                ' A type 4 field adds two comparisons on its CampoCriterio, one against DataIni
                ' and one against DataFim, each formatted by CDataDB. It adds nothing when
                ' CampoCriterio is empty.
                If CpoGrid(CType(indice, FieldSlot)).TipoDados = CType(4, TiposDadosForms) Then
                    termo = CpoGrid(CType(indice, FieldSlot)).CampoCriterio
                    If termo <> String.Empty Then
                        criterios = criterios & ResourceStrings.Lookup(735063582) & termo & ResourceStrings.Lookup(735063570) & AppRuntime.GetDatabase().CDataDB(CpoGrid(CType(indice, FieldSlot)).DataIni, True) & ResourceStrings.Lookup(735063582) & termo & ResourceStrings.Lookup(735063563) & AppRuntime.GetDatabase().CDataDB(CpoGrid(CType(indice, FieldSlot)).DataFim, True)
                    End If
                ElseIf CpoGrid(CType(indice, FieldSlot)).TipoDados = CType(-2, TiposDadosForms) Then
                    ' For type -2 only the first two characters count, and only when they are
                    ' numeric. For example, text "07 X" gives Val("07") = 7, so "7" is appended
                    ' after the operator string.
                    termo = CpoGrid(CType(indice, FieldSlot)).CampoCriterio
                    If termo <> String.Empty AndAlso IsNumeric(Mid(CpoGrid(CType(indice, FieldSlot)).Text, 1, 2)) Then
                        criterios = criterios & ResourceStrings.Lookup(735063582) & termo & ResourceStrings.Lookup(735068392) & CStr(Val(Mid(CpoGrid(CType(indice, FieldSlot)).Text, 1, 2)))
                    End If
                Else
                    ' For all other types the text has one looked-up substring replaced. The
                    ' field's separator and operator then shape the criterion; an empty text adds
                    ' nothing.
                    termo = Replace(CpoGrid(CType(indice, FieldSlot)).Text, ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735063552))
                    Dim separador As String = CpoGrid(CType(indice, FieldSlot)).Separador
                    operador = CpoGrid(CType(indice, FieldSlot)).Operador
                    If termo <> String.Empty Then
                        ' The operator is compared in lower case. The first recognised value
                        ' becomes the looked-up operator followed by StarSeparator; the second
                        ' becomes the same operator without it. Both put StarSeparator after the
                        ' term and close with the looked-up string.
                        If LCase(operador) = ResourceStrings.Lookup(735064056) Then
                            operador = ResourceStrings.Lookup(735064047) & AppRuntime.StarSeparator
                            criterios = criterios & ResourceStrings.Lookup(735063582) & CpoGrid(CType(indice, FieldSlot)).CampoCriterio & operador & termo & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448)
                        ElseIf LCase(operador) = ResourceStrings.Lookup(735064033) Then
                            operador = ResourceStrings.Lookup(735064047)
                            criterios = criterios & ResourceStrings.Lookup(735063582) & CpoGrid(CType(indice, FieldSlot)).CampoCriterio & operador & termo & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448)
                        Else
                            ' Any other operator is used as given, with the term wrapped in the
                            ' field's separator. With no separator the term is passed through
                            ' Numeros.ValExStr first, as for the layouts whose separator argument
                            ' is String.Empty.
                            criterios = criterios & ResourceStrings.Lookup(735063582) & CpoGrid(CType(indice, FieldSlot)).CampoCriterio & operador & separador & If(separador = String.Empty, Numeros.ValExStr(termo, True), termo) & separador
                        End If
                    End If
                End If
            Next

            ' The form is re-enabled below whether or not a statement was run.
            Me.Enabled = False

            ' A blank consulta, for example after ApplyCode received an unknown code on a fresh
            ' form, skips the query, but the grid is still shown afterwards.
            If Trim(consulta) <> String.Empty Then
                ' The order is: looked-up prefix, the optional fragment for distinto, separator,
                ' consulta, then MontaCriteriosSql over the field criteria plus the wrapped
                ' ExtraFilter, and last the optional ordering.
                sql = ResourceStrings.Lookup(735064019) & If(distinto, ResourceStrings.Lookup(735064005), String.Empty) & ResourceStrings.Lookup(735079340) & consulta & AppRuntime.GetDatabase().MontaCriteriosSql(criterios & If(Trim(ExtraFilter) <> String.Empty, ResourceStrings.Lookup(735063986) & ExtraFilter & ResourceStrings.Lookup(735068895), String.Empty), True) & If(Trim(ordenacao) <> String.Empty, ResourceStrings.Lookup(735063975) & ordenacao, String.Empty)

                ' For each placeholder, a marker is first replaced by one of two looked-up
                ' strings, chosen only by whether the captured value is empty. After that the
                ' placeholder name itself is replaced by the value, which may be empty.
                If valor1 = String.Empty Then
                    sql = Replace(sql, ResourceStrings.Lookup(735063956), ResourceStrings.Lookup(735076490))
                Else
                    sql = Replace(sql, ResourceStrings.Lookup(735063956), ResourceStrings.Lookup(735076510))
                End If
                sql = Replace(sql, ResourceStrings.Lookup(735063613), valor1)

                If valor2 = String.Empty Then
                    sql = Replace(sql, ResourceStrings.Lookup(735063947), ResourceStrings.Lookup(735076490))
                Else
                    sql = Replace(sql, ResourceStrings.Lookup(735063947), ResourceStrings.Lookup(735076510))
                End If
                sql = Replace(sql, ResourceStrings.Lookup(735063592), valor2)

                ' The grid is hidden and pending messages are processed so the screen updates
                ' before the load starts.
                ResultsGrid.Visible = False
                Base.DoEvents()

                ' The same database instance passed to AddSql is stored back through SetDatabase
                ' afterwards.
                Dim db As BaseDadosX = AppRuntime.GetDatabase()
                ResultsGrid.AddSql(db, sql, True, True, False)
                AppRuntime.SetDatabase(db)
            End If

            Me.Enabled = True
            ' Shows the grid again and hides the loading label that Campos_ConsultaDesatualizada
            ' displayed.
            MostrarGrade(False)
        End If
    End Sub

    Private Sub CriteriaForm_Load(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets the icon from the resource library and applies the standard window placement.
        Icon = QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735063934))
        Base.PosicionaFormPadrao(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Restores values saved by Executar_Click under ReportCode when the INI flag equals 1. Because
    ''' ReportCode is set in ApplyCode, a call made before ApplyCode uses the initial empty key.
    ''' </summary>
    Public Sub PrintIfRequested()
        If Val(AppRuntime.Paths.IniFile.IniValue(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735063647), False)) = 1 Then
            FormHelpers.LoadFormFields(Me, ReportCode)
        End If
    End Sub

    ''' <summary>
    ''' Forwards every setting unchanged to the slot's field and then makes it visible. Slots that
    ''' no layout passes here are never made visible by this class.
    ''' </summary>
    Private Sub ConfigurarCampo(ByVal slot As FieldSlot, _
                                ByRef titulo As String, _
                                ByRef tipoDados As TiposDadosForms, _
                                ByRef tamanho As Short, _
                                ByRef campoCriterio As String, _
                                ByRef separador As String, _
                                ByRef operador As String, _
                                ByRef pesquisaRapida As Boolean, _
                                ByRef codigoPesquisa As String, _
                                ByRef lerTabela As Boolean, _
                                ByVal dataIni As String, _
                                ByVal dataFim As String, _
                                ByRef tabela As String, _
                                ByVal campoChave As String, _
                                ByVal campoDescricao As String, _
                                ByRef itens() As String, _
                                ByVal variavel As String)
        CpoGrid(slot).ConfiguraCampo(titulo, tipoDados, tamanho, campoCriterio, separador, operador, pesquisaRapida, codigoPesquisa, lerTabela, dataIni, dataFim, tabela, campoChave, campoDescricao, itens, variavel)
        CpoGrid(slot).Visible = True
    End Sub

    ''' <summary>
    ''' Row and Col are ignored. Confirmation uses ResultsGrid.Row, exactly as the confirm button
    ''' does.
    ''' </summary>
    Private Sub ResultsGrid_DblClick(ByVal Row As Integer, ByVal Col As Short) Handles ResultsGrid.DblClick
        Executar_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' True shows the loading label and hides results that no longer match the fields; False
    ''' reverses this. DoEvents lets the change paint right away.
    ''' </summary>
    Private Sub MostrarGrade(ByVal aguardando As Boolean)
        If aguardando Then
            LoadingLabel.Visible = True
            ResultsGrid.Visible = False
        Else
            ResultsGrid.Visible = True
            ResultsGrid.AutoRedraw = True
            LoadingLabel.Visible = False
        End If
        Base.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns False only when the grid has no rows. Otherwise it copies the selected row into
    ''' ControlBindings and returns True, including when ControlBindings is Nothing.
    ''' </summary>
    Private Function TransferirSelecao() As Boolean
        Dim i As Integer
        Dim resultado As Boolean

        If ResultsGrid.Rows.Count <= 0 Then
            Geral.MsgBox(ResourceStrings.Lookup(735063912), MsgBoxStyle.Exclamation, String.Empty)
            resultado = False
        Else
            ' With rows present but none selected, the first row is used.
            If ResultsGrid.Row < 0 Then
                ResultsGrid.Row = 0
            End If

            If ControlBindings Is Nothing Then
                resultado = True
            Else
                ' The binding index doubles as the grid column index; for example,
                ' ControlBindings(2) receives TextMatrix(row, 2). Nothing entries are skipped.
                ' UBound with dimension 1 means only the first dimension is walked.
                For i = 0 To UBound(ControlBindings, 1)
                    If ControlBindings(i) IsNot Nothing Then
                        If TypeOf ControlBindings(i) Is System.Windows.Forms.ComboBox Then
                            ' The combo is captured before the late-bound call. The final property
                            ' assignment therefore targets the original control even if the call
                            ' replaces argument 0.
                            Dim combo As Object = ControlBindings(i)
                            Dim linha As Integer = ResultsGrid.Row
                            Dim argumentos() As Object = {ControlBindings(i), ResultsGrid.TextMatrix(linha, CShort(i)), True}
                            Dim copiar() As Boolean = {True, True, False}
                            ' Calls a Base method named by a looked-up string, passing the combo,
                            ' the cell text and True. The copy-back flags let it update the first
                            ' two arguments as if they were ByRef, and those changes are written
                            ' back below.
                            Dim valor As Object = NewLateBinding.LateGet(Nothing, GetType(NORRARA.Visual.WinForms.Base), ResourceStrings.Lookup(735078603), argumentos, Nothing, Nothing, copiar)
                            If copiar(0) Then
                                ControlBindings(i) = argumentos(0)
                            End If
                            If copiar(1) Then
                                ResultsGrid.TextMatrix(linha, CShort(i)) = CStr(argumentos(1))
                            End If
                            ' The value returned by the late-bound call is assigned to a looked-up
                            ' property of the combo.
                            CallByName(combo, ResourceStrings.Lookup(735063845), CallType.Let, valor)
                        ElseIf TypeOf ControlBindings(i) Is System.Windows.Forms.TextBox Or _
                               TypeOf ControlBindings(i) Is NORRARA.Visual.ItemText Or _
                               TypeOf ControlBindings(i) Is NORRARA.Visual.WinForms.TextBox Then
                            ' All three text box types receive the cell text through the same
                            ' looked-up property name.
                            CallByName(ControlBindings(i), ResourceStrings.Lookup(735080307), CallType.Let, ResultsGrid.TextMatrix(ResultsGrid.Row, CShort(i)))
                        ElseIf TypeOf ControlBindings(i) Is System.Windows.Forms.DateTimePicker Then
                            ' A date picker is set only when the cell text parses as a date;
                            ' otherwise it keeps its current value.
                            If IsDate(ResultsGrid.TextMatrix(ResultsGrid.Row, CShort(i))) Then
                                CallByName(ControlBindings(i), ResourceStrings.Lookup(735080236), CallType.Let, ResultsGrid.TextMatrix(ResultsGrid.Row, CShort(i)))
                            End If
                        Else
                            ' Any other non-Nothing entry, such as a string, is replaced inside
                            ' the array by the cell text, so the caller reads the value back from
                            ' ControlBindings.
                            ControlBindings(i) = ResultsGrid.TextMatrix(ResultsGrid.Row, CShort(i))
                        End If
                    End If
                Next
                resultado = True
            End If
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Sets the caption from the licence alias, focuses the saved default field, builds the layout
    ''' and optionally searches. It returns False only when ConfigurarLayout knows no layout for the
    ''' code, yet ReportCode is still set and the search still runs with whatever consulta holds.
    ''' </summary>
    Public Function ApplyCode(ByVal codigo As String, ByVal pesquisar As Boolean) As Boolean
        codigoAtual = codigo
        Dim licencas As UserLicenceTable
        Dim tipo As Long
        Dim resultado As Boolean = True
        licencas = New UserLicenceTable()
        Dim indiceCampo As Integer

        ' Licence kinds 1 to 6 are loaded in turn, and the loop stops at the first kind containing
        ' the code. The caption changes only when that kind has a non-empty alias for it.
        For tipo = 1 To 6
            licencas.LoadEntries(CType(tipo, UserLicenceTable.LicenceKind), False)
            If licencas.FindIndex(codigoAtual) <> -1 Then
                Dim apelido As String = licencas.GetAlias(codigoAtual)
                If apelido = String.Empty Then
                    Exit For
                End If
                Text = ResourceStrings.Lookup(735063829) & apelido
                Exit For
            End If
        Next
        licencas = Nothing

        ' This read happens after the caption may have changed, so the section is the new title.
        ' Zero, negative or non-numeric values fall back to slot 1.
        indiceCampo = CInt(Val(AppRuntime.Paths.IniFile.IniValue(Text, ResourceStrings.Lookup(735063716), False)))
        If indiceCampo <= 0 Then
            indiceCampo = 1
        End If

        ' The default field gets selection and focus before ConfigurarLayout sets Visible on the
        ' configured slots.
        Dim campo As System.Windows.Forms.Control = CpoGrid(CType(indiceCampo, FieldSlot))
        campo.Select()
        campo.Focus()

        If Not ConfigurarLayout() Then
            resultado = False
        End If

        ReportCode = codigoAtual
        If pesquisar Then
            Me.Pesquisar()
        End If

        Return resultado
    End Function

    Private Function ConfigurarLayout() As Boolean
        Dim filtroBase, filtro As String
        Dim resultado As Boolean = True

        Select Case codigoAtual
            Case ResourceStrings.Lookup(735062267)
                ' Argument order follows ConfigurarCampo. Here slot 1 is type 1, width 10, with an
                ' empty separator, so Pesquisar sends its term through Numeros.ValExStr. Slot 2
                ' has a separator, so its text is wrapped as given.
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735062240), CType(1, TiposDadosForms), 10, ResourceStrings.Lookup(735078308), String.Empty, ResourceStrings.Lookup(735068392), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(2, FieldSlot), ResourceStrings.Lookup(735062229), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735062213), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ordenacao = ResourceStrings.Lookup(735062184)
                consulta = ResourceStrings.Lookup(735062152)

            Case ResourceStrings.Lookup(735062250)
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735062078), CType(3, TiposDadosForms), 2, ResourceStrings.Lookup(735062056), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(2, FieldSlot), ResourceStrings.Lookup(735083672), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735062041), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ordenacao = ResourceStrings.Lookup(735062024)
                consulta = ResourceStrings.Lookup(735062510)

            Case ResourceStrings.Lookup(735082782)
                ' Slots 1 and 2 share a title and criteria column. Their last argument carries the
                ' two placeholder names Pesquisar looks for, so their texts become valor1 and
                ' valor2.
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735062404), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735062378), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, ResourceStrings.Lookup(735063613))
                ConfigurarCampo(CType(2, FieldSlot), ResourceStrings.Lookup(735062404), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735062378), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, ResourceStrings.Lookup(735063592))
                ConfigurarCampo(CType(3, FieldSlot), ResourceStrings.Lookup(735062313), CType(0, TiposDadosForms), 15, ResourceStrings.Lookup(735062298), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(4, FieldSlot), ResourceStrings.Lookup(735062276), CType(1, TiposDadosForms), 20, ResourceStrings.Lookup(735062775), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(6, FieldSlot), ResourceStrings.Lookup(735069931), CType(0, TiposDadosForms), 30, ResourceStrings.Lookup(735062752), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062731), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)

                ' filtroBase joins five looked-up pieces with StarSeparator. filtro repeats it
                ' five times, each copy with one token replaced differently, and embeds the first
                ' placeholder name twice.
                filtroBase = ResourceStrings.Lookup(735062717) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735062685) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735062632) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735062586) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735062537)
                filtro = ResourceStrings.Lookup(735063035) & _
                         Replace(filtroBase, ResourceStrings.Lookup(735080569), ResourceStrings.Lookup(735079340)) & _
                         Replace(filtroBase, ResourceStrings.Lookup(735080569), ResourceStrings.Lookup(735079348)) & _
                         Replace(filtroBase, ResourceStrings.Lookup(735080569), ResourceStrings.Lookup(735078579)) & _
                         Replace(filtroBase, ResourceStrings.Lookup(735080569), ResourceStrings.Lookup(735068895)) & _
                         Replace(filtroBase, ResourceStrings.Lookup(735080569), ResourceStrings.Lookup(735062952)) & _
                         ResourceStrings.Lookup(735062717) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735062944) & AppRuntime.StarSeparator & _
                         ResourceStrings.Lookup(735062894) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735062850) & AppRuntime.StarSeparator & _
                         ResourceStrings.Lookup(735062800) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735063613) & AppRuntime.StarSeparator & _
                         ResourceStrings.Lookup(735061226) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735063613) & AppRuntime.StarSeparator & _
                         ResourceStrings.Lookup(735061181)
                ' filtro2 is filtro with the first placeholder name swapped for the second. The
                ' same expression is thus applied once to each captured value, in both the
                ' ordering and the query.
                Dim filtro2 As String = Replace(filtro, ResourceStrings.Lookup(735063613), ResourceStrings.Lookup(735063592))
                ordenacao = ResourceStrings.Lookup(735062952) & filtro & ResourceStrings.Lookup(735061167) & filtro2 & ResourceStrings.Lookup(735061159)
                consulta = ResourceStrings.Lookup(735061105) & filtro & ResourceStrings.Lookup(735061167) & filtro2 & ResourceStrings.Lookup(735061281)

            Case ResourceStrings.Lookup(735072813)
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735083672), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735083672), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ordenacao = ResourceStrings.Lookup(735061249)
                consulta = ResourceStrings.Lookup(735061745)

            Case ResourceStrings.Lookup(735082523)
                ' Two type 4 date fields default to a range from 30 intervals (of the looked-up
                ' unit) before Today up to Today. Pesquisar turns these into the DataIni and
                ' DataFim comparisons.
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735061661), CType(4, TiposDadosForms), 10, ResourceStrings.Lookup(735061638), AppRuntime.HashSeparator, ResourceStrings.Lookup(735068392), False, String.Empty, False, CStr(DateAdd(ResourceStrings.Lookup(735061606), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(2, FieldSlot), ResourceStrings.Lookup(735061598), CType(4, TiposDadosForms), 10, ResourceStrings.Lookup(735061578), AppRuntime.HashSeparator, ResourceStrings.Lookup(735068392), False, String.Empty, False, CStr(DateAdd(ResourceStrings.Lookup(735061606), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ' Slot 3 enables quick search, using the same code as the third layout above, and
                ' table reading with table, key and description columns. These settings drive the
                ' ExecutarPesqRapida and TBLerCampoTabela handlers below.
                ConfigurarCampo(CType(3, FieldSlot), ResourceStrings.Lookup(735061543), CType(1, TiposDadosForms), 10, ResourceStrings.Lookup(735061529), String.Empty, ResourceStrings.Lookup(735068392), True, ResourceStrings.Lookup(735082782), True, String.Empty, String.Empty, ResourceStrings.Lookup(735082766), ResourceStrings.Lookup(735083672), ResourceStrings.Lookup(735078308), Nothing, String.Empty)
                ordenacao = ResourceStrings.Lookup(735062006)
                consulta = ResourceStrings.Lookup(735061977)

            Case ResourceStrings.Lookup(735082618)
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735061661), CType(4, TiposDadosForms), 10, ResourceStrings.Lookup(735060180), AppRuntime.HashSeparator, ResourceStrings.Lookup(735068392), False, String.Empty, False, CStr(DateAdd(ResourceStrings.Lookup(735061606), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(2, FieldSlot), ResourceStrings.Lookup(735061598), CType(4, TiposDadosForms), 10, ResourceStrings.Lookup(735060158), AppRuntime.HashSeparator, ResourceStrings.Lookup(735068392), False, String.Empty, False, CStr(DateAdd(ResourceStrings.Lookup(735061606), -30, Today)), CStr(Today), String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(3, FieldSlot), ResourceStrings.Lookup(735061543), CType(1, TiposDadosForms), 10, ResourceStrings.Lookup(735060132), String.Empty, ResourceStrings.Lookup(735068392), True, ResourceStrings.Lookup(735082782), True, String.Empty, String.Empty, ResourceStrings.Lookup(735082766), ResourceStrings.Lookup(735083672), ResourceStrings.Lookup(735078308), Nothing, String.Empty)
                ConfigurarCampo(CType(4, FieldSlot), ResourceStrings.Lookup(735060111), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735060093), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(5, FieldSlot), ResourceStrings.Lookup(735060071), CType(3, TiposDadosForms), 10, ResourceStrings.Lookup(735060052), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(6, FieldSlot), ResourceStrings.Lookup(735060022), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735060004), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ' The ordering reuses the same looked-up string as slot 1's criteria column.
                ordenacao = ResourceStrings.Lookup(735060180)
                consulta = ResourceStrings.Lookup(735059986)

            Case ResourceStrings.Lookup(735083195)
                ' Slots 2 and 3 share a title and criteria column, so two values for one column
                ' each add their own chained criterion.
                ConfigurarCampo(CType(1, FieldSlot), ResourceStrings.Lookup(735060232), CType(3, TiposDadosForms), 13, ResourceStrings.Lookup(735060715), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(2, FieldSlot), ResourceStrings.Lookup(735060615), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735060587), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(3, FieldSlot), ResourceStrings.Lookup(735060615), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735060587), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ConfigurarCampo(CType(4, FieldSlot), ResourceStrings.Lookup(735060526), CType(0, TiposDadosForms), 40, ResourceStrings.Lookup(735060510), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735062197), False, String.Empty, False, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, String.Empty)
                ordenacao = ResourceStrings.Lookup(735060487)
                consulta = ResourceStrings.Lookup(735060934)

            Case Else
                ' An unknown code leaves every field, consulta and ordenacao as they were.
                resultado = False
        End Select

        Return resultado
    End Function

#End Region

#Region "Eventos dos campos"

    Private Sub Field1_CampoPadrao() Handles Field1.CampoPadrao
        ' Only records the slot; it reaches the INI file when DefaultFieldButton is clicked.
        campoInicial = 1
    End Sub

    Private Sub Field2_CampoPadrao() Handles Field2.CampoPadrao
        campoInicial = 2
    End Sub

    Private Sub Field3_CampoPadrao() Handles Field3.CampoPadrao
        campoInicial = 3
    End Sub

    Private Sub Field4_CampoPadrao() Handles Field4.CampoPadrao
        campoInicial = 4
    End Sub

    Private Sub Field5_CampoPadrao() Handles Field5.CampoPadrao
        campoInicial = 5
    End Sub

    Private Sub Field6_CampoPadrao() Handles Field6.CampoPadrao
        campoInicial = 6
    End Sub

    Private Sub Field7_CampoPadrao() Handles Field7.CampoPadrao
        campoInicial = 7
    End Sub

    Private Sub Field8_CampoPadrao() Handles Field8.CampoPadrao
        campoInicial = 8
    End Sub

    Private Sub Field9_CampoPadrao() Handles Field9.CampoPadrao
        campoInicial = 9
    End Sub

    Private Sub Field10_CampoPadrao() Handles Field10.CampoPadrao
        campoInicial = 10
    End Sub

    Private Sub Field11_CampoPadrao() Handles Field11.CampoPadrao
        campoInicial = 11
    End Sub

    Private Sub Campos_ConsultaDesatualizada() Handles Field1.ConsultaDesatualizada, Field2.ConsultaDesatualizada, _
        Field3.ConsultaDesatualizada, Field4.ConsultaDesatualizada, Field5.ConsultaDesatualizada, _
        Field6.ConsultaDesatualizada, Field7.ConsultaDesatualizada, Field8.ConsultaDesatualizada, _
        Field9.ConsultaDesatualizada, Field10.ConsultaDesatualizada, Field11.ConsultaDesatualizada
        ' Any field change marks the results as stale until the next Pesquisar shows the grid
        ' again.
        MostrarGrade(True)
    End Sub

    Private Sub Campos_ExecutarPesqRapida(ByVal codigo As String, ByRef controle As Object) Handles Field1.ExecutarPesqRapida, _
        Field2.ExecutarPesqRapida, Field3.ExecutarPesqRapida, Field4.ExecutarPesqRapida, Field5.ExecutarPesqRapida, _
        Field6.ExecutarPesqRapida, Field7.ExecutarPesqRapida, Field8.ExecutarPesqRapida, Field9.ExecutarPesqRapida, _
        Field10.ExecutarPesqRapida, Field11.ExecutarPesqRapida
        ' Opens a modal form for the given code with controle wrapped in a one-element Object
        ' array, slot 0 and empty strings for the remaining arguments.
        FormHelpers.ShowModalForm(codigo, New Object() {controle}, String.Empty, String.Empty, CType(0, FieldSlot), String.Empty)
    End Sub

    Private Sub Campos_TBLerCampoTabela(ByVal tabela As String, ByVal campo As String, ByVal criterio As String, ByRef controle As Object) Handles Field1.TBLerCampoTabela, _
        Field2.TBLerCampoTabela, Field3.TBLerCampoTabela, Field4.TBLerCampoTabela, Field5.TBLerCampoTabela, _
        Field6.TBLerCampoTabela, Field7.TBLerCampoTabela, Field8.TBLerCampoTabela, Field9.TBLerCampoTabela, _
        Field10.TBLerCampoTabela, Field11.TBLerCampoTabela
        ' The single column value read through the database is assigned to controle through the
        ' same looked-up property used for text boxes in TransferirSelecao.
        CallByName(controle, ResourceStrings.Lookup(735080307), CallType.Let, AppRuntime.GetDatabase().TBLerCampoTabela(tabela, campo, criterio, False))
    End Sub

    Private Sub Campos_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles Field1.KeyDown, Field2.KeyDown, _
        Field3.KeyDown, Field4.KeyDown, Field5.KeyDown, Field6.KeyDown, Field7.KeyDown, Field8.KeyDown, _
        Field9.KeyDown, Field10.KeyDown, Field11.KeyDown
        ' Down arrow jumps to the grid only while it is visible, that is, while the shown results
        ' are current.
        If e.KeyCode = Keys.Down AndAlso ResultsGrid.Visible Then
            ResultsGrid.Select()
            ResultsGrid.Focus()
        End If
    End Sub

    Private Sub ResultsGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ResultsGrid.KeyDown
        If e.KeyCode = Keys.Return Then
            ' The key is marked handled before confirming, and the selection is taken from the
            ' current row.
            e.Handled = True
            Executar_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub ResultsGrid_AddSqlPreFormat(ByVal coluna As String, ByRef tipo As Short) Handles ResultsGrid.AddSqlPreFormat
        ' An empty column name leaves tipo untouched.
        If coluna <> "" Then
            ' The name is trimmed and lowered first, so Contains compares against that lowered
            ' form. The checks run in order and the first match wins: the first two checks give
            ' tipo 4, the third gives 2, and any other name keeps the incoming tipo.
            coluna = coluna.Trim().ToLower()
            If coluna.Contains(ResourceStrings.Lookup(735067193)) OrElse coluna.Contains(ResourceStrings.Lookup(735067176)) Then
                tipo = 4
                Exit Sub
            End If
            If coluna.Contains(ResourceStrings.Lookup(735074607)) Then
                tipo = 4
                Exit Sub
            End If
            If coluna.Contains(ResourceStrings.Lookup(735067164)) Then
                tipo = 2
            End If
        End If
    End Sub

#End Region

End Class
