' Edits a label layout model: page dimensions mirrored between text boxes and an HtmlRecord, plus
' movable Label controls on labelPanel that each stand for one printed field. LoadModel extracts a
' stored model to a temp file, and LoadFromText parses it and rebuilds the labels. BuildModelText
' turns the text boxes and labels back into tag text, which saveButton stores and
' LoadLabelsFromDatabase renders to PDF against a query result. labelNameCombo drives the
' selection: its entries read "n: text" for the control "Labeln". The shared myModoEspecial flag
' makes the change handlers skip their work while code writes to controls in bulk.
Imports System.Text
Imports NORRARA
Imports Forms = NORRARA.Visual.Forms

Public Class ReportEngine

   ''' <summary>
   ''' Page setup record, created in Initialize and refilled by LoadFromText; the page text box
   ''' handlers write their values into it. LoadFromText calls its Load method, so Initialize must
   ''' run before LoadModel.
   ''' </summary>
   Private myDocumento As HtmlRecord
   ''' <summary>
   ''' While True, every TextChanged/SelectedIndexChanged/CheckedChanged handler that tests it
   ''' returns without touching labels or myDocumento. This lets code fill controls without the
   ''' values being written back.
   ''' </summary>
   Private myModoEspecial As Boolean

   ''' <summary>
   ''' Both statements are rebuilt by UpdateSelectStatements from the paper code.
   ''' LoadLabelsFromDatabase picks one through its blnSimples flag and swaps the " WHERE (Criterio)
   ''' " placeholder for criteria SQL.
   ''' </summary>
   Private strSelectEtiqueta As String
   Private strSelectEtiquetaContinua As String
   ''' <summary>
   ''' Set by LoadModel; saveButton uses these three as the attachment key, the sequence number and
   ''' the display file name.
   ''' </summary>
   Private strNomeModeloEtiqueta As String
   Private shtNumeroRelatorio As Short
   Private strNomeCampo As String
   ''' <summary>
   ''' Becomes True after Initialize's first full run, so later Initialize(False) calls leave the
   ''' form untouched.
   ''' </summary>
   Private mybPrimeiraExecucao As Boolean

   ''' <summary>
   ''' Returns False when no model file comes out of the attachment store; otherwise it returns
   ''' LoadFromText's result. The temp copy is deleted after it has been read, and the wait cursor
   ''' is cleared on both paths.
   ''' </summary>
   Public Function LoadModel(ByVal strNomeModelo As String, ByVal shtNumeroRelatorio As Short, ByVal strNomeCampo As String) As Boolean

      Dim mousePointer As System.Windows.Forms.Cursor = Cursors.WaitCursor
      Forms.Cursor(mousePointer, Nothing)

      Me.strNomeModeloEtiqueta = strNomeModelo
      Me.shtNumeroRelatorio = shtNumeroRelatorio
      Me.strNomeCampo = strNomeCampo

      ' The caption grows on every call: "Modelo" with field "Cliente" becomes "Modelo (Cliente)",
      ' and a second call appends another pair of parentheses.
      Me.Text = Me.Text & " (" & strNomeCampo & ")"

      LoadModel = False

      ' The store writes the model identified by category, name and report number to a temp file
      ' and returns its path; the existence check below covers the case where nothing was written.
      Dim strCaminhoArquivoModelo As String = AppSession.Session.FieldValues.GetAttachmentStore().ExtractFileToTemp(AttachmentStore.AttachmentCategory.ModelosEtiquetas, strNomeModelo, shtNumeroRelatorio, True, String.Empty)
      If Arquivos.ArquivoExiste(strCaminhoArquivoModelo, False) Then
         LoadModel = LoadFromText(Arquivos.LerArquivoTexto(strCaminhoArquivoModelo, True, Nothing, String.Empty, False))
         ' Deleted only inside the If, so a missing file never reaches the delete call.
         Arquivos.ApagarArquivo(strCaminhoArquivoModelo, False, True, String.Empty)
      End If
      Forms.Cursor(Nothing, Nothing)
   End Function

#Region " Propriedades formulario "

   ''' <summary>
   ''' Initialize(False) only does work the first time, so reloading the form does not discard an
   ''' already loaded model.
   ''' </summary>
   Private Sub ReportEngine_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.Icon = ResourceLoader.LoadIcon("etiqueta.ico", 0)
      AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
      Call Initialize(False)
   End Sub

   ''' <summary>
   ''' The main window listing is refreshed with this form's caption and name before the form is
   ''' disposed.
   ''' </summary>
   Private Sub ReportEngine_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
      AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
      MyBase.Dispose()
   End Sub

   ''' <summary>
   ''' Rebuilds the combos and resets myDocumento to defaults. NovoFormulario True forces this even
   ''' after the first run. Each combo is disabled while it is filled, because its
   ''' SelectedIndexChanged handler does nothing while disabled.
   ''' </summary>
   Public Sub Initialize(Optional ByVal NovoFormulario As Boolean = False)

      If NovoFormulario OrElse Not Me.mybPrimeiraExecucao Then

         ' A fresh record drops any previously loaded model values.
         Me.myDocumento = New HtmlRecord

         Me.fontNameCombo.Enabled = False
         Me.fontNameCombo.Items.Clear()
         Me.fontNameCombo.Items.Add("Regular")
         Me.fontNameCombo.Items.Add("Italic")
         Me.fontNameCombo.Items.Add("Bold Italic")
         Me.fontNameCombo.SelectedIndex = 0
         Me.fontNameCombo.Enabled = True

         Me.fontSizeCombo.Enabled = False
         Me.fontSizeCombo.Items.Clear()
         Me.fontSizeCombo.Items.Add("8")
         Me.fontSizeCombo.Items.Add("10")
         Me.fontSizeCombo.Items.Add("12")
         Me.fontSizeCombo.Items.Add("14")
         Me.fontSizeCombo.Items.Add("18")
         Me.fontSizeCombo.Items.Add("24")
         Me.fontSizeCombo.SelectedIndex = 0
         Me.fontSizeCombo.Enabled = True

         ' kindCombo_SelectedIndexChanged stores Val of the chosen text in the label's "Tipo" tag,
         ' and labelNameCombo_SelectedIndexChanged finds the entry again by that number.
         Me.kindCombo.Enabled = False
         Me.kindCombo.Items.Clear()
         Me.kindCombo.Items.Add("Especial")
         Me.kindCombo.Items.Add("Numério I")
         Me.kindCombo.Items.Add("Livro Caixa")
         Me.kindCombo.Items.Add("Contas Correntes")
         Me.kindCombo.Items.Add("Movimento")
         Me.kindCombo.Items.Add("Registro de Cheques Emitidos")
         Me.kindCombo.Items.Add("Registro de Cheques Recebidos")
         Me.kindCombo.Items.Add("Notas Emitidas")
         Me.kindCombo.Items.Add("Notas Recebidas")
         Me.kindCombo.Items.Add(String.Empty)
         Me.kindCombo.SelectedIndex = 0
         Me.kindCombo.Enabled = True

         Me.paperSizeCombo.Enabled = False
         Me.paperSizeCombo.Items.Clear()
         ' Each paper entry starts with its numeric code, and Val(Text) elsewhere reads that code.
         ' Entries 1, 3 and 4 depend on the feature flags, so list index and code can differ: with
         ' the first flag off, "2 - Papel Carta" sits at index 1.
         Me.paperSizeCombo.Items.Add("0 - Papel Laser 108 x 228 mm")
         If AppSession.Session.FeatureFlags.myd(False, False) Then
            Me.paperSizeCombo.Items.Add("1 - Papel Laser 110 x 230 mm")
         End If
         Me.paperSizeCombo.Items.Add("2 - Papel Carta 216 x 280 mm")
         If AppSession.Session.FeatureFlags.myd(True, False) Then
            Me.paperSizeCombo.Items.Add("3 - Papel A5 148 x 210 mm")
            Me.paperSizeCombo.Items.Add("4 - Especial")
         End If
         ' Enabled is restored before SelectedIndex is set, so this selection does fire
         ' paperSizeCombo_SelectedIndexChanged. That builds the select statements and loads the
         ' field names.
         Me.paperSizeCombo.Enabled = True
         Me.paperSizeCombo.SelectedIndex = 0

         ' Defaults go into the record first, and ShowDocumentValues then copies them to the text
         ' boxes.
         Me.myDocumento.Columns = 210
         Me.myDocumento.Spacing = 297

         Me.myDocumento.Left = 100
         Me.myDocumento.Top = 50

         Me.myDocumento.Rows = 2
         Me.myDocumento.Depth = 4

         ' ShowDocumentValues runs under myModoEspecial, so the top/left handlers do not resize
         ' labelPanel from these defaults here.
         Call ShowDocumentValues()

         ' Page-dimension tab visible, label tab hidden, matching the "BaseDimensoes" entry that
         ' RefreshLabelList puts first.
         Me.propertyTabs.TabPages(0).Visible = True
         Me.propertyTabs.TabPages(1).Visible = False
         Me.propertyTabs.SelectedIndex = 0

         ' Only acts if labelNameCombo is enabled. It rebuilds the list with "BaseDimensoes" first
         ' and reselects the current entry.
         Call RefreshLabelList(String.Empty)

         Me.mybPrimeiraExecucao = True

      End If

   End Sub

   ''' <summary>
   ''' Copies every myDocumento value into its text box under myModoEspecial. Without the flag, each
   ''' assignment would fire a handler that writes the value straight back, and top/left would also
   ''' resize labelPanel.
   ''' </summary>
   Private Sub ShowDocumentValues()

      Me.myModoEspecial = True

      Me.topTextBox.Text = myDocumento.Top
      Me.leftTextBox.Text = myDocumento.Left

      Me.heightTextBox.Text = myDocumento.Height
      Me.widthTextBox.Text = myDocumento.Width

      Me.bottomTextBox.Text = myDocumento.Bottom
      Me.rightTextBox.Text = myDocumento.Right

      Me.rowsTextBox.Text = myDocumento.Rows
      Me.depthTextBox.Text = myDocumento.Depth

      Me.columnsTextBox.Text = myDocumento.Columns
      Me.spacingTextBox.Text = myDocumento.Spacing

      Me.myModoEspecial = False

   End Sub

