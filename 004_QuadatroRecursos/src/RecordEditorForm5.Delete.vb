' Handles a click that removes the record whose ID is typed in txtF_IDTabelaPreco, but only after
' a chain of guards. Each guard checks access or looks for rows that still refer to the ID. The
' first guard that matches shows a warning and leaves before anything is changed. If the main
' delete returns True, address entries and dependent rows are removed, and the attachment state
' and the active handle's combo are refreshed. The outcome of the delete is reported through
' GetInfoFlag.
Imports NORRARA.Visual
Imports System.Data.SqlClient

Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

#Region "Lista e Pesquisa"

    ''' <summary>
    ''' Every query rebuilds the ID with Val, which reads only the leading number of the text, so
    ''' "12abc" gives 12 and an empty box gives 0.
    ''' </summary>
    Private Sub OnSaveClick(sender As Object, e As EventArgs)
        ' Access is checked with DialogMode.Incluir; a False result returns with nothing else done
        ' here.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276644140), DialogMode.Incluir, True, String.Empty, False) = False Then
            Exit Sub
        End If
        ' CStr(Val(...)) turns the ID back into text, so ID 7 is looked up as "7" under
        ' ImagensTerceiros; a match blocks the delete with a warning.
        If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ImagensTerceiros, CStr(Val(txtF_IDTabelaPreco.Text)), 0) = True Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275619246), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        ' The filter wraps the ID between two cached strings; TBRegistroExiste reports whether
        ' that table still holds a matching row, and any hit stops the delete.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text) & StringResources.GetCachedString(1275619322), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275619294), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        ' A field read from the record by its ID is converted with CInt(Val(...)) for
        ' GetRecordRights. Unless CanDelete is set, the handler switches to the grid tab, shows
        ' info, focuses the name box and leaves.
        If Not AccessControl.GetRecordRights(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(txtF_IDTabelaPreco.Text), False)))).CanDelete Then
            TabControlPrincipal.SelectedTab = GetGridTabPage()
            AccessControl.ShowInfo(String.Empty)
            Call NORRARA.Visual.Forms.Foco(GetNameTextBox(), True, True)
            Exit Sub
        End If

        ' These reference checks run only when the sales module is on. Each uses the same filter
        ' prefix and the bare ID, with no trailing string as in the earlier check.
        If AppSession.Session.FeatureFlags.HasSalesModule(False, False) Then
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275618476), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275618314), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277144989), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275618718), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            ' Three more tables are checked only when VendaPDV is also True.
            If AppSession.Session.FeatureFlags.VendaPDV() = True Then
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276924898), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275618666), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275617990), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275617882), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275618229), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

            End If
        End If

        ' The form stays disabled while the delete and cleanup run, and is enabled again below
        ' whatever the outcome.
        Me.Enabled = False

        Dim coretorno As Boolean

        ' coretorno records whether the main row was removed; both the cleanup and the flag signal
        ' depend on it.
        coretorno = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(txtF_IDTabelaPreco.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        If coretorno = True Then

            ' The EnderecoService entries of three record kinds tied to this ID are removed, only
            ' after the main delete succeeded.
            AppSession.Session.FieldValues.GetEnderecoService().DeleteEndereco(EnderecoService.TipoEntidade.TabelaPreco, CInt(Val(txtF_IDTabelaPreco.Text)), EnderecoService.TipoRegistro.IDProduto)

            AppSession.Session.FieldValues.GetEnderecoService().DeleteEndereco(EnderecoService.TipoEntidade.TabelaPreco, CInt(Val(txtF_IDTabelaPreco.Text)), EnderecoService.TipoRegistro.IDTabelaPreco)

            AppSession.Session.FieldValues.GetEnderecoService().DeleteEndereco(EnderecoService.TipoEntidade.TabelaPreco, CInt(Val(txtF_IDTabelaPreco.Text)), EnderecoService.TipoRegistro.Preco)

            ' Dependent rows are removed with a filter built like the guard queries plus a
            ' trailing cached string; this call's result is not checked.
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1277005198) & Val(txtF_IDTabelaPreco.Text) & StringResources.GetCachedString(1275618057), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

            ' After the attachment state is updated, an active handle, when present, reloads its
            ' combo through CarregaComboTabelaPreco.
            UpdateAttachmentState()

            If AppSession.ActiveHandle IsNot Nothing Then
                AppSession.ActiveHandle.CarregaComboTabelaPreco()
            End If
        End If

        Me.Enabled = True

        ' Del is signalled on success; otherwise Fail if the flag IsGray and Locked if not, so a
        ' failed delete with IsGray False reports Locked.
        GetInfoFlag().Signal(If(coretorno = True, InfoFlag.Flags.Del, If(GetInfoFlag().IsGray = True, InfoFlag.Flags.Fail, InfoFlag.Flags.Locked)))
    End Sub
#End Region

End Class
