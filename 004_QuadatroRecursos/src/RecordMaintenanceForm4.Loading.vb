Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Mensagens
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class RecordMaintenanceForm4
    Inherits System.Windows.Forms.Form

#Region "Eventos internos"

    Private Sub LoadFormData(sender As System.Object, e As System.EventArgs) Handles ComboBox11.TextChanged

        Dim rs As Recordset = Nothing
        If Not CheckBox5.Checked Then

            Me.Enabled = False
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            GetInfoFlag.Disabled = True
            Dim db As BaseDadosX = AppSession.GetDatabase()
            Dim strSql As String = StringResources.GetCachedString(1277091938) + Replace(ComboBox4.Text, "'", "''") + StringResources.GetCachedString(1277086302) + CStr(Val(ComboBox11.Text))
            Dim strMsg As String = String.Empty
            If db.TBExecutaSql(strSql, rs, strMsg, True, String.Empty, False) > 0 Then

                TextBox100.Text = rs.Value(StringResources.GetCachedString(1276650351))
                GetTextBoxReference.Text = rs.Value(StringResources.GetCachedString(1277085833))
                GetTextBoxRemarks.Text = rs.Value(StringResources.GetCachedString(1276644303))
                TextBox34.Text = rs.Value(StringResources.GetCachedString(1276979151))
                ComboBox50.SelectedIndex = LocalizaItemCombo(ComboBox50, CStr(Val(rs.Value(StringResources.GetCachedString(1277086658)))), True, True, -1)
                ComboBox37.SelectedIndex = LocalizaItemCombo(ComboBox37, CStr(Val(rs.Value(StringResources.GetCachedString(1277085853)))), True, True, -1)
                ComboBox34.SelectedIndex = LocalizaItemCombo(ComboBox34, CStr(Val(rs.Value(StringResources.GetCachedString(1276843262)))), True, True, -1)
                ApplyTypeVisibility(ComboBox34, New EventArgs)
                CheckBox32.Checked = (Val(rs.Value(StringResources.GetCachedString(1277086588))) <> 0)
                CheckBox49.Checked = (Val(rs.Value(StringResources.GetCachedString(1277086669))) <> 0)
                CheckBox20.Checked = (Val(rs.Value(StringResources.GetCachedString(1277085875))) <> 0)
                OnTypeCheckChanged(CheckBox20, New EventArgs)
                CheckBox23.Checked = (Val(rs.Value(StringResources.GetCachedString(1277085932))) <> 0)
                CheckBox57.Checked = (Val(rs.Value(StringResources.GetCachedString(1277086567))) <> 0)
                GetCheckBoxLocked.Checked = (rs.ValueInteger(StringResources.GetCachedString(1277086503)) = 1)
                TaxCheckBox.Checked = (rs.ValueInteger(StringResources.GetCachedString(1277086521)) = 1)

                Select Case Val(rs.Value(StringResources.GetCachedString(1277086486)))

                    Case 2
                        RadioButton2.Checked = True

                    Case 1
                        RadioButton1.Checked = True

                    Case Else
                        RadioButton3.Checked = True

                End Select

                CheckBox10.Checked = (Val(rs.Value(StringResources.GetCachedString(1277085772))) <> 0)
                CheckBox17.Checked = (Val(rs.Value(StringResources.GetCachedString(1277086116))) <> 0)
                CheckBox16.Checked = (Val(rs.Value(StringResources.GetCachedString(1277086139))) <> 0)
                ComboBox110.SelectedIndex = LocalizaItemCombo(ComboBox110, CStr(Val(rs.Value(StringResources.GetCachedString(1276978989)))), True, True, -1)
                ComboBox38.SelectedIndex = LocalizaItemCombo(ComboBox38, CStr(Val(rs.Value(StringResources.GetCachedString(1276979161)))), True, True, -1)
                ComboBox16.SelectedIndex = LocalizaItemCombo(ComboBox16, CStr(Val(rs.Value(StringResources.GetCachedString(1276979078)))), True, True, -1)
                ComboBox43.SelectedIndex = LocalizaItemCombo(ComboBox43, CStr(Val(rs.Value(StringResources.GetCachedString(1276979188)))), True, True, -1)
                TextBox27.Text = FormatEx((rs.Value(StringResources.GetCachedString(1277086546))), StringResources.GetCachedString(1276676965), False, True, False, False)
                TextBox26.Text = FormatEx((rs.Value(StringResources.GetCachedString(1277085856))), StringResources.GetCachedString(1276676965), False, True, False, False)
                TextBox47.Text = FormatEx((rs.Value(StringResources.GetCachedString(1276979099))), StringResources.GetCachedString(1276676965), False, True, False, False)
                TextBox48.Text = FormatEx((rs.Value(StringResources.GetCachedString(1276979173))), StringResources.GetCachedString(1276676965), False, True, False, False)
                CheckBox1.Checked = (Val(rs.Value(StringResources.GetCachedString(1277086642))) <> 0)
                TextBox99.Text = FormatEx(Numeros.FormataPrevenda((rs.Value(StringResources.GetCachedString(1276836563)))), StringResources.GetCachedString(1276676894), False, True, False, False)
                TextBox21.Text = FormatEx(Numeros.FormataPrevenda((rs.Value(StringResources.GetCachedString(1277086612)))), StringResources.GetCachedString(1276676894), False, True, False, False)
                GetTextBoxValue.Text = rs.Value(StringResources.GetCachedString(1277085893))
                TextBox83.Text = rs.Value(StringResources.GetCachedString(1277085914))
                GetTextBoxNotes.Text = rs.Value(StringResources.GetCachedString(1277085728))
                GetTextBoxSearch.Text = rs.Value(StringResources.GetCachedString(1277085745))
                GetTextBoxDescription.Text = rs.Value(StringResources.GetCachedString(1277085759))
                GetTextBoxFilter.Text = rs.Value(StringResources.GetCachedString(1277085708))
                GetTextBoxName.Text = rs.Value(StringResources.GetCachedString(1277085722))
                GetTextBoxTitle.Text = rs.Value(StringResources.GetCachedString(1277085803))
                GetTextBoxCode.Text = rs.Value(StringResources.GetCachedString(1277085809))
                GetTextBoxAmount.Text = rs.Value(StringResources.GetCachedString(1277085766))
                CheckBox51.Checked = Val(rs.Value(StringResources.GetCachedString(1277086094))) > 0
                ToggleFeeVisibility(CheckBox51, New EventArgs)
                ComboBox7.SelectedIndex = LocalizaItemCombo(ComboBox7, CStr(Val(rs.Value(StringResources.GetCachedString(1277086094)))), True, True, -1)
                CheckBox52.Checked = Val(rs.Value(StringResources.GetCachedString(1277086105))) > 0
                ToggleRateVisibility(CheckBox52, New EventArgs)
                ComboBox1.SelectedIndex = LocalizaItemCombo(ComboBox1, CStr(Val(rs.Value(StringResources.GetCachedString(1277086105)))), True, True, -1)
                GetCheckBoxActive.Checked = (Val(rs.Value(StringResources.GetCachedString(1276756998))) <> 0)
                TextBox5.Text = CStr(Val(rs.Value(StringResources.GetCachedString(1277086164))))
                DescriptionTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1277085990))
                DetailTextBox.Text = Formata_Numeros(rs.ValueDouble(StringResources.GetCachedString(1277086191), 9), 4, False, String.Empty)
                TextBox10.Text = Formata_Numeros(rs.ValueDouble(StringResources.GetCachedString(1277086150), 9), 2, False, String.Empty)
                ClosedCheckBox.Checked = rs.ValueInteger(StringResources.GetCachedString(1277086003)) <> 0
                InstallmentCheckBox.Checked = rs.ValueInteger(StringResources.GetCachedString(1277085964)) <> 0
                PrintCheckBox.Checked = rs.ValueInteger(StringResources.GetCachedString(1277086060)) <> 0
                DiscountCheckBox.Checked = rs.ValueInteger(StringResources.GetCachedString(1277086027)) <> 0
                GetInfoFlag.Signal(CType(0, InfoFlag.Flags))

            Else

                TextBox100.Text = String.Empty
                GetTextBoxReference.Text = String.Empty
                GetTextBoxRemarks.Text = String.Empty
                TextBox34.Text = String.Empty
                ComboBox38.SelectedIndex = 0
                ComboBox50.SelectedIndex = 0
                ComboBox37.SelectedIndex = LocalizaItemCombo(ComboBox37, CStr(53), True, True, -1)
                ComboBox34.SelectedIndex = 0
                ApplyTypeVisibility(ComboBox34, New EventArgs)
                CheckBox32.Checked = False
                CheckBox49.Checked = False
                ComboBox110.SelectedIndex = 0
                CheckBox20.Checked = False
                OnTypeCheckChanged(CheckBox20, New EventArgs)
                CheckBox23.Checked = False
                CheckBox57.Checked = False
                RadioButton3.Checked = True
                CheckBox10.Checked = False
                CheckBox17.Checked = False
                CheckBox16.Checked = False
                GetCheckBoxLocked.Checked = False
                TaxCheckBox.Checked = False
                ComboBox16.SelectedIndex = 0
                ComboBox43.SelectedIndex = 0
                TextBox47.Text = StringResources.GetCachedString(1277091914)
                TextBox48.Text = StringResources.GetCachedString(1277091914)
                TextBox27.Text = String.Empty
                TextBox26.Text = String.Empty
                CheckBox1.Checked = False
                TextBox99.Text = String.Empty
                TextBox21.Text = String.Empty
                GetTextBoxValue.Text = String.Empty
                TextBox83.Text = String.Empty
                GetTextBoxNotes.Text = String.Empty
                GetTextBoxSearch.Text = String.Empty
                GetTextBoxDescription.Text = String.Empty
                GetTextBoxFilter.Text = String.Empty
                GetTextBoxName.Text = String.Empty
                GetTextBoxTitle.Text = String.Empty
                GetTextBoxCode.Text = String.Empty
                GetTextBoxAmount.Text = String.Empty
                CheckBox51.Checked = False
                ToggleFeeVisibility(CheckBox51, New EventArgs)
                ComboBox7.SelectedIndex = 0
                CheckBox52.Checked = False
                ToggleRateVisibility(CheckBox52, New EventArgs)
                ComboBox1.SelectedIndex = 0
                GetCheckBoxActive.Checked = False
                TextBox5.Text = String.Empty
                DescriptionTextBox.Text = String.Empty
                DetailTextBox.Text = String.Empty
                TextBox10.Text = String.Empty
                ClosedCheckBox.Checked = False
                InstallmentCheckBox.Checked = False
                PrintCheckBox.Checked = False
                DiscountCheckBox.Checked = False
                GetInfoFlag.Signal(InfoFlag.Flags.Inicializado)

            End If

            UpdateControlVisibility()
            rs = Nothing
            UpdateTypeLabels()
            Me.Enabled = True
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            GetInfoFlag.Disabled = False

        End If

    End Sub

    Private Sub UpdateTypeLabels()

        With Me

            Select Case Val(Strings.Left(.ComboBox4.Text, 1))

                Case 1, 5

                    .ComboBoxCategory.Text = StringResources.GetCachedString(1277091927)

                Case 2, 6

                    .ComboBoxCategory.Text = StringResources.GetCachedString(1277092270)

                Case 3, 7

                    .ComboBoxCategory.Text = StringResources.GetCachedString(1277092227)

                Case Else

                    .ComboBoxCategory.Text = StringResources.GetCachedString(1277092246)

            End Select

            Select Case Val(Strings.Left(.ComboBox4.Text, 1))

                Case 1, 2, 3

                    .ComboBox58.Text = StringResources.GetCachedString(1276989742)

                Case Else

                    .ComboBox58.Text = StringResources.GetCachedString(1277092327)

            End Select

        End With

    End Sub

    Private Sub OnCodeChanged2(sender As System.Object, e As System.EventArgs) Handles ComboBox4.TextChanged

        LoadFormData(Me.ComboBox4, New EventArgs)

    End Sub

