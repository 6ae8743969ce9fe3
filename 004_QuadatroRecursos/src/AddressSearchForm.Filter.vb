Partial Public NotInheritable Class AddressSearchForm
    Inherits Form

    ' Variáveis usadas para criação da pesquisa


    '####################################################
    Private Sub ApplyFilter()

        ' SQL para filtro do FlexGrid
        Dim stateName, cityName, criteria As String
        stateName = String.Empty
        cityName = String.Empty

        Dim slotIndex As Short

        'Solicita para os controles se autualizarem e enviarem o conteudo deles para a matriz
        If Me.Enabled = True Then
            For slotIndex = 1 To 11
                GetFieldBySlot(slotIndex).Refresh()
            Next slotIndex

            ' Caso a ação tenha sido marcada como pesquisa rápida...  (PESQUISA RÁPIDA COMBINADA)
            If (RequestedCode = "oag") Then

                ' Desabilita os campos, para que não sejam alimentados enquanto se processa o SQL
                Me.Enabled = False


                If SearchAddresses() = False Then
                    Me.Enabled = True
                    SetLoadingState(True)
                    Exit Sub
                End If

                ' ##########################################################################
                ' ####### MONTA FILTRO DE ACORDO COM OS CAMPOS SEM CRITÉRIOS PRÓPRIOS#########
                ' ##########################################################################
            Else
                ' Inicializa variável com o SQL de filtro
                criteria = String.Empty

                Dim tmCriterio As String
                Dim separatorText As String
                Dim operatorText As String

                ' Percorre os controles de pesquisa (CAMPO 1 a 11) checando seus valores
                For slotIndex = 1 To 11

                    ' Verifica se o campo é o estado ou a cidade selecionada
                    If GetFieldBySlot(slotIndex).Variavel = "EndEstadoSelecionado" Then
                        stateName = GetFieldBySlot(slotIndex).Text

                        ' Se o valor do campo não estiver vazio...
                        If stateName <> String.Empty Then
                            ' Processa chance de apostrofe
                            stateName = NORRARA.Dados.SqlConverte.ProcessaApostrofe(stateName)
                        End If

                    ElseIf GetFieldBySlot(slotIndex).Variavel = "EndCidadeSelecionada" Then
                        cityName = GetFieldBySlot(slotIndex).Text

                        ' Se o valor do campo não estiver vazio...
                        If cityName <> String.Empty Then
                            ' Processa chance de apostrofe
                            cityName = NORRARA.Dados.SqlConverte.ProcessaApostrofe(cityName)
                        End If
                    End If

                    ' CAMPOS DE INTERVALO OU PERIODICIDADE
                    If GetFieldBySlot(slotIndex).TipoDados = NORRARA.Visual.TiposDados.Perodo Then
                        tmCriterio = GetFieldBySlot(slotIndex).CampoCriterio

                        ' Se tiver critério a aplicar, alimenta SQL
                        If tmCriterio <> String.Empty Then
                            criteria = criteria & " AND " & tmCriterio & " >= " & AppSession.GetDatabase().CDataDB(GetFieldBySlot(slotIndex).DataIni, True) & " AND " & tmCriterio & " <= " & AppSession.GetDatabase().CDataDB(GetFieldBySlot(slotIndex).DataFim, True)
                        End If

                    ElseIf GetFieldBySlot(slotIndex).TipoDados = NORRARA.Visual.TiposDados.BooleanNumerico Then
                        tmCriterio = GetFieldBySlot(slotIndex).CampoCriterio

                        ' Se tiver critério a aplicar, alimenta SQL
                        If tmCriterio <> String.Empty Then
                            If IsNumeric(Mid(GetFieldBySlot(slotIndex).Text, 1, 2)) = True Then
                                criteria = criteria & " AND " & tmCriterio & " = " & Val(Mid(GetFieldBySlot(slotIndex).Text, 1, 2))
                            End If
                        End If
                        ' CAMPOS COMUNS
                    Else
                        tmCriterio = Replace(GetFieldBySlot(slotIndex).Text, "'", "''")
                        separatorText = GetFieldBySlot(slotIndex).Separador

                        operatorText = GetFieldBySlot(slotIndex).Operador

                        ' Se tiver texto para alimentar o SQL
                        If tmCriterio <> String.Empty Then
                            ' Se o critério de comparação for semelhante...
                            If LCase(operatorText) = "contém" Then
                                operatorText = " like '" & AppSession.GetDatabase().CarLike
                                criteria = criteria & " AND " & GetFieldBySlot(slotIndex).CampoCriterio & operatorText & tmCriterio & AppSession.GetDatabase().CarLike & "'"

                                ' Se o critério de comparação for semelhante...
                            ElseIf LCase(operatorText) = "não contém" Then
                                operatorText = " not like '" & AppSession.GetDatabase().CarLike
                                criteria = criteria & " AND " & GetFieldBySlot(slotIndex).CampoCriterio & operatorText & tmCriterio & AppSession.GetDatabase().CarLike & "'"
                            Else
                                criteria = criteria & " AND " & GetFieldBySlot(slotIndex).CampoCriterio & operatorText & separatorText & If(separatorText = String.Empty, NORRARA.Numeros.ValExStr(tmCriterio, True), tmCriterio) & separatorText
                            End If
                        End If
                    End If
                Next

                ' Desabilita os campos, para que não sejam alimentados enquanto se processa o SQL
                Me.Enabled = False

                ' Verifica se a tabela foi definida...
                If Trim(BaseFilter) <> String.Empty Then

                    ' Monta o Select
                    Dim sql As String
                    sql = "SELECT " & If(IsConfirmed = True, "DISTINCT ", String.Empty) & StringResources.GetCachedString(1276903323) & _
                        BaseFilter & AppSession.GetDatabase().MontaCriteriosSql(criteria & If(Trim(ExtraCriteria) <> String.Empty, StringResources.GetCachedString(1276835723) & ExtraCriteria & StringResources.GetCachedString(1276644587), String.Empty), True) & _
                            If(Trim(ErrorMessage) <> String.Empty, " ORDER BY " & ErrorMessage, String.Empty)

                    ' Valida se os filtros são obrigatórios
                    If stateName = String.Empty Then
                        sql = Replace(sql, "/EndEstados/", " 1=2")
                    Else
                        sql = Replace(sql, "/EndEstados/", " 1=1")
                    End If
                    sql = Replace(sql, "EndEstadoSelecionado", stateName)

                    If cityName = String.Empty Then
                        sql = Replace(sql, "/EndCidades/", " 1=2")
                    Else
                        sql = Replace(sql, "/EndCidades/", " 1=1")
                    End If
                    sql = Replace(sql, "EndCidadeSelecionada", cityName)

                    ' Esconde FlexGrid para não dar multiplos refresh no SQL
                    Me.GetResultGrid().Visible = False

                    ' Solicita ao sistema processar os Eventos, antes de continuar
                    NORRARA.Visual.Forms.DoEvents()

                    Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                    Me.GetResultGrid().AddSql(database, sql, True, True, False)
                    AppSession.SetDatabase(database)

                End If
            End If

            ' Após o final do processo de pesquisa SQL, libera controles para ação do Usuário
            Me.Enabled = True

            ' Volta estado visual (Tela ou Mensagem)
            SetLoadingState(False)
        End If

    End Sub
    '####################################################

    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Icone da Janela
        Me.Icon = ResourceLoader.LoadIcon("IconeLente", 0)

        'Mover formulário para o centro
        NORRARA.Visual.Forms.MoveForm(Me, Nothing)
    End Sub


    ' Define o texto de um campo da pesquisa e bloqueia sua edição
    Public Sub SetFieldText(ByVal caption As String, ByVal slot As FieldSlot, ByVal fieldValue As String)

        If Trim(caption) <> String.Empty Then
            Me.Text = caption
        End If

        Select Case slot
            Case FieldSlot.EndEstadoLabel
                Me.GetFieldOne().Enabled = False
                Me.GetFieldOne().Text = fieldValue

            Case FieldSlot.EndCidadeLabel
                Me.GetFieldTwo().Enabled = False
                Me.GetFieldTwo().Text = fieldValue

            Case FieldSlot.EndBairroLabel
                Me.GetFieldThree().Enabled = False
                Me.GetFieldThree().Text = fieldValue

            Case FieldSlot.EndCEPLabel
                Me.GetFieldFour().Enabled = False
                Me.GetFieldFour().Text = fieldValue

            Case FieldSlot.EndTipoEndLabel
                Me.GetFieldFive().Enabled = False
                Me.GetFieldFive().Text = fieldValue

            Case FieldSlot.EndLogradouroLabel
                Me.GetFieldSix().Enabled = False
                Me.GetFieldSix().Text = fieldValue

            Case FieldSlot.EndNimeroLabel
                Me.GetFieldSeven().Enabled = False
                Me.GetFieldSeven().Text = fieldValue

            Case FieldSlot.EndComplementoLabel
                Me.GetFieldEight().Enabled = False
                Me.GetFieldEight().Text = fieldValue

            Case FieldSlot.EndUFLabel
                Me.GetFieldNine().Enabled = False
                Me.GetFieldNine().Text = fieldValue

            Case FieldSlot.EndCidadeUFLabel
                Me.GetFieldTen().Enabled = False
                Me.GetFieldTen().Text = fieldValue

            Case FieldSlot.EndPaisLabel
                Me.GetFieldEleven().Enabled = False
                Me.GetFieldEleven().Text = fieldValue

        End Select


        If Val(AppSession.Session.Logger.GetSetting("EstadoBt", "Visible", False)) = 1 Then
            FormStateHelpers.LoadFormFields(Me, ActiveCode)
        End If

    End Sub

    ' ############################################################################################################################
    ' Configura campos do Filtro
    ' ############################################################################################################################
    Private Sub ConfigureField(ByVal slot As FieldSlot, ByRef caption As String, ByRef dataType As NORRARA.Visual.TiposDados, ByRef fieldLength As Short, ByRef criteriaField As String, ByRef operatorText As String, ByRef separatorText As String, ByRef required As Boolean, ByRef variableName As String, ByRef upperCase As Boolean, ByVal defaultValue As String, ByVal mask As String, ByRef listSql As String, ByVal formatText As String, ByVal toolTipText As String, ByRef items() As String, ByVal extraText As String)
        Me.GetFieldBySlot(slot).ConfiguraCampo(caption, dataType, fieldLength, criteriaField, operatorText, separatorText, required, variableName, upperCase, defaultValue, mask, listSql, formatText, toolTipText, items, extraText)

        ' Apresenta o controle para permitir manipulação
        Me.GetFieldBySlot(slot).Visible = True
    End Sub

    ' ############################################################################################################################
    ' Pesquisa Padrão
    ' ############################################################################################################################
    Private Sub ReloadView(ByVal Col As Integer, ByVal rowIndex As Integer)
        Me.ConfirmSelection(Nothing, Nothing)
    End Sub
    ' ############################################################################################################################


    ' ############################################################################################################################
    ' Rotina que oculta/apresenta controles na tela
    ' ############################################################################################################################
    Private Sub SetLoadingState(ByVal loading As Boolean)

        If loading = True Then
            Me.GetFooterLabel().Visible = True
            Me.GetResultGrid().Visible = False
        Else
            Me.GetResultGrid().Visible = True
            Me.GetResultGrid().AutoRedraw = True
            Me.GetFooterLabel().Visible = False
        End If

        ' Solicita para o sistema tratar outros eventos antes de dar continuidade ao processamento
        NORRARA.Visual.Forms.DoEvents()

    End Sub
    ' ############################################################################################################################

    Private Function LoadFieldsFromGrid() As Boolean

        ' Valida se o vetor não está vazio
        If Me.GetResultGrid().Rows <= 0 Then
            Call NORRARA.Geral.MsgBox("A pesquisa não possui registros a exibir.", vbExclamation, String.Empty)
            LoadFieldsFromGrid = False
            Exit Function
        End If

        ' Valida a linha inicial 
        If Me.GetResultGrid().Row < 0 Then Me.GetResultGrid().Row = 0

        ' Valida se o vetor com label para os dados foi construído
        If Choices Is Nothing Then
            LoadFieldsFromGrid = True
            Exit Function
        End If


        Dim itemIndex As Integer

        Dim lastIndex As Integer = UBound(Choices)
        For itemIndex = 0 To lastIndex
            ' Verifica se a variáve não está nula
            If Choices(itemIndex) Is Nothing = False Then

                ' Verica se o objeto é um ComboBox e adiciona valores
                If TypeOf Choices(itemIndex) Is System.Windows.Forms.ComboBox Then
                    Choices(itemIndex).SelectedIndex = NORRARA.Visual.Forms.CallByName(Choices(itemIndex), Me.GetResultGrid().TextMatrix(Me.GetResultGrid().Row, itemIndex), True)

                    ' Verica se o objeto é um Campo de Texto e adiciona valores
                ElseIf TypeOf Choices(itemIndex) Is System.Windows.Forms.TextBox Or TypeOf Choices(itemIndex) Is NORRARA.Visual.ItemText Or TypeOf Choices(itemIndex) Is NORRARA.Visual.TextBox Then
                    Choices(itemIndex).text = Me.GetResultGrid().TextMatrix(Me.GetResultGrid().Row, itemIndex)

                    ' Verica se o objeto é um Campo de Data e adiciona valores
                ElseIf TypeOf Choices(itemIndex) Is System.Windows.Forms.DateTimePicker Then
                    If IsDate(Me.GetResultGrid().TextMatrix(Me.GetResultGrid().Row, itemIndex)) Then
                        Choices(itemIndex).Value = Me.GetResultGrid().TextMatrix(Me.GetResultGrid().Row, itemIndex)
                    End If

                    ' demais objetos
                Else
                    Choices(itemIndex) = Me.GetResultGrid().TextMatrix(Me.GetResultGrid().Row, itemIndex)
                End If
            End If
        Next

        LoadFieldsFromGrid = True

    End Function


    ' ############################################################################################################################
    ' MÉTODO PARA INICIAR A PESQUISA
    ' Filtra e exibe informações
    ' ############################################################################################################################
    Public Function SearchByCode(ByVal code As String, ByVal fillFields As Boolean) As Boolean

        ' Variável de Pesquisa
        Me.RequestedCode = code

        ' Atribui o valor para controle e verificação 
        Dim isValid As Boolean = True
        Dim catalog As New LicenseCatalog
        Dim moduleIndex As Long

        ' Percorre os módulos do catálogo
        For moduleIndex = 1 To 15

            ' Carrega o módulo do catálogo
            catalog.Load(CType(moduleIndex, LicenseCatalog.ModuleKind), False)

            ' Checa se o código existe no módulo
            If catalog.FindIndex(Me.RequestedCode) <> -1 Then

                ' Obtém a descrição do código
                Dim description As String = catalog.GetHelpText(Me.RequestedCode)
                If description = String.Empty Then Exit For

                ' Alimenta texto da pesquisa
                Me.Text = "Pesquisa " & description

                Exit For
            End If
        Next

        ' Libera o objeto
        catalog = Nothing
        Dim slotNumber As Integer
        slotNumber = Val(AppSession.Session.Logger.GetSetting(Me.Text, "tabNumero", False))

        If slotNumber <= 0 Then slotNumber = 1

        ' Define o foco
        With Me.GetFieldBySlot(slotNumber)
            .Select()
            .Focus()
        End With

        ' Retorna o valor de pesquisa
        If isValid = Me.ConfirmSearch() Then
            isValid = True

        ElseIf isValid = Me.ProcessAction() Then
            isValid = True
        Else
            isValid = False
        End If

        Me.ActiveCode = Me.RequestedCode

        ' Alimenta campos se solicitado
        If fillFields Then Me.ApplyFilter()

        ' Retorna o valor
        Return isValid

    End Function
    ' ############################################################################################################################

End Class
