Imports NORRARA
Imports NORRARA.Impressao

Partial Public NotInheritable Class PrinterSettingsForm


#Region "Métodos da Tela"

    Private Sub SaveButton_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles SaveButton.Click
        If PrinterList.SelectedItem IsNot Nothing AndAlso Geral.MsgBox_Pergunta("Confirma grava los padrões para impressora: " & PrinterList.SelectedItem.Text & "?", MsgBoxStyle.OkOnly, String.Empty) Then

            ' Val reads the leading number of entries like "3 - Condensado e Expandido" and gives
            ' 3. The combo's order must therefore match the enum values.
            ReportHelper.SaveTextPrintDefault(PrinterList.SelectedItem.Name, CustomRadio.Checked, CType(CInt(Val(TextModeCombo.Text)), TextPrinterEsc.PadroesImpressaoModoTexto))

            ' The flag is true only if the box is both checked and visible. A hidden box never
            ' triggers the reinitialise below.
            Dim Global_Executador_Principal_16Bits As Boolean = Not AccountingRules.IsIniFlagEnabled() AndAlso Me.SaveSettingsCheck.Checked AndAlso Me.SaveSettingsCheck.Visible

            ' The INI flag is written as 1 or 0 even when the checkbox is hidden.
            ' TabelaConfigurada treats only 1 as checked.
            ArquivosIni.GravaINI("ImpressaoModoTexto", "PorImpressoraPadrao", CStr(If(SaveSettingsCheck.Checked, 1, 0)), AppSession.CurrentState.PathIniPrincipal, True, String.Empty)

            ReportHelper.SavePrinterModel(FontCombo.Text)
            ' Val returns 0 for "Texto" and "Gráfico", so both of those choices save 0. Only the
            ' numeric entries save their own value.
            ReportHelper.SavePageLines(CInt(Val(ColumnsCombo.Text)))
            ReportHelper.SaveLeftMargin(Me.MarginTrack.Value)
            ReportHelper.SaveRightMargin(Me.SpacingTrack.Value)

            ReportHelper.SaveCompactPrint(Me.OptionCheck.Checked)
            ReportHelper.SaveCondensedMode(Me.ShowTipCheck.Checked)

            ' No item is preselected in this combo, so if the user never picks one the empty text
            ' makes Val return 0.
            ReportHelper.SaveLineWidth(CInt(Val(CopiesCombo.Text)))

            If Global_Executador_Principal_16Bits Then

                AppHost.AppSession.MainWindow.Initialize(True)

                NORRARA.Visual.Forms.Foco(Me, True, True)
            End If
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon("impressora", 0)
        AppHost.AppSession.MainWindow.AtualizarTela(Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.AtualizarTela(Text, Me.Name, False)
        ' The form is disposed on close, so the instance cannot be shown again.
        Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal TelaInicializada As Boolean = False)
        ' This Static value belongs to the form instance. It lets later calls skip the reload
        ' unless TelaInicializada forces it.
        Static Inicializado As Boolean

        If TelaInicializada OrElse Not Inicializado Then
            HelpTips.SetToolTip(ShowTipCheck, "Marque esta opção para que seja possível ao usuário escolher outros modos de impressão." & vbCrLf &
                        "Exemplo: uma impressora a LASER e uma térmica instalada no mesmo computador. " &
                        "Caso esta opção esteja marcada, os modos de impressão gráfica e de escolha do modo de impressão " &
                        "fica disponível no módulo, da mesma forma que é feito pelo programa para 16 bits. " & 63 & " - " & 103)
            '-- carrega em memória os modos de impressão
            '========================================================
            With ColumnsCombo.Items
                .Clear()
                .Add("Texto")
                .Add("Gráfico")
                ' This adds 18 entries, 230 through 400 in steps of 10, giving 20 items in total.
                For Letra = 230 To 400 Step 10
                    .Add(CStr(Letra))
                Next
            End With
            ColumnsCombo.SelectedIndex = 0

            With CopiesCombo.Items
                .Clear()
                .Add("40")
                .Add("48")
                .Add("56")
                .Add("64")
                .Add("80")
                .Add("96")
                .Add("132")
            End With

            With FontCombo.Items
                .Clear()
                .Add("Texto")
                .Add("Gráfica 1")
                .Add("Gráfica 2")
                .Add("Gráfica 3")
                .Add("Gráfica 4")
                .Add("Gráfica 5")
                .Add("Gráfica 6")
                .Add("Gráfica 7")
            End With
            FontCombo.SelectedIndex = 0

            With TextModeCombo.Items
                .Clear()
                .Add("0 - Normal")
                .Add("1 - Condensado")
                .Add("2 - Expandido")
                .Add("3 - Condensado e Expandido")
            End With
            TextModeCombo.SelectedIndex = 0

            SaveSettingsCheck.Visible = AccountingRules.IsFeatureEnabled3()

            '======================================================================

            '-- carrega a listview em memória
            '=======================================================================
            PrinterList.ImageList = AppHost.AppSession.MainWindow.ImagenListItem16Nova

            ' Clearing the list keeps a forced reinitialise from listing printers twice.
            PrinterList.Items.Clear()

            For Each pPrinter As String In Printer.InstalledPrinters()

                ' Only the printer matching the default, ignoring case, is preselected and given
                ' the filled icon.
                If pPrinter.Equals(AppSession.DefaultPrinter.DeviceName, _
                   StringComparison.InvariantCultureIgnoreCase) Then

                    ' The key is the printer name, which becomes the item's Name. SaveButton_Click
                    ' and TabelaConfigurada use that Name as the per-printer settings key.
                    PrinterList.Items.Add(pPrinter, pPrinter, "Ico16").Selected = True
                Else

                    PrinterList.Items.Add(pPrinter, pPrinter, "Ico16Vazio")

                End If
            Next

            ' With no printers there is no selection, so TabelaConfigurada shows the warning and
            ' hides the options.
            If PrinterList.Items.Count <= 0 Then
                Geral.MsgBox("Usuário sem impressora instalada", MsgBoxStyle.Information, String.Empty)
            End If

            ' The summary is built once here because ValueChanged has not fired yet.
            MudandoPeso()
            TabelaConfigurada()

            Inicializado = True
        End If

    End Sub

    Private Sub TabelaConfigurada()
        If PrinterList.SelectedItem Is Nothing Then

            WarningLabel.Visible = True
            OptionsGroup.Visible = False
        Else
            WarningLabel.Visible = False
            OptionsGroup.Visible = True
            OptionsGroup.Text = PrinterList.SelectedItem.Text
            ' This is called directly because setting Checked below raises CheckedChanged only
            ' when the value actually changes, so the label and combo visibility could otherwise
            ' stay stale.
            PanelPrinterOption_CheckedChanged(Nothing, Nothing)

            TextModeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TextModeCombo, CStr(ReportHelper.LoadTextPrintDefault(PrinterList.SelectedItem.Name, False)), True, True, -1)
            FontCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(FontCombo, ReportHelper.GetPrinterModel(), False, False, -1)
            ColumnsCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(ColumnsCombo, CStr(ReportHelper.GetPageLines()), True, True, -1)
            CopiesCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CopiesCombo, CStr(ReportHelper.GetLineWidth()), True, True, -1)

            ' TrackBar.Value throws if the stored value is outside Minimum..Maximum. MarginTrack
            ' keeps the default 0 to 10 and SpacingTrack is 0 to 5, so saved margins must stay in
            ' those ranges.
            MarginTrack.Value = ReportHelper.GetLeftMargin()
            SpacingTrack.Value = ReportHelper.GetRightMargin()

            OptionCheck.Checked = ReportHelper.IsCompactPrint()
            ShowTipCheck.Checked = ReportHelper.IsCondensedMode()

            ' A missing or non-numeric entry gives 0, so the box stays unchecked.
            SaveSettingsCheck.Checked = Val(ArquivosIni.LeINI("ImpressaoModoTexto", _
                                                                "PorImpressoraPadrao", _
                                                                AppSession.CurrentState.PathIniPrincipal, _
                                                                True, _
                                                                String.Empty)) = 1

            If ReportHelper.IsTextPrintEnabled(PrinterList.SelectedItem.Name) Then

                CustomRadio.Checked = True
            Else
                DefaultRadio.Checked = True
            End If
        End If
    End Sub

    Private Sub Impressora_SelectedIndexChanged(ByVal listItem As ListViewItem) Handles PrinterList.ItemClick
        TabelaConfigurada()
    End Sub

    Private Sub PanelPrinterOption_CheckedChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles CustomRadio.CheckedChanged, _
                                                            DefaultRadio.CheckedChanged

        If DefaultRadio.Checked Then
            ModeLabel.Visible = False
            TextModeCombo.Visible = False
            NoteLabel.Visible = False
        Else
            ModeLabel.Visible = True
            TextModeCombo.Visible = True
            NoteLabel.Visible = True
        End If
    End Sub


    Private Sub TrackBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles MarginTrack.ValueChanged, SpacingTrack.ValueChanged

        MudandoPeso()
    End Sub

    Private Sub MudandoPeso()
        Dim Information As String = "Se o uso da impressora for para uma finalidade ""administrativa"" deverá " & _
                                    "escolher o item acima mais destacado, isto fará com que evite estouro de memória do dispositivo de impressão." & _
                                    vbNewLine

        ' The order of the cases matters. Maximum is tested before Minimum and before the literal
        ' 1, so only the values in between fall through to a percentage. For MarginTrack that is 2
        ' to 9; for SpacingTrack it is 2 to 4.
        Select Case MarginTrack.Value
            Case MarginTrack.Maximum
                Information &= "Priorizar documentos ""Administrativos"" "
            Case MarginTrack.Minimum
                Information &= "Priorizar documentos ""Operacionais"" "
            Case 1
                Information &= "Manter siguindo o mínimo ""Operacional"" "
            Case Else
                Information &= CStr(CInt(Numeros.CalculaBasePercentual(MarginTrack.Maximum, MarginTrack.Value))) & "% "
        End Select

        Information &= vbNewLine & "Prioridade para documentos Administrativos..: "

        Select Case SpacingTrack.Value
            Case SpacingTrack.Maximum
                Information &= "Priorizar documentos ""Administrativos"" "
            Case SpacingTrack.Minimum
                Information &= "Priorizar documentos ""Operacionais"" "
            Case 1
                Information &= "Manter siguindo o mínimo ""Operacional"" "
            Case Else
                Information &= CStr(CInt(Numeros.CalculaBasePercentual(SpacingTrack.Maximum, SpacingTrack.Value))) & "% "
        End Select

        TrackSummaryLabel.Text = Information

    End Sub

#End Region

End Class
