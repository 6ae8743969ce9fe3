Partial Public NotInheritable Class ProductForm
    Inherits Form

#Region " Métodos "

#Region " Busca "

    Public Sub OnFirstLinkClicked2(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim targetForm As Form = host.GetRecordForm12()
        Dim firstFlag As Boolean = False
        Dim secondFlag As Boolean = False
        Dim thirdFlag As Boolean = True
        Dim fourthFlag As Boolean = True
        Dim screenCode As String = StringResources.GetCachedString(1276646312)
        Dim mode As Integer = 0
        Dim result As DialogResult = DialogResult.None
        Dim shown As Boolean

        shown = FormStateHelpers.ShowOrActivateForm(targetForm, firstFlag, secondFlag, thirdFlag, fourthFlag, screenCode, CType(mode, DialogMode), result)

        host.SetForm(DirectCast(targetForm, RecordForm12))

        If shown Then
            AppHost.AppSession.GetRecordForm12().CodeBox().Text = GetCodeBox2().Text
        End If
    End Sub

    Public Sub OnSecondLinkClicked2(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim targetForm As Form = host.ItemEntryForm()
        Dim firstFlag As Boolean = False
        Dim secondFlag As Boolean = False
        Dim thirdFlag As Boolean = True
        Dim fourthFlag As Boolean = True
        Dim screenCode As String = StringResources.GetCachedString(1276646392)
        Dim mode As Integer = 0
        Dim result As DialogResult = DialogResult.None
        Dim shown As Boolean

        shown = FormStateHelpers.ShowOrActivateForm(targetForm, firstFlag, secondFlag, thirdFlag, fourthFlag, screenCode, CType(mode, DialogMode), result)

        host.SetForm(DirectCast(targetForm, ItemEntryForm))

        If shown Then
            AppHost.AppSession.ItemEntryForm().CodeBox().Text = PhoneBox().Text
        End If
    End Sub

#End Region

#Region " Validações "

    Private Sub RefreshSequence(ByVal sender As Object, ByVal e As EventArgs)

        Dim fileName As String = String.Empty
        Dim fileDescription As String = String.Empty

        GetAttachmentsPanel().Text = StringResources.GetCachedString(1275609619) & GetZoomTrack().Value

        AppSession.Session.FieldValues.GetAttachmentStore().LoadFileFields( _
            AttachmentStore.AttachmentCategory.VerificacaoVencimentoPlanoTratamentoUnidadeMedida, _
            PhoneBox().Text, _
            GetZoomTrack().Value - 1, _
            fileName, fileDescription, String.Empty)

        GetSearchBox().Text = fileName
        GetNoteBox().Text = fileDescription

        RefreshImageControls()
    End Sub

    Private Sub FillFormattedTotal(ByVal sender As Object, ByVal e As EventArgs)

        Dim target As TextBox = GetTextBox19()
        Dim firstValue As String
        Dim separator As String
        Dim numberValue As String

        firstValue = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetTextBox17().Text) & StringResources.GetCachedString(1276645316), False)
        separator = StringResources.GetCachedString(1275609700)
        numberValue = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842891), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & EscapeSqlText(GetTextBox17().Text) & StringResources.GetCachedString(1276645316), False)

        target.Text = firstValue & separator & NORRARA.Formatacao.Formata_Numeros(numberValue, 2, False, String.Empty)
    End Sub

#End Region

#End Region

End Class
