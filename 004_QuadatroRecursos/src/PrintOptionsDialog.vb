' Shows a modal dialog where the user picks a print mode (standard, preview, duplex or RAW) and,
' in printer output mode, a printer and a set of checked printers. ShowPrintDialog sets the
' settings-key suffix, restores the last saved mode, preselects a visible radio, shows the form,
' then reads the controls back and disposes the form. Every saved setting shares one key built
' from Me.Name plus the optional keySuffix. Changing a radio saves the mode at once. Closing the
' form only hides it, so its controls stay readable after ShowDialog returns.
Imports NORRARA

Public NotInheritable Class PrintOptionsDialog
    ''' <summary>
    ''' Treats either OK or Yes as confirmation, so callers can test one method whatever result the
    ''' buttons set.
    ''' </summary>
    Public Function IsPrintConfirmed() As Boolean
        Return Me.DialogResult = Windows.Forms.DialogResult.OK Or _
            Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Function

    'Methods
    Public Function ShowPrintDialog(ByRef showStandard As Boolean, ByRef showPreview As Boolean, ByRef printerSelection As Object, ByRef contextKey As String, ByRef showDuplex As Boolean, ByRef showRaw As Boolean) As NORRARA.Visual.ModosImpressao
        'Alterações de labels e imagens devem ser feitas também em FormModosImpressao.Designer.vb

        keySuffix = contextKey
        Dim impr As NORRARA.Visual.ModosImpressao

        ' Val returns 0 for text that is not numeric, so a missing or unreadable setting falls
        ' through to the final Else branch.
        Dim modoPadrao As Integer = CInt(Val(AppSession.Session.Logger.GetSetting(Me.Name & If(keySuffix = String.Empty, String.Empty, StringResources.GetCachedString(1276648436) & keySuffix), StringResources.GetCachedString(1276684152), False)))

        If AppSession.OutputMode = NORRARA.Visual.TiposSaida.Preview Then
            titleLabel.Text = StringResources.GetCachedString(1275832207)
            Me.Text = StringResources.GetCachedString(1275832262)
        Else
            titleLabel.Text = StringResources.GetCachedString(1275832096)
            Me.Text = StringResources.GetCachedString(1275832084)
        End If

        ' Each radio is shown and enabled only if the caller allows that mode.
        With standardModeRadio
            .Visible = showStandard
            .Enabled = showStandard
        End With

        With previewModeRadio
            .Visible = showPreview
            .Enabled = showPreview
        End With

        With duplexModeRadio
            .Visible = showDuplex
            .Enabled = showDuplex
        End With

        With rbRAW
            .Visible = showRaw
            .Enabled = showRaw
        End With

        ' The saved mode sets which allowed radio gets first priority. For example, with
        ' modoPadrao = 2, showDuplex False and showRaw True, RAW is checked. Setting Checked fires
        ' the CheckedChanged handlers, which write the mode back to settings straight away.
        If modoPadrao = 3 Then
            If showRaw Then
                rbRAW.Checked = True
            ElseIf showDuplex Then
                duplexModeRadio.Checked = True
            ElseIf showPreview Then
                previewModeRadio.Checked = True
            ElseIf showStandard Then
                standardModeRadio.Checked = True
            End If
        ElseIf modoPadrao = 2 Then
            If showDuplex Then
                duplexModeRadio.Checked = True
            ElseIf showRaw Then
                rbRAW.Checked = True
            ElseIf showPreview Then
                previewModeRadio.Checked = True
            ElseIf showStandard Then
                standardModeRadio.Checked = True
            End If
        ElseIf modoPadrao = 1 Then
            If showPreview Then
                previewModeRadio.Checked = True
            ElseIf showRaw Then
                rbRAW.Checked = True
            ElseIf showDuplex Then
                duplexModeRadio.Checked = True
            Else
                standardModeRadio.Checked = True
            End If
        Else
            If showStandard Then
                standardModeRadio.Checked = True
            ElseIf showRaw Then
                rbRAW.Checked = True
            ElseIf showPreview Then
                previewModeRadio.Checked = True
            ElseIf showDuplex Then
                duplexModeRadio.Checked = True
            End If
        End If

        ' Focus goes to the checked radio. If none of standard, RAW or duplex is checked, the
        ' preview radio gets focus, even when nothing is checked at all.
        MyBase.Select()
        If standardModeRadio.Checked Then
            standardModeRadio.Select()
        ElseIf rbRAW.Checked Then
            rbRAW.Select()
        ElseIf duplexModeRadio.Checked Then
            duplexModeRadio.Select()
        Else
            previewModeRadio.Select()
        End If

        LoadCheckedPrinters()
        UpdateTabVisibility()

        ' The Load handler runs here on first show and fills printerList. ShowDialog returns once
        ' OK, Cancel or closing hides the form.
        ShowDialog()

        If IsPrintConfirmed() = True Then
            If AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora Then
                ' The default printer is only replaced when the user confirmed while in printer
                ' output mode.
                AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(printerList.SelectedItem.Name)
            End If
        End If

        'salvando impressoras escolhidas anteriormente
        If printerCheckList.Items.Count > 0 Then
            printerSelection = New Object(printerCheckList.Items.Count - 1) {}
            For i1 As Integer = 0 To printerCheckList.Items.Count - 1
                printerSelection(i1) = If(printerCheckList.GetItemChecked(i1), 1, 0)
            Next
        End If

        impr = NORRARA.Visual.ModosImpressao.Nenhum

        If IsPrintConfirmed() = True Then
            If standardModeRadio.Checked Then
                impr = NORRARA.Visual.ModosImpressao.Padrao
            ElseIf duplexModeRadio.Checked Then
                impr = NORRARA.Visual.ModosImpressao.Duplex
            ElseIf rbRAW.Checked Then
                impr = NORRARA.Visual.ModosImpressao.Raw
            ElseIf previewModeRadio.Checked Then
                impr = NORRARA.Visual.ModosImpressao.Visualizacao
            End If
        End If

        ' Disposing comes after every control has been read, since the form stays alive only
        ' because closing hides it.
        MyBase.Dispose()

        Return impr
    End Function
    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles cancelDialogButton.Click
        Me.Hide()
    End Sub
    Public Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles okButton.Click
        Me.Hide()
    End Sub

    'Events
    Private Sub PrintOptionsDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Runs when ShowDialog first shows the form, so it comes after ShowPrintDialog has already
        ' chosen the radios.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276955852), 0)

        ' All four mode images are loaded at the same size of 32.
        Const lsz As Short = 32
        standardModeRadio.Image = ResourceLoader.LoadImage("Preview", lsz)
        previewModeRadio.Image = ResourceLoader.LoadImage("PrintScreen", lsz)
        duplexModeRadio.Image = ResourceLoader.LoadImage("Matrix", lsz)
        rbRAW.Image = ResourceLoader.LoadImage("RAW", lsz)

        printerList.Columns.Clear()
        printerList.Columns.Add("Impressoras", 300)

        Dim lde As Object

        ' The installed printers are listed only in printer output mode. The entry matching the
        ' current default printer is added under its name and device name and is selected, which
        ' is what ShowPrintDialog reads back on confirmation.
        If AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora Then
            printerList.ImageList = AppHost.AppSession.MainWindow().GetSmallImages()
            printerList.Items.Clear()
            For Each lde In NORRARA.Impressao.Printer.InstalledPrinters
                If lde = AppSession.DefaultPrinter.Name Then
                    printerList.Items.Add(AppSession.DefaultPrinter.Name, AppSession.DefaultPrinter.DeviceName, "printer").Selected = True
                Else
                    printerList.Items.Add(CStr(lde), CStr(lde), "printer_no")
                End If

            Next

            ' Warns the user when no installed printer was found, but the dialog still opens.
            If printerList.Items.Count <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275831481), MsgBoxStyle.Exclamation, String.Empty)
            End If

            printerList.Visible = True
            printTabs.SelectedIndex = 0
        Else
            printerList.Visible = False
        End If

    End Sub
    Private Sub PrintOptionsDialog_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' While the form is visible, closing only hides it, so ShowDialog returns with the form
        ' still usable. The real close at Dispose time passes through. Checked printers are saved
        ' on every closing attempt.
        If Me.Visible = True Then 'Só Esconde o Form!
            Me.Hide()
            e.Cancel = True
        Else
            e.Cancel = False
        End If
        SaveCheckedPrinters()
    End Sub

    ''' <summary>
    ''' Restores each checklist item from the setting named after that item's text, where a stored 1
    ''' means checked. Items with no stored value come back unchecked.
    ''' </summary>
    Private Sub LoadCheckedPrinters()
        For i As Integer = 0 To printerCheckList.Items.Count - 1
            printerCheckList.SetItemChecked(i, Val(AppSession.Session.Logger.GetSetting( _
                Me.Name & If(keySuffix = String.Empty, String.Empty, StringResources.GetCachedString(1276648436) & keySuffix), _
                CStr(printerCheckList.Items(i)), _
                False)) = 1)
        Next
    End Sub
    ''' <summary>
    ''' Writes each item's check state as 1 or 0 under the same key and item name that
    ''' LoadCheckedPrinters reads.
    ''' </summary>
    Private Sub SaveCheckedPrinters()
        For i As Integer = 0 To printerCheckList.Items.Count - 1

            AppSession.Session.Logger.SetSetting(Me.Name & If(keySuffix = String.Empty, String.Empty, _
                StringResources.GetCachedString(1276648436) & keySuffix), CStr(printerCheckList.Items(i)), CStr(If(printerCheckList.GetItemChecked(i), 1, 0)), True, False)
        Next

    End Sub
    Private Sub UpdateTabVisibility()
        ' Tab 0 shows only in printer output mode. Tab 1 shows only when there are printers to
        ' check.
        Dim showTab As Boolean = (AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora)
        printTabs.TabPages(0).Visible = showTab

        showTab = printerCheckList.Items.Count > 0
        printTabs.TabPages(1).Visible = showTab
    End Sub 'Acertando abas visibilidade
    ''' <summary>
    ''' CheckedChanged fires both for the radio being checked and for the one being cleared, so one
    ''' switch saves the mode twice with the same value. Only the checked radio gets highlight
    ''' colors.
    ''' </summary>
    Private Sub StandardModeRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles standardModeRadio.CheckedChanged
        'Cor de fundo do botão selecionado
        SaveSelectedMode()
        If standardModeRadio.Checked Then
            standardModeRadio.BackColor = SystemColors.MenuHighlight
            standardModeRadio.ForeColor = SystemColors.HighlightText
        Else
            standardModeRadio.BackColor = SystemColors.Control
            standardModeRadio.ForeColor = SystemColors.ControlText
        End If
    End Sub
    Private Sub PreviewModeRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles previewModeRadio.CheckedChanged
        'Cor de fundo do botão selecionado
        SaveSelectedMode()
        If previewModeRadio.Checked Then
            previewModeRadio.BackColor = SystemColors.MenuHighlight
            previewModeRadio.ForeColor = SystemColors.HighlightText
        Else
            previewModeRadio.BackColor = SystemColors.Control
            previewModeRadio.ForeColor = SystemColors.ControlText
        End If
    End Sub
    Private Sub DuplexModeRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles duplexModeRadio.CheckedChanged
        'Cor de fundo do botão selecionado
        SaveSelectedMode()
        If duplexModeRadio.Checked Then
            duplexModeRadio.BackColor = SystemColors.MenuHighlight
            duplexModeRadio.ForeColor = SystemColors.HighlightText
        Else
            duplexModeRadio.BackColor = SystemColors.Control
            duplexModeRadio.ForeColor = SystemColors.ControlText
        End If
    End Sub
    Private Sub RbRAW_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbRAW.CheckedChanged
        'Cor de fundo do botão selecionado
        SaveSelectedMode()
        If rbRAW.Checked Then
            rbRAW.BackColor = SystemColors.MenuHighlight
            rbRAW.ForeColor = SystemColors.HighlightText
        Else
            rbRAW.BackColor = SystemColors.Control
            rbRAW.ForeColor = SystemColors.ControlText
        End If
    End Sub
    ''' <summary>
    ''' Preview is tested first, then duplex, then RAW. When standard is selected, or nothing is,
    ''' the value keeps its initial value, which ShowPrintDialog later reads through its final Else
    ''' branch.
    ''' </summary>
    Private Sub SaveSelectedMode()
        Dim modeValue As String = String.Empty

        If previewModeRadio.Checked Then
            modeValue = StringResources.GetCachedString(1276651315)
        ElseIf duplexModeRadio.Checked Then
            modeValue = StringResources.GetCachedString(1276649934)
        ElseIf rbRAW.Checked Then
            modeValue = StringResources.GetCachedString(1276963728)
        End If

        AppSession.Session.Logger.SetSetting(Me.Name & If(keySuffix = String.Empty, String.Empty, StringResources.GetCachedString(1276648436) & keySuffix), StringResources.GetCachedString(1276684152), modeValue, True, False)

    End Sub 'Salvando configurações

    ''' <summary>
    ''' Holds the context key passed to ShowPrintDialog. It is empty by default, and then the
    ''' settings key is Me.Name alone.
    ''' </summary>
    Private keySuffix As String = String.Empty
End Class