#End Region

#Region "Funções internas"

    Private Sub UpdateControlVisibility()

        Dim bModoPedido As Boolean = FiscalItemRules.IsFeatureEnabled()
        FiscalItemRules.IsSubModeEnabled()
        Dim bFicha5 As Boolean = Val(ComboBox50.Text) = 3

        Frame46.Visible = (bModoPedido = False) Or (bFicha5 = True)

        If (RadioButton1.Checked And ((bModoPedido = False) Or (bFicha5 = True))) Then

            CheckBox10.Visible = True
            CheckBox1.Visible = True

        Else

            CheckBox10.Visible = False

            If CheckBox10.Checked Then

                CheckBox10.Checked = False

            End If

            CheckBox1.Visible = False

            If CheckBox1.Checked Then

                CheckBox1.Checked = False

            End If

        End If

        If CheckBox1.Checked Then

            Label94.Visible = True
            TextBox99.Visible = True
            Label87.Visible = True
            TextBox21.Visible = True

        Else

            Label94.Visible = False
            TextBox99.Visible = False
            TextBox99.Text = String.Empty
            Label87.Visible = False
            TextBox21.Visible = False
            TextBox21.Text = String.Empty

        End If

        If Val(ComboBox43.Text) = 1 Then

            CheckBox32.Visible = True

        Else

            CheckBox32.Visible = False

            If CheckBox32.Checked Then

                CheckBox32.Checked = False

            End If

        End If

        If (Val(ComboBox43.Text) = 1) And RadioButton1.Checked And (bModoPedido = False) Then

            CheckBox17.Visible = True
            CheckBox16.Visible = True

        Else

            CheckBox17.Visible = False

            If CheckBox17.Checked Then

                CheckBox17.Checked = False

            End If

            CheckBox16.Visible = False

            If CheckBox16.Checked Then

                CheckBox16.Checked = False

            End If

        End If

        If AccountingRules.ResolveStatusFlag(CType(CInt(Val(ComboBox50.Text)), DocumentStatus), Not (Val(ComboBox43.Text) = 2)) = False Then

            GetCheckBoxActive.Enabled = False

            If GetCheckBoxActive.Checked Then

                GetCheckBoxActive.Checked = False

            End If

        Else

            GetCheckBoxActive.Enabled = True

        End If

    End Sub

#End Region

End Class
