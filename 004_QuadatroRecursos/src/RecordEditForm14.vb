' Edits label-model records keyed by a numeric code typed in Txt_Etiqueta, loading and saving the
' name, notes and tag through AppSession's database helpers after access checks. Txt_Etiqueta's
' TextChanged handler is the hub: navigation, new-code generation and direct typing all change
' that box, and the handler reloads the fields and the status flag. LockCheck is shared state that
' suppresses both that reload and the attachment panel while checked. AtualizaAnexos runs after
' each change to recompute whether the panel shows and whether an attachment exists. Initialize
' must run before use; Load calls it once, and Is_Inicializado keeps later calls from repeating
' setup unless forced.
Imports NORRARA.Dados

Public NotInheritable Class RecordEditForm14

#Disable Warning IDE0044 ' Adicionar modificador somente leitura

    ''' <summary>
    ''' Set only at the end of Initialize, so repeated Initialize calls without Forca leave the form
    ''' untouched.
    ''' </summary>
    Private Is_Inicializado As Boolean

#Enable Warning IDE0044 ' Adicionar modificador somente leitura


    'Finalização do formulário

    Private Sub Fechar(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Makes the same UpdateWindowList call as Me_Load, then disposes the form once it has
        ' closed.
        AppHost.AppSession.MainWindow().UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub LockCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LockCheck.CheckedChanged
        ' Checking the lock hides the attachment panel; unchecking re-evaluates it from the
        ' database for the current code.
        AtualizaAnexos()
    End Sub

    Private Sub Bt_Excluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bt_Excluir.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643559), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' Deletion is refused while an attachment exists for this code in the ModelosEtiquetas
            ' category; the key is Val of the text, so "007" and "7" both become "7".
            If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ModelosEtiquetas, CStr(Val(Txt_Etiqueta.Text)), 0) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276484428), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If
            ' Disabling the form blocks further input while the database call runs; it is
            ' re-enabled whether or not the delete returned True.
            Me.Enabled = False
            Dim RetornoBD As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276676900), StringResources.GetCachedString(1276644309) & CStr(Val(Txt_Etiqueta.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If RetornoBD Then
                AtualizaAnexos()
            End If
            Me.Enabled = True
            StatusFlag.Signal(If(RetornoBD, NORRARA.Visual.InfoFlag.Flags.Error, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Void, NORRARA.Visual.InfoFlag.Flags.OK)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643559), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim Campos As String() = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim RetornoBD As Boolean
            Dim Controles As Object = New System.Windows.Forms.TextBox() {Txt_Etiqueta, Txt_Nome}
            ' Campos and Controles are paired by position, so the code box and the name box are
            ' checked as required fields in that order.
            If FormStateHelpers.ValidateRequiredFields(Campos, Controles, True) Then
                ' Val yields 0 for empty or non-numeric text, so such input is rejected here along
                ' with negative codes, and focus returns to the code box.
                If Val(Txt_Etiqueta.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Txt_Etiqueta, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                ' `And` does not short-circuit, so TBRegistroExiste runs even when the flag is not
                ' gray. If the code already exists, a new one is fetched; LockCheck is set around
                ' NewButton_Click so the TextChanged reload does not wipe the typed name and
                ' notes.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676900), StringResources.GetCachedString(1276644309) & CStr(Val(Txt_Etiqueta.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    LockCheck.Checked = True
                    NewButton_Click(NewButton, New System.EventArgs())
                    LockCheck.Checked = False
                End If

                ' Writes code, name and notes using the code as it stands after any reassignment
                ' above, so a taken code is never the one written in that path.
                RetornoBD = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276676900), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303)}, New Object() {Val(Txt_Etiqueta.Text), Txt_Nome.Text, NotesBox.Text}, StringResources.GetCachedString(1276644309) & CStr(Val(Txt_Etiqueta.Text)), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' Refreshing after the save lets the attachment panel appear as soon as the record
                ' exists in the table.
                AtualizaAnexos()
                Me.Enabled = True
                StatusFlag.Signal(If(RetornoBD, NORRARA.Visual.InfoFlag.Flags.OK, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Void, NORRARA.Visual.InfoFlag.Flags.Error)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        FazMov(TiposMov.Inicial)
    End Sub

    Private Sub Bt_Anterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bt_Anterior.Click
        FazMov(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        FazMov(TiposMov.Próximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        FazMov(TiposMov.Final)
    End Sub

    Private Sub FazMov(ByVal Mov As TiposMov)
        ' Txt_Etiqueta itself is passed along with the current code's filter, and the code field
        ' is named as the one to move over.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276676900), StringResources.GetCachedString(1276644309) & CStr(Val(Txt_Etiqueta.Text)), StringResources.GetCachedString(1276644844), Txt_Etiqueta, Mov, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click

        ' Assigning the text fires TxtCodigo_Change unless LockCheck is checked, which clears the
        ' fields when the new code has no row; the flag is then reset to Void.
        Txt_Etiqueta.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276676900), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(Txt_Etiqueta, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Void)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' Txt_Etiqueta is handed to the lookup dialog as its target control.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643559), Txt_Etiqueta, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().UpdateWindowList(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    Public Sub Initialize(Optional ByVal Forca As Boolean = False)
        If Forca Or Not Is_Inicializado Then
            ' StatusFlag is started on the code box before NewButton_Click below signals it.
            StatusFlag.Start(New System.Windows.Forms.Control() {Txt_Etiqueta})

            Cmb_Tag.Items.Clear()
            Cmb_Tag.Items.Add(StringResources.GetCachedString(1276483776))
            Cmb_Tag.Items.Add(StringResources.GetCachedString(1276483799))
            Cmb_Tag.Items.Add(StringResources.GetCachedString(1276483636))
            Cmb_Tag.Items.Add(StringResources.GetCachedString(1276483609))
            ' Index 0 is the default tag, and TxtCodigo_Change falls back to it when a code is not
            ' found.
            Cmb_Tag.SelectedIndex = 0

            Attachments.Text = StringResources.GetCachedString(1276483650)
            Attachments.TextoSelecionarAnexo = StringResources.GetCachedString(1276484004)
            Attachments.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
            Attachments.TextoRemoverAnexo = StringResources.GetCachedString(1276483981)
            Attachments.TemAnexo = False

            Txt_Etiqueta.Configura(NORRARA.Visual.TiposDados.Inteiro, QuickSearchButton, Nothing, 0, False)
            ' Nothing is passed for sender and e because NewButton_Click does not use them; this
            ' seeds the form with a fresh code.
            NewButton_Click(sender:=Nothing, e:=Nothing)

            Is_Inicializado = True
        End If
    End Sub

    Private Sub TxtCodigo_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Etiqueta.TextChanged
        Dim RS As Recordset = Nothing
        ' Skipped entirely while locked, so Save can swap codes without reloading the fields.
        If Not LockCheck.Checked Then
            ' The flag is disabled during the load, and both branches reach the line that
            ' re-enables it.
            StatusFlag.Disabled = True
            ' A positive row count means the code exists, and RS then holds that row.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276484068) & CStr(Val(Txt_Etiqueta.Text)), RS, String.Empty, True, String.Empty, False) > 0 Then
                Txt_Nome.Text = CStr(RS.Value(StringResources.GetCachedString(1276650351)))
                NotesBox.Text = CStr(RS.Value(StringResources.GetCachedString(1276644303)))
                With Cmb_Tag
                    ' The stored tag is normalized through Val before being looked up among the
                    ' combo items by its text.
                    .SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Cmb_Tag, CStr(Val(RS.Value(StringResources.GetCachedString(1276484048)))), True, True, -1)
                End With
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.OK)
            Else
                ' No row: name and notes are emptied and the tag returns to the first entry.
                Txt_Nome.Text = String.Empty
                NotesBox.Text = String.Empty
                Cmb_Tag.SelectedIndex = 0
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Error)
            End If
            AtualizaAnexos()
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub ExibeAnexo() Handles Attachments.ExibirAnexo
        ' The viewer is reinitialized on each call, then loaded with the code key and a caption
        ' built from the name and code.
        AppHost.AppSession.GetAttachmentViewer().Initialize(False)
        AppHost.AppSession.GetAttachmentViewer().LoadAttachments(CStr(Val(Txt_Etiqueta.Text)), 0, Txt_Nome.Text & StringResources.GetCachedString(1276641359) & Txt_Etiqueta.Text & StringResources.GetCachedString(1276644587))
        AppHost.AppSession.GetAttachmentViewer().ShowDialog()
        With Cmb_Tag
            ' After the modal dialog returns, the tag is re-read from the table for the current
            ' code and reselected.
            .SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Cmb_Tag, CStr(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276484048), StringResources.GetCachedString(1276676900), StringResources.GetCachedString(1276644309) & CStr(Val(Txt_Etiqueta.Text)), False))), True, True, -1)
        End With
        AtualizaAnexos()
    End Sub

    Private Sub RemoveAnexo() Handles Attachments.RemoverAnexo
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643559), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' Removal requires the same edit rights as Save; the panel is refreshed afterwards so
            ' TemAnexo reflects the store.
            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(CType(3, AttachmentStore.AttachmentCategory), CStr(Val(Txt_Etiqueta.Text)), 0, String.Empty)
            AtualizaAnexos()
        End If
    End Sub

    Private Sub AtualizaAnexos()
        If LockCheck.Checked Then
            Attachments.Visible = False
            Exit Sub
        End If
        ' The panel is shown only when the code has a row in the table; TemAnexo is then read from
        ' the attachment store under the same Val key.
        Attachments.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676900), StringResources.GetCachedString(1276644309) & CStr(Val(Txt_Etiqueta.Text)), True, StringResources.GetCachedString(1276644844))
        Attachments.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ModelosEtiquetas, CStr(Val(Txt_Etiqueta.Text)), 0)
    End Sub

    Private Sub SelecionaAnexo() Handles Attachments.SelecionarAnexo
        ' Selecting an attachment goes through the same viewer path as displaying one, including
        ' the tag re-read.
        ExibeAnexo()
    End Sub

End Class
