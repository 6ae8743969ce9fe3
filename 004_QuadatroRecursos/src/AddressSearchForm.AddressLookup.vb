' Searches addresses by state, city and street and fills a five-column result grid, plus two grid
' helpers for keyboard navigation and street-type classification. SearchAddresses reads the UF,
' Cidade and Rua fields through GetFieldBySlot, rebuilds the grid columns, and either warns about
' missing input or calls NORRARA.Enderecos.BuscarEnderecosPorRuaWeb and copies each returned
' record into a row. The grid is reached only through GetResultGrid, so the column order set up
' here must match the TextMatrix indexes used when filling rows. ClassifyStreetType writes its
' result through a ByRef parameter and leaves it untouched when nothing matches.
Partial Public NotInheritable Class AddressSearchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when a required field is blank. It returns True once the lookup has been
    ''' attempted, even if the lookup failed or produced no rows.
    ''' </summary>
    Private Function SearchAddresses() As Boolean

        Dim i As Long
        Dim ee As NORRARA.Enderecos.DadosEndereco() = Nothing
        Dim lx As Long
        Dim xUF As String = GetFieldBySlot(FieldSlot.UF).Text
        Dim xCidade As String = GetFieldBySlot(FieldSlot.Cidade).Text
        Dim xRua As String = GetFieldBySlot(FieldSlot.Rua).Text

        SearchAddresses = False

        GetResultGrid().AutoRedraw = True
        ' Rows and columns are both cleared so that repeated searches never stack columns or keep
        ' old results.
        Call GetResultGrid().ClearRows()
        Call GetResultGrid().ClearCols()
        ' The five columns are added in the order UF, Cidade, Rua, Bairro, CEP, which is the order
        ' of the indexes 0 to 4 used in the fill loop below.
        Call GetResultGrid().AddColText(StringResources.GetCachedString(1276647743),
                                        NORRARA.Visual.TiposDados.Caracter,
                                        0,
                                        True,
                                        String.Empty,
                                        2,
                                        True,
                                        KnownColor.Transparent,
                                        KnownColor.Transparent,
                                        True,
                                        DataGridViewContentAlignment.NotSet)
        Call GetResultGrid().AddColText(StringResources.GetCachedString(1276647716),
                                        NORRARA.Visual.TiposDados.Caracter,
                                        0,
                                        True,
                                        String.Empty,
                                        2,
                                        True,
                                        KnownColor.Transparent,
                                        KnownColor.Transparent,
                                        True,
                                        DataGridViewContentAlignment.NotSet)
        Call GetResultGrid().AddColText(StringResources.GetCachedString(1276647885),
                                        NORRARA.Visual.TiposDados.Caracter,
                                        0,
                                        True,
                                        String.Empty,
                                        2,
                                        True,
                                        KnownColor.Transparent,
                                        KnownColor.Transparent,
                                        True,
                                        DataGridViewContentAlignment.NotSet)
        Call GetResultGrid().AddColText(StringResources.GetCachedString(1276647899),
                                        NORRARA.Visual.TiposDados.Caracter,
                                        0,
                                        True,
                                        String.Empty,
                                        2,
                                        True,
                                        KnownColor.Transparent,
                                        KnownColor.Transparent,
                                        True,
                                        DataGridViewContentAlignment.NotSet)
        Call GetResultGrid().AddColText(StringResources.GetCachedString(1276647729),
                                        NORRARA.Visual.TiposDados.Caracter,
                                        0,
                                        True,
                                        String.Empty,
                                        2,
                                        True,
                                        KnownColor.Transparent,
                                        KnownColor.Transparent,
                                        True,
                                        DataGridViewContentAlignment.NotSet)

        ' All three fields are required. Whitespace-only input counts as empty because each value
        ' is trimmed before it is compared.
        If Trim(xUF) = "" Or Trim(xCidade) = "" Or Trim(xRua) = "" Then
            If Me.Visible Then
                ' The message is a fixed prefix plus one fragment for each blank field. For
                ' example, with UF filled in and city and street blank, the city and street
                ' fragments are appended. The dialog and focus change happen only while the form
                ' is visible.
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276939918) + If(Trim(xUF) <> "", String.Empty, StringResources.GetCachedString(1276939834)) +
                                                If(Trim(xCidade) <> "", String.Empty, StringResources.GetCachedString(1276939794)) +
                                                If(Trim(xRua) <> "", String.Empty, StringResources.GetCachedString(1276939881)), MsgBoxStyle.Exclamation, String.Empty)
                ' Focus goes to the first blank field in the order UF, Cidade, Rua.
                If Trim(xUF) = "" Then
                    Call NORRARA.Visual.Forms.Foco(GetFieldBySlot(FieldSlot.UF), True, True)
                ElseIf Trim(xCidade) = "" Then
                    Call NORRARA.Visual.Forms.Foco(GetFieldBySlot(FieldSlot.Cidade), True, True)
                ElseIf Trim(xRua) = "" Then
                    Call NORRARA.Visual.Forms.Foco(GetFieldBySlot(FieldSlot.Rua), True, True)
                End If
            End If
            GetResultGrid().AutoRedraw = True
            Exit Function
        End If

        Call NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)

        Dim ErrMsg As String = String.Empty
        ' ee is filled by reference and ErrMsg receives the failure text. Both are read only after
        ' the call returns.
        If NORRARA.Enderecos.BuscarEnderecosPorRuaWeb(ee, xUF, xCidade, xRua, ErrMsg) Then
            ' UBound(ee) relies on the call having allocated ee whenever it returns True.
            For lx = 0 To UBound(ee)
                ' The first entry with a blank street ends the copy, so any trailing empty entries
                ' are ignored. With three entries where the second has a blank Rua, only one row
                ' is added.
                If Trim(ee(lx).Rua) = "" Then Exit For
                ' AddRow returns the new row's index, which the TextMatrix writes below then
                ' target.
                i = GetResultGrid().AddRow
                GetResultGrid().TextMatrix(i, 0) = ee(lx).UF
                GetResultGrid().TextMatrix(i, 1) = ee(lx).Cidade
                GetResultGrid().TextMatrix(i, 2) = ee(lx).Rua
                GetResultGrid().TextMatrix(i, 3) = ee(lx).Bairro
                GetResultGrid().TextMatrix(i, 4) = ee(lx).CEP
            Next
            ' Sizing runs once, after all rows are in place.
            Call GetResultGrid().AutoResize(False, True)
        ElseIf Me.Visible Then
            ' The wait cursor is restored before the error dialog so the dialog does not appear
            ' under a busy cursor.
            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            Call NORRARA.Geral.MsgBox(ErrMsg, MsgBoxStyle.Exclamation, String.Empty)
        End If
        ' This runs on every path after the wait cursor was set.
        Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        GetResultGrid().AutoRedraw = True

        SearchAddresses = True

    End Function

