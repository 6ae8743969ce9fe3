' Saves the settings form. First it checks the inputs on several tabs. Then it writes one database
' record, many Session.FieldValues entries and the weekly schedule rows from grdHorarios, and
' closes the dialog with OK. Every failed check shows a message and returns before anything is
' written; most of them also switch to the tab that holds the bad input and focus it. After the
' database record is written, the field values are persisted with FieldValues.Save, mail settings
' are reloaded, and the main window is reinitialized only when a flagged checklist entry changed
' value. The schedule grid is read twice with the same column mapping, once to validate and once
' to write, so the two loops must stay in step.
Imports NORRARA

Partial Public NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save in one pass. The order matters: all validation comes before
    ''' TBGravaRegistro, and the field writes come only after that call succeeds. A failed database
    ''' write therefore leaves the session and the stored values untouched, and the form stays open.
    ''' </summary>
    Private Sub OnSaveClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Starts False and becomes True only in the checklist loop, when an entry whose third "§"
        ' part is 1 has a stored value different from its new checked state. It is read once, at
        ' the end, to decide whether the main window is reinitialized.
        Dim deControle As Boolean = False
        ' Passed twice as the screen name to TBGravaRegistro when the options record is written.
        Const strNomeTela As String = "Inclusão\Alteração de Opções"
        ' A precondition for saving: if TBRegistroExiste returns False, the user is warned and
        ' nothing is validated or written. This check does not switch tabs or move focus.
        If Not GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276675641), StringResources.GetCachedString(1276792742), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276988302), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        ' Checked only while CompressCheck is ticked. The folder in SearchTextBox must exist. It
        ' is stored later with the CompressCheck state.
        If CompressCheck.Checked Then
            If Not Arquivos.DirExiste(SearchTextBox.Text, True, String.Empty) Then
                Geral.MsgBox(StringResources.GetCachedString(1276988174), MsgBoxStyle.Exclamation, String.Empty)
                tabAbas.SelectedTab = MappingTab
                Visual.Forms.Foco(SearchTextBox, True, True)
                Exit Sub
            End If
        End If
        ' These checks apply only when optCaminhoDBAccess is selected. The user name, the password
        ' and the second password must each be non-blank after trimming, and they are checked in
        ' that order, so only the first missing field is reported.
        If (optCaminhoDBAccess.Checked) Then
            If Trim(txtUsuarioDBA.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1276988228), MsgBoxStyle.Exclamation, String.Empty)
                tabAbas.SelectedTab = tbAcess
                Visual.Forms.Foco(txtUsuarioDBA, True, True)
                Exit Sub
            End If
            If Trim(txtSenhaDBA.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1276987532), MsgBoxStyle.Exclamation, String.Empty)
                tabAbas.SelectedTab = tbAcess
                Visual.Forms.Foco(txtSenhaDBA, True, True)
                Exit Sub
            End If
            ' InStr returns 0 when "$" is absent, so a password such as "abc" is rejected here and
            ' "ab$c" passes. The test is on the untrimmed text.
            If InStr(1, txtSenhaDBA.Text, "$") <= 0 Then
                Geral.MsgBox(StringResources.GetCachedString(1276987613), MsgBoxStyle.Exclamation, String.Empty)
                tabAbas.SelectedTab = tbAcess
                Visual.Forms.Foco(txtSenhaDBA, True, True)
                Exit Sub
            End If
            If Trim(txtSenhaUserDBA.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1276987462), MsgBoxStyle.Exclamation, String.Empty)
                tabAbas.SelectedTab = tbAcess
                Visual.Forms.Foco(txtSenhaUserDBA, True, True)
                Exit Sub
            End If
        End If
        ' Validates the path fields only while CacheCheck is ticked. With it unticked, the paths
        ' are saved without any checks.
        If CacheCheck.Checked Then
            ' The main path is required. The three paths after it are optional and are checked
            ' only when non-blank.
            If Trim(LogPathTextBox.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1276987799), MsgBoxStyle.Exclamation, String.Empty)
                ' The tab is selected only if it is still in TabPages. Focus is still moved to the
                ' text box either way.
                If tabAbas.TabPages.Contains(MappingTab) Then
                    tabAbas.SelectedTab = MappingTab
                End If
                Visual.Forms.Foco(LogPathTextBox, True, True)
                Exit Sub
            End If
            ' The file must exist only when the current database is of the Access type. For other
            ' database types any non-blank text passes this check.
            If (GetDatabase().Info.Tipo = Dados.TiposDB.Access) AndAlso (Not Arquivos.ArquivoExiste(LogPathTextBox.Text, False)) Then
                Geral.MsgBox(StringResources.GetCachedString(1276987651), MsgBoxStyle.Exclamation, String.Empty)
                If tabAbas.TabPages.Contains(MappingTab) Then
                    tabAbas.SelectedTab = MappingTab
                End If
                Visual.Forms.Foco(LogPathTextBox, True, True)
                Exit Sub
            End If
            ' The path may not name the database currently in use. The comparison trims and
            ' lower-cases both sides, so values that differ only in case or in surrounding spaces
            ' count as equal.
            If Trim(LCase(LogPathTextBox.Text)) = Trim(LCase(GetDatabase().Info.BaseDados)) Then
                Geral.MsgBox(StringResources.GetCachedString(1276987716), MsgBoxStyle.Exclamation, String.Empty)
                If tabAbas.TabPages.Contains(MappingTab) Then
                    tabAbas.SelectedTab = MappingTab
                End If
                Visual.Forms.Foco(LogPathTextBox, True, True)
                Exit Sub
            End If
            ' Optional path: when it is filled in, it gets the same two checks as the main path,
            ' namely that the file exists for Access and that it is not the current database.
            If Trim(PluginPathTextBox.Text) <> String.Empty Then
                If (GetDatabase().Info.Tipo = Dados.TiposDB.Access) AndAlso (Not Arquivos.ArquivoExiste(PluginPathTextBox.Text, False)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276991216), MsgBoxStyle.Exclamation, String.Empty)
                    If tabAbas.TabPages.Contains(MappingTab) Then
                        tabAbas.SelectedTab = MappingTab
                    End If
                    Visual.Forms.Foco(PluginPathTextBox, True, True)
                    Exit Sub
                End If
                If Trim(LCase(PluginPathTextBox.Text)) = Trim(LCase(GetDatabase().Info.BaseDados)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276991035), MsgBoxStyle.Exclamation, String.Empty)
                    If tabAbas.TabPages.Contains(MappingTab) Then
                        tabAbas.SelectedTab = MappingTab
                    End If
                    Visual.Forms.Foco(PluginPathTextBox, True, True)
                    Exit Sub
                End If
            End If
            ' The same optional-path checks, applied to txtCaminhoURLDBA.
            If Trim(txtCaminhoURLDBA.Text) <> String.Empty Then
                If (GetDatabase().Info.Tipo = Dados.TiposDB.Access) AndAlso (Not Arquivos.ArquivoExiste(txtCaminhoURLDBA.Text, False)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276991397), MsgBoxStyle.Exclamation, String.Empty)
                    If tabAbas.TabPages.Contains(MappingTab) Then
                        tabAbas.SelectedTab = MappingTab
                    End If
                    Visual.Forms.Foco(txtCaminhoURLDBA, True, True)
                    Exit Sub
                End If
                If Trim(LCase(txtCaminhoURLDBA.Text)) = Trim(LCase(GetDatabase().Info.BaseDados)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276991468), MsgBoxStyle.Exclamation, String.Empty)
                    If tabAbas.TabPages.Contains(MappingTab) Then
                        tabAbas.SelectedTab = MappingTab
                    End If
                    Visual.Forms.Foco(txtCaminhoURLDBA, True, True)
                    Exit Sub
                End If
            End If
            ' The same optional-path checks, applied to txtURLDBA.
            If Trim(txtURLDBA.Text) <> String.Empty Then
                If (GetDatabase().Info.Tipo = Dados.TiposDB.Access) AndAlso (Not Arquivos.ArquivoExiste(txtURLDBA.Text, False)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276991262), MsgBoxStyle.Exclamation, String.Empty)
                    If tabAbas.TabPages.Contains(tbWeb2) Then
                        tabAbas.SelectedTab = MappingTab
                    End If
                    Visual.Forms.Foco(txtURLDBA, True, True)
                    Exit Sub
                End If
                If Trim(LCase(txtURLDBA.Text)) = Trim(LCase(GetDatabase().Info.BaseDados)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276990625), MsgBoxStyle.Exclamation, String.Empty)
                    If tabAbas.TabPages.Contains(MappingTab) Then
                        tabAbas.SelectedTab = MappingTab
                    End If
                    Visual.Forms.Foco(txtURLDBA, True, True)
                    Exit Sub
                End If
            End If
        End If
        ' These are shared by the validation loop and the write loop below. Both loops must fill
        ' them from the same column mapping.
        Dim diaSemana As Short
        Dim diaSemanaExt As Short
        Dim diaSemanaInicio As Short
        Dim h As Integer
        Dim i As Integer
        Dim k As Short
        ' h takes only the even values 2, 4, ... up to Cols-1, so each pass covers one day's pair
        ' of columns. Traced: h=2 gives day 2 with columns 1 and 2, h=4 gives day 3 with columns 3
        ' and 4, and so on up to h=12, which gives day 7 with columns 11 and 12. Any h of 14 or
        ' more falls to Case Else, which gives day 1 with columns 13 and 14.
        For h = 2 To (grdHorarios.Cols - 1) Step 2
            Select Case h
                Case 1 To 2
                    diaSemana = 2
                    diaSemanaInicio = 1
                    diaSemanaExt = 2
                Case 3 To 4
                    diaSemana = 3
                    diaSemanaInicio = 3
                    diaSemanaExt = 4
                Case 5 To 6
                    diaSemana = 4
                    diaSemanaInicio = 5
                    diaSemanaExt = 6
                Case 7 To 8
                    diaSemana = 5
                    diaSemanaInicio = 7
                    diaSemanaExt = 8
                Case 9 To 10
                    diaSemana = 6
                    diaSemanaInicio = 9
                    diaSemanaExt = 10
                Case 11 To 12
                    diaSemana = 7
                    diaSemanaInicio = 11
                    diaSemanaExt = 12
                Case Else
                    diaSemana = 1
                    diaSemanaInicio = 13
                    diaSemanaExt = 14
            End Select
            ' Checks every row of the current day pair. A row is checked only when at least one of
            ' its two cells is non-empty.
            For i = 0 To (grdHorarios.Rows - 1) Step 1
                If (grdHorarios.TextMatrix(i, CInt(diaSemanaInicio)) <> String.Empty) Or (grdHorarios.TextMatrix(i, diaSemanaExt) <> String.Empty) Then
                    ' The start cell, converted with ConvHoraDecimal and ValEx, must lie between 0
                    ' and 23.99. On failure the message includes the row index, the cell text and
                    ' WeekdayName of the day, and the grid cursor is moved to the bad cell.
                    If (Numeros.ValEx(DataHora.ConvHoraDecimal(grdHorarios.TextMatrix(i, CInt(diaSemanaInicio)), False, False, String.Empty)) > 23.99) Or (Numeros.ValEx(DataHora.ConvHoraDecimal(grdHorarios.TextMatrix(i, CInt(diaSemanaInicio)), False, False, String.Empty)) < 0) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276990675) & _
                                        CStr(i) & _
                                        StringResources.GetCachedString(1276683989) & _
                                        grdHorarios.TextMatrix(i, CInt(diaSemanaInicio)) & StringResources.GetCachedString(1276990527) & WeekdayName(diaSemana) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                        tabAbas.SelectedTab = tbHorarios
                        Visual.Forms.Foco(grdHorarios, True, True)
                        grdHorarios.Row = CInt(i)
                        grdHorarios.Col = CInt(diaSemanaInicio)
                        Exit Sub
                    End If
                    ' The end cell must lie between 1 and 24.99, so its range is one unit higher
                    ' than the start's at both ends. The cursor goes to the end column when this
                    ' fails.
                    If (Numeros.ValEx(DataHora.ConvHoraDecimal(grdHorarios.TextMatrix(i, diaSemanaExt), False, False, String.Empty)) > 24.99) Or (Numeros.ValEx(DataHora.ConvHoraDecimal(grdHorarios.TextMatrix(i, diaSemanaExt), False, False, String.Empty)) < 1) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276990482) & _
                                      CStr(i) & StringResources.GetCachedString(1276683989) & _
                                      grdHorarios.TextMatrix(i, diaSemanaExt) & StringResources.GetCachedString(1276990527) & WeekdayName(diaSemana) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                        tabAbas.SelectedTab = tbHorarios
                        Visual.Forms.Foco(grdHorarios, True, True)
                        grdHorarios.Row = CInt(i)
                        grdHorarios.Col = CInt(diaSemanaExt)
                        Exit Sub
                    End If
                    ' This pairing check runs after the two range checks. A half-filled row is
                    ' therefore reported by whichever of the three checks fails first, and the
                    ' cursor is moved to column h, which for an even h is the end column.
                    If ((grdHorarios.TextMatrix(i, CInt(diaSemanaInicio)) = String.Empty) And (grdHorarios.TextMatrix(i, diaSemanaExt) <> String.Empty)) Or ((grdHorarios.TextMatrix(i, CInt(diaSemanaInicio)) <> String.Empty) And (grdHorarios.TextMatrix(i, diaSemanaExt) = String.Empty)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276990528) & _
                                        grdHorarios.TextMatrix(i, 1) & StringResources.GetCachedString(1276685616) & _
                                        WeekdayName(diaSemana) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                        tabAbas.SelectedTab = tbHorarios
                        Visual.Forms.Foco(grdHorarios, True, True)
                        grdHorarios.Row = CInt(i)
                        grdHorarios.Col = CInt(h)
                        Exit Sub
                    End If
                End If
            Next i
        Next h
        ' Logs the action before the database write, so the entry is recorded even when that write
        ' later fails.
        Session.Logger.LogAction("Inclusão/Alteração de Opções", StringResources.GetCachedString(1276990905), Dados.TiposLog.Diversos, String.Empty)
        ' The three detail names are matched by position with the three values in dblData. Both
        ' arrays must keep the same length and order.
        Dim strDetalhamento() As String = {StringResources.GetCachedString(1276990956), StringResources.GetCachedString(1276990935), StringResources.GetCachedString(1276990778)}
        ' Val reads the leading number from the combo text. For example, "12abc" becomes 12 and
        ' empty text becomes 0, so a non-numeric entry is stored as 0 and not rejected.
        Dim dblData() As Object = {CDbl(Val(EncodingComboBox.Text)), CDbl(Val(DriverComboBox.Text)), chkMostrarToolTips.Checked}
        ' A False result aborts the save with no further message here. None of the field values
        ' below are written and the dialog stays open.
        If Not (GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276675641), strDetalhamento, dblData, StringResources.GetCachedString(1276792742), True, True, strNomeTela, strNomeTela, True, False, False, String.Empty, String.Empty)) Then
            Exit Sub
        Else
            ' The session values are updated from the same two combo texts only after the record
            ' has been stored successfully.
            Session.MessageTrigger = CInt(Val(EncodingComboBox.Text))
            Session.RoundingDigits = CInt(Val(DriverComboBox.Text))
            ' Each EntriesList item that takes part has a name of the form "section§key§flag". The
            ' section and key say where the item's checked state is stored, as "1" or "0".
            For i = 0 To (Me.EntriesList.Items.Count - 1)
                Dim strSuspeito As String = Me.EntriesList.Items(i).Name
                ' InStr returns 0 when there is no "§", which is treated as False, so items
                ' without that character are skipped entirely.
                If InStr(1, strSuspeito, "§") Then
                    Dim varDados As Object = Split(strSuspeito, "§")
                    ' Fixes the split result at exactly three elements. A name with only two parts
                    ' still has an index 2, and any parts beyond the third are dropped.
                    ReDim Preserve varDados(2)
                    If Val(varDados(2)) = 1 Then
                        deControle = deControle Or _
                            (Val(Session.FieldValues.ReadValue(CStr(varDados(0)), CStr(varDados(1)))) <> If(Me.EntriesList.Items(i).Checked, 1, 0))
                    End If
                    ' Every entry with a "§" is written, flagged or not, as "1" when checked and
                    ' "0" otherwise.
                    Session.FieldValues.WriteValue(CStr(varDados(0)), CStr(varDados(1)), CStr(If(Me.EntriesList.Items(i).Checked, 1, 0)), False)
                End If
            Next i
            ' Check boxes are stored as CStr of a Boolean. Numeric boxes go through ValEx with the
            ' Padrao mode, so the text stored is the parsed number and not what was typed.
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990742), CStr(Me.AutoSaveCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990724), StringResources.GetCachedString(1276990829), CStr(Numeros.ValEx(Me.PathTextBox.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990809), CStr(Numeros.ValEx(Me.txtClienteMultiplicadorJuros1a30d.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990130), CStr(Numeros.ValEx(Me.txtClienteMultiplicadorJuros31a60d.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990091), CStr(Numeros.ValEx(Me.txtClienteMultiplicadorJuros61a90d.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990108), CStr(Numeros.ValEx(Me.txtClienteMultiplicadorJuros91ad.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990196), CStr(Numeros.ValEx(Me.txtBoletoNN.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990157), CStr(Numeros.ValEx(Me.txtBoletoMulta.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989993), CStr(Numeros.ValEx(Me.nudBoletoPrazoProtesto.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989955), CStr(Numeros.ValEx(Me.txtBoletoAutExp1.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989973), CStr(Numeros.ValEx(Me.nudPrazoAviso.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990067), CStr(Numeros.ValEx(Me.txtNomeDir1.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            ' Uses Val and not ValEx, so only leading digits are kept, and text with no leading
            ' digits is stored as "0".
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276990025), CStr(Val(Me.txtTokenImagemExternaTamanhoMaximo.Text)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276652773), StringResources.GetCachedString(1276990369), Trim(Me.txtTokenImagemExternaPadrao.Text), False)
            ' These five values are written only when FeatureFlags.IsEnabled returns True.
            ' Otherwise the values already stored stay unchanged. Unlike the other writes, these
            ' pass True as the last argument.
            If (Session.FeatureFlags.IsEnabled()) Then
                Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990393), CStr(Val(Me.txtMailServerPort.Text)), True)
                Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990361), CStr(Val(Me.txtMailClientPort.Text)), True)
                Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990448), CStr(Val(Me.txtMailServerTimeOut.Text)), True)
                Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990410), CStr(Val(Me.txtMailReadWriteTimeOut.Text)), True)
                Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990255), CStr(Val(Me.txtMailTimeOutReconnect.Text)), True)
            End If
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276990224), CStr(Me.ReadOnlyCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276990322), Trim(Me.txtWebServiceToken.Text), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990283), CStr(Me.chkWebServiceRastreamento.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989608), CStr(Me.SyncCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989575), CStr(Numeros.ValEx(Me.txtWebServiceRastrToken.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989665), CStr(Me.MapCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989635), CStr(Me.chkWebServiceRastreamentoStatusCancelado.Checked), False)
            ' These six values are stored as the raw text of their boxes, with no trimming or
            ' number parsing.
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989483), Me.NameTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989496), Me.DatabaseTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989445), Me.PasswordTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989462), Me.TXTDB2LIVREMES.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989539), Me.PortTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989548), Me.HostTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561), CStr(Numeros.ValEx(Me.TimeoutTextBox.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989522), CStr(Numeros.ValEx(Me.txtWebServiceRastrTipoTempo.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989866), CStr(Numeros.ValEx(Me.txtIntervaloDir.Text, Numeros.TiposNumerosValEx.Padrao)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989887), CStr(Me.CompressCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989850), Me.SearchTextBox.Text, False)
            ' Runs one statement before the schedule rows are written again below.
            GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276989933), True, 0, False, String.Empty, String.Empty)
            ' Uses the same even-h column mapping as the validation loop above. Validation has
            ' already ensured that each row has either both cells filled or neither.
            For h = 2 To (Me.grdHorarios.Cols - 1) Step 2
                Select Case h
                    Case 1 To 2
                        diaSemana = 2
                        diaSemanaInicio = 1
                        diaSemanaExt = 2
                    Case 3 To 4
                        diaSemana = 3
                        diaSemanaInicio = 3
                        diaSemanaExt = 4
                    Case 5 To 6
                        diaSemana = 4
                        diaSemanaInicio = 5
                        diaSemanaExt = 6
                    Case 7 To 8
                        diaSemana = 5
                        diaSemanaInicio = 7
                        diaSemanaExt = 8
                    Case 9 To 10
                        diaSemana = 6
                        diaSemanaInicio = 9
                        diaSemanaExt = 10
                    Case 11 To 12
                        diaSemana = 7
                        diaSemanaInicio = 11
                        diaSemanaExt = 12
                    Case Else
                        diaSemana = 1
                        diaSemanaInicio = 13
                        diaSemanaExt = 14
                End Select
                ' k restarts at 0 for each day and goes up on odd rows only. Traced: row 0 gets
                ' k=0 and slot 2, row 1 gets k=1 and slot 1, row 2 gets k=1 and slot 2, row 3 gets
                ' k=2 and slot 1.
                k = 0
                For i = 0 To (Me.grdHorarios.Rows - 1) Step 1
                    ' Only the column h cell, which is the end cell, decides whether a row is
                    ' written. Rows with an empty end cell are skipped.
                    Dim booControleGravaHrs As Boolean = CBool(Me.grdHorarios.TextMatrix(i, h) <> String.Empty)
                    Dim sNumVaga As Short
                    If (i Mod 2 = 0) Then
                        sNumVaga = 2S
                    Else
                        sNumVaga = 1S
                        k += CShort(1)
                    End If
                    If (booControleGravaHrs) Then
                        ' Writes one record per filled row. The day, k, the slot, the start hour
                        ' and the end hour go to the five named fields, and the day, k and slot
                        ' are also joined into the record's condition text. The start is converted
                        ' with its third argument set to True, while the end and the validation
                        ' step use False. The Boolean result is not checked, so one failed row
                        ' does not stop the loop.
                        GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276787283), (New String() {StringResources.GetCachedString(1276989898), StringResources.GetCachedString(1276989914), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1276989752)}), (New Double() {diaSemana, k, sNumVaga, DataHora.ConvHoraDecimal((Me.grdHorarios.TextMatrix(i, CInt(diaSemanaInicio))), False, True, String.Empty), DataHora.ConvHoraDecimal((Me.grdHorarios.TextMatrix(i, diaSemanaExt)), False, False, String.Empty)}), (StringResources.GetCachedString(1276989700) & diaSemana & StringResources.GetCachedString(1276989717) & k & StringResources.GetCachedString(1276989803) & sNumVaga), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                    End If
                Next i
            Next h
            ' Stored as the raw text of the box, with no number parsing.
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276989763), Me.txtQtdFotosPF.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276989780), CStr(Me.ckcBaterFotoAtiva.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993203), StringResources.GetCachedString(1276989780), CStr(Me.chkMunicipiosFormatoSigla.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993214), StringResources.GetCachedString(1276989780), CStr(Me.chkTemplateReportPersonalizado.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993214), StringResources.GetCachedString(1276993157), Me.txtTemplateReportTitulo.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993214), StringResources.GetCachedString(1276993172), Me.txtTemplateReportSubTitulo.Text, False)
            ' The second DB password is stored only after CriptoGenerico has processed it. The
            ' other access fields are stored as typed, and the port goes through Val.
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276642664), CStr(Me.optCaminhoDBAccess.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276642624), Me.txtUsuarioDBA.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276642640), Me.txtSenhaDBA.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276641959), New Seguranca.Cripto().CriptoGenerico(Me.txtSenhaUserDBA.Text), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276641972), CStr(Val(Me.txtPortaDBA.Text)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276642587), StringResources.GetCachedString(1276993250), Me.txtServidorDBA.Text, False)
            If Me.CacheCheck.Checked AndAlso ((Val(Session.FieldValues.ReadValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685404))) <> 1) Or ActiveHandle Is Nothing) Then
                Geral.MsgBox(StringResources.GetCachedString(1276993271), MsgBoxStyle.Exclamation, String.Empty)
            End If
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685404), CStr(Me.CacheCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685754), CStr(Me.DebugCheck.Checked), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685708), CStr(Me.chkCacheLocal.Checked), False)
            ' The main path and the three optional paths are each stored under their own section,
            ' all using the same key.
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276685390), StringResources.GetCachedString(1276685793), Me.LogPathTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993143), StringResources.GetCachedString(1276685793), Me.PluginPathTextBox.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993099), StringResources.GetCachedString(1276685793), Me.txtCaminhoURLDBA.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993119), StringResources.GetCachedString(1276685793), Me.txtURLDBA.Text, False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276993459), StringResources.GetCachedString(1276993416), CStr(Val(Me.txtMailParametroSender.Text)), False)
            Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653646), StringResources.GetCachedString(1276993438), CStr(Val(Me.txtMailParametroReplyTo.Text)), False)
            ' Persists every value written through FieldValues.WriteValue during this save. It
            ' runs before LoadMailSettings, so the reload sees the new values.
            Session.FieldValues.Save()
            Session.Logger.LogAction("Inclusão/Alteração de Opções", StringResources.GetCachedString(1276993518), Dados.TiposLog.Diversos, String.Empty)
            ' Reloads the mail settings after the new values have been saved.
            LoadMailSettings()
            ' Reinitializes the main window only when at least one flagged checklist entry
            ' actually changed value.
            If deControle Then
                AppHost.AppSession.MainWindow().Initialize(True)
            End If
            ' Sets OK before closing so the caller can tell a completed save from a cancel. Every
            ' early Exit Sub leaves the form open with no result set here.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
