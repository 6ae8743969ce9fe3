' Main window that builds its drop-down menus from the records returned by RecordRepository and
' sends menu clicks either to an editor dialog or to a sync run. Loading the form sets its images
' and calls RebuildItemMenus, which runs again whenever an editor dialog closes with OK, so the
' menus follow the stored records. Every record gets an item under ActivationStatusItem, which
' opens its editor by Account kind. Enabled records also get items under DynamicItemsMenu and
' DropDownButton, which call SyncEntry.RunSyncForId. Each item's Tag holds the record Number,
' which the click handlers parse back.
Imports NORRARA

Partial Friend Class MainForm


#Region " Eventos do Windows "

	Private Sub Principal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = EmbeddedResources.LoadResourceIcon(StringTable.je(926538285), 0)

		Me.DropDownButton.Image = ResLib.RecImagem(StringTable.je(926538298), 0)

		' Fills the three record menus on first show; the editor paths call this same method after
		' a successful edit.
		Me.RebuildItemMenus()
	End Sub

	Private Sub Principal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		SyncEntry.ExitWithMessage(String.Empty, True)
	End Sub

#End Region

	Private Sub ClientesBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterItem.Click
		' Each dialog here is the shared My.Forms default instance, so Initialize(True) runs
		' before every ShowDialog.
		Call My.Forms.SmtpSettingsForm.Initialize(True)
		Call My.Forms.SmtpSettingsForm.ShowDialog(Me)
	End Sub

	Private Sub IntegrantesBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActivateItem.Click
		Call My.Forms.CredentialsForm.Initialize(True)
		Call My.Forms.CredentialsForm.ShowDialog(Me)
	End Sub

	Public Sub OpenSupportSite(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupportItem.Click
		Call Geral.ExecutarCMD(New Licencas.Suporte(CType(0, Licencas.Lorrania.Revendas), CType(1, Licencas.Lorrania.Sistemas)).SiteSistema(True), String.Empty, False, True)
	End Sub

	Private Sub LicencaSistemaMnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LicencaSistemaMnu.Click
		' Opens the common data path through the same Geral.ExecutarCMD call and flags used for
		' the support site.
		Call Geral.ExecutarCMD(SyncEntry.GetCommonDataPath(), String.Empty, False, True)
	End Sub

	Public Sub ShowAbout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutItem.Click
		Call Geral.MsgBox(My.Application.Info.Title & StringTable.je(926518765) & My.Application.Info.Description & StringTable.je(926522848) & Geral.VersaoSistema(My.Application.Info.Version, True) & StringTable.je(926538249), MsgBoxStyle.Information, My.Application.Info.Title)
	End Sub

	Public Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitItem.Click
		Call Me.Close()
	End Sub

#Region " Configuração do menu "

	Public Sub RebuildItemMenus()
		Dim elem As StorageTarget

		Dim vlColecao As System.Windows.Forms.ToolStripItemCollection
		' Detaches the sync handler from every existing item in all three menus before they are
		' cleared; RemoveHandler on an item that never had it has no effect.
		For Each vlColecao In New System.Windows.Forms.ToolStripItemCollection() {ActivationStatusItem.DropDownItems, DynamicItemsMenu.DropDownItems, DropDownButton.DropDownItems}
			For Each vlItemAnt As System.Windows.Forms.ToolStripItem In vlColecao
				RemoveHandler vlItemAnt.Click, AddressOf BaseUsuarioClickProprios
			Next
		Next

		Call ActivationStatusItem.DropDownItems.Clear()
		Call DynamicItemsMenu.DropDownItems.Clear()
		Call DropDownButton.DropDownItems.Clear()

		Dim vlCmolsUsuarios() As StorageTarget
		vlCmolsUsuarios = New StorageTarget() {}

		Dim vlListaOutrosUG As String
		vlListaOutrosUG = String.Empty

		Dim vlObj As New RecordRepository(SyncEntry.ActiveDatabase)
		' A result of Nothing or an empty array skips the loop, leaving all three menus empty and
		' disabled.
		vlCmolsUsuarios = vlObj.LoadAll(vlListaOutrosUG)
		Dim vlTemUsuarios As Boolean
		vlTemUsuarios = False

		Dim vlTemProprios As Boolean
		vlTemProprios = False

		If vlCmolsUsuarios IsNot Nothing AndAlso vlCmolsUsuarios.Length > 0 Then

			vlTemUsuarios = True

			For Each elem In vlCmolsUsuarios

				' One enabled record is enough to enable the two sync menus later.
				If elem.Enabled Then
					vlTemProprios = True
				End If

				'Menu único de bases
				Dim vlItemM As System.Windows.Forms.ToolStripItem = ActivationStatusItem.DropDownItems.Add(elem.Number & StringTable.je(926522586) & elem.Label)
				' The Number is stored in Tag so the click handlers can recover which record was
				' chosen.
				vlItemM.Tag = elem.Number
				AddHandler vlItemM.Click, AddressOf BaseUsuarioClick

				If elem.Enabled Then
					Dim vlItem As System.Windows.Forms.ToolStripItem = DynamicItemsMenu.DropDownItems.Add(elem.Number & StringTable.je(926522586) & elem.Label)
					vlItem.Tag = elem.Number
					AddHandler vlItem.Click, AddressOf BaseUsuarioClickProprios
					Dim vlItemB As System.Windows.Forms.ToolStripItem = DropDownButton.DropDownItems.Add(elem.Number & StringTable.je(926522586) & elem.Label)
					vlItemB.Tag = elem.Number
					AddHandler vlItemB.Click, AddressOf BaseUsuarioClickProprios
				End If
			Next
		End If

		' Example: with two records of which one is enabled, the status menu lists two items and
		' each sync menu lists one, all enabled; with none enabled, both sync menus are disabled.
		ActivationStatusItem.Enabled = vlTemUsuarios
		DynamicItemsMenu.Enabled = vlTemProprios
		DropDownButton.Enabled = vlTemProprios

	End Sub

	Private Sub BaseUsuarioClick(ByVal sender As Object, ByVal e As System.EventArgs)
		If sender IsNot Nothing AndAlso TypeOf (sender) Is System.Windows.Forms.ToolStripItem Then
			' CStr of the Tag number (e.g. 7) gives "7" and Val returns 7; a non-numeric or empty
			' Tag gives 0 and the click is ignored.
			Dim vlBase As Integer = CInt(Val(Trim(CStr(CType(sender, System.Windows.Forms.ToolStripItem).Tag))))
			If vlBase > 0 Then
				Dim vlObj As New RecordRepository(SyncEntry.ActiveDatabase)
				Dim vlBases As New StorageTarget()
				Dim vlErro As String
				vlErro = String.Empty
				' Re-reads the record by number so the editor chosen below reflects its current
				' Account value.
				If Not vlObj.Load(vlBase, vlBases, vlErro) Then
					Geral.ExibeErros(vlErro)
				Else
					' Account values other than these two open no dialog.
					Select Case vlBases.Account
						Case ActivationChoice.Entrada
							Call My.Forms.ProfileForm.Initialize(True)
							Call My.Forms.ProfileForm.LoadProfile(vlBase, String.Empty)
							If (My.Forms.ProfileForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
								' The menus are rebuilt only on OK, so a cancelled edit leaves
								' them unchanged.
								Call RebuildItemMenus()
							End If

						Case ActivationChoice.Saida
							Call My.Forms.DatabaseConnectionForm.Initialize(True)
							Call My.Forms.DatabaseConnectionForm.LoadConnection(vlBase, String.Empty)
							If My.Forms.DatabaseConnectionForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
								Call RebuildItemMenus()
							End If

					End Select

				End If

			End If
		End If
	End Sub

	Private Sub BaseUsuarioClickProprios(ByVal sender As Object, ByVal e As System.EventArgs)
		If sender IsNot Nothing AndAlso TypeOf (sender) Is System.Windows.Forms.ToolStripItem Then
			Dim vlBase As Integer
			vlBase = CInt(Val(Trim(CStr(CType(sender, System.Windows.Forms.ToolStripItem).Tag))))
			If vlBase > 0 Then
				' Only enabled records reach this handler, because it is attached only to their
				' items.
				Call SyncEntry.RunSyncForId(vlBase, True)
			End If
		End If
	End Sub

#End Region

	Private Sub AutorizacaoEntrada()
		Call My.Forms.ProfileForm.Initialize(True)
		' Passes 0 rather than a record number, unlike BaseUsuarioClick, which loads only numbers
		' above 0.
		Call My.Forms.ProfileForm.LoadProfile(0, String.Empty)
		If My.Forms.ProfileForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			Call RebuildItemMenus()
		End If
		' Assigning Nothing to a My.Forms default instance disposes it, so the next access creates
		' a fresh form.
		My.Forms.ProfileForm = Nothing
	End Sub

	Private Sub AutorizacaoSaida()
		Call My.Forms.DatabaseConnectionForm.Initialize(True)
		Call My.Forms.DatabaseConnectionForm.LoadConnection(0, String.Empty)
		If My.Forms.DatabaseConnectionForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			Call RebuildItemMenus()
		End If
		My.Forms.DatabaseConnectionForm = Nothing
	End Sub

	Private Sub EscolherOpcaoAutorizacao_Sep(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChooseActivationItem.Click
		Dim vlTitulo As String
		Dim vlItens As System.Collections.Generic.List(Of String)
		Dim vlOpcao As Integer
		vlTitulo = String.Empty
		vlItens = New System.Collections.Generic.List(Of String)
		' Each entry begins with the enum's integer value, so Val on the chosen text below can
		' recover it from the leading digits.
		vlItens.Add(CInt(ActivationChoice.Entrada) & StringTable.je(926538397))
		vlItens.Add(CInt(ActivationChoice.Saida) & StringTable.je(926538477))
		vlOpcao = 0

		Dim vlTamanho As System.Drawing.Size

		vlTamanho = New System.Drawing.Size()
		' Fixed 480 by 320 size passed to the chooser dialog.
		vlTamanho.Width = 480
		vlTamanho.Height = 320

		If NORRARA.Visual.Forms.EscolherItem(StringTable.je(926538445), StringTable.je(926538463), vlItens.ToArray(), vlTitulo, vlOpcao, vlTamanho) Then
			' A choice that parses to neither value opens nothing.
			Select Case CInt(Val(vlTitulo))
				Case CInt(ActivationChoice.Entrada)
					Me.AutorizacaoEntrada()
				Case CInt(ActivationChoice.Saida)
					Me.AutorizacaoSaida()
			End Select
		End If
	End Sub


End Class
