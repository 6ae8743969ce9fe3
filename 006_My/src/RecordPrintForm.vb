' Shows a sale record picked by the code typed in LookupBox and prints a receipt for it. Each
' change to the lookup text reloads the record into the display boxes. Preview checks the code
' exists, lets the user pick a print mode, and for the report mode opens a preview, adds the
' receipt text and runs the print job. Print reuses Preview with the shared output kind switched
' to dialog, then restores screen output.
Imports NORRARA, NORRARA.Geral, NORRARA.Visual.WinForms
Imports QUAVOTRA, QUAVOTRA.Visual

Imports RepVendas.ResLib.Msgs


Public Class RecordPrintForm

#Region "Código Auxiliar"
    Private Sub PrintButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintButton.Click
        ' The output kind is shared runtime state, so it is set before reusing the preview handler
        ' and reset to screen afterward.
        AppRuntime.OutputKind = TiposSaida.tsDialogo
        PreviewButton_Click(PreviewButton, New System.EventArgs())
        AppRuntime.OutputKind = TiposSaida.tsTela
    End Sub

    Private Sub PreviewButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PreviewButton.Click
        ' Val turns non-numeric text into its leading number or 0, so "12a" looks up code 12.
        If Not AppRuntime.GetDatabase().TBRegistroExiste("Codigo", "'" & CStr(Val(LookupBox.Text)), True, "Fornecedores não encontrado") Then
            NORRARA.Geral.MsgBox(MsgBox_003_0215, MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        Dim resModosImpressao(0) As String
        Dim formatter As ReceiptFormatter
        Dim modoImpressao As Integer
        resModosImpressao(0) = fNome
        ' The list holds one entry, so 0 picks it and -1 means the user chose nothing.
        modoImpressao = ReportFormatting.SelectRecordFromList(resModosImpressao, Nothing, Me.Name, 0, 0, String.Empty, False)
        If modoImpressao <> -1 Then
            formatter = New ReceiptFormatter

            ' Printing happens only when the chosen index equals the report mode.
            If modoImpressao = (ModosImpressao.miRelatorio) Then
                ReportFormatting.ShowPrintPreview(ModosImpressao.miRelatorio)
                ReportPreviewForm.AddContent(formatter.BuildReceiptText(CInt(Val(LookupBox.Text))), String.Empty, True, False)
                formatter = Nothing
                ReportFormatting.RunPrintJob(ModosImpressao.miRelatorio, True, False, False, String.Empty, False)
            End If

            formatter = Nothing

            Me.BringToFront()
            NORRARA.Visual.WinForms.Base.SelecionaObjeto(Me, True, True)
        End If

    End Sub

    Private Sub RecordPrintForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("Fornecedor")
        GerenciadorHelp.ExibirHelp(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub RecordPrintForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GerenciadorHelp.ExibirHelp(Me.Text, Me.Name, False)
        Me.Dispose()
    End Sub

    Private Sub LookupBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LookupBox.TextChanged
        ' The form stays disabled while the record loads.
        Me.Enabled = False

        Dim loader As New SaleRecordLoader
        Dim record As SaleRecordLoader.SaleRecord
        Dim Erro As String = String.Empty

        With record

            ' Errors are shown, but the boxes are still filled from whatever the record holds.
            If loader.LoadSaleRecord(CInt(Val(LookupBox.Text)), record, Erro) = TiposRetornos.trBaseErro Then ExibeErros(Erro)

            NameBox.Text = .Name
            ShortCodeBox.Text = .Date
            CodeBox.Text = .Number
            SellerBox.Text = .Seller
            DescriptionBox.Text = .Notes
            TotalBox.Text = ReportFormatting.FormatTwoDecimalsAlt(CStr(.Total), String.Empty)

        End With

        record = Nothing

        Me.Enabled = True


    End Sub
    Public Sub OnHelpLinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked

        ' The description text becomes the mail address.
        NORRARA.Geral.ExecutarCMD("mailto:" & Me.DescriptionBox.Text, String.Empty, False, True)


    End Sub
#End Region

#Region "Código Template"

    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        ' Static keeps the flag between calls, so without Force the setup runs once.
        Static blnInicializado As Boolean
        If Force OrElse Not (blnInicializado) Then
            LookupBox.Configura(TiposDadosForms.InteiroPositivo, Nothing, Nothing, 0, False)
            TotalBox.Configura(TiposDadosForms.DecimalPositivo, Nothing, Nothing, 0, False)
            ' Setting the text raises TextChanged, which loads the current record.
            LookupBox.Text = CStr(AppRuntime.Config.Selection.CurrentCode())
            blnInicializado = True
        End If
    End Sub


#End Region

End Class
