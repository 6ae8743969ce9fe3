' Prompts the user for one value, typed into ValueTextBox or picked as a date or time in
' DatePicker, and returns it through a ByRef string. ShowPrompt sets the title, label, form
' height, input control, width and masking before it calls ShowDialog, so Form_Activated sees
' those settings already in place. On OK the value is converted by data type and written back; on
' any other result xSaida keeps its incoming value and False is returned.
Imports NORRARA.Visual

Friend NotInheritable Class InputDialog

    '--------------------------------------------------------------------------------------------------------------
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focusing the form first and then the visible input puts the caret in the field that
        ' ShowPrompt chose.
        Me.Focus()
        If ValueTextBox.Visible = True Then
            ValueTextBox.Focus()
        Else
            If DatePicker.Visible = True Then
                DatePicker.Focus()
            End If
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = NORRARA.ResLib.RecIcone("message_info.ico", 0)
        Me.Logo.Image = NORRARA.ResLib.RecImagem("message_info.ico", 32)
    End Sub

    Private xTipoDados As TiposDados = TiposDados.Texto
    Public Function ShowPrompt(ByVal xtitulo As String, ByVal xlabel As String, ByRef xSaida As String, ByVal xMax As Int32, ByVal xTipoDadosX As TiposDados, ByVal Senha As Boolean, ByVal CaracterEspecialPermitir As String) As Boolean

        If xtitulo <> String.Empty Then Me.Text = xtitulo
        If xlabel <> String.Empty Then
            Me.MessageLabel.Text = xlabel
            'ALTERAR ALTURA DO FORMULARIO
            Dim newFontHeight As Integer
            Using g As System.Drawing.Graphics = Me.MessageLabel.CreateGraphics
                ' Measuring with a 485-pixel wrap width gives the wrapped text height; if the
                ' label is 40 high and the text needs 60, the form grows by 20.
                newFontHeight = g.MeasureString(Me.MessageLabel.Text, Me.MessageLabel.Font, 485).Height
            End Using
            If newFontHeight > Me.MessageLabel.Height Then
                Me.Height = Me.Height + (newFontHeight - Me.MessageLabel.Height)
            End If
        End If


        xTipoDadosX = xTipoDadosX
        Me.ValueTextBox.TabIndex = 0
        ' Only a non-empty string replaces the text box's allowed special characters; otherwise
        ' its existing setting stays.
        If CaracterEspecialPermitir.Length > 0 Then
            Me.ValueTextBox.CaracterEspecialPermitir = CaracterEspecialPermitir
        End If


        'Seleciona o controle
        If xTipoDadosX = TiposDados.Datas Then
            ValueTextBox.Visible = False
            DatePicker.Visible = True
            DatePicker.Format = DateTimePickerFormat.[Short]
            ' An unparsable xSaida leaves the picker at its current value instead of failing the
            ' assignment.
            If IsDate(xSaida) = True Then
                DatePicker.Value = xSaida
            End If
        ElseIf xTipoDadosX = TiposDados.Horas Then
            ValueTextBox.Visible = False
            DatePicker.Visible = True
            DatePicker.Format = DateTimePickerFormat.[Time]
            If IsDate(xSaida) = True Then
                DatePicker.Value = xSaida
            End If
        Else
            DatePicker.Visible = False
            ValueTextBox.Visible = True

            'Seleciona o tipo
            ValueTextBox.TipoDados = xTipoDadosX

            'Texto para exibição
            Me.ValueTextBox.Text = xSaida

            'Max caracteres
            ValueTextBox.MaxLength = xMax


            Dim newTextWidth As Int32
            Dim newTextWidthNOVO As Int32
            ' For limits outside 1 to 253, the width is set to the measured width only when that
            ' exceeds 480 pixels or the current width; limits inside that range size the box to
            ' xMax "A" characters, with 82 pixels as the floor.
            If xMax <= 0 OrElse xMax >= 254 Then
                'Apuração do tamanho
                Using g As System.Drawing.Graphics = Me.ValueTextBox.CreateGraphics
                    newTextWidth = CInt(g.MeasureString(StrDup(xMax, "A"), Me.ValueTextBox.Font).Width)
                End Using
                If newTextWidth > 480 Then ValueTextBox.Width = newTextWidth

                If newTextWidth > ValueTextBox.Width Then
                    ValueTextBox.Width = newTextWidth
                End If
            Else
                Using g As System.Drawing.Graphics = Me.ValueTextBox.CreateGraphics
                    newTextWidthNOVO = CInt(g.MeasureString(StrDup(xMax, "A"), Me.ValueTextBox.Font).Width)
                End Using
                If newTextWidthNOVO < 82 Then
                    newTextWidthNOVO = 82
                End If
                Me.ValueTextBox.Width = newTextWidthNOVO
            End If
        End If

        'Caracter da senha
        If Senha Then
            ValueTextBox.PasswordChar = "*"c
        Else
            ' Nothing gives the default Char, which removes any mask left from an earlier call.
            ValueTextBox.PasswordChar = Nothing
        End If

        'Executa o formulário
        Dim ret As Boolean
        ' ShowDialog blocks until the form closes, and only OK writes back to xSaida.
        If ShowDialog() = DialogResult.OK Then

            'Retorno do valor
            If xTipoDadosX = TiposDados.Datas OrElse xTipoDadosX = TiposDados.Horas Then
                ' The picker's DateTime is converted to a string for xSaida, in both Datas and
                ' Horas modes.
                xSaida = DatePicker.Value
            Else

                Select Case xTipoDadosX
                    ' These text types are returned exactly as typed, without the trimming applied
                    ' in the fallback branch.
                    Case TiposDados.NumerosLetras, TiposDados.NumerosLetrasSomente, TiposDados.Livre
                        xSaida = ValueTextBox.Text

                    Case Else
                        If xTipoDadosX = TiposDados.Decimais Then

                            'Conversão Decimais
                            xSaida = NORRARA.Numeros.ValExStr(ValueTextBox.Text, False)

                        ElseIf xTipoDadosX = TiposDados.Inteiros Then
                            ' Val reads only the leading numeric part, so "12a" yields 12, and
                            ' that Double is turned back into a string.
                            xSaida = Val(ValueTextBox.Text)
                        Else
                            xSaida = Trim(ValueTextBox.Text)
                        End If
                End Select
            End If

            ret = True
        Else
            ret = False
        End If

        Return ret
    End Function


End Class
