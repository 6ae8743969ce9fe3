' Persists and restores WinForms field values and selected tabs in the application INI file. It
' also offers helpers for opening or locating forms, running a user validation dialog, checking
' required fields, joining checked list names and setting status panels. SaveFormFields and
' LoadFormFields walk the same control types and build the same section name, so what one writes
' the other reads back under the same keys. AttachFormClosingSave ties them together: it loads the
' fields when a qualifying form is prepared and saves them when that form closes.
' OpenOrActivateForm relies on IsFormOpen and GetOpenForms to choose between creating a new
' instance and reusing an open one.
Imports NORRARA
Imports NORRARA.Visual.WinForms

Module FormHelpers
#Region "Gravação de valores nos campos - Ini"
	''' <summary>
	''' Writes each listed control's value to the INI file under a section built from the form name.
	''' On Error Resume Next swallows an error raised by one control, such as a missing late-bound
	''' List member, and the loop goes on. Most types are written only when List is true, and text
	''' boxes must also be single-line. Combo boxes are always written.
	''' </summary>
	Public Sub SaveFormFields(ByVal e As Form, ByVal as_Valor As String)
		On Error Resume Next

		Dim obj As Object
		Dim vs_Dado As String
		Dim vs_formName As String

		' The section is the form name, followed by the Traco separator text and as_Valor when
		' as_Valor is not empty, so one form can keep several saved sets. LoadFormFields must get
		' the same as_Valor to read a set back.
		vs_formName = e.Name & If(as_Valor = String.Empty, String.Empty, _
								 FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Traco) & as_Valor)

		' LoadFormFields uses the identical type list, so a type added here must also be added
		' there.
		For Each obj In NORRARA.Visual.WinForms.Screen.RetornaListaControles(e, New String() {}, GetType(System.Windows.Forms.TextBox), GetType(NORRARA.Visual.WinForms.TextBox), _
			GetType(CampoVariavel), _
			GetType(System.Windows.Forms.DateTimePicker), GetType(System.Windows.Forms.CheckBox), GetType(NORRARA.Visual.WinForms.CheckBox), _
			GetType(System.Windows.Forms.RadioButton), GetType(System.Windows.Forms.ComboBox), GetType(ImageComboBox))

			vs_Dado = String.Empty

			If TypeOf obj Is System.Windows.Forms.TextBox OrElse TypeOf obj Is NORRARA.Visual.WinForms.TextBox Then
				If (obj.List) AndAlso Not (obj.MultiLine) Then
					vs_Dado = obj.Text                               'Retorna uma string

					' Entry takes section, key, value and True to write; the control's current
					' Text serves as the key.
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, obj.Text, True)
				End If
			ElseIf TypeOf obj Is CampoVariavel Then
				If obj.List Then
					vs_Dado = obj.Text
					' A CampoVariavel keeps three entries: its text, then Codigo and Registro
					' under the key extended by their own suffix texts.
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, obj.Text, True)
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado & FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Codigo), obj.Codigo, True)
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado & FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Registro), obj.Registro, True)
				End If
			ElseIf TypeOf obj Is System.Windows.Forms.DateTimePicker Then
				If obj.List Then
					vs_Dado = obj.Text

					' Dates earlier than 1/1/1753 are stored as 1/1/1753, which LoadFormFields
					' treats as an empty date.
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, CStr(If(CType(obj, System.Windows.Forms.DateTimePicker).Value < #1/1/1753#, #1/1/1753#, obj.Value)), True)
				End If
			ElseIf TypeOf obj Is System.Windows.Forms.CheckBox OrElse TypeOf obj Is NORRARA.Visual.WinForms.CheckBox Then
				If obj.List Then
					vs_Dado = obj.Text
					' The check state is stored as "1" or "0"; LoadFormFields applies any numeric
					' value, and nonzero means checked.
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, CStr(If(CType(obj, System.Windows.Forms.CheckBox).Checked, 1, 0)), True)
				End If
			ElseIf TypeOf obj Is System.Windows.Forms.RadioButton Then
				If obj.List Then
					vs_Dado = obj.Text
					AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, CStr(If(CType(obj, System.Windows.Forms.RadioButton).Checked, 1, 0)), True)
				End If

			ElseIf (TypeOf obj Is System.Windows.Forms.ComboBox) Or (TypeOf obj Is ImageComboBox) Then
				' Combo boxes skip the List check that the other types need.
				vs_Dado = obj.Text
				AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, obj.Text, True)
			End If
		Next obj
		On Error GoTo 0
	End Sub
	''' <summary>
	''' Reverses SaveFormFields by reading each entry with Entry(section, key, False) and putting it
	''' back into the control. Errors are ignored per control in the same way. The control's Text
	''' before it is overwritten is the key, which matches how the values were written.
	''' </summary>
	Public Sub LoadFormFields(ByRef e As Form, ByVal as_Valor As String)
		On Error Resume Next

		Dim obj As Object
		Dim vs_Dado As String
		Dim vs_formName As String
		Dim vs_campo As String
		Dim dr_data As DateTimePicker

		vs_formName = e.Name & If(as_Valor = String.Empty, String.Empty, _
								   FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Traco) & as_Valor)

		For Each obj In NORRARA.Visual.WinForms.Screen.RetornaListaControles(e, New String() {}, GetType(System.Windows.Forms.TextBox), GetType(NORRARA.Visual.WinForms.TextBox), _
			GetType(CampoVariavel), _
			GetType(System.Windows.Forms.DateTimePicker), GetType(System.Windows.Forms.CheckBox), GetType(NORRARA.Visual.WinForms.CheckBox), _
			GetType(System.Windows.Forms.RadioButton), GetType(System.Windows.Forms.ComboBox), GetType(ImageComboBox))

			vs_Dado = String.Empty

			If TypeOf obj Is System.Windows.Forms.TextBox OrElse TypeOf obj Is NORRARA.Visual.WinForms.TextBox Then
				If (obj.List) AndAlso Not (obj.MultiLine) Then
					vs_Dado = obj.Text                             'Retorna uma string
					obj.Text = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False)
				End If
			ElseIf TypeOf obj Is CampoVariavel Then
				If obj.List Then
					vs_Dado = obj.Text

					vs_campo = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False)
					' An entry equal to CampoValorInvalido is shown as empty text.
					obj.Text = If(vs_campo = FuncoesBasicasModuloBaseComum.CampoValorInvalido, String.Empty, vs_campo)
					obj.Codigo = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado & FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Codigo), False)
					obj.Registro = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado & FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Registro), False)

				End If
			ElseIf TypeOf obj Is System.Windows.Forms.DateTimePicker Then
				If obj.List Then
					vs_Dado = obj.Text

					vs_campo = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False)
					If (Not obj.Checked) OrElse (obj.Value) Then
						' The 1/1/1753 floor written by SaveFormFields, or an empty entry, resets
						' the picker to that date and unchecks it. Clearing vs_campo stops the
						' IsDate step below from applying a value.
						If (CDate(vs_campo) = #1/1/1753#) Or (vs_campo = String.Empty) Then
							dr_data = CType(obj, DateTimePicker)
							dr_data.Value = #1/1/1753#
							dr_data.Checked = False
							vs_campo = String.Empty
						End If
					End If
					If IsDate(vs_campo) Then
						obj.Value = vs_campo
					End If
				End If
			ElseIf TypeOf obj Is System.Windows.Forms.CheckBox OrElse TypeOf obj Is NORRARA.Visual.WinForms.CheckBox Then
				If obj.List Then
					vs_Dado = obj.Text
					vs_campo = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False)
					' A non-numeric or missing entry leaves the box unchanged; "0" unchecks it,
					' while "1" or "2" checks it.
					If IsNumeric(Trim(vs_campo)) Then
						CType(obj, System.Windows.Forms.CheckBox).Checked = (Val(vs_campo) <> 0)
					End If
				End If
			ElseIf TypeOf obj Is System.Windows.Forms.RadioButton Then
				If obj.List Then
					vs_Dado = obj.Text
					vs_campo = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False)
					If IsNumeric(vs_campo) Then
						CType(obj, System.Windows.Forms.RadioButton).Checked = (Val(vs_campo) <> 0)
					End If
				End If
			ElseIf (TypeOf obj Is System.Windows.Forms.ComboBox) Or (TypeOf obj Is ImageComboBox) Then
				vs_Dado = obj.Text
				' Tipo 0 restores the text directly; any other Tipo lets CarregaCombo turn the
				' saved text into the index to select.
				If obj.Tipo = 0 Then
					obj.Text = AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False)
				Else
					obj.SelectedIndex = NORRARA.Visual.WinForms.Base.CarregaCombo(obj, AppRuntime.Paths.IniFile.Entry(vs_formName, vs_Dado, False), False, False)
				End If
			End If
		Next obj
		On Error GoTo 0

	End Sub
#End Region

#Region "Gravação de valores nos campos com footer - Ini"
	''' <summary>
	''' Stores the selected page name under the key "Footer". The section joins the parent name, the
	''' Ponto separator text and the tab control name. Nothing is written when no page is selected.
	''' </summary>
	Public Sub SaveSelectedTab(ByVal e As System.Windows.Forms.TabControl)

		If Not e.SelectedTab Is Nothing Then
			AppRuntime.Paths.IniFile.Entry(e.Parent.Name & FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Ponto) & _
							 e.Name, "Footer", e.SelectedTab.Name, True)
		End If

	End Sub
	''' <summary>
	''' Selects the page whose name SaveSelectedTab stored, and falls back to the first page when
	''' the lookup leaves no selection. Any exception, such as one from an empty page collection, is
	''' swallowed, and the tab control keeps its current state.
	''' </summary>
	Public Sub RestoreSelectedTab(ByVal e As System.Windows.Forms.TabControl)

		Try
			e.SelectedTab = e.TabPages(AppRuntime.Paths.IniFile.Entry(e.Parent.Name & FuncoesBasicasModuloBaseComum.TextoGeral(String.Empty, FuncoesBasicasModuloBaseComum.TipoTexto.Ponto) & _
																		e.Name, "Footer", False))
			If e.SelectedTab Is Nothing Then
				e.SelectedTab = e.TabPages(0)
			End If
		Catch
		End Try

	End Sub
