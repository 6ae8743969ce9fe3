' Fills and reacts to the address and contact parts of this form, reading rows through the session
' database and writing the values into text boxes, check boxes, combos and labels.
' LoadAddressRecord queries by the number in GetVisualTextBox01. Among other fields, it writes a
' number into GetVisualTextBox08, and LoadContactRecord uses that number as its key, so the
' contact shown follows whichever value the address load last left there. The two status handlers
' relabel captions from the flag text the loaders write, and country names are resolved from a
' code kept in each country box's Tag. F2 and F4 are routed to the form's processing and dialog
' methods.
Partial Public NotInheritable Class ItemSelectionForm
    Inherits Form

    ''' <summary>
    ''' Load handler that recomputes the totals once, so they match the form's initial contents
    ''' before any edit.
    ''' </summary>
    Private Sub HandleLoad(sender As Object, e As EventArgs)
        RecalculateTotals()
    End Sub

    Private Sub InitializeCountryFields()
        ' Single quotes in GetVisualTextBox04 are doubled so the value stays inside the quoted
        ' literal of the condition. The single field read replaces GetTextBox05's text.
        Me.GetTextBox05().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(GetVisualTextBox04().Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
        ' Index 0 needs the type combo to hold at least one item; on an empty combo, WinForms
        ' raises ArgumentOutOfRangeException.
        Me.GetTypeCombo().SelectedIndex = 0
        RefreshView()
    End Sub

    ''' <summary>
    ''' Picks a colour by exact text match: one value gives red, either of two other values gives
    ''' yellow, and anything else, including empty text, returns to the default control colour.
    ''' </summary>
    Private Sub UpdateStatusColor(sender As Object, e As EventArgs)
        If GetTextBox01().Text = StringResources.GetCachedString(1277112020) Then
            GetTextBox01().BackColor = Color.Red
        ElseIf GetTextBox01().Text = StringResources.GetCachedString(1277134368) Or GetTextBox01().Text = StringResources.GetCachedString(1277134390) Then
            GetTextBox01().BackColor = Color.Yellow
        Else
            GetTextBox01().BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub LoadAddressRecord(sender As Object, e As EventArgs)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The key comes from Val of GetVisualTextBox01, which yields 0 for empty or non-numeric
        ' text, so such text queries key 0 rather than failing.
        Dim sql As String = StringResources.GetCachedString(1277133258) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277136631) & Val(GetVisualTextBox01().Text)
        Dim strM As String = String.Empty
        If bd.TBExecutaSql(sql, rs, strM, True, String.Empty, False) > 0 Then
            ' A flag of exactly 1 maps to one display string and any other value to a second.
            ' UpdatePrimaryStatus later compares against the first string.
            GetInputTextBox11().Text = If(Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1.0#, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
            GetInputTextBox10().Text = rs.Value(StringResources.GetCachedString(1276679439))
            GetInputTextBox9().Text = rs.Value(StringResources.GetCachedString(1276679450))
            GetInputTextBox2().Text = rs.Value(StringResources.GetCachedString(1276679521))
            GetTextBox02().Text = rs.Value(StringResources.GetCachedString(1276645214))
            ' Any nonzero numeric value checks the box; text that Val cannot read counts as 0 and
            ' leaves it unchecked.
            GetActiveCheckBox2().Checked = Val(rs.Value(StringResources.GetCachedString(1276990778))) <> 0.0#
            GetInputTextBox3().Text = NORRARA.Enderecos.MontaEndereco(rs.Value(StringResources.GetCachedString(1276647885)), rs.Value(StringResources.GetCachedString(1276647699)), rs.Value(StringResources.GetCachedString(1276648922)), StringResources.GetCachedString(1276647805))
            GetInputTextBox4().Text = rs.Value(StringResources.GetCachedString(1276647899))
            GetInputTextBox5().Text = rs.Value(StringResources.GetCachedString(1276647716))
            GetInputTextBox8().Text = rs.Value(StringResources.GetCachedString(1276647729))
            GetInputTextBox7().Text = rs.Value(StringResources.GetCachedString(1276647743))
            ' The processed country code is kept in Tag while Text shows its name from the session
            ' country list. LookupCountryName reads the Tag, not the visible name.
            GetInputTextBox12().Tag = NORRARA.Enderecos.ProcessaSiglaPais(rs.Value(StringResources.GetCachedString(1276647684)))
            GetInputTextBox12().Text = AppSession.Session.FieldValues.GetCountryList().GetCountryName(GetInputTextBox12().Tag)
            GetInputTextBox1().Text = rs.Value(StringResources.GetCachedString(1277136498))
            ' This value is the key LoadContactRecord reads, so the contact follows the address
            ' row just loaded.
            GetVisualTextBox08().Text = rs.Value(StringResources.GetCachedString(1276685597))
            ' The numeric box is written only for a nonzero value; a zero, and the no-row branch,
            ' leave its previous text in place.
            If Val(rs.Value(StringResources.GetCachedString(1276698553))) <> 0.0# Then GetNumericTextBox().Text = Val(rs.Value(StringResources.GetCachedString(1276698553)))
            ' A flag of 1 paints the text red. Otherwise the colour is copied from
            ' GetInputTextBox4 to restore the normal colour after an earlier red row.
            If Val(rs.Value(StringResources.GetCachedString(1277136455))) = 1.0# Then
                GetInputTextBox1().ForeColor = Color.Red
            Else
                GetInputTextBox1().ForeColor = GetInputTextBox4().ForeColor
            End If
            Dim cmb As ComboBox = GetCategoryCombo()
            Dim cmbf As ComboBox = GetCategoryCombo()
            ' LocalizaItemCombo finds the entry matching the stored category number. The index
            ' found is applied after the combo is passed back through SetCategoryCombo.
            Dim i As Integer = NORRARA.Visual.Forms.LocalizaItemCombo(cmbf, Val(rs.Value(StringResources.GetCachedString(1277120983))), True, True, -1)
            SetCategoryCombo(cmbf)
            cmb.SelectedIndex = i
        Else
            ' No matching row: every filled field is cleared and the category combo is left with
            ' no selection (index -1).
            GetInputTextBox11().Text = String.Empty
            GetInputTextBox10().Text = String.Empty
            GetInputTextBox9().Text = String.Empty
            GetVisualTextBox08().Text = String.Empty
            GetCategoryCombo().SelectedIndex = -1
            GetTextBox02().Text = String.Empty
            GetActiveCheckBox2().Checked = False
            GetInputTextBox3().Text = String.Empty
            GetInputTextBox4().Text = String.Empty
            GetInputTextBox5().Text = String.Empty
            GetInputTextBox8().Text = String.Empty
            GetInputTextBox7().Text = String.Empty
            GetInputTextBox2().Text = String.Empty
            ' A fixed default code goes into the Tag so the country box still shows a name when no
            ' row exists.
            GetInputTextBox12().Tag = StringResources.GetCachedString(1276939086)
            GetInputTextBox12().Text = AppSession.Session.FieldValues.GetCountryList().GetCountryName(GetInputTextBox12().Tag)
            GetInputTextBox1().Text = String.Empty
            GetInputTextBox1().ForeColor = GetInputTextBox4().ForeColor
        End If
        rs = Nothing
    End Sub

    Private Sub RefreshAlertButton()
        Dim bae As NORRARA.Visual.ButtonAlerta = GetAlertButton()
        ' Val returns a Double, which CInt rounds to an Integer with banker's rounding, so 2.5
        ' becomes 2 and 3.5 becomes 4 before the icon is chosen.
        FormStateHelpers.SetAlertButtonIcon(bae, CInt(Val(GetVisualTextBox01().Text)))
        SetAlertButton(bae)
        RefreshView()
    End Sub

    Private Sub UpdatePrimaryStatus(sender As Object, e As EventArgs)
        ' Compares against the same string LoadAddressRecord writes for flag 1, which picks the
        ' first caption pair; any other text, including empty, picks the second.
        If GetInputTextBox11().Text = StringResources.GetCachedString(1276974306) Then
            GetCaptionLabel8().Text = StringResources.GetCachedString(1276837341)
            GetCaptionLabel7().Text = StringResources.GetCachedString(1276837128)
        Else
            GetCaptionLabel8().Text = StringResources.GetCachedString(1276896832)
            GetCaptionLabel7().Text = StringResources.GetCachedString(1276957853)
        End If
    End Sub

    Private Sub UpdateSecondaryStatus(sender As Object, e As EventArgs)
        ' Same test as UpdatePrimaryStatus, but on the flag text LoadContactRecord writes into
        ' GetTextBox09, relabelling the contact captions.
        If GetTextBox09().Text = StringResources.GetCachedString(1276974306) Then
            GetContactCaptionLabel().Text = StringResources.GetCachedString(1276837341)
            GetContactLabel().Text = StringResources.GetCachedString(1276837128)
        Else
            GetContactCaptionLabel().Text = StringResources.GetCachedString(1276896832)
            GetContactLabel().Text = StringResources.GetCachedString(1276957853)
        End If
    End Sub

    Private Sub LoadContactRecord(sender As Object, e As EventArgs)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim rs2 As NORRARA.Dados.Recordset = Nothing
        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' Keyed by the numeric value of GetVisualTextBox08, normally set by LoadAddressRecord;
        ' empty text gives key 0.
        Dim sql As String = StringResources.GetCachedString(1277159678) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276904181), EnderecoService.TipoEntidade.Contato, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1277159861) & Val(GetVisualTextBox08().Text)
        Dim strM As String = String.Empty
        If bd.TBExecutaSql(sql, rs, strM, True, String.Empty, False) > 0 Then
            GetTextBox09().Text = If(Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1.0#, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
            GetTextBox08().Text = rs.Value(StringResources.GetCachedString(1276679439))
            GetContactCodeTextBox().Text = rs.Value(StringResources.GetCachedString(1276679450))
            GetContactNameTextBox().Text = rs.Value(StringResources.GetCachedString(1276645214))
            GetContactAddressTextBox().Text = NORRARA.Enderecos.MontaEndereco(rs.Value(StringResources.GetCachedString(1276647885)), rs.Value(StringResources.GetCachedString(1276647699)), rs.Value(StringResources.GetCachedString(1276648922)), StringResources.GetCachedString(1276647805))
            GetTextBox18().Text = rs.Value(StringResources.GetCachedString(1276647716))
            GetTextBox20().Text = rs.Value(StringResources.GetCachedString(1276647743))
            ' Unlike the address load, the Tag takes the column value as read, with no
            ' ProcessaSiglaPais step.
            GetContactCountryTextBox().Tag = rs.Value(StringResources.GetCachedString(1276647684))
            GetContactCountryTextBox().Text = AppSession.Session.FieldValues.GetCountryList().GetCountryName(GetContactCountryTextBox().Tag)
            GetTextBox10().Text = rs.Value(StringResources.GetCachedString(1276679521))
            ' Reads a field from the row keyed by GetVisualTextBox01 and compares it with the
            ' contact key. For example, stored 17 with "17" in the box takes GetVisualTextBox06
            ' from that same table. "18" in the box runs a second query on both keys instead, and
            ' that query empties the box when it finds no row.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.GetVisualTextBox01().Text), False)) = Val(GetVisualTextBox08().Text) Then
                GetVisualTextBox06().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277100764), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.GetVisualTextBox01().Text), False)
            Else
                Dim bd1 As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                Dim sql1 As String = StringResources.GetCachedString(1277159825) & Val(GetVisualTextBox08().Text) & StringResources.GetCachedString(1277071588) & Val(Me.GetVisualTextBox01().Text) & StringResources.GetCachedString(1277159898)
                Dim strM1 As String = String.Empty
                If bd1.TBExecutaSql(sql1, rs2, strM1, True, String.Empty, False) > 0 Then
                    GetVisualTextBox06().Text = rs2.Value(StringResources.GetCachedString(1277100764))
                Else
                    GetVisualTextBox06().Text = String.Empty
                End If
            End If
            rs2 = Nothing
        Else
            ' No contact row: all contact fields, including GetVisualTextBox06, are cleared, and
            ' the country Tag falls back to the default code.
            GetTextBox09().Text = String.Empty
            GetTextBox08().Text = String.Empty
            GetContactCodeTextBox().Text = String.Empty
            GetContactNameTextBox().Text = String.Empty
            GetContactAddressTextBox().Text = String.Empty
            GetTextBox18().Text = String.Empty
            GetTextBox20().Text = String.Empty
            GetContactCountryTextBox().Tag = StringResources.GetCachedString(1276939086)
            GetContactCountryTextBox().Text = AppSession.Session.FieldValues.GetCountryList().GetCountryName(GetContactCountryTextBox().Tag)
            GetTextBox10().Text = String.Empty
            GetVisualTextBox06().Text = String.Empty
        End If
        rs = Nothing
    End Sub

    Private Sub LookupCountryName(sender As Object, e As EventArgs)
        ' The condition joins the quote-doubled text of GetInputTextBox7 with the processed
        ' country code from GetInputTextBox12's Tag, so it depends on that Tag having been set by
        ' a load.
        GetInputTextBox6().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276648071) & Replace(GetInputTextBox7().Text, "'", "''") & StringResources.GetCachedString(1276938435) & NORRARA.Enderecos.ProcessaSiglaPais(GetInputTextBox12().Tag) & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub HandleShortcutKeys(sender As Object, e As KeyEventArgs)
        ' F2 and F4 call their handlers with Nothing as sender and event data, so those handlers
        ' receive no event details; other keys are ignored.
        If e.KeyCode = Keys.F2 Then
            ProcessFirstTextBox(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F4 Then
            OpenDialogFromLinkB(Nothing, Nothing)
        End If
    End Sub

    Private Sub HandlePageKeys(sender As Object, e As KeyEventArgs)
        ' Same key routing for the second control, sending F2 and F4 to its own pair of methods.
        If e.KeyCode = Keys.F2 Then
            ProcessSecondTextBox(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F4 Then
            OpenDialogFromLinkA(Nothing, Nothing)
        End If
    End Sub

End Class