#End Region

#Region " Botões Gravar e Fechar "

   ''' <summary>
   ''' Serializes the editor, stores the text as an attachment, then records the paper code in the
   ''' model's database row. An empty result means BuildModelText stopped on a validation message,
   ''' so nothing is saved. The success message appears only when SaveRecord returns True.
   ''' </summary>
   Private Sub saveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles saveButton.Click

      Dim strTextoFinal As String

      Dim mySegmento As AttachmentStore.AttachmentRecord = Nothing

      strTextoFinal = BuildModelText()
      If Trim(strTextoFinal) <> String.Empty Then
         mySegmento.png = String.Empty
         mySegmento.Code = Me.strNomeModeloEtiqueta
         mySegmento.Content = Conversoes.ConverteStringParaBytes(strTextoFinal, Nothing, Nothing)
         mySegmento.Date = Today
         mySegmento.Extension = "ModeloEtiquetas"
         ' With no field name the stored file is named "Modelo em branco".
         mySegmento.FileName = If(Me.strNomeCampo = String.Empty, "Modelo em branco", Me.strNomeCampo)
         mySegmento.Category = AttachmentStore.AttachmentCategory.ModelosEtiquetas
         mySegmento.Sequencial = Me.shtNumeroRelatorio

         If AppSession.Session.FieldValues.GetAttachmentStore().SaveRecord(AttachmentStore.AttachmentCategory.ModelosEtiquetas, Me.strNomeModeloEtiqueta, Me.shtNumeroRelatorio, mySegmento, String.Empty) Then
            Dim myBaseDados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' Val takes the leading paper code, e.g. "2 - Papel Carta 216 x 280 mm" gives 2.
            ' Apostrophes in the model name are doubled for the SQL literal, so "Caixa d'água"
            ' becomes "Caixa d''água".
            myBaseDados.TBGravaRegistro("EtiquetasModelos", New String() {"PadraoImpressora"}, New Double() {Val(Me.paperSizeCombo.Text)}, "Campo='" & Replace(Me.strNomeModeloEtiqueta, "'", "''") & "'", False, True, "SqlScript", "DbType", True, False, False, String.Empty, String.Empty)
            Forms.Cursor(Nothing, Nothing)
            Geral.MsgBox("Modelo de etiqueta '" & mySegmento.FileName & "' gravado com sucesso.", vbInformation, String.Empty)
         End If

         ' Lets pending window messages run so the form repaints after the dialog closes.
         System.Windows.Forms.Application.DoEvents()
      End If

   End Sub

#End Region

#Region " ComboBox ORIGENS "

    ''' <summary>
    ''' New label: empty text (AddLabel then shows its number), at the panel origin, font name
    ''' "Regular" at 8 pt, no style, kind 0, fixed text, next free index.
    ''' </summary>
    Private Sub addLabelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles addLabelButton.Click
        AddLabel(String.Empty, 0, 0, "Regular", 8, False, False, False, CType(0, RecordState.RecordKind), False, -1)
    End Sub

   Private Sub arrangeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles arrangeButton.Click
      Call ArrangeLabels()
   End Sub

   ''' <summary>
   ''' Asks for confirmation, then removes and disposes the selected label and rebuilds the label
   ''' list; with no label selected nothing happens.
   ''' </summary>
   Private Sub removeLabelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles removeLabelButton.Click

        Dim lblLabel As Label

        lblLabel = GetSelectedLabel()
        If lblLabel IsNot Nothing Then

            If Geral.MsgBox_Pergunta("Confirma a exclusão da label '" & Me.labelNameCombo.Text & "' ?", MsgBoxStyle.OkOnly, String.Empty) Then
                Me.labelPanel.Controls.Remove(lblLabel)
                lblLabel.Dispose()
                lblLabel = Nothing
                RefreshLabelList(String.Empty)
            Else
                lblLabel = Nothing
            End If

        End If

    End Sub

#End Region

#Region " Alteração PROPRIEDADES COMBO - ALINHAMENTO "

   ''' <summary>
   ''' Both radios share one path: the table handler reads tableFieldRadio.Checked itself, whatever
   ''' the sender.
   ''' </summary>
   Private Sub fixedTextRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fixedTextRadio.CheckedChanged
      Call tableFieldRadio_CheckedChanged(Me.tableFieldRadio, New System.EventArgs)
   End Sub

   ''' <summary>
   ''' Records in the "Tabela" tag whether the selected label shows a query column (1) or fixed text
   ''' (0), shows the matching editor, and reapplies that editor's value to the label. It is skipped
   ''' while fieldNameCombo is disabled, as it is while LoadFieldNames refills it.
   ''' </summary>
   Private Sub tableFieldRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tableFieldRadio.CheckedChanged

      Dim lblLabel As Label

      If Me.fieldNameCombo.Enabled AndAlso Not Me.myModoEspecial Then

         lblLabel = GetSelectedLabel()
         If lblLabel IsNot Nothing Then

            lblLabel.Tag = XHtml.AlterarTag("Tabela", lblLabel.Tag, If(Me.tableFieldRadio.Checked, "1", "0"), False, String.Empty)
            lblLabel = Nothing

            If Me.tableFieldRadio.Checked Then
               Me.fieldNameCombo.Visible = True
               Me.labelTextBox.Visible = False
               ' Pushes the currently chosen column name into the label's text.
               Call fieldNameCombo_SelectedIndexChanged(Me.fieldNameCombo, New System.EventArgs)
            Else
               Me.labelTextBox.Visible = True
               Me.fieldNameCombo.Visible = False
               ' Reapplies the text box to the label, or fills an empty box from the label.
               Call labelTextBox_TextChanged(Me.labelTextBox, New System.EventArgs)
            End If

         End If
      End If
   End Sub

