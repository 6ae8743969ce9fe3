' Converts an entered amount between the units picked in the origin and target lists, and keeps
' the lists, factor and labels in step with the product code in CodeBox. A code change reloads the
' description and both lists through Renegocia. Each selection change runs AtualizaConversao,
' which rewrites the value for the origin's unit, fills ResultBox with the factor and reconfigures
' ValueBox. Units are told apart only by the first three characters of the list text, and "pre"
' and "val" get hour and decimal conversions instead of a factor. OkButton then fills
' ConvertedBox, and any edit of ValueBox clears it.
Partial Public NotInheritable Class HoraDecimalConverterForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub TargetList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TargetList.SelectedIndexChanged
        AtualizaConversao()
    End Sub

    ''' <summary>
    ''' Called on every origin or target selection change and once from Initialize, so it must
    ''' rebuild ResultBox, OkButton and ValueBox from the current selections alone.
    ''' </summary>
    Private Sub AtualizaConversao()

        AtualizaRotulos()

        Dim victp_Parcela As String
        victp_Parcela = ValueBox.Text

        ' A "pre" origin turns a plain number into hour form, and any other origin turns text
        ' holding ":" into a decimal; a value in neither form is kept as typed.
        If LCase(Trim(Mid(OriginList.Text, 1, 3))) = "pre" AndAlso IsNumeric(victp_Parcela) Then
            victp_Parcela = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(victp_Parcela), False, False, False)
        ElseIf LCase(Trim(Mid(OriginList.Text, 1, 3))) <> "pre" AndAlso victp_Parcela.Contains(":") Then
            victp_Parcela = NORRARA.DataHora.ConvHoraDecimal(victp_Parcela, False, False, False)
        End If

        ' Identical origin and target text blocks conversion: OkButton stays disabled until the
        ' selections differ.
        If OriginList.Text = TargetList.Text Then
            ResultBox.Text = "Abatimento = Acrescimo"
            ConvertedBox.Text = "Troca de Produto não permitida"
            OkButton.Enabled = False
        Else
            OkButton.Enabled = True

            ' A pairing of only "pre" and "val" units needs no factor; the "PREÇO" marker later
            ' makes AtualizaRotulos drop the conversion label.
            If (LCase(Trim(Mid(OriginList.Text, 1, 3))) = "pre" Or LCase(Trim(Mid(OriginList.Text, 1, 3))) = "val") And (LCase(Trim(Mid(TargetList.Text, 1, 3))) = "pre" Or LCase(Trim(Mid(TargetList.Text, 1, 3))) = "val") Then
                ResultBox.Text = "PREÇO"
                ResultBox.TextAlign = HorizontalAlignment.Left
            Else
                Dim vis_Codigo As String = Trim(CodeBox.Text)
                ' The code is placed unquoted in the filter, so only all-digit codes are looked
                ' up; anything else leaves the factor empty.
                If System.Text.RegularExpressions.Regex.IsMatch(vis_Codigo, "^[0-9]+$") Then
                    ResultBox.Text = AppSession.GetDatabase().TBLerCampoTabela("tbval=05", "tbval=06", "tbval2 = " & vis_Codigo & " and tbval3 = '" &
                                                                               Replace(Trim(Mid(OriginList.Text, 1, 3)), "'", "''") & "' and tbval4 = '" & Replace(Trim(Mid(TargetList.Text, 1, 3)), "'", "''") & "'", False)
                    ' With no row for origin→target, the row stored the other way round is used
                    ' and inverted, e.g. a stored 4 gives 1 / 4 = 0.25.
                    If ResultBox.Text = String.Empty Then
                        ResultBox.Text = AppSession.GetDatabase().TBLerCampoTabela("tbval=05", "tbval=06", "tbval2 = " & vis_Codigo & " and tbval4 = '" &
                                                                                   Replace(Trim(Mid(OriginList.Text, 1, 3)), "'", "''") & "' and tbval3 = '" & Replace(Trim(Mid(TargetList.Text, 1, 3)), "'", "''") & "'", False)
                        If ResultBox.Text <> String.Empty Then
                            ResultBox.Text = 1 / NORRARA.Numeros.ValEx(ResultBox.Text)
                        End If
                    End If
                Else
                    ResultBox.Text = String.Empty
                End If
                ResultBox.TextAlign = HorizontalAlignment.Right
            End If
            ConvertedBox.Text = String.Empty
        End If

        ' ValueBox's data type follows the origin: price entry for "pre", numeric entry otherwise.
        If LCase(Trim(Mid(OriginList.Text, 1, 3))) = "pre" Then
            ValueBox.Configura(NORRARA.Visual.TiposDados.Preco, Nothing, Nothing, 0, False)
        Else
            ValueBox.Configura(NORRARA.Visual.TiposDados.Numeros_ComDigitos, Nothing, Nothing, 0, False)
        End If
        ' Writing the value back after reconfiguring keeps the converted text, and it also fires
        ' ValueBox_TextChanged, which clears ConvertedBox.
        ValueBox.Text = victp_Parcela
    End Sub

    Private Sub OriginList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginList.SelectedIndexChanged
        AtualizaConversao()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        If ValueBox.Text.Length = 0 Then
            ConvertedBox.Text = String.Empty
        Else
            Dim vist_Valor As String
            Try
                ' pre→val: the hour text is normalised, turned into a decimal and formatted with 4
                ' decimals.
                If LCase(Trim(Mid(OriginList.Text, 1, 3))) = "pre" And LCase(Trim(Mid(TargetList.Text, 1, 3))) = "val" Then
                    vist_Valor = NORRARA.Formatacao.Formata_Hora(ValueBox.Text, False)
                    vist_Valor = NORRARA.DataHora.ConvHoraDecimal(vist_Valor, False, False, String.Empty)
                    vist_Valor = NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(vist_Valor), 4, False, String.Empty)

                ElseIf LCase(Trim(Mid(OriginList.Text, 1, 3))) = "val" And LCase(Trim(Mid(TargetList.Text, 1, 3))) = "pre" Then
                    vist_Valor = NORRARA.DataHora.ConvDecimalHora(ValueBox.Text, False, String.Empty, False)
                Else
                    ' Every other pair multiplies value by factor, e.g. 10 × 0.25 gives 2.5 with 4
                    ' decimals.
                    vist_Valor = NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(ValueBox.Text) * NORRARA.Numeros.ValEx(ResultBox.Text), 4, False, String.Empty)
                End If
            Catch
                ' Any failure in parsing or conversion shows an empty result rather than raising
                ' an error.
                vist_Valor = String.Empty
            End Try
            ConvertedBox.Text = vist_Valor
        End If
    End Sub

    Private Sub HoraDecimalConverterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("ico", 0)
        ' Registers this form's title and name with the main window's panel list; the same call is
        ' repeated on close.
        AppHost.AppSession.MainWindow.RegistraPainelLista(Text, Name, False)

        Initialize()
    End Sub

    Private Sub HoraDecimalConverterForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.RegistraPainelLista(Text, Name, False)
        ' Disposes the form once it has closed.
        MyBase.Dispose()
    End Sub

    Private _inicializou As Boolean
    ''' <summary>
    ''' Runs its setup only once unless ForcaInicializar is True.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForcaInicializar As Boolean = False)
        If Not _inicializou OrElse ForcaInicializar Then
            ' Calling the text-changed handler directly loads the description and both lists
            ' before either box is configured.
            CodeBox_TextChanged(CodeBox, New System.EventArgs)
            CodeBox.Configura(NORRARA.Visual.TiposDados.DataEx1_60, LookupButton, LookupLink, 0, False)
            ValueBox.Configura(NORRARA.Visual.TiposDados.Numeros_ComDigitos, Nothing, Nothing, 0, False)

            AtualizaConversao()

            _inicializou = True
        End If
    End Sub

    Private Sub Renegocia()
        Dim vis_reader As NORRARA.Dados.Recordset = Nothing

        ' The origin list stays disabled while its items are rebuilt, and both branches below
        ' enable it again.
        OriginList.Enabled = False
        Dim vis_Observacao As String
        Dim vis_Lembrete As String

        ' Current selections are kept by text so they can be found again after the lists are
        ' refilled.
        vis_Observacao = OriginList.Text
        vis_Lembrete = TargetList.Text
        OriginList.Items.Clear()
        TargetList.Items.Clear()

        ' With no code, origin lists PRECO first and target VALOR first, so both index-0 defaults
        ' give a PRECO→VALOR pair, not a blocked identical pair.
        If Trim(CodeBox.Text) = String.Empty Then
            OriginList.Items.Add("PRECO")
            OriginList.Items.Add("VALOR")
            TargetList.Items.Add("VALOR")
            TargetList.Items.Add("PRECO")
        End If

        Dim vis_Sqlstring As String
        Dim vis_Sufixo As String = Trim(CodeBox.Text)
        vis_Sqlstring = "SELECT codigo_tabela, (val, x, '10.4') as ComposicaoValor, codigo_origem, codigo_destino FROM view1359_" & vis_Sufixo & " order by codigo_tabela"
        ' The code becomes part of a view name, so the query runs only when it holds letters,
        ' digits or underscores.
        If System.Text.RegularExpressions.Regex.IsMatch(vis_Sufixo, "^[A-Za-z0-9_]*$") AndAlso
           AppSession.GetDatabase().TBExecutaSql(vis_Sqlstring, vis_reader, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not vis_reader.EOF
                ' Each row adds the same text to both lists, starting with the formatted table
                ' code.
                OriginList.Items.Add(NORRARA.Formatacao.FormatEx(vis_reader.Value("codigo_tabela"), "06", False, True, False, False) & " - " & vis_reader.Value("ComposicaoValor"))
                TargetList.Items.Add(NORRARA.Formatacao.FormatEx(vis_reader.Value("codigo_tabela"), "06", False, True, False, False) & " - " & vis_reader.Value("ComposicaoValor"))
                vis_reader.MoveNext()
            Loop
            OriginList.Enabled = True
        Else
            If OriginList.Items.Count > 0 Then
                OriginList.SelectedIndex = 0
            End If
            OriginList.Enabled = True
        End If

        ' Setting SelectedIndex fires the SelectedIndexChanged handlers, so each restored
        ' selection reruns AtualizaConversao.
        If OriginList.Items.Count > 0 Then
            If vis_Observacao = String.Empty Then
                OriginList.SelectedIndex = 0
            Else
                ' The earlier choice is found by its text with LocalizaItemCombo.
                OriginList.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(OriginList, vis_Observacao, False, False, -1)
            End If
        End If
        If TargetList.Items.Count > 0 Then
            If vis_Lembrete = String.Empty Then
                TargetList.SelectedIndex = 0
            Else
                TargetList.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TargetList, vis_Lembrete, False, False, -1)
            End If
        End If

        vis_reader = Nothing

    End Sub

    Private Sub ResultBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultBox.TextChanged
        AtualizaRotulos()
    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged

        ' The description is read with the code quoted, single quotes doubled.
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela("ComposicaoValor", "tbval=08", "tbval2 = '" & Replace(CodeBox.Text, "'", "''") & "'", False)
        AtualizaRotulos()
        Renegocia()
    End Sub

    Private Sub AtualizaRotulos()
        If ResultBox.Text = "PREÇO" Then
            ConversionLabel.Text = String.Empty
            UnitLabel.Text = "Valor"
        Else
            ' Shows the origin prefix, the factor as parsed by ValEx and the target prefix in
            ' upper case.
            ConversionLabel.Text = "Adição " & UCase(Trim(Mid(OriginList.Text, 1, 3))) & " " & NORRARA.Numeros.ValEx(ResultBox.Text) & " " & UCase(Trim(Mid(TargetList.Text, 1, 3))) & "'"

            ' The caption reads "Somado" while a code is entered and "Novo" when the code is
            ' blank.
            UnitLabel.Text = "Valor " & If(Trim(CodeBox.Text) <> String.Empty, "Somado", "Novo")
        End If
    End Sub


    Public Sub OnLookupLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LookupLink.LinkClicked
        ' The entered code is copied to the product form only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, "Produto", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = CodeBox.Text
        End If
    End Sub

    Private Sub LookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookupButton.Click
        ' Opens the product search dialog bound to CodeBox, so a chosen product lands in that box.
        FormStateHelpers.ShowLookupDialog("Produto", CodeBox, "Pesquisa Produto", String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub


    Private Sub ValueBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValueBox.TextChanged
        ' A changed amount makes any earlier result stale, so it is cleared until OK is pressed
        ' again.
        ConvertedBox.Text = String.Empty
    End Sub
End Class
