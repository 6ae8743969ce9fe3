' Fills or clears this search form's fields from the database when the record key changes,
' refreshes a country name through a table lookup, and sums weighted values from grid rows.
' LoadRecordOnChange queries by the numeric value of VisualTextBox1 and copies the columns into
' text boxes. It then resolves a related name either by direct field lookups or by a second query
' keyed on both VisualTextBox1 and NotesTextBox. All database access goes through the shared
' AppSession database, and SQL fragments and column names come from StringResources cached
' strings.
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    Private Sub LoadRecordOnChange(sender As Object, e As System.EventArgs)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' Val turns the box text into a number, so blank or non-numeric input becomes 0 and the
        ' query still runs with that key.
        Dim sql As String = StringResources.GetCachedString(1277136464) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276904181), EnderecoService.TipoEntidade.COLECAO, EnderecoService.TipoRegistro.PREFIXO) & StringResources.GetCachedString(1277136661) & Val(VisualTextBox1.Text)
        Dim errorText As String = String.Empty
        ' A positive return is taken as a row found; otherwise the bound fields are cleared in the
        ' else branch.
        If db.TBExecutaSql(sql, rs, errorText, True, String.Empty, False) > 0 Then
            ' A stored value of exactly 1 selects the first label; anything else, including blank,
            ' selects the second.
            PersonTypeTextBox.Text = If(Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
            DocumentTextBox.Text = rs.Value(StringResources.GetCachedString(1276679439))
            RegistrationTextBox.Text = rs.Value(StringResources.GetCachedString(1276679450))
            StandardTextBox7.Text = rs.Value(StringResources.GetCachedString(1276645214))
            StandardTextBox1.Text = Enderecos.MontaEndereco(rs.Value(StringResources.GetCachedString(1276647885)), rs.Value(StringResources.GetCachedString(1276647699)), rs.Value(StringResources.GetCachedString(1276648922)), StringResources.GetCachedString(1276647805))
            DistrictTextBox.Text = rs.Value(StringResources.GetCachedString(1276647716))
            StandardTextBox4.Text = rs.Value(StringResources.GetCachedString(1276647743))
            ' The raw code is kept in Tag so that Text can show its description from the session
            ' code table.
            StandardTextBox3.Tag = rs.Value(StringResources.GetCachedString(1276647684))
            StandardTextBox3.Text = AppSession.Session.FieldValues.GetCodeTable().GetDescription(StandardTextBox3.Tag)
            ContactTextBox.Text = rs.Value(StringResources.GetCachedString(1276679521))
            Dim relatedRs As Recordset = Nothing
            ' If the field read with NotesTextBox's key already equals the current record key, the
            ' name is read straight from the same table with the same filter; otherwise a query
            ' combining both keys is run.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685597),
                                   StringResources.GetCachedString(1276671940),
                                   StringResources.GetCachedString(1276644309) & Val(NotesTextBox.Text),
                                   False)) = Val(VisualTextBox1.Text) Then
                RelatedNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277100764),
                                   StringResources.GetCachedString(1276671940),
                                   StringResources.GetCachedString(1276644309) & Val(NotesTextBox.Text),
                                   False)
            Else
                Dim relatedDb As BaseDadosX = AppSession.GetDatabase()
                Dim relatedSql As String = StringResources.GetCachedString(1277136758) & Val(VisualTextBox1.Text) & StringResources.GetCachedString(1277136017) & Val(NotesTextBox.Text) & StringResources.GetCachedString(1277136106)
                ' Reset so it holds only this query's message.
                errorText = String.Empty
                If relatedDb.TBExecutaSql(relatedSql, relatedRs, errorText, True, String.Empty, False) > 0 Then
                    RelatedNameTextBox.Text = relatedRs.Value(StringResources.GetCachedString(1277100764))
                Else
                    RelatedNameTextBox.Text = String.Empty
                End If
            End If
            relatedRs = Nothing
            ' Blank values leave StandardTextBox6 and StandardTextBox5 unchanged, and the
            ' not-found branch does not clear them either, so earlier text can remain.
            If Trim(rs.Value(StringResources.GetCachedString(1277136081))) <> String.Empty Then
                StandardTextBox6.Text = rs.Value(StringResources.GetCachedString(1277136081))
            End If
            If Trim(rs.Value(StringResources.GetCachedString(1277136093))) <> String.Empty Then
                StandardTextBox5.Text = rs.Value(StringResources.GetCachedString(1277136093))
            End If
            Return
        Else
            ' With no row, the fields are emptied; Tag is cleared before the description lookup,
            ' so that lookup runs for an empty code.
            StandardTextBox7.Text = String.Empty
            StandardTextBox1.Text = String.Empty
            DistrictTextBox.Text = String.Empty
            StandardTextBox4.Text = String.Empty
            StandardTextBox3.Tag = String.Empty
            StandardTextBox3.Text = AppSession.Session.FieldValues.GetCodeTable().GetDescription(StandardTextBox3.Tag)
            DocumentTextBox.Text = String.Empty
            RegistrationTextBox.Text = String.Empty
            PersonTypeTextBox.Text = String.Empty
            ContactTextBox.Text = String.Empty
            RelatedNameTextBox.Text = String.Empty
        End If
    End Sub

    Private Sub UpdateCountryName(sender As Object, e As EventArgs)
        ' Single quotes are doubled so the typed country code stays inside its quoted SQL literal;
        ' the value in PhoneTextBox.Tag passes through ProcessaSiglaPais before it is joined into
        ' the filter.
        CountryTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214),
                                                               StringResources.GetCachedString(1276938390),
                                                               StringResources.GetCachedString(1276648071) & Replace(CountryCodeTextBox.Text, "'", "''") & StringResources.GetCachedString(1276938435) & Enderecos.ProcessaSiglaPais(PhoneTextBox.Tag) & StringResources.GetCachedString(1276645316),
                                                               False)
    End Sub

    Private Sub EnableEditing(sender As Object, e As System.EventArgs)
        ' All the work is delegated to RecalculateTotals with True.
        RecalculateTotals(True)
    End Sub

    Private Function CalculateWeightedTotal() As Double
        Dim total As Double = 0
        ' Every row from 0 upward is scanned, so row 0 is treated like any data row.
        For row As Integer = 0 To GridColumns.Rows - 1
            ' Only rows whose column 1 is numerically 0 count; Val also yields 0 for blank or
            ' non-numeric text, so those rows are included too.
            If Val(GridColumns.TextMatrix(row, 1)) = 0 Then
                ' The percentage from columns 8 and 11 is rounded to the session's RoundingDigits
                ' before use; for example, a column 7 value of 4 with a rounded percentage of 2.5
                ' adds 10 to the total.
                Dim percent As Double = Math.Round(Numeros.CalculaPercentual(Numeros.ValEx(GridColumns.TextMatrix(row, 8)), Numeros.ValEx(GridColumns.TextMatrix(row, 11)), True), AppSession.Session.RoundingDigits)
                total = total + (Numeros.ValEx(GridColumns.TextMatrix(row, 7)) * percent)
            End If
        Next
        Return total
    End Function

End Class