#End Region

#Region " ComboBox CAMPO NOME "

   ''' <summary>
   ''' In table mode, sets the selected label's text to the chosen column name and updates its list
   ''' entry. labelNameCombo is disabled around the SelectedItem change so its handler does not
   ''' reload the property panel.
   ''' </summary>
   Private Sub fieldNameCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fieldNameCombo.SelectedIndexChanged

      Dim lblLabel As Label

      If Me.fieldNameCombo.Enabled AndAlso Me.tableFieldRadio.Checked AndAlso Not Me.myModoEspecial Then
         lblLabel = GetSelectedLabel()
         If lblLabel IsNot Nothing Then
            If lblLabel.Text <> Me.fieldNameCombo.Text Then
               lblLabel.Text = Me.fieldNameCombo.Text
               Me.labelNameCombo.Enabled = False
               ' Case-insensitive Replace strips "Label" from the name, so Label3 showing "Nome"
               ' becomes the entry "3: Nome".
               Me.labelNameCombo.SelectedItem = Replace(lblLabel.Name, "Label", String.Empty, 1, -1, CompareMethod.Text) & ": " & lblLabel.Text
               Me.labelNameCombo.Enabled = True
            End If
            lblLabel = Nothing
         End If
      End If

   End Sub

   ''' <summary>
   ''' Maps the lower-cased, trimmed combo text to a font from SystemFonts.GetFontByName and assigns
   ''' it to the selected label.
   ''' </summary>
   Private Sub fontNameCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fontNameCombo.SelectedIndexChanged

      Dim lblLabel As Label

      If Me.fontNameCombo.Enabled AndAlso Not Me.myModoEspecial Then
         lblLabel = GetSelectedLabel()
         If lblLabel IsNot Nothing Then
            Select Case LCase(Trim(Me.fontNameCombo.Text))
               Case "regular"
                  lblLabel.Font = SystemFonts.GetFontByName(String.Empty)
               Case "italic"
                  lblLabel.Font = SystemFonts.GetFontByName(String.Empty)
               Case Else
                  lblLabel.Font = SystemFonts.GetFontByName("Regular")
            End Select
            lblLabel = Nothing
         End If
      End If

   End Sub

   Private Sub kindCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles kindCombo.SelectedIndexChanged

      Dim lblLabel As Label

      If Me.kindCombo.Enabled AndAlso Not Me.myModoEspecial Then
         lblLabel = GetSelectedLabel()
         If lblLabel IsNot Nothing Then
            ' Val reads only a leading number, so the tag receives the numeric prefix of the entry
            ' text, or 0 when the text starts with a letter.
            lblLabel.Tag = XHtml.AlterarTag("Tipo", lblLabel.Tag, CStr(Val(Me.kindCombo.Text)), False, String.Empty)
            lblLabel = Nothing
         End If
      End If

   End Sub

   ''' <summary>
   ''' Searches all nested controls and returns the first match. An empty result makes the (0) index
   ''' throw, so GetSelectedLabel and labelNameCombo_SelectedIndexChanged check ControleExiste
   ''' first.
   ''' </summary>
   Private Function FindControlByName(ByVal strNome As String) As Control
      Return Me.Controls.Find(strNome, True)(0)
   End Function

   ''' <summary>
   ''' Central selection handler. "BaseDimensoes" shows the page tab. An existing label shows the
   ''' label tab and loads its position, mode, font and kind into the editors. Any other name hides
   ''' both tabs. Finally the selected label is highlighted in lime and the rest reset to the window
   ''' color. All of it runs under myModoEspecial so the editors do not write back.
   ''' </summary>
   Private Sub labelNameCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelNameCombo.SelectedIndexChanged

      Dim strControle As String

      If Me.labelNameCombo.Enabled Then

         strControle = GetLabelName(-1)
         ' A name such as PictureBox3 is mapped to Label3 before the lookup.
         strControle = Replace(strControle, "PictureBox", "Label", 1, -1, CompareMethod.Text)

         Me.myModoEspecial = True

         If strControle = "BaseDimensoes" Then
            Me.propertyTabs.TabPages(0).Visible = True
            Me.propertyTabs.TabPages(1).Visible = False

         ElseIf Forms.ControleExiste(Me, strControle) Then

            Me.propertyTabs.TabPages(1).Visible = True
            Me.propertyTabs.TabPages(0).Visible = False

            Dim ctlLabel As Control = FindControlByName(strControle)
            ' Control positions are in pixels, while the text boxes show millimetres.
            Me.labelLeftTextBox.Text = Conversoes.ConvertePixelsEmMM(ctlLabel.Left)
            Me.labelTopTextBox.Text = Conversoes.ConvertePixelsEmMM(ctlLabel.Top)

            ' Any Tabela value that Val does not read as 1 counts as fixed text, including the
            ' "Nao" that LoadFieldNames writes, since Val("Nao") is 0.
            If Val(XHtml.LerTag("Tabela", ctlLabel.Tag, False, String.Empty, False)) = 1 Then
               Me.tableFieldRadio.Checked = True
               Me.fieldNameCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.fieldNameCombo, ctlLabel.Text, False, False, -1)
               Me.fieldNameCombo.Visible = True
               Me.labelTextBox.Visible = False
               Call fieldNameCombo_SelectedIndexChanged(Me.fieldNameCombo, New System.EventArgs)
            Else
               Me.fixedTextRadio.Checked = True
               Me.labelTextBox.Visible = True
               Me.fieldNameCombo.Visible = False
               Call labelTextBox_TextChanged(Me.labelTextBox, New System.EventArgs)
               Me.labelTextBox.Text = ctlLabel.Text
            End If

            Call tableFieldRadio_CheckedChanged(Me.tableFieldRadio, New System.EventArgs)

            Select Case LCase(Trim(ctlLabel.Font.Name))
               Case "courier new"
                  Me.fontNameCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.fontNameCombo, "Regular", False, False, -1)
               Case "courier new"
                  Me.fontNameCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.fontNameCombo, "Italic", False, False, -1)
               Case Else
                  Me.fontNameCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.fontNameCombo, "Bold Italic", False, False, -1)
            End Select

            ' Style checkboxes mirror the font; their handlers skip while the flag is set, so the
            ' font is not rebuilt here.
            Me.boldCheckBox.Checked = ctlLabel.Font.Bold
            Me.italicCheckBox.Checked = ctlLabel.Font.Italic
            Me.underlineCheckBox.Checked = ctlLabel.Font.Underline

            ' The point size is rounded before the lookup, so 10.2 pt finds the "10" entry.
            Me.fontSizeCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.fontSizeCombo, CStr(Math.Round(ctlLabel.Font.SizeInPoints)), True, True, -1)

            ' The stored Tipo number selects the kind entry whose text the lookup matches.
            Me.kindCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.kindCombo, CStr(Val(XHtml.LerTag("Tipo", ctlLabel.Tag, False, String.Empty, False))), True, True, -1)

            ctlLabel = Nothing

         Else

            Me.propertyTabs.TabPages(0).Visible = False
            Me.propertyTabs.TabPages(1).Visible = False

         End If

         ' Only labels inside labelPanel are recoloured. Names are compared trimmed and
         ' lower-cased against the control name derived from the selected entry.
         Dim lblLabel2 As Label
         For Each lblLabel2 In Forms.ListaControles(Me, New String() {}, New Type() {GetType(Label)})
            If lblLabel2.Parent.Name = Me.labelPanel.Name Then
               If LCase(Trim(lblLabel2.Name)) = LCase(Trim(GetLabelName(CShort(Me.labelNameCombo.SelectedIndex)))) Then
                  lblLabel2.BackColor = Color.Lime
               Else
                  lblLabel2.BackColor = SystemColors.Window
               End If
            End If
         Next

         Me.myModoEspecial = False

      End If

   End Sub

   ''' <summary>
   ''' Reacts only when enabled, so Initialize's refill of the list does not trigger it; the final
   ''' selection there does.
   ''' </summary>
   Private Sub paperSizeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles paperSizeCombo.SelectedIndexChanged
      If Me.paperSizeCombo.Enabled Then
         Call UpdateSelectStatements()
      End If
   End Sub

   ''' <summary>
   ''' Clears both statements, rebuilds them from the paper code, and reloads the field list through
   ''' LoadFieldNames. Code 1 yields strTexto "Adição ", giving strSelectEtiqueta "Descrição
   ''' atualização Adição " and strSelectEtiquetaContinua "Descr_Adição ". A code outside 0–4 leaves
   ''' both statements empty.
   ''' </summary>
   Private Sub UpdateSelectStatements()

      Dim strTexto As String = String.Empty
      Me.strSelectEtiquetaContinua = String.Empty
      Me.strSelectEtiqueta = String.Empty

      ' Val reads the leading code of the entry text, so "3 - Papel A5 148 x 210 mm" selects case
      ' 3.
      Select Case Val(Me.paperSizeCombo.Text)
         Case 0
            strTexto = "Retirada " & EnderecoService.BuildKeyString("num", CType(0, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & " " & "NomeDados" & " na área de relatórios"
         Case 1
            strTexto = "Adição "
         Case 2
            strTexto = "Renomeação " & EnderecoService.BuildKeyString("da", CType(1, EnderecoService.TipoEntidade), CType(1, EnderecoService.TipoRegistro)) & " " & "NomeDados"
         Case 3
            strTexto = "Exclusãor "
         Case 4
            strTexto = "Exibição "
      End Select

      ' Both statements stay empty unless a case produced text, and LoadFieldNames treats that as
      ' "no field source".
      If Trim(strTexto) <> String.Empty Then
         Me.strSelectEtiqueta = "Descrição atualização " & strTexto
         Me.strSelectEtiquetaContinua = "Descr_" & strTexto
      End If

      Call LoadFieldNames()

   End Sub

   ''' <summary>
   ''' Refreshes the column list for table-mode labels. With no statement, every panel label is
   ''' switched to fixed text. Otherwise the query runs unfiltered; if TBExecutaSql returns more
   ''' than 0, its column names fill fieldNameCombo. A return of 0 or less leaves combo and labels
   ''' as they were.
   ''' </summary>
   Private Sub LoadFieldNames()

      Dim lblLabel As Label
      Dim smallIndex As Short

      If Trim(Me.strSelectEtiqueta) = String.Empty Then
         Dim ctlLabel As Label
         For Each ctlLabel In Forms.ListaControles(Me, New String() {}, New Type() {GetType(Label)})
            If ctlLabel.Parent.Name = Me.labelPanel.Name Then
               ctlLabel.Tag = XHtml.AlterarTag("Tabela", ctlLabel.Tag, "Nao", False, String.Empty)
            End If
         Next
         Call labelNameCombo_SelectedIndexChanged(Me.labelNameCombo, New System.EventArgs)
         Exit Sub
      End If

      Dim rsComboBoxDados As Dados.Recordset = Nothing
      Dim myBaseDados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

      ' Dropping the placeholder runs the statement without a criterion; only its column names are
      ' used here.
      If myBaseDados.TBExecutaSql(Replace(Me.strSelectEtiqueta, " WHERE (Criterio) ", String.Empty), rsComboBoxDados, String.Empty, True, String.Empty, False) > 0 Then

         ' Disabled while filling so fieldNameCombo_SelectedIndexChanged and
         ' tableFieldRadio_CheckedChanged skip the intermediate selections.
         Me.fieldNameCombo.Enabled = False
         Me.fieldNameCombo.Items.Clear()
         For smallIndex = 0 To rsComboBoxDados.FieldCount - 1
            Me.fieldNameCombo.Items.Add(rsComboBoxDados.FieldName(smallIndex))
         Next smallIndex
         Me.fieldNameCombo.SelectedIndex = 0
         Me.fieldNameCombo.Enabled = True

         For Each lblLabel In Forms.ListaControles(Me, New String() {}, New Type() {GetType(Label)})
            If lblLabel.Parent.Name = Me.labelPanel.Name Then
               If Val(XHtml.LerTag("Tabela", lblLabel.Tag, False, String.Empty, False)) = 1 Then
                  ' Becomes True when a column matching the label text is found. Only labels
                  ' without a match are switched to "Nao"; labels with empty text keep their tag.
                  Dim blnTabelaExluida As Boolean = False
                  Dim strValor As String = LCase(Trim(lblLabel.Text))
                  If strValor <> String.Empty Then
                     For smallIndex = 0 To rsComboBoxDados.FieldCount - 1
                        If LCase(Trim(rsComboBoxDados.FieldName(smallIndex))) = strValor Then
                           blnTabelaExluida = True
                           Exit For
                        End If
                     Next smallIndex
                     If Not blnTabelaExluida Then
                        lblLabel.Tag = XHtml.AlterarTag("Tabela", lblLabel.Tag, "Nao", False, String.Empty)
                     End If
                  End If
               End If
            End If
         Next

         ' Redisplays the selected label so the radios reflect any tags changed above.
         Call labelNameCombo_SelectedIndexChanged(Me.labelNameCombo, New System.EventArgs)

      End If

      rsComboBoxDados = Nothing

   End Sub

#End Region

#Region " Alteração PROPRIEDADES COMBO - FORMATO "

    ''' <summary>
    ''' Rebuilds the font with the same family and style at the chosen size; Val takes the number
    ''' from the combo text.
    ''' </summary>
    Private Sub fontSizeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fontSizeCombo.SelectedIndexChanged

        Dim lblLabel As Label

        If Me.fontSizeCombo.Enabled AndAlso Not Me.myModoEspecial Then
            lblLabel = GetSelectedLabel()
            If lblLabel IsNot Nothing Then
                lblLabel.Font = New Font(lblLabel.Font.FontFamily, CSng(Val(Me.fontSizeCombo.Text)), lblLabel.Font.Style)
                lblLabel = Nothing
            End If
        End If

    End Sub

    Private Sub italicCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles italicCheckBox.CheckedChanged

        Dim lblLabel As Label

        If Me.italicCheckBox.Enabled AndAlso Not Me.myModoEspecial Then
            lblLabel = GetSelectedLabel()
            If lblLabel IsNot Nothing Then
                ' The Italic bit is added or cleared, keeping the others: Bold|Underline becomes
                ' Bold|Underline|Italic when checked and returns to Bold|Underline when cleared.
                lblLabel.Font = New Font(lblLabel.Font, If(Me.italicCheckBox.Checked, lblLabel.Font.Style Or FontStyle.Italic, lblLabel.Font.Style And Not FontStyle.Italic))
                lblLabel = Nothing
            End If
        End If

    End Sub

    Private Sub boldCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles boldCheckBox.CheckedChanged

        Dim lblLabel As Label

        If Me.boldCheckBox.Enabled AndAlso Not Me.myModoEspecial Then
            lblLabel = GetSelectedLabel()
            If lblLabel IsNot Nothing Then
                lblLabel.Font = New Font(lblLabel.Font, If(Me.boldCheckBox.Checked, lblLabel.Font.Style Or FontStyle.Bold, lblLabel.Font.Style And Not FontStyle.Bold))
                lblLabel = Nothing
            End If
        End If

    End Sub

    Private Sub underlineCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles underlineCheckBox.CheckedChanged

        Dim lblLabel As Label

        If Me.underlineCheckBox.Enabled AndAlso Not Me.myModoEspecial Then
            lblLabel = GetSelectedLabel()
            If lblLabel IsNot Nothing Then
                lblLabel.Font = New Font(lblLabel.Font, If(Me.underlineCheckBox.Checked, lblLabel.Font.Style Or FontStyle.Underline, lblLabel.Font.Style And Not FontStyle.Underline))
                lblLabel = Nothing
            End If
        End If

    End Sub

#End Region

#Region " Tabela "

    ''' <summary>
    ''' Returns the lowest n from 1 up with no control "Labeln" on the form, so gaps are reused:
    ''' with Label1, Label2 and Label4 present it returns 3.
    ''' </summary>
    Private Function NextLabelIndex() As Short

        Dim shtIndice As Short = 1

        Do While Forms.ControleExiste(Me, "Label" & shtIndice)
            shtIndice += 1
        Loop

        Return shtIndice

    End Function

    ''' <summary>
    ''' Creates one label on labelPanel. A negative index picks the next free number, and empty text
    ''' falls back to that number. Left and top are taken as pixels, so callers convert millimetres
    ''' first. Index 3 with empty text gives Name "Label3", Text "3" and list entry "3: 3".
    ''' </summary>
    Private Sub AddLabel(ByVal strTexto As String, ByVal dblEsquerda As Double, ByVal dblTopo As Double, ByVal strFonte As String, ByVal shtTamanhoFonte As Short, ByVal blnNegrito As Boolean, ByVal blnItalico As Boolean, ByVal blnSublinhado As Boolean, ByVal myTipo As RecordState.RecordKind, ByVal blnTabela As Boolean, ByVal shtIndice As Short)

        Dim lblLabel As New Label

        If shtIndice < 0 Then
            shtIndice = NextLabelIndex()
        End If

        lblLabel.Visible = True
        lblLabel.AutoSize = True
        lblLabel.Text = If(Trim(strTexto) = String.Empty, CStr(shtIndice), strTexto)
        lblLabel.Left = CInt(dblEsquerda)
        lblLabel.Top = CInt(dblTopo)
        lblLabel.BackColor = Color.Transparent
        lblLabel.BorderStyle = BorderStyle.Fixed3D
        lblLabel.BorderStyle = BorderStyle.FixedSingle

        Dim myEstilo As FontStyle = FontStyle.Regular
        If blnNegrito Then
            myEstilo = myEstilo Or FontStyle.Bold
        End If
        If blnSublinhado Then
            myEstilo = myEstilo Or FontStyle.Underline
        End If
        If blnItalico Then
            myEstilo = myEstilo Or FontStyle.Italic
        End If
        ' Bold, underline and italic are combined as flag bits on a Regular base.
        lblLabel.Font = New Font(strFonte, shtTamanhoFonte, myEstilo)

        ' Tipo and Tabela travel in the Tag as tag text; the property handlers and BuildModelText
        ' read them back with XHtml.LerTag.
        lblLabel.Tag = XHtml.GravarTag("Tipo", CStr(CInt(myTipo)), False, String.Empty) & XHtml.GravarTag("Tabela", CStr(If(blnTabela, 1, 0)), False, String.Empty)
        lblLabel.Name = "Label" & shtIndice

        Me.labelPanel.Controls.Add(lblLabel)
        lblLabel.BringToFront()

        ' Passing the new entry text makes RefreshLabelList select the new label, unless the combo
        ' is disabled as during LoadFromText.
        RefreshLabelList(shtIndice & ": " & lblLabel.Text)

    End Sub

    ''' <summary>
    ''' Ctrl+left click on the panel moves the selected label to the click point, only while the
    ''' label tab is present. The text boxes are filled under the flag, then each handler is called
    ''' once, so the label moves once per axis.
    ''' </summary>
    Private Sub labelPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labelPanel.MouseDown

        Dim blnControl As Boolean = (System.Windows.Forms.Control.ModifierKeys = Keys.Control)

        If e.Button = MouseButtons.Left And blnControl AndAlso Me.propertyTabs.TabPages.Contains(Me.labelTab) Then
            Me.myModoEspecial = True
            Me.labelLeftTextBox.Text = Conversoes.ConvertePixelsEmMM(e.X)
            Me.labelTopTextBox.Text = Conversoes.ConvertePixelsEmMM(e.Y)
            Me.myModoEspecial = False
            labelLeftTextBox_TextChanged(Nothing, Nothing)
            labelTopTextBox_TextChanged(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Holding Ctrl shows a cross cursor for click placement. The two 1-pixel markers follow the
    ''' pointer; e.X and e.Y are panel-relative, so the panel's Left and Top are added.
    ''' </summary>
    Private Sub labelPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labelPanel.MouseMove

        If System.Windows.Forms.Control.ModifierKeys = Keys.Control Then
            Me.labelPanel.Cursor = Cursors.Cross
        Else
            Me.labelPanel.Cursor = Cursors.Default
        End If
        Me.horizontalRulerMarker.Location = New Point(e.X + Me.labelPanel.Left, Me.labelPanel.ClientRectangle.Y)
        Me.horizontalRulerMarker.Size = New System.Drawing.Size(1, Me.labelPanel.ClientRectangle.Height)

        Me.verticalRulerMarker.Location = New Point(Me.labelPanel.ClientRectangle.X, e.Y + Me.labelPanel.Top)
        Me.verticalRulerMarker.Size = New System.Drawing.Size(Me.labelPanel.ClientRectangle.Width, 1)

    End Sub

    ''' <summary>
    ''' The document's Top value also sets labelPanel's height after conversion from millimetres to
    ''' pixels.
    ''' </summary>
    Private Sub topTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles topTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Top = Val(Me.topTextBox.Text)
            Me.labelPanel.Height = Conversoes.ConverteMMEmPixels(Me.myDocumento.Top)
        End If
    End Sub

    ''' <summary>
    ''' Val yields 0 for non-numeric text, so clearing the box stores 0.
    ''' </summary>
    Private Sub spacingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles spacingTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Spacing = Val(Me.spacingTextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' In fixed-text mode, copies the text box to the selected label and renames its list entry. An
    ''' empty box is instead refilled from the label's text, or from its number when that text is
    ''' empty too. The refill re-enters this handler, which then finds box and label equal and
    ''' stops.
    ''' </summary>
    Private Sub labelTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelTextBox.TextChanged

        If Me.fixedTextRadio.Checked AndAlso Not Me.myModoEspecial Then

            Dim lblLabel As Label = GetSelectedLabel()

            If lblLabel IsNot Nothing Then

                If Trim(Me.labelTextBox.Text) = String.Empty Then
                    If Trim(lblLabel.Text) <> String.Empty Then
                        Me.labelTextBox.Text = lblLabel.Text
                    Else
                        Me.labelTextBox.Text = Replace(lblLabel.Name, "Label", String.Empty)
                    End If
                Else
                    If lblLabel.Text <> Me.labelTextBox.Text Then
                        lblLabel.Text = Me.labelTextBox.Text
                        Me.labelNameCombo.Enabled = False
                        Me.labelNameCombo.SelectedItem = Replace(lblLabel.Name, "Label", String.Empty, 1, -1, CompareMethod.Text) & ": " & lblLabel.Text
                        Me.labelNameCombo.Enabled = True
                    End If
                End If

                lblLabel = Nothing

            End If
        End If
    End Sub

    Private Sub bottomTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bottomTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Bottom = Val(Me.bottomTextBox.Text)
        End If
    End Sub

    Private Sub rightTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rightTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Right = Val(Me.rightTextBox.Text)
        End If
    End Sub

    Private Sub rowsTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rowsTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Rows = Val(Me.rowsTextBox.Text)
        End If
    End Sub

    Private Sub depthTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles depthTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Depth = Val(Me.depthTextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' The document's Left value also sets labelPanel's width, converted from millimetres to
    ''' pixels.
    ''' </summary>
    Private Sub leftTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles leftTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Left = Val(Me.leftTextBox.Text)
            Me.labelPanel.Width = Conversoes.ConverteMMEmPixels(Me.myDocumento.Left)
        End If
    End Sub

    Private Sub columnsTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles columnsTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Columns = Val(Me.columnsTextBox.Text)
        End If
    End Sub

    Private Sub heightTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles heightTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Height = Val(Me.heightTextBox.Text)
        End If
    End Sub

    Private Sub widthTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles widthTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Me.myDocumento.Width = Val(Me.widthTextBox.Text)
        End If
    End Sub

#End Region

#Region " procedimentos para construir triggers "

    ''' <summary>
    ''' Rebuilds labelNameCombo as "BaseDimensoes" followed by one "n: text" entry per label on
    ''' labelPanel, then reselects strValorSelecao, or the previous text when that is empty. It does
    ''' nothing while the combo is disabled, which lets callers batch several label changes. The
    ''' handler is called explicitly at the end because selections made while disabled are ignored
    ''' by it.
    ''' </summary>
    Private Sub RefreshLabelList(ByVal strValorSelecao As String)

        If Me.labelNameCombo.Enabled Then

            Dim shtLoop1 As Integer
            Dim strValorAnterior As String

            strValorAnterior = If(strValorSelecao = String.Empty, Me.labelNameCombo.Text, strValorSelecao)

            Me.labelNameCombo.Enabled = False
            Me.labelNameCombo.Items.Clear()
            Me.labelNameCombo.Items.Add("BaseDimensoes")

            Dim ctlControle As Control() = Forms.ListaControles(Me.labelPanel, New String() {}, New Type() {GetType(Label)})

            For shtLoop1 = 0 To ctlControle.Length - 1
                Dim lblLabel2 As Label = CType(ctlControle(shtLoop1), Label)
                Me.labelNameCombo.Items.Add(Replace(lblLabel2.Name, "Label", String.Empty, 1, -1, CompareMethod.Text) & ": " & lblLabel2.Text)
            Next

            If Me.labelNameCombo.Items.Count > 0 Then
                If Trim(strValorAnterior) = String.Empty Then
                    Me.labelNameCombo.SelectedIndex = 0
                Else
                    Me.labelNameCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.labelNameCombo, strValorAnterior, False, False, -1)
                End If
                Me.labelNameCombo.Visible = True
            Else
                Me.labelNameCombo.Visible = False
            End If

            Me.labelNameCombo.Enabled = True
            Call labelNameCombo_SelectedIndexChanged(Me.labelNameCombo, New System.EventArgs)

        End If

    End Sub

#End Region

#Region " TRIGGERS CONSTRUIDAS "

   Private Sub printButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles printButton.Click
      LoadLabelsFromDatabase(String.Empty, 10, 0, True, False)
   End Sub

   ''' <summary>
   ''' Runs the chosen statement with strCriterio turned into SQL, then renders the records to PDF
   ''' using the editor's current unsaved layout. It stops with a message when TBExecutaSql returns
   ''' 0 or less. The local myDocumento hides the field, so the form's record is untouched.
   ''' </summary>
   Public Sub LoadLabelsFromDatabase(ByVal strCriterio As String, ByVal shtPrimeiraLinha As Short, ByRef shtColunaInicial As Short, ByVal blnSimples As Boolean, ByVal blnContinua As Boolean)

      Dim rsDados As NORRARA.Dados.Recordset = Nothing

      Dim myDocumento As HtmlRecord = New HtmlRecord
      Dim myRelatorio As New PdfReportBuilder

      Dim myBaseDados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
      Dim strSelect As String = Replace(If(blnSimples, Me.strSelectEtiqueta, Me.strSelectEtiquetaContinua), " WHERE (Criterio) ", AppSession.GetDatabase().MontaCriteriosSql(strCriterio, True))

      If myBaseDados.TBExecutaSql(strSelect, rsDados, String.Empty, False, String.Empty, True) <= 0 Then
         rsDados = Nothing
         Geral.MsgBox("Execute uma relação no 'Construtor de Relações' para associá-la à label.", vbExclamation, String.Empty)
         Exit Sub
      End If

      ' The form stays disabled during rendering so the layout cannot change mid-print.
      Me.Enabled = False

      Forms.Cursor(Cursors.WaitCursor, Nothing)

      myDocumento.Load(BuildModelText())

      ' A first line of 0 or less is raised to 1.
      If shtPrimeiraLinha <= 0 Then shtPrimeiraLinha = 1

      myRelatorio.RenderRecordsetToPdf(myDocumento, rsDados, True, False, shtColunaInicial, shtPrimeiraLinha, rsDados.RecordCount, blnContinua)

      rsDados = Nothing

      Me.Enabled = True

      Forms.Cursor(Nothing, Nothing)

   End Sub

   ''' <summary>
   ''' Turns a list entry into a control name: index -1 reads the combo text, otherwise the item at
   ''' that index. "12: Nome" becomes "Label12"; "BaseDimensoes" has no ": " and is returned as is.
   ''' </summary>
   Private Function GetLabelName(ByVal shtIndice As Short) As String

      If shtIndice < 0 Then
         GetLabelName = Me.labelNameCombo.Text
      Else
         GetLabelName = CStr(Me.labelNameCombo.Items(shtIndice))
      End If

      If InStr(1, GetLabelName, ": ") > 0 Then
         GetLabelName = "Label" & Val(Strings.Left(GetLabelName, InStr(1, GetLabelName, ": ") - 1))
      End If

   End Function

   ''' <summary>
   ''' Returns Nothing when no control has the derived name, for example while "BaseDimensoes" is
   ''' selected, so every caller checks for Nothing.
   ''' </summary>
   Private Function GetSelectedLabel() As Label

      Dim strCaption As String = GetLabelName(-1)
      strCaption = Replace(strCaption, "PictureBox", "Label", 1, -1, CompareMethod.Text)

      If Forms.ControleExiste(Me, strCaption) Then
         GetSelectedLabel = CType(FindControlByName(strCaption), Label)
      Else
         GetSelectedLabel = Nothing
      End If

   End Function

#End Region

    ''' <summary>
    ''' Converts the millimetre text to pixels and moves the selected label horizontally.
    ''' </summary>
    Private Sub labelLeftTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelLeftTextBox.TextChanged
        If Not Me.myModoEspecial Then
            Dim lblLabel As Label = GetSelectedLabel()
            If lblLabel IsNot Nothing Then
                lblLabel.Left = Conversoes.ConverteMMEmPixels(Numeros.ValEx(Me.labelLeftTextBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)))
                lblLabel = Nothing
            End If
        End If
    End Sub

   ''' <summary>
   ''' Same conversion for the vertical position.
   ''' </summary>
   Private Sub labelTopTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelTopTextBox.TextChanged
      If Not Me.myModoEspecial Then
         Dim lblLabel As Label = GetSelectedLabel()
         If lblLabel IsNot Nothing Then
            lblLabel.Top = Conversoes.ConverteMMEmPixels(Numeros.ValEx(Me.labelTopTextBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)))
            lblLabel = Nothing
         End If
      End If
   End Sub

    ''' <summary>
    ''' Stacks all labels in list order at the panel's left edge plus 2 pixels. Each label starts 1
    ''' pixel below the previous one: heights 15 and 20 put the first at top 2, the second at 18 and
    ''' the next at 39. The flag is held while moving, then the property view is refreshed.
    ''' </summary>
    Private Sub ArrangeLabels()

        Me.myModoEspecial = True

        Dim shtControleIndex As Short, strOldControleName As String
        Dim shtMargemCabecalho As Short = Me.labelPanel.ClientRectangle.Left + 2
        Dim shtProximaMargemTop As Short = Me.labelPanel.ClientRectangle.Top + 2

        For shtControleIndex = 0 To Me.labelNameCombo.Items.Count - 1

            strOldControleName = GetLabelName(shtControleIndex)

            If strOldControleName <> "BaseDimensoes" Then
                FindControlByName(strOldControleName).Left = shtMargemCabecalho
                FindControlByName(strOldControleName).Top = shtProximaMargemTop
                shtProximaMargemTop = shtProximaMargemTop + FindControlByName(strOldControleName).Height + 1
            End If

        Next

        Me.myModoEspecial = False

        Call labelNameCombo_SelectedIndexChanged(Me.labelNameCombo, New System.EventArgs)

    End Sub

#Region " funções secundárias "

   ''' <summary>
   ''' Returns empty after a message and focus change when rowsTextBox or depthTextBox is not
   ''' positive. Layout warnings are shown but do not stop the build. The text contains the page
   ''' tags, then quantidade_itens and an itens tag holding one numbered tag per panel label. Values
   ''' come from the text boxes, not from myDocumento.
   ''' </summary>
   Private Function BuildModelText() As String

      Dim strAvisos As String

      BuildModelText = String.Empty

        If Val(Me.rowsTextBox.Text) <= 0 Then
            Geral.MsgBox("Informe o número de colunas.", vbExclamation, String.Empty)
            Forms.Foco(Me.rowsTextBox, True, True)
            Exit Function
        ElseIf Val(Me.depthTextBox.Text) <= 0 Then
            Geral.MsgBox("Informe o número de linhas.", vbExclamation, String.Empty)
            Forms.Foco(Me.depthTextBox, True, True)
            Exit Function
        End If

      strAvisos = String.Empty

      ' Each width/height check applies only when the area value is positive: left 120 against
      ' columns 100 warns, and columns 0 disables the check.
      If Val(Me.leftTextBox.Text) > Val(Me.columnsTextBox.Text) And Val(Me.columnsTextBox.Text) > 0 Then
                strAvisos = strAvisos & "Área de impressão menor que largura " & "das" & " etiquetas" & vbCrLf
      End If

      ' Height 5, bottom 3, left 50 and rows 2 give 5 + 3 + 100 = 108, which exceeds a columns
      ' value of 100 and adds the warning.
      If Val(Me.heightTextBox.Text) + Val(Me.bottomTextBox.Text) + Val(Me.leftTextBox.Text) * Val(Me.rowsTextBox.Text) > Val(Me.columnsTextBox.Text) And Val(Me.columnsTextBox.Text) > 0 Then
                strAvisos = strAvisos & "Quantidade de itens ultrapassam a área de impressão horizontal" & vbCrLf
      End If

      If Val(Me.topTextBox.Text) > Val(Me.spacingTextBox.Text) And Val(Me.spacingTextBox.Text) > 0 Then
                strAvisos = strAvisos & "Área de impressão menor que comprimento " & "das" & " etiquetas " & vbCrLf
      End If

      If Val(Me.heightTextBox.Text) + Val(Me.bottomTextBox.Text) + Val(Me.topTextBox.Text) * Val(Me.depthTextBox.Text) > Val(Me.spacingTextBox.Text) And Val(Me.spacingTextBox.Text) > 0 Then
                strAvisos = strAvisos & "Quantidade de itens ultrapassam a área de impressão vertical" & vbCrLf
      End If

      If strAvisos <> String.Empty Then
         Geral.MsgBox("Problemas de configurações detectados:" & vbCrLf & strAvisos, vbExclamation, String.Empty)
      End If

      Dim mousePointer As System.Windows.Forms.Cursor = Cursors.WaitCursor
        Forms.Cursor(mousePointer, Nothing)

        Dim strProperty As String

      Dim sbPapel As New StringBuilder

        ' Reloading relies on HtmlRecord.Load mapping these tags to the properties that
        ' LoadFromText copies back into the same text boxes, so a tag name and its text box must
        ' change together.
        sbPapel.Append(XHtml.GravarTag("margens", CStr(Val(Me.leftTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("linhas", CStr(Val(Me.topTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("intervalo_vertical", CStr(Val(Me.widthTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("intervalo_horizontal", CStr(Val(Me.heightTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("margem_esquerda", CStr(Val(Me.rightTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("margem_superior", CStr(Val(Me.bottomTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("colunas", CStr(Val(Me.depthTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("itens_horizontais", CStr(Val(Me.rowsTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("largura_area", CStr(Val(Me.columnsTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("altura_area", CStr(Val(Me.spacingTextBox.Text)), False, String.Empty))
        sbPapel.Append(XHtml.GravarTag("codigo_tamanho_papel", CStr(Val(Me.paperSizeCombo.Text)), False, String.Empty))

      Dim sbItens As New StringBuilder
      Dim shtCampos As Short = 0
      Dim myComponente As Label

        ' Labels are numbered from 1 in enumeration order, and the number becomes the item's tag
        ' name. Positions are converted back to millimetres. Tabela and Tipo go through Val, so a
        ' stored "Nao" is written as 0.
        For Each myComponente In Forms.ListaControles(Me, New String() {}, New Type() {GetType(Label)})
            If myComponente.Parent.Name = Me.labelPanel.Name Then
                shtCampos += 1
                strProperty = XHtml.GravarTag("texto", myComponente.Text, False, String.Empty) & _
                    XHtml.GravarTag("fonte", myComponente.Font.Name, False, String.Empty) & _
                    XHtml.GravarTag("tamanho_fonte", CStr(Math.Round(myComponente.Font.SizeInPoints)), False, String.Empty) & _
                    XHtml.GravarTag("negrito", If(myComponente.Font.Bold, "1", "0"), False, String.Empty) & _
                    XHtml.GravarTag("italico", If(myComponente.Font.Italic, "1", "0"), False, String.Empty) & _
                    XHtml.GravarTag("sublinhado", If(myComponente.Font.Underline, "1", "0"), False, String.Empty) & _
                    XHtml.GravarTag("esquerda", CStr(Conversoes.ConvertePixelsEmMM(Numeros.ValEx(CDec(myComponente.Left)))), False, String.Empty) & _
                    XHtml.GravarTag("topo", CStr(Conversoes.ConvertePixelsEmMM(Numeros.ValEx(CDec(myComponente.Top)))), False, String.Empty) & _
                    XHtml.GravarTag("Tabela", CStr(Val(XHtml.LerTag("Tabela", myComponente.Tag, False, String.Empty, False))), False, String.Empty) & _
                    XHtml.GravarTag("Tipo", CStr(Val(XHtml.LerTag("Tipo", myComponente.Tag, False, String.Empty, False))), False, String.Empty)
                sbItens.Append(XHtml.GravarTag(CStr(shtCampos), strProperty, False, String.Empty))
            End If
        Next

      ' The count is written before the items tag.
      sbPapel.Append(XHtml.GravarTag("quantidade_itens", CStr(shtCampos), False, String.Empty))
      sbPapel.Append(XHtml.GravarTag("itens", sbItens.ToString, False, String.Empty))

      sbItens = Nothing

      BuildModelText = sbPapel.ToString

      sbPapel = Nothing

      Forms.Cursor(Nothing, Nothing)

   End Function

   ''' <summary>
   ''' Parses strConteudo into myDocumento and rebuilds the editor from it. The flag is False while
   ''' the text boxes are filled, so each handler writes its value back and top/left resize
   ''' labelPanel. The paper code is then selected, the field list reloaded, old labels cleared and
   ''' one label added per item. The result is True whenever the method completes.
   ''' </summary>
   Private Function LoadFromText(ByVal strConteudo As String) As Boolean

    Dim mousePointer As System.Windows.Forms.Cursor = Cursors.WaitCursor
        Forms.Cursor(mousePointer, Nothing)
        myDocumento.Load(strConteudo)

      Me.myModoEspecial = False
      Me.leftTextBox.Text = myDocumento.Left
      Me.topTextBox.Text = myDocumento.Top
      Me.widthTextBox.Text = myDocumento.Width
        Me.heightTextBox.Text = myDocumento.Height
        Me.rightTextBox.Text = myDocumento.Right
        Me.bottomTextBox.Text = myDocumento.Bottom
        Me.depthTextBox.Text = myDocumento.Depth
        Me.rowsTextBox.Text = myDocumento.Rows
        Me.columnsTextBox.Text = myDocumento.Columns
        Me.spacingTextBox.Text = myDocumento.Spacing
      ' Matched by the code at the start of the text, not by index, because the paper list varies
      ' with the feature flags, so the same entry can sit at different positions.
      Me.paperSizeCombo.SelectedIndex = Forms.LocalizaItemCombo(Me.paperSizeCombo, CStr(myDocumento.Padding), True, True, -1)

      ' SelectedIndexChanged fires only when the index actually changes, so the statements and
      ' field list are rebuilt explicitly for the loaded paper code.
      UpdateSelectStatements()

      ' With the combo disabled, the RefreshLabelList inside each AddLabel returns at once, and
      ' the single refresh at the end rebuilds the list.
      Me.labelNameCombo.Enabled = False

      Me.myModoEspecial = True

      ' False keeps the combo as is here; it is rebuilt after the labels are added.
      Call ClearLabels(False)
        Dim control As RecordState
        For smallIndex As Integer = 0 To myDocumento.Items.Count - 1
            control = myDocumento.Items(smallIndex)
            ' Item fields map to AddLabel arguments: Title to text, Width/Height to left/top,
            ' Label to font name, Count to size, Visible/Enabled/Required to
            ' bold/italic/underline, Kind to kind, Selected to table mode.
            Call AddLabel(control.Title, Conversoes.ConverteMMEmPixels(control.Width), Conversoes.ConverteMMEmPixels(control.Height), control.Label, CShort(control.Count), control.Visible, control.Enabled, control.Required, control.Kind, control.Selected, -1)

            control = Nothing
        Next smallIndex

      Me.myModoEspecial = False

      Me.labelNameCombo.Enabled = True
      ' Passing "BaseDimensoes" leaves the page dimensions selected after a load.
      Call RefreshLabelList("BaseDimensoes")

        Forms.Cursor(Nothing, Nothing)
      LoadFromText = True

   End Function

   ''' <summary>
   ''' Removes and disposes every control on labelPanel under the flag. Controls are copied to an
   ''' array first so disposing them does not alter the collection being looped. With an empty panel
   ''' the array has upper bound -1, so the loop does not run.
   ''' </summary>
   Private Sub ClearLabels(ByVal blnLimpaComboLabels As Boolean)

      Me.myModoEspecial = True
      Dim ctlRemovidos(Me.labelPanel.Controls.Count - 1) As Control
      Me.labelPanel.Controls.CopyTo(ctlRemovidos, 0)
      Me.labelPanel.Controls.Clear()
      For Each ctlRemovido As Control In ctlRemovidos
         ctlRemovido.Dispose()
      Next
      Me.myModoEspecial = False

      If blnLimpaComboLabels Then
         Call RefreshLabelList(String.Empty)
      End If

   End Sub

   Private Sub horizontalRuler_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles horizontalRuler.Paint

        'Desenha linhas de medicao da régua horizontal (centimetros e milimetros)
        e.Graphics.Clear(Color.White)
        e.Graphics.PageUnit = GraphicsUnit.Pixel

      Dim shtX As Integer
      Dim shtPx As Integer
      Dim myPen As Pen

        ' Ticks are one millimetre apart in pixels at the graphics' horizontal DPI. The loop
        ' starts at the panel's Left, so tick 0 lines up with the panel's left edge.
        Dim shtMm As Integer = Imagens.Converte_MM_Para_Pixels(1, e.Graphics.DpiX)
        For shtX = Me.horizontalRuler.ClientRectangle.X + Me.labelPanel.Left To Me.horizontalRuler.ClientRectangle.Width + Me.labelPanel.Left Step shtMm
            shtPx = 0
            ' The tick number is the pixel offset divided by the step. If 1 mm converts to 4
            ' pixels, offset 40 is tick 10 (full height, from the top), offset 20 is tick 5 (half
            ' height), and other ticks are a third.
            If ((shtX - Me.horizontalRuler.ClientRectangle.X - Me.labelPanel.Left) \ shtMm) Mod 10 = 0 Then
                shtPx = Me.horizontalRuler.ClientRectangle.Y
            ElseIf ((shtX - Me.horizontalRuler.ClientRectangle.X - Me.labelPanel.Left) \ shtMm) Mod 5 = 0 Then
                shtPx = Me.horizontalRuler.ClientRectangle.Height / 2
            Else
                shtPx = Me.horizontalRuler.ClientRectangle.Height / 3
            End If
            Dim myPoints() As Point = {New Point(shtX, shtPx), New Point(shtX, Me.horizontalRuler.ClientRectangle.Height)}
            ' One pen is created and disposed per tick.
            myPen = New Pen(Color.Silver)
            myPen.Width = 1
            e.Graphics.DrawLines(myPen, myPoints)
            myPen.Dispose()
        Next shtX

    End Sub

   Private Sub verticalRuler_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles verticalRuler.Paint

        'Desenha linhas de medicao da régua vertical (centimetros e milimetros)
        e.Graphics.Clear(Color.White)
        e.Graphics.PageUnit = GraphicsUnit.Pixel

      Dim shtY As Integer
      Dim shtPx As Integer
      Dim myPen As Pen

        ' Same scheme vertically, using the vertical DPI and offset by the panel's Top, so tick 0
        ' lines up with the panel's top edge.
        Dim shtMm As Integer = Imagens.Converte_MM_Para_Pixels(1, e.Graphics.DpiY)
        For shtY = Me.verticalRuler.ClientRectangle.Y + Me.labelPanel.Top To Me.verticalRuler.ClientRectangle.Height + Me.labelPanel.Top Step shtMm
            shtPx = 0
            ' Every tenth tick starts at the left edge and every fifth at half the width; the
            ' others start a third of the way in. All run to the right edge.
            If ((shtY - Me.verticalRuler.ClientRectangle.Y - Me.labelPanel.Top) \ shtMm) Mod 10 = 0 Then
                shtPx = Me.verticalRuler.ClientRectangle.X
            ElseIf ((shtY - Me.verticalRuler.ClientRectangle.Y - Me.labelPanel.Top) \ shtMm) Mod 5 = 0 Then
                shtPx = Me.verticalRuler.ClientRectangle.Width / 2
            Else
                shtPx = Me.verticalRuler.ClientRectangle.Width / 3
            End If
            Dim myPoints() As Point = {New Point(shtPx, shtY), New Point(Me.verticalRuler.ClientRectangle.Width, shtY)}
            myPen = New Pen(Color.Silver)
            myPen.Width = 1
            e.Graphics.DrawLines(myPen, myPoints)
            myPen.Dispose()
        Next shtY

    End Sub

#End Region

End Class