#End Region

#Region "Valida se os campos requeridos foram preenchidos"
	''' <summary>
	''' Checks either one label/control pair or two parallel arrays, with labels in e and controls
	''' in as_Valor, for empty Text. On the first empty control it optionally shows a message naming
	''' the label, selects that control and returns False. It returns True when no control is empty.
	''' A mix of array and non-array, or any exception (shown through ExibeErros), falls through to
	''' MsgBox_Pergunta, whose result becomes the return value.
	''' </summary>
	Public Function ValidateRequiredControls(ByVal e As Object, ByRef as_Valor As Object, ByVal ab_Pergunta As Boolean) As Boolean
		Dim i As Short

		Try
			If Not IsArray(e) And Not IsArray(as_Valor) Then
				If as_Valor.Text = String.Empty Then
					If ab_Pergunta Then
						Geral.MsgBox("O campo " & e & " deve ser preenchido!", MsgBoxStyle.Information, String.Empty)
					End If
					NORRARA.Visual.WinForms.Base.SelecionaObjeto(as_Valor, True, True)
					ValidateRequiredControls = False
					Exit Function
				Else
					ValidateRequiredControls = True
					Exit Function
				End If
			ElseIf IsArray(e) And IsArray(as_Valor) Then
				' The bounds come from as_Valor, so e must hold at least as many labels; the Short
				' counter caps the arrays at 32767 entries.
				For i = 0 To UBound(as_Valor)
					If as_Valor(i).Text = String.Empty Then
						If ab_Pergunta Then
							Geral.MsgBox("O campo " & e(i) & " deve ser preenchido!", MsgBoxStyle.Information, String.Empty)
						End If
						NORRARA.Visual.WinForms.Base.SelecionaObjeto(as_Valor(i), True, True)
						ValidateRequiredControls = False
						Exit Function
					End If
				Next
				ValidateRequiredControls = True
				Exit Function
			End If
		Catch ex As Exception
			Geral.ExibeErros(ex, String.Empty)
		End Try

		ValidateRequiredControls = Geral.MsgBox_Pergunta("Erro na validação dos campos!", MsgBoxStyle.OkOnly, String.Empty)
	End Function
#End Region

	''' <summary>
	''' Builds the tooltip from a legend and an alert text, with "&lt;hr&gt;" between them only when
	''' both are non-blank. Tag becomes 1 when there is alert text and 0 otherwise. The button is
	''' visible when either text is non-blank.
	''' </summary>
	Public Sub ConfigureAlertButton(ByRef e As NORRARA.Visual.WinForms.AlertButton, ByVal li_Erro As Integer)
		Dim ls_Legenda As String = String.Empty
		Dim ls_Alerta As String = String.Empty
		Dim ls_Erro As Boolean = False
		Dim lb_Erro As Boolean = False

		ls_Erro = Trim(ls_Alerta) <> String.Empty
		lb_Erro = ls_Erro Or Trim(ls_Legenda) <> String.Empty
		e.SetTitle("Informações")
		e.SetTipText(ls_Legenda & If(Trim(ls_Legenda) <> String.Empty And Trim(ls_Alerta) <> String.Empty, "<hr>", String.Empty) & ls_Alerta)
		CType(e, Control).Tag = If(ls_Erro, 1, 0)
		CType(e, Control).Visible = lb_Erro
	End Sub

	''' <summary>
	''' Joins the names of checked items into a list separated by quote, comma, quote. Unnamed items
	''' are skipped, and so is the item matching as_ItemAtual, ignoring case and surrounding spaces.
	''' When nothing qualifies, the result is empty and no leading quote is added.
	''' </summary>
	Public Function JoinCheckedItemNames(ByVal e As System.Windows.Forms.ListView, ByVal as_SelecionaTodos As Boolean, ByVal as_ItemAtual As String) As String
		Dim li_Loop As Short
		Dim ls_Erro As String

		ls_Erro = String.Empty

		For li_Loop = 0 To e.Items.Count - 1

			'Verifica se está marcado para buscar ou modificar
			If e.Items(li_Loop).Checked AndAlso e.Items(li_Loop).Name <> String.Empty AndAlso LCase(Trim(as_ItemAtual)) <> LCase(Trim(e.Items(li_Loop).Name)) Then
				' With "A" and "B" checked and as_ItemAtual "b", the result is "A'". With
				' as_SelecionaTodos it is "'A'".
				ls_Erro = ls_Erro & e.Items(li_Loop).Name & "','"
			End If
		Next

		' Dropping two of the three trailing characters leaves the closing quote after the last
		' name.
		If Right(ls_Erro, 3) = "','" Then
			ls_Erro = Left(ls_Erro, Len(ls_Erro) - 2)
		End If

		If Trim(ls_Erro) <> String.Empty And as_SelecionaTodos Then
			ls_Erro = "'" & ls_Erro
		End If

		JoinCheckedItemNames = ls_Erro

	End Function

#Region "Alterar modo da consulta "
	''' <summary>
	''' Sets the late-bound "Alerta", "Info", "Dados" and "Legenda" panels returned by
	''' e.fn_PainelInformacoes according to the query state. The Procurando case leaves "Dados" as
	''' it was.
	''' </summary>
	Public Sub ApplyConsultaStatusStyle(ByVal e As Object, ByVal as_Modo As QUAVOTRA.Visual.SituacaoConsultas)

		'As_modo pode assumir os seguintes valores :
		'3-Procurando as informações
		'1-Nenhum dado encontrado
		'2-Dados encontrados
		Select Case as_Modo
			Case QUAVOTRA.Visual.SituacaoConsultas.Procurando
				With e.fn_PainelInformacoes("Alerta")
					.Enabled = True
					.Text = "Procurando informações..."
					.ForeColor = System.Drawing.Color.Gray
				End With
				e.fn_PainelInformacoes("Info").Enabled = False
			Case QUAVOTRA.Visual.SituacaoConsultas.Falha
				With e.fn_PainelInformacoes("Alerta")
					.Enabled = True
					.Text = "Nenhum dado encontrado"
					.ForeColor = System.Drawing.Color.Red
				End With
				e.fn_PainelInformacoes("Info").Enabled = False
				e.fn_PainelInformacoes("Dados").Enabled = True
			Case QUAVOTRA.Visual.SituacaoConsultas.Concluido
				e.fn_PainelInformacoes("Alerta").Enabled = False
				e.fn_PainelInformacoes("Info").Enabled = True
				e.fn_PainelInformacoes("Dados").Enabled = True
			Case Else
				With e.fn_PainelInformacoes("Alerta")
					.Enabled = True
					.Text = "Informações..."
					.ForeColor = System.Drawing.Color.Gray
				End With
				e.fn_PainelInformacoes("Info").Enabled = False
				e.fn_PainelInformacoes("Dados").Enabled = False
		End Select

		' The enum value is converted to Boolean, so any nonzero state enables the legend panel
		' and zero disables it.
		e.fn_PainelInformacoes("Legenda").Enabled = as_Modo

	End Sub