#Region " Grid Endereço "

    ''' <summary>
    ''' Pressing Down moves focus from the input fields into the result grid. Nothing happens when
    ''' the grid is hidden.
    ''' </summary>
    Private Sub HandleResultsKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Down Then
            If GetResultGrid().Visible Then
                Call GetResultGrid().Select()
                Call GetResultGrid().Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets Linha to 2 or 4 from the text of codigo. When no rule matches, Linha keeps the value
    ''' the caller passed in.
    ''' </summary>
    Private Sub ClassifyStreetType(ByVal codigo As System.String, ByRef Linha As System.Int16)

        ' Null or empty input returns at once and leaves Linha unchanged.
        If codigo Is Nothing OrElse codigo.Length = 0 Then Return

        ' Both sides of the first comparison are lowercased, so matching against the configured
        ' labels ignores case and surrounding spaces.
        codigo = codigo.Trim.ToLower

        Select Case codigo
            ' An exact match with any of these six configured values gives 2. This check runs
            ' before the substring checks, so it takes priority over them.
            Case AccountingRules.ReadConfiguredLabelD().ToLower,
                 AccountingRules.GetDefaultUnitCode().ToLower,
                 AccountingRules.GetDefaultUnitName().ToLower,
                 AccountingRules.ReadConfiguredLabelA().ToLower,
                 AccountingRules.ReadConfiguredLabelB().ToLower,
                 AccountingRules.ReadConfiguredLabelC().ToLower
                Linha = 2
                Exit Sub
        End Select

        ' The substring checks run in order and the first hit wins: either of the first two
        ' resources gives 4, the third gives 4, and the fourth gives 2.
        If codigo.Contains(StringResources.GetCachedString(1276939854)) OrElse
           codigo.Contains(StringResources.GetCachedString(1276939865)) Then

            Linha = 4
            Exit Sub

        ElseIf codigo.Contains(StringResources.GetCachedString(1276837503)) Then

            Linha = 4
            Exit Sub

        ElseIf codigo.Contains(StringResources.GetCachedString(1276895490)) Then

            Linha = 2
            Exit Sub

        End If

    End Sub

#End Region

End Class
