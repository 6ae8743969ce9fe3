' Links a document to two distinct codes: it shows names looked up for each entry, shows the
' document's balance for the first code, and saves the link as a pair of records. Load sets the
' icon, makes the window-menu call and runs Initialize once, which configures each text box with
' its search button and link label. Each text change repeats the database lookups, and most
' changes also refresh the balance label. Save runs a fixed chain of checks and stops at the first
' failure with a message and focus on that box. After an access check, it writes two records, the
' second only if the first succeeded.
Imports NORRARA

Public Class DocumentLinkForm

    ''' <summary>
    ''' Set True by Initialize once the boxes are configured, so later calls without forcar skip
    ''' reconfiguration.
    ''' </summary>
    Private inicializado As Boolean

    Private Sub DocumentLinkForm_FormClosed(ByVal sender As Object, ByVal e As Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Sends the form's caption and name to the main form's window menu before disposing; Load
        ' makes the same call with the same arguments.
        AppHost.AppSession.MainForm.UpdateWindowMenu(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub DocumentLinkForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainForm.UpdateWindowMenu(Me.Text, Me.Name, False)
        ' Passing False means the boxes are configured only on the first load; Initialize(True) is
        ' needed to reconfigure them.
        Me.Initialize(False)
    End Sub

#Region "Eventos"
    'Eventos
    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Save()
    End Sub

    Private Sub ButtonSearchDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearchDocument.Click
        ' The lookup writes its pick into TextBoxDocument, which raises TextChanged and so
        ' refreshes the names and the balance label.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), TextBoxDocument, StringResources.GetCachedString(1275598462), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ButtonSearchCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearchCode.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), TextBoxCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Sub OnLinkCodeClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSearchTop.LinkClicked
        ' The other form's box is filled from this document only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = Me.TextBoxDocument.Text
        End If
    End Sub

    Private Sub TextBoxDocument_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxDocument.TextChanged
        ' Single quotes are doubled so the typed text can sit inside the quoted filter built from
        ' a cached prefix and suffix; for example AB'1 becomes AB''1. This line and the next read
        ' two fields of the same row.
        TextBoxDocumentName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + TextBoxDocument.Text.Replace("'", "''") + StringResources.GetCachedString(1275597917), False)
        TextBoxDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + TextBoxDocument.Text.Replace("'", "''") + StringResources.GetCachedString(1275597917), False)
        ' The balance depends on the document, so it is recomputed after every document change.
        Me.UpdateReceivedValue()
    End Sub

    Private Sub TextBoxCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxCode.TextChanged
        ' Val turns the code text into a number, so 12x gives 12 and letters give 0; because a
        ' number is concatenated, no quote escaping is needed.
        TextBoxCodeName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(TextBoxCode.Text), False)
        Me.UpdateReceivedValue()
    End Sub

    Public Sub OnLinkCodeFound(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCode.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditForm7.CodeBox.Text = Me.TextBoxCode.Text
        End If
    End Sub

    Private Sub ButtonSearchSecond_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearchSecond.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), TextBoxSecond, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub TextBoxSecond_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxSecond.TextChanged
        ' Unlike the first code, a change here does not refresh the balance label, because
        ' UpdateReceivedValue reads only the document and the first code.
        TextBoxSecondName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(TextBoxSecond.Text), False)
    End Sub

    Public Sub OnLinkSecondClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSecond.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditForm7.CodeBox.Text = Me.TextBoxSecond.Text
        End If
    End Sub

    Private Sub TextBoxDate_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDate.TextChanged
        ' Refreshes the balance label in the same way as the document and code handlers.
        UpdateReceivedValue()
    End Sub

