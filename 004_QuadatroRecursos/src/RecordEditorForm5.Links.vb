' The form's link-label handlers open helper dialogs and forms, and its change handlers keep
' read-only description boxes in step with input boxes. Both address handlers share one
' session-wide address editor: it is reset, loaded with a stored address, shown modally and read
' back only on confirmation, and a formatted summary is then written to a text box. Other link
' handlers show or open forms and copy text from this form into them, including a second instance
' of this same form type. Each lookup handler reads a single table field through the session
' database, with a condition built from cached resource strings and the current input text, and
' paired handlers share one refresh routine.
Partial Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

    Public Sub EditPrimaryAddress(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' AddressEditor is used for both addresses, so it is reset and reloaded with this address before
        ' each showing.
        AppHost.AppSession.AddressEditor.Initialize(False)
        ' The last argument is a cached resource string whose id differs between the two address
        ' handlers, so the editor receives a different value for each address.
        AppHost.AppSession.AddressEditor.CarregaEndereco(_addressTwo.Rua, _addressTwo.Numero, _addressTwo.Complemento, _addressTwo.Bairro, _addressTwo.Cidade, _addressTwo.CEP, _addressTwo.UF, _addressTwo.Pais, _addressTwo.Obs, _addressTwo.CodigoIBGE, StringResources.GetCachedString(1275623192))
        AppHost.AppSession.AddressEditor.ShowDialog(Me)
        ' Fields are copied back only when IsConfirmed is True; otherwise the stored address keeps its
        ' earlier values.
        If AppHost.AppSession.AddressEditor.IsConfirmed = True Then
            _addressTwo.Rua = AppHost.AppSession.AddressEditor.vub
            _addressTwo.Numero = AppHost.AppSession.AddressEditor.Numero
            _addressTwo.Complemento = AppHost.AppSession.AddressEditor.Complemento
            _addressTwo.Bairro = AppHost.AppSession.AddressEditor.Bairro
            _addressTwo.Cidade = AppHost.AppSession.AddressEditor.Cidade
            _addressTwo.CEP = AppHost.AppSession.AddressEditor.kzo
            _addressTwo.UF = AppHost.AppSession.AddressEditor.kzp
            _addressTwo.Pais = AppHost.AppSession.AddressEditor.Pais
            _addressTwo.Obs = AppHost.AppSession.AddressEditor.kzr
            ' The summary is built before CodigoIBGE is copied back on the next line, so
            ' MontaEnderecoTelas sees the code that _addressTwo held before the dialog opened.
            TextBoxSlot51.Text = NORRARA.Enderecos.MontaEnderecoTelas(_addressTwo, String.Empty, String.Empty, False)
            _addressTwo.CodigoIBGE = AppHost.AppSession.AddressEditor.CodigoIBGE
        End If
        ' Runs whether the dialog was confirmed or cancelled, and always passes a Nothing
        ' ClientRecord.
        Call AppHost.AppSession.klo(CType(Nothing, ClientRecord))

    End Sub

    ''' <summary>
    ''' Follows the same reset, load, show and copy-back steps as EditPrimaryAddress, but for
    ''' _addressThree, with its summary going to TextBoxSlot65.
    ''' </summary>
    Public Sub EditSecondaryAddress(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        AppHost.AppSession.AddressEditor.Initialize(False)
        AppHost.AppSession.AddressEditor.CarregaEndereco(_addressThree.Rua, _addressThree.Numero, _addressThree.Complemento, _addressThree.Bairro, _addressThree.Cidade, _addressThree.CEP, _addressThree.UF, _addressThree.Pais, _addressThree.Obs, _addressThree.CodigoIBGE, StringResources.GetCachedString(1275623290))
        AppHost.AppSession.AddressEditor.ShowDialog(Me)
        If AppHost.AppSession.AddressEditor.IsConfirmed = True Then
            _addressThree.Rua = AppHost.AppSession.AddressEditor.vub
            _addressThree.Numero = AppHost.AppSession.AddressEditor.Numero
            _addressThree.Complemento = AppHost.AppSession.AddressEditor.Complemento
            _addressThree.Bairro = AppHost.AppSession.AddressEditor.Bairro
            _addressThree.Cidade = AppHost.AppSession.AddressEditor.Cidade
            _addressThree.CEP = AppHost.AppSession.AddressEditor.kzo
            _addressThree.UF = AppHost.AppSession.AddressEditor.kzp
            _addressThree.Pais = AppHost.AppSession.AddressEditor.Pais
            _addressThree.Obs = AppHost.AppSession.AddressEditor.kzr
            TextBoxSlot65.Text = NORRARA.Enderecos.MontaEnderecoTelas(_addressThree, String.Empty, String.Empty, False)
            _addressThree.CodigoIBGE = AppHost.AppSession.AddressEditor.CodigoIBGE
        End If
        Call AppHost.AppSession.klo(CType(Nothing, ClientRecord))

    End Sub

    Public Sub PickPrimaryItem(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The text is copied into the target form only when ShowOrActivateForm returns True;
        ' otherwise the target form is not touched.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vne, False, False, True, True, StringResources.GetCachedString(1276645988), Nothing, DialogResult.None) Then
            AppHost.AppSession.vne.CodeTextBox.Text = GetNameTextBox.Text
        End If
    End Sub

    Public Sub CascadeFormPosition(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim f As RecordEditorForm5 = Nothing
        ' f starts as Nothing and is used only when OpenFormByName returns True, so this depends
        ' on that call filling f with the opened instance of this form's own type.
        If FormStateHelpers.OpenFormByName(Me.GetType.FullName, False, True, True, f, True, True) Then
            f.SearchTextBox.Text = GetEmailTextBox.Text
            ' Shifts the new window 60 pixels right and down from where it opened, so that Left
            ' 100 and Top 80 become 160 and 140, leaving the original form partly visible.
            f.Left = f.Left + 60
            f.Top = f.Top + 60
            NORRARA.Visual.Forms.Foco(f, True, True)
        End If
    End Sub

    Public Sub PickSecondaryItem(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnr, False, False, True, True, StringResources.GetCachedString(1276645901), Nothing, DialogResult.None) Then
            AppHost.AppSession.vnr.CodeBox.Text = GetFilterTextBox.Text
        End If
    End Sub

    Private Sub UpdateLookupOne(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Val turns the id text into a number before it is appended to the condition, so "12a"
        ' gives 12 and empty text gives 0, and no quoting is needed.
        AddressBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685574), StringResources.GetCachedString(1276644309) & Val(IdBox.Text), False)
    End Sub

    Private Sub UpdateLookupTwo(ByVal sender As Object, ByVal e As System.EventArgs)
        TextBoxSlot49.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetTotalTextBox.Text), False)
    End Sub

    Private Sub UpdateLookupThree(ByVal sender As Object, ByVal e As System.EventArgs)
        GetDescriptionTextBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(GetNotesTextBox.Text), False)
    End Sub

    Private Sub UpdateLookupFour(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The reference text sits between two resource strings, with single quotes doubled, so
        ' "O'Neil" becomes "O''Neil" and stays inside one quoted literal in the condition.
        ReferenceDescriptionBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & GetReferenceTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Handlers A and B both call RefreshCombinedLookup, so a change in either of its two input
    ''' boxes reads the field again.
    ''' </summary>
    Private Sub OnCombinedLookupChangedA(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshCombinedLookup()
    End Sub

    Private Sub OnCombinedLookupChangedB(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshCombinedLookup()
    End Sub

    Private Sub RefreshCombinedLookup()
        ' The condition joins the quote-escaped city text with the numeric Val of the state text,
        ' so both inputs must match for the field to be found.
        TextBoxSlot53.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & GetCityTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1277086302) & Val(GetStateTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' Like the combined pair above, either of these two events triggers the same refresh.
    ''' </summary>
    Private Sub OnSecondLookupChangedA(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshSecondLookup()
    End Sub

    Private Sub OnSecondLookupChangedB(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshSecondLookup()
    End Sub

    Private Sub RefreshSecondLookup()
        ' Uses the same table and field ids as RefreshCombinedLookup, but takes its inputs from
        ' GetTextName and GetTextAlias and writes to GetTextPath.
        GetTextPath.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & GetTextName.Text.Replace("'", "''") & StringResources.GetCachedString(1277086302) & Val(GetTextAlias.Text), False)
    End Sub

End Class