#End Region

#Region "Bloquear campos nos formulários"
	''' <summary>
	''' Acts only on forms whose lowercased name contains the configured text, and only when the
	''' DSW-WIN "Username" entry evaluates to 1 through Val. Such forms get their saved fields
	''' loaded first, then a FormClosing handler that saves them. Calling this twice on one form
	''' attaches the handler twice, so the form saves twice on close.
	''' </summary>
	Public Sub AttachFormClosingSave(ByRef e As Form)
		Try
			If Not e.Name.ToLower.Contains(FuncoesBasicasModuloBaseComum.TextoGeral(500006, FuncoesBasicasModuloBaseComum.TipoTexto.LegendaMensagem)) Then
				Exit Sub
			End If
			If Val(AppRuntime.Paths.IniFile.Entry("DSW-WIN", "Username", False)) <> 1 Then
				'Não tem permissão.
				Exit Sub
			End If

			LoadFormFields(e, String.Empty)

			AddHandler e.FormClosing, AddressOf OnFormClosingSave
		Catch ex As Exception
			Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub

	''' <summary>
	''' Saves with an empty suffix to match the load in AttachFormClosingSave; a sender that is not
	''' a Form is ignored.
	''' </summary>
	Public Sub OnFormClosingSave(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
		Try
			If Not sender Is Nothing AndAlso TypeOf sender Is Form Then
				SaveFormFields(CType(sender, Form), String.Empty)
			End If
		Catch ex As Exception
			Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub
#End Region

#Region "Funções para validar campo por KeyPress"
	''' <summary>
	''' Wraps a single as_Senha in a one-element array, so ControlBindings always receives an array.
	''' If ApplyCode rejects the user, it shows a message, disposes the form and returns False.
	''' Otherwise it sets the title when one is given and disables and fills the one observation box
	''' matching ae_TipoValidacao; 0 touches none. It then runs PrintIfRequested and SearchClick
	''' before showing the dialog owned by the main window, and returns IsConfirmed before
	''' disposing.
	''' </summary>
	Public Function ShowModalForm(ByVal as_Usuario As String, ByRef as_Senha As Object, ByVal as_UsuarioValidacao As String, ByVal as_Titulo As String, ByVal ae_TipoValidacao As CriteriaForm.FieldSlot, ByVal as_TextoObservacao As String) As Boolean
		Dim lo_frmInformaUsu As CriteriaForm

		Dim las_Senha As Array = Nothing

		If IsArray(as_Senha) Then
			las_Senha = CType(as_Senha, Array)
		Else
			las_Senha = New Object() {as_Senha}
		End If

		lo_frmInformaUsu = New CriteriaForm
		lo_frmInformaUsu.ControlBindings = las_Senha
		lo_frmInformaUsu.ExtraFilter = as_UsuarioValidacao
		If Not lo_frmInformaUsu.ApplyCode(as_Usuario, False) Then
			Geral.MsgBox("Usuário inválido!", MsgBoxStyle.Information, String.Empty)
			lo_frmInformaUsu.Dispose()
			lo_frmInformaUsu = Nothing
			Return False
		Else
			If Trim(as_Titulo) <> String.Empty Then
				CType(lo_frmInformaUsu, Form).Text = as_Titulo
			End If
			If ae_TipoValidacao <> 0 Then
				Select Case ae_TipoValidacao
					Case CriteriaForm.FieldSlot.NFCe
						lo_frmInformaUsu.txtObservacaoNFCe.Enabled = False
						lo_frmInformaUsu.txtObservacaoNFCe.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.ChequeSERASA
						lo_frmInformaUsu.txtObservacaoConsChequeSERASA.Enabled = False
						lo_frmInformaUsu.txtObservacaoConsChequeSERASA.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.ConsSCPC
						lo_frmInformaUsu.txtObservacaoConsSCPC.Enabled = False
						lo_frmInformaUsu.txtObservacaoConsSCPC.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.SerasaQuestionario
						lo_frmInformaUsu.txtObservacaoQuestionario.Enabled = False
						lo_frmInformaUsu.txtObservacaoQuestionario.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.SerasaPaginaTresWeb
						lo_frmInformaUsu.txtObservacaoPagConsWebConfigura.Enabled = False
						lo_frmInformaUsu.txtObservacaoPagConsWebConfigura.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.SerasaPaginaTresWebLimite
						lo_frmInformaUsu.txtObservacaoPagConsWebLimite.Enabled = False
						lo_frmInformaUsu.txtObservacaoPagConsWebLimite.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.SerasaPaginaTresWebLote
						lo_frmInformaUsu.txtObservacaoPagConsWebLote.Enabled = False
						lo_frmInformaUsu.txtObservacaoPagConsWebLote.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.FarolWEB
						lo_frmInformaUsu.txtObservacaoFarolWEB.Enabled = False
						lo_frmInformaUsu.txtObservacaoFarolWEB.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.SerasaEFinanceiraRecalculo
						lo_frmInformaUsu.txtObservacaoSerasaEFinanceiraRecalculo.Enabled = False
						lo_frmInformaUsu.txtObservacaoSerasaEFinanceiraRecalculo.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.SerasaEFinanceira
						lo_frmInformaUsu.txtObservacaoSerasaEFinanceira.Enabled = False
						lo_frmInformaUsu.txtObservacaoSerasaEFinanceira.Text = as_TextoObservacao
					Case CriteriaForm.FieldSlot.Outros
						lo_frmInformaUsu.txtObservacaoOutros.Enabled = False
						lo_frmInformaUsu.txtObservacaoOutros.Text = as_TextoObservacao
				End Select
			End If

			lo_frmInformaUsu.PrintIfRequested()
			lo_frmInformaUsu.SearchClick(Nothing, Nothing)
			lo_frmInformaUsu.ShowDialog(AppHost.Instance().MainWindow())
			ShowModalForm = lo_frmInformaUsu.IsConfirmed()
			lo_frmInformaUsu.Dispose()
			lo_frmInformaUsu = Nothing
		End If

	End Function
#End Region

#Region "Abre ou Mostra o formulário (componente)"
	''' <summary>
	''' Hides the form and tries its late-bound CarregarCombos, ignoring the call when it is absent
	''' or fails, then shows the form modal or modeless. In modal mode the DialogResult goes to
	''' ae_Resultado and the caller's reference is set to Nothing, so BringToFront runs only in
	''' modeless mode. Modal calls force b_ObjetoNaTridor off. Returns True only for modeless
	''' display.
	''' </summary>
	Friend Function ShowFormWindow(ByRef e As Form, ByVal abMostraComoDialogo As Boolean, _
			 ByVal b_ObjetoNaTridor As Boolean, ByVal b_FecharObjeto As Boolean, ByVal b_ClearMsg As Boolean, _
			 ByVal as_NomeCampoAcao As String, ByRef ae_Resultado As DialogResult) As Boolean

		If abMostraComoDialogo And b_ObjetoNaTridor Then
			b_ObjetoNaTridor = False
		End If
		Err.Clear()

		e.Hide()
		Try
			Call CObj(e).CarregarCombos()
		Catch
		End Try

		If abMostraComoDialogo Then
			ae_Resultado = e.ShowDialog()
			e = Nothing
		Else
			e.Show()
		End If

		If b_ObjetoNaTridor Then
			AppHost.Instance().MainWindow().ApendMsgProcess(String.Empty, String.Empty, False)
		End If

		If Not abMostraComoDialogo Then
			e.BringToFront()
		End If

		ShowFormWindow = Not abMostraComoDialogo
	End Function

	''' <summary>
	''' Returns the live Application.OpenForms collection, so counts and enumeration reflect the
	''' forms open at the moment of use.
	''' </summary>
	Public Function GetOpenForms() As FormCollection
		GetOpenForms = Application.OpenForms
	End Function

	''' <summary>
	''' ab_ExibeTodos is kept only for form names containing one of two configured texts. Otherwise
	''' an already open form is reused instead of creating a new one.
	''' </summary>
	Public Function OpenOrActivateForm(ByVal as_NomeDoForm As String, ByVal ab_MostraComoDialog As Boolean, ByVal ab_ExibeTodos As Boolean, _
											ByVal ab_FecharFormulario As Boolean, ByRef ao_Form As Form, ByVal ab_NaoEntraNaColecao As Boolean, _
											ByVal ab_ExibeFormulario As Boolean) As Boolean

		Dim vs_Extra As String
		Dim vb_formCarregado As Boolean = IsFormOpen(as_NomeDoForm)
		Dim vs_NomeDoForm As String

		'Tira tela contadora off/line e Contador Consulta on/line
		If ab_ExibeTodos Then
			vs_NomeDoForm = as_NomeDoForm.ToLower
			If Not (vs_NomeDoForm.Contains(FuncoesBasicasModuloBaseComum.TextoGeral(400017, FuncoesBasicasModuloBaseComum.TipoTexto.LegendaMensagem)) OrElse vs_NomeDoForm.Contains(FuncoesBasicasModuloBaseComum.TextoGeral(500006, FuncoesBasicasModuloBaseComum.TipoTexto.LegendaMensagem))) Then
				ab_ExibeTodos = False
			End If
			vs_NomeDoForm = vbNullString
		End If

		'A variável ao_Form foi setada a partir de um comando por referência dentro da função que chama essa função.
		If Not vb_formCarregado Or ab_ExibeTodos Then
			' When another instance is already open, the new caption gets extra text wrapped
			' around the current count of open forms.
			vs_Extra = If(IsFormOpen(as_NomeDoForm), FuncoesBasicasModuloBaseComum.TextoGeral(500004, FuncoesBasicasModuloBaseComum.TipoTexto.LegendaMensagem) & CStr(GetOpenForms.Count) & FuncoesBasicasModuloBaseComum.TextoGeral(500005, FuncoesBasicasModuloBaseComum.TipoTexto.LegendaMensagem), String.Empty)
			' as_NomeDoForm must be a type name that Type.GetType can resolve, matched regardless
			' of case; an unknown name throws.
			ao_Form = CType(Activator.CreateInstance(Type.GetType(as_NomeDoForm, True, True)), Form)
			ao_Form.Hide()
			Try
				Call CObj(ao_Form).CarregarCombos()
			Catch
			End Try

			With ao_Form
				.Text += vs_Extra
			End With
			If ab_FecharFormulario Then
				AppHost.Instance().MainWindow().ApendMsgProcess(String.Empty, String.Empty, False)
			End If
			If ab_ExibeFormulario Then
				If ab_MostraComoDialog Then
					ao_Form.ShowDialog()
				Else
					ao_Form.Show()
					ao_Form.BringToFront()
				End If
			End If
		Else
			' Open forms are matched against the full type name from GetType.ToString, ignoring
			' case. When ab_ExibeFormulario is False, the match is hidden instead of shown.
			as_NomeDoForm = LCase(Trim(as_NomeDoForm))
			Dim vl_IteraForms As Object
			For Each vl_IteraForms In GetOpenForms()
				If LCase(Trim(vl_IteraForms.GetType.ToString)) = as_NomeDoForm Then
					ao_Form = CType(vl_IteraForms, Form)
					If ab_ExibeFormulario Then
						Exit For
					Else
						Try
							ao_Form.Visible = False
							Exit For
						Catch
							Exit For
						End Try
					End If
				End If
			Next
		End If

		' The result depends only on ab_MostraComoDialog, not on whether a form was found or
		' created.
		OpenOrActivateForm = Not ab_MostraComoDialog
	End Function

	''' <summary>
	''' Compares names regardless of case. If the name contains the configured class marker text,
	''' only full type names are compared; otherwise form Name values are compared.
	''' </summary>
	Public Function IsFormOpen(ByVal as_NomeDoForm As String) As Boolean
		Dim _Form As Form
		Dim _Teste As Boolean
		'Para verificar que classe em vez de nome...
		_Teste = as_NomeDoForm.Contains(TextoGeral(500001, TipoTexto.LegendaMensagem)) 'Comparação de classes

		as_NomeDoForm = LCase(as_NomeDoForm)
		For Each _Form In GetOpenForms()
			If _Teste Then
				If as_NomeDoForm = LCase(_Form.GetType.ToString) Then
					IsFormOpen = True
					Exit Function
				Else
					Continue For
				End If
			End If
			If as_NomeDoForm = LCase(_Form.Name) Then
				IsFormOpen = True
				Exit Function
			End If
		Next
		IsFormOpen = False
	End Function
#End Region

#Region "Converte um texto em campo variável"

	''' <summary>
	''' Returns the part of as_Dado before the first separator character, trimmed and, when
	''' ab_Maiusculo is set, uppercased. Without a separator the whole string is used, and an empty
	''' input gives an empty string. For example, " ab c" followed by the separator and "xyz" gives
	''' "AB C" when ab_Maiusculo is True.
	''' </summary>
	Public Function TrimAtSeparator(ByVal as_Dado As String, ByVal ab_Maiusculo As Boolean) As String
		Dim vs_CampoVariavel As String = String.Empty
		Dim li_Tam As Integer = 0
		Dim li_Loop As Integer = 0

		li_Tam = Len(as_Dado)

		For li_Loop = 1 To li_Tam
			' Compares one character at a time, so only a one-character separator text can ever
			' match.
			If Mid(as_Dado, li_Loop, 1) = TextoGeral(500003, TipoTexto.LegendaMensagem) Then
				If ab_Maiusculo Then
					vs_CampoVariavel = UCase(Trim(vs_CampoVariavel))
				Else
					vs_CampoVariavel = Trim(vs_CampoVariavel)
				End If
				Exit For
			Else
				vs_CampoVariavel = vs_CampoVariavel & Mid(as_Dado, li_Loop, 1)
			End If
		Next

		If ab_Maiusculo Then
			vs_CampoVariavel = UCase(Trim(vs_CampoVariavel))
		Else
			vs_CampoVariavel = Trim(vs_CampoVariavel)
		End If

		Return vs_CampoVariavel
	End Function
#End Region

End Module