#Region "Valor Recebido"
    ''' <summary>
    ''' Shows the balance only when the first code is positive; otherwise, including for empty or
    ''' non-numeric text, a fixed message is shown. The amount is formatted with two decimal places.
    ''' </summary>
    Private Sub UpdateReceivedValue()
        If Val(Me.TextBoxCode.Text) > 0 Then
            Dim valorRecebido As Double = AccountingRules.GetBalance(TextBoxDocument.Text, False, False, #1/1/1753#, True, CInt(Val(Me.TextBoxCode.Text)))
            LabelResult.Text = StringResources.GetCachedString(1275680645) & Formatacao.Formata_Numeros(valorRecebido, 2, False, String.Empty)
        Else
            LabelResult.Text = StringResources.GetCachedString(1275680705)
        End If
    End Sub
#End Region

#Region "Botoes"
    ''' <summary>
    ''' Checks run in this order and each one exits on failure after a message and a focus move, so
    ''' nothing is written until every check has passed.
    ''' </summary>
    Private Sub Save()
        ' The document must exist; this filter uses a different cached suffix from the one in the
        ' TextChanged lookups.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + Me.TextBoxDocument.Text.Replace("'", "''") + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276632609), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxDocument
            Visual.Forms.Foco(controle, True, True)
            TextBoxDocument = controle
            Exit Sub
        End If

        Dim tipoNota As Double = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + TextBoxDocument.Text.Replace("'", "''") + StringResources.GetCachedString(1276645316), False))
        ' Type 0 or 2 is rejected, and an empty lookup result also gives 0 through Val, so a
        ' document with no value in that field is refused as well.
        If tipoNota = 0 OrElse tipoNota = 2 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095703), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxDocument
            Visual.Forms.Foco(controle, True, True)
            TextBoxDocument = controle
            Exit Sub
        End If

        ' The document must also pass AccountingRules.IsActiveRecord before any code is checked.
        If AccountingRules.IsActiveRecord(TextBoxDocument.Text) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275598490), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxDocument
            Visual.Forms.Foco(controle, True, True)
            TextBoxDocument = controle
            Exit Sub
        End If

        ' The first code must be a positive number, then it must exist, and then its looked-up
        ' field must not equal 1.
        If Val(TextBoxCode.Text) <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275680545), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxCode
            Visual.Forms.Foco(controle, True, True)
            TextBoxCode = controle
            Exit Sub
        End If

        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(TextBoxCode.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275680524), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxCode
            Visual.Forms.Foco(controle, True, True)
            TextBoxCode = controle
            Exit Sub
        End If

        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(TextBoxCode.Text), False)) = 1 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275680592), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxCode
            Visual.Forms.Foco(controle, True, True)
            TextBoxCode = controle
            Exit Sub
        End If

        ' The second code goes through the same three checks as the first, each with its own
        ' message.
        If Val(TextBoxSecond.Text) <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275679879), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxSecond
            Visual.Forms.Foco(controle, True, True)
            TextBoxSecond = controle
            Exit Sub
        End If

        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(TextBoxSecond.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275679987), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxSecond
            Visual.Forms.Foco(controle, True, True)
            TextBoxSecond = controle
            Exit Sub
        End If

        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(TextBoxSecond.Text), False)) = 1 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275679796), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxSecond
            Visual.Forms.Foco(controle, True, True)
            TextBoxSecond = controle
            Exit Sub
        End If

        ' Codes are compared as numbers, so 5 and 05 count as the same code and are rejected.
        If Val(TextBoxCode.Text) = Val(TextBoxSecond.Text) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277077528), MsgBoxStyle.Exclamation, String.Empty)
            Dim controle As Control = TextBoxSecond
            Visual.Forms.Foco(controle, True, True)
            TextBoxSecond = controle
            Exit Sub
        End If

        ' Only when this session value is 1, the number entered in TextBoxDate may not exceed the
        ' balance for the first code: with a balance of 100, an entry of 150 is rejected and 100
        ' passes.
        If Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276352379))) = 1 Then
            Dim valorParcelaOriginal As Double = AccountingRules.GetBalance(TextBoxDocument.Text, False, False, #1/1/1753#, True, CInt(Val(Me.TextBoxCode.Text)))
            If valorParcelaOriginal < Numeros.ValEx(TextBoxDate.Text, 0) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275679848), MsgBoxStyle.Exclamation, String.Empty)
                Dim controle As Control = TextBoxCode
                Visual.Forms.Foco(controle, True, True)
                TextBoxCode = controle
                Exit Sub
            End If
        End If

        ' The access check comes before the form is locked, so a denial leaves the form usable.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646202), StringResources.GetCachedString(1276644140), DialogMode.Insert, True, StringResources.GetCachedString(1275680132), False) = False Then Exit Sub
        ' The form and the save button stay disabled with a wait cursor during both writes, and
        ' they are restored below whether or not the writes succeed.
        Me.Enabled = False
        Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
        ButtonSave.Enabled = False

        ' The number typed in TextBoxDate, or 0 if it cannot be read, is the amount passed to both
        ' writes.
        Dim idParcelaOriginal As Double = Numeros.ValEx(TextBoxDate.Text, 0)
        Dim codigoRetornoRegistroCriado As Integer = 0
        ' The first record pairs a cached label plus the second code's text with the first code as
        ' its final integer. The second write swaps the two codes, changes the sixth argument to
        ' True and runs only if the first succeeded.
        Dim retornoNF As Boolean = AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275680198) & TextBoxSecond.Text, idParcelaOriginal, TextBoxDocument.Text, TextBoxDescription.Text, StringResources.GetCachedString(1275680050), False, RecordKind.None, String.Empty, 0, 0, #1/1/1753#, True, True, False, CInt(Val(Me.TextBoxCode.Text)), codigoRetornoRegistroCriado)
        If retornoNF = True Then
            retornoNF = AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275680024) & TextBoxCode.Text, idParcelaOriginal, TextBoxDocument.Text, TextBoxDescription.Text, StringResources.GetCachedString(1275680050), True, RecordKind.None, String.Empty, 0, 0, #1/1/1753#, True, True, False, CInt(Val(Me.TextBoxSecond.Text)), codigoRetornoRegistroCriado)
            ' codigoRetornoRegistroCriado starts at 0, so this delete runs only when a write has
            ' set it above zero and the second write failed.
            If codigoRetornoRegistroCriado > 0 AndAlso retornoNF = False Then AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276646202), StringResources.GetCachedString(1277005263) & codigoRetornoRegistroCriado, False, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        End If

        ButtonSave.Enabled = True
        Me.Enabled = True
        Visual.Forms.Cursor(Nothing, Nothing)
        ' retornoNF is True only if both writes succeeded, so a failure at either step shows the
        ' warning.
        If retornoNF = True Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275680071), MsgBoxStyle.Information, String.Empty)
        Else
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275680089), MsgBoxStyle.Exclamation, String.Empty)
        End If
    End Sub
#End Region

#End Region

#Region "FUNCOES UTEIS"

    Public Sub Initialize(Optional forcar As Boolean = False)
        If forcar = True OrElse inicializado = False Then
            ' Each box is bound to its search button and link label; both codes are limited to
            ' positive integers.
            TextBoxDocument.Configura(3, ButtonSearchDocument, LinkSearchTop, 0, False)
            TextBoxDate.Configura(2, Nothing, Nothing, 0, False)
            TextBoxCode.Configura(Visual.TiposDados.Inteiro_Positivo, ButtonSearchCode, LinkCode, 0, False)
            TextBoxSecond.Configura(Visual.TiposDados.Inteiro_Positivo, ButtonSearchSecond, LinkSecond, 0, False)
            inicializado = True
        End If

    End Sub

#End Region

End Class
