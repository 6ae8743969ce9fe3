''' <summary>
''' Edits one record keyed by the integer code in txtDescTipo. Every change of that code reloads the
''' detail fields, both grids, a balance line and the image attachment state, or clears them when no
''' row matches. Saving validates required fields, duplicates and every referenced code, writes the
''' main row, then deletes and rewrites the child rows held by FlexGrid3 and FlexGrid2; deleting is
''' refused while references or an image remain. btnBloqueado is a shared switch that suppresses
''' that reload and hides the attachment box, and Bd_Ignorado lets Initialize configure the controls
''' once per instance unless forced. InfoFlag1 gets a colour after each load, new code, save or
''' delete.
''' </summary>
Public NotInheritable Class RecordEditorForm3

#Region " CONSTRUTOR/DECONSTRUTOR "

    'Início
    Private Sub RecordEditorForm3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets the icon from a cached resource name and registers this window in the main form's
        ' window list (the same call runs again on close). Initialize(False) then does the
        ' one-time setup, which also loads a fresh code.
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        Initialize(False)

    End Sub

    Private Sub RecordEditorForm3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Remembers the active tab so that RestoreSelectedTab in Initialize can show the same tab
        ' the next time the form opens.
        FormStateHelpers.SaveSelectedTab(TabControl1)

    End Sub

    'Fim
    Private Sub Manutencao_Tipos_Maquinas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Dispose runs after the window list is updated. Because the form is reached through
        ' My.Forms, the next access builds a fresh instance, so Bd_Ignorado starts False again and
        ' Initialize redoes its setup.
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        MyBase.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' False until Initialize finishes its setup. While True, Initialize does nothing unless called
    ''' with Forcar = True, so grid columns, menus and field configuration are applied once per form
    ''' instance.
    ''' </summary>
    Private Bd_Ignorado As Boolean

#Region "INICIALIZAR"

    'Inicializar
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)

        ' Runs the setup when the caller forces it or when it has not run yet on this instance.
        If Forcar = True Or Bd_Ignorado = False Then

            ' The status flag is started on the key box before any signal is sent; the
            ' btnNovo_Click call at the end of this block sends the first one.
            InfoFlag1.Start(txtDescTipo)

            'Imprimir
            btnImprimir.PermiteImprimir(True)
            btnVisImpressao.PermiteImprimir(True)

            'Produtos
            FlexGrid3.AllowMenus = True
            ' The order of these SetCol calls fixes the column indices used by the FlexGrid3
            ' handlers and by save. Column 0 holds the key that is looked up in FlexGrid3_Change,
            ' checked on save and written to the child table.
            FlexGrid3.AddMenu(StringResources.GetCachedString(1275748479), StringResources.GetCachedString(1276646325), String.Empty)
            FlexGrid3.SetCol(StringResources.GetCachedString(1276849909), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.ALFANUMERICO, False, 0, True, Nothing, False)
            FlexGrid3.SetCol(StringResources.GetCachedString(1275748769), String.Empty, NORRARA.Visual.TiposDados.TEXTO, True, 0, False, Nothing, False)
            FlexGrid3.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.TEXTO, True, 0, False, Nothing, False)
            ' The quantity and unit headers each append a padded text from ReportHelper to the
            ' same cached prefix, so the two headers differ only in that suffix.
            FlexGrid3.SetCol(StringResources.GetCachedString(1276849865), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), NORRARA.Visual.TiposDados.DECIMAL, True, 0, False, Nothing, False)
            FlexGrid3.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), NORRARA.Visual.TiposDados.DECIMAL, False, 0, False, Nothing, False)
            FlexGrid3.SetCol(StringResources.GetCachedString(1275748737), StringResources.GetCachedString(1276324517), NORRARA.Visual.TiposDados.DECIMAL, False, 0, False, Nothing, False)
            ' Users may add and delete rows freely, because save deletes every child row for this
            ' code and reinserts exactly the rows left in the grid.
            FlexGrid3.AllowInsertRemoveRows = True

            ' Column 0 takes an integer code that is validated on save and stored as a number.
            ' FlexGrid2_Change fills column 2 from it.
            FlexGrid2.AllowMenus = True
            FlexGrid2.AddMenu(StringResources.GetCachedString(1275737882), StringResources.GetCachedString(1276645522), String.Empty)
            FlexGrid2.SetCol(StringResources.GetCachedString(1276645170), String.Empty, NORRARA.Visual.TiposDados.INTEIRO, False, 0, True, Nothing, False)
            FlexGrid2.SetCol(StringResources.GetCachedString(1275748753), String.Empty, NORRARA.Visual.TiposDados.TEXTO, True, 0, False, Nothing, False)
            FlexGrid2.AllowInsertRemoveRows = True

            'Imagens da Maquina
            txtImagens.Text = StringResources.GetCachedString(1275607089)
            txtImagens.TextoSelecionarAnexo = StringResources.GetCachedString(1276958465)
            txtImagens.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
            txtImagens.TextoRemoverAnexo = StringResources.GetCachedString(1276682316)
            txtImagens.TemAnexo = False

            ' Calls the key handler directly so that the detail fields, grids and balance match
            ' whatever is in txtDescTipo before the controls are configured. The btnNovo_Click
            ' call below replaces the code and runs the handler again.
            txtDescTipo_TextChanged(txtDescTipo, New EventArgs)
            ' Reopens the tab saved by the FormClosing handler.
            FormStateHelpers.RestoreSelectedTab(TabControl1)

            'Configurar text box para suportar tabelas externas
            txtDescTipo.Configura(NORRARA.Visual.TiposDados.INTEIRO, btnCodigo, Nothing, 0, False)
            txtCodTipo.Configura(NORRARA.Visual.TiposDados.DECIMAL, Nothing, Nothing, 0, False)
            txtCodTipoMaq.Configura(NORRARA.Visual.TiposDados.INTEIRO, btnMarca, LinkLabel4, 0, False)
            txtCodBitola.Configura(NORRARA.Visual.TiposDados.INTEIRO, btnBitola, LinkLabel1, 0, False)
            txtCodTamanho.Configura(NORRARA.Visual.TiposDados.ALFANUMERICO, Nothing, Nothing, 0, False)
            txtCodCor.Configura(NORRARA.Visual.TiposDados.ALFANUMERICO, Nothing, Nothing, 0, False)
            txtCodSetor.Configura(NORRARA.Visual.TiposDados.INTEIRO, btnSetor, LinkLabel2, 0, False)
            txtCodMarca.Configura(NORRARA.Visual.TiposDados.INTEIRO, Nothing, Nothing, 0, False)

            ' The handler ignores sender and e, so Nothing is fine here. It puts a new code in
            ' txtDescTipo, which reloads or clears the form, and leaves the flag Gray.
            btnNovo_Click(Nothing, Nothing)

            ' Set only after every step above, so a later Initialize(False) is skipped.
            Bd_Ignorado = True
        End If

    End Sub

#End Region

#Region " BOTÕES "

    ''' <summary>
    ''' Toggling the lock recomputes the attachment box. When it is checked the box is hidden; when
    ''' it is cleared, visibility and TemAnexo are read again for the current code.
    ''' </summary>
    Private Sub btnBloqueado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBloqueado.CheckedChanged

        LocalizarImagemMaquinas()

    End Sub

    'Excluir
    Private Sub btnExcluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        ' Deletion goes ahead only if the access check for deletion passes; otherwise the click
        ' does nothing.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646052), StringResources.GetCachedString(1276644140), DialogMode.Exclusao, True, String.Empty, False) Then
            Dim Excluido As Boolean

            ' Refuses the delete while another table still has a row that refers to this code,
            ' then returns focus to the key box.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759378), StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275748870), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(txtDescTipo, True, True)
                Exit Sub
            End If

            ' A stored image (category ImagensMaquinas, index 0) also blocks deletion. It has to
            ' be removed first through txtImagens_RemoverAnexo, which clears this condition.
            If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ImagensMaquinas, CStr(Val(txtDescTipo.Text)), 0) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275749287), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            ' The form is disabled for the database writes and re-enabled below whether or not the
            ' delete succeeded.
            Enabled = False
            ' The main row is deleted first. Only when that succeeds are the two child tables
            ' cleared, and these are the same tables that btnAtualizar_Click rewrites. A failed
            ' delete leaves the child rows untouched.
            Excluido = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & CStr(Val(txtDescTipo.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If Excluido Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275732586), StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759260), StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                ' The main row is now gone, so the TBRegistroExiste check inside
                ' LocalizarImagemMaquinas hides the attachment box.
                LocalizarImagemMaquinas()
            End If
            Enabled = True
            ' A successful delete turns the flag Green. On failure it stays Gray for an unsaved
            ' new code and turns Blue otherwise.
            InfoFlag1.Signal(If(Excluido, NORRARA.Visual.InfoFlag.Flags.Green, If(InfoFlag1.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Blue)))
        End If

    End Sub

    'Gravar
    Private Sub btnAtualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAtualizar.Click

        ' Saving needs the access check for writing to pass; the same check guards removing an
        ' attached image.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646052), StringResources.GetCachedString(1276644140), DialogMode.Gravacao, True, String.Empty, False) Then
            ' These names pair by position with the two boxes passed below, txtDescTipo and
            ' txtDescBitola, so both must be filled before anything else is checked.
            Dim Campos() As String = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim Linha As Integer
            Dim Mensagem As String
            Dim Gravou As Boolean

            If FormStateHelpers.ValidateRequiredFields(Campos, New System.Windows.Forms.TextBox() {txtDescTipo, txtDescBitola}, True) Then

                ' Val turns text that is not numeric into 0. A key of "abc", "0" or "-3" is
                ' therefore rejected here, so every later write uses a positive code.
                If Val(txtDescTipo.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(txtDescTipo, True, True)
                    Exit Sub
                End If

                ' Save continues only when neither grid repeats a key in column 0. A repeated key
                ' would make two child inserts target the same row.
                If Not FlexGrid3.HasDuplicate(New Integer() {0}, StringResources.GetCachedString(1275749362), Nothing) AndAlso Not FlexGrid2.HasDuplicate(New Integer() {0}, StringResources.GetCachedString(1275749174), Nothing) Then

                    ' The three optional references (txtCodTipoMaq, txtCodBitola, txtCodSetor)
                    ' follow one rule. An empty or zero code is skipped, because Val("") is 0,
                    ' while any other value must exist in its table. For example "12" must match a
                    ' row, but "" passes.
                    If Val(txtCodTipoMaq.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodTipoMaq.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277159134), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(txtCodTipoMaq, True, True)
                        Exit Sub
                    End If

                    If Val(txtCodBitola.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758725), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodBitola.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275749222), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(txtCodBitola, True, True)
                        Exit Sub
                    End If

                    If Val(txtCodSetor.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276652809), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodSetor.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275749213), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(txtCodSetor, True, True)
                        Exit Sub
                    End If

                    ' Each FlexGrid3 row is checked in order, and the first failure stops the save
                    ' with the offending cell selected. Messages show the row number as Linha + 1,
                    ' so grid row 0 is reported as row 1.
                    For Linha = 0 To FlexGrid3.Rows - 1
                        ' Single quotes in the key are doubled before it is placed inside the
                        ' quoted SQL literal, so a key such as O'B is sent as O''B. The same
                        ' doubling is used in FlexGrid3_Change and in the child-row save.
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(FlexGrid3.TextMatrix(Linha, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277117290) & CStr(Linha + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            FlexGrid3.Row = Linha
                            FlexGrid3.Col = 0
                            NORRARA.Visual.Forms.Foco(FlexGrid3, True, True)
                            Exit Sub
                        End If

                        ' Column 5 must parse to a value above zero; it is stored later through
                        ' FormatUnitCell.
                        If NORRARA.Numeros.ValEx(FlexGrid3.TextMatrix(Linha, 5), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277120103) & CStr(Linha + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            FlexGrid3.Row = Linha
                            FlexGrid3.Col = 5
                            NORRARA.Visual.Forms.Foco(FlexGrid3, True, True)
                            Exit Sub
                        End If

                        ' Column 6 must also parse to a value above zero; it is stored later as a
                        ' number through ValEx.
                        If NORRARA.Numeros.ValEx(FlexGrid3.TextMatrix(Linha, 6), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275748498) & CStr(Linha + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            FlexGrid3.Row = Linha
                            FlexGrid3.Col = 6
                            Exit Sub
                        End If
                    Next

                    ' Each FlexGrid2 code is compared as a number (Val of column 0) with the
                    ' referenced table, and the first missing code stops the save.
                    For Linha = 0 To FlexGrid2.Rows - 1
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(FlexGrid2.TextMatrix(Linha, 0))), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275748548) & CStr(Linha + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            FlexGrid2.Row = Linha
                            FlexGrid2.Col = 0
                            NORRARA.Visual.Forms.Foco(FlexGrid2, True, True)
                            Exit Sub
                        End If
                    Next

                    ' With rbSoma checked and FlexGrid2 empty, the user only gets an information
                    ' message. The save still goes on.
                    If rbSoma.Checked Then
                        Mensagem = String.Empty
                        If FlexGrid2.Rows <= 0 Then
                            Mensagem &= StringResources.GetCachedString(1275748406)
                        End If
                        If Mensagem <> String.Empty Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116286) & Mensagem, MsgBoxStyle.Information, String.Empty)
                        End If
                    End If

                    Enabled = False

                    ' A gray flag means the code came from btnNovo and has not been saved. If a
                    ' row with this code already exists, a new code is fetched while btnBloqueado
                    ' is checked. The checked lock stops txtDescTipo_TextChanged from reloading,
                    ' so the typed fields are kept and only the key changes before writing.
                    If InfoFlag1.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & CStr(Val(txtDescTipo.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        btnBloqueado.Checked = True
                        btnNovo_Click(btnNovo, New EventArgs)
                        btnBloqueado.Checked = False
                    End If

                    ' The 16 column names and 16 values pair by position and match the fields read
                    ' back in txtDescTipo_TextChanged. Numeric codes go through CStr(Val(...)), so
                    ' an empty box is stored as "0". rbSoma is stored as 1 or 0, which the load
                    ' maps back to rbSoma or rbLancamento. The last value is 1 when FlexGrid3 has
                    ' any rows.
                    Gravou = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276759792), _
                        New String() {StringResources.GetCachedString(1276861684), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276846205), StringResources.GetCachedString(1276847058), StringResources.GetCachedString(1276846917), StringResources.GetCachedString(1276847077), StringResources.GetCachedString(1276846175), StringResources.GetCachedString(1276846874), StringResources.GetCachedString(1276846230), StringResources.GetCachedString(1276846323), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276846129), StringResources.GetCachedString(1276846102), StringResources.GetCachedString(1276846489)}, _
                        New String() {CStr(Val(txtCodSetor.Text)), CStr(Val(txtDescTipo.Text)), txtDescBitola.Text, txtObservacao.Text, CStr(Val(txtCodMarca.Text)), ReportHelper.FormatTwoDecimals(txtCodTipo.Text, String.Empty), CStr(If(rbSoma.Checked, 1, 0)), CStr(dtpDataAquisicao.Value), CStr(Val(txtCodTipoMaq.Text)), CStr(Val(txtCodBitola.Text)), txtCodMaterial.Text, dtpDataCompra.Text, txtCodTamanho.Text, txtCodCor.Text, txtMaterial.Text, CStr(If(FlexGrid3.Rows > 0, 1, 0))}, _
                        StringResources.GetCachedString(1276644309) & CStr(Val(txtDescTipo.Text)), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                    ' If the main row was not written, the child tables are left as they were and
                    ' the form is enabled again.
                    If Not Gravou Then
                        Enabled = True
                        Exit Sub
                    End If

                    ' The child rows are replaced as a whole: all rows for this code are deleted,
                    ' then one row is inserted per grid row. For example, a grid reduced from 3
                    ' rows to 2 leaves exactly 2 rows in the table. Each insert stores the key,
                    ' the record code, the column 5 value formatted by FormatUnitCell and the
                    ' column 6 value parsed by ValEx.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275732586), StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    For Linha = 0 To FlexGrid3.Rows - 1
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1275732586), _
                            New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276685353), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276849753)}, _
                            New Object() {FlexGrid3.TextMatrix(Linha, 0), Val(txtDescTipo.Text), ReportHelper.FormatUnitCell(FlexGrid3.TextMatrix(Linha, 5), String.Empty, True), NORRARA.Numeros.ValEx(FlexGrid3.TextMatrix(Linha, 6), NORRARA.Numeros.TiposNumerosValEx.Padrao)}, _
                            StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)) & StringResources.GetCachedString(1276857679) & Replace(FlexGrid3.TextMatrix(Linha, 0), "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                    Next

                    ' Same delete-and-reinsert for FlexGrid2. Each row stores the record code and
                    ' the numeric code from column 0 as Doubles.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759260), StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    For Linha = 0 To FlexGrid2.Rows - 1
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276759260), _
                            New String() {StringResources.GetCachedString(1276685353), StringResources.GetCachedString(1276645170)}, _
                            New Double() {Val(txtDescTipo.Text), Val(FlexGrid2.TextMatrix(Linha, 0))}, _
                            StringResources.GetCachedString(1275731833) & CStr(Val(txtDescTipo.Text)) & StringResources.GetCachedString(1275731784) & CStr(Val(FlexGrid2.TextMatrix(Linha, 0))), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                    Next

                    ' The main row now exists, so the attachment box becomes visible for this
                    ' code.
                    LocalizarImagemMaquinas()
                    Enabled = True
                    InfoFlag1.Signal(If(Gravou, NORRARA.Visual.InfoFlag.Flags.Blue, If(InfoFlag1.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Green)))
                End If
            End If
        End If

    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click

        Movimentar(NORRARA.Dados.TiposMov.Primeiro)

    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click

        Movimentar(NORRARA.Dados.TiposMov.Anterior)

    End Sub

    Private Sub btnProximo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProximo.Click

        Movimentar(NORRARA.Dados.TiposMov.Proximo)

    End Sub

    Private Sub btnUltimo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUltimo.Click

        Movimentar(NORRARA.Dados.TiposMov.Ultimo)

    End Sub

    ''' <summary>
    ''' Shared by the four navigation buttons. The current code is sent as Val(txtDescTipo.Text), so
    ''' an empty box counts as 0, and txtDescTipo is passed as the target box. Any code written
    ''' there goes through txtDescTipo_TextChanged and reloads the form.
    ''' </summary>
    Private Sub Movimentar(ByVal Tipo As NORRARA.Dados.TiposMov)

        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & CStr(Val(txtDescTipo.Text)), StringResources.GetCachedString(1276644844), txtDescTipo, Tipo, String.Empty, False, String.Empty)

    End Sub

    'Novo
    Private Sub btnNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNovo.Click

        ' Setting the text fires txtDescTipo_TextChanged, which fills the form or clears it and
        ' signals Blue or Green. The Gray signal below then replaces either colour, and that Gray
        ' state is what the IsGray checks in save and delete rely on.
        txtDescTipo.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(txtDescTipo, True, True)
        InfoFlag1.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)

    End Sub

    Private Sub btnBitola_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBitola.Click

        ' Each lookup button writes its choice into a box whose TextChanged handler refreshes the
        ' related text. Here txtCodBitola fills txtTamanho.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646742), txtCodBitola, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    Private Sub btnMarca_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMarca.Click

        ' The chosen code goes into txtCodTipoMaq, whose handler fills txtDescMarca.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), txtCodTipoMaq, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    Private Sub btnCodigo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCodigo.Click

        ' The chosen code goes into txtDescTipo, which reloads the whole record.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), txtDescTipo, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    Private Sub btnSetor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetor.Click

        ' The chosen code goes into txtCodSetor, whose handler fills txtDescSetor.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645617), txtCodSetor, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

#End Region

#Region " FLEXGRID3 "

    ''' <summary>
    ''' Only column 1 reacts to a button click, and negative row indices are ignored. A confirmed
    ''' lookup writes the chosen text into column 0 of the same row. Leaving the dialog sets the
    ''' ByRef Cancelar flag for the grid instead.
    ''' </summary>
    Private Sub FlexGrid3_ButtonClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByRef Cancelar As Boolean) Handles FlexGrid3.ButtonClick

        If Linha >= 0 Then
            Dim Item As NORRARA.Visual.ItemText
            Select Case Coluna

                Case 1 'Botão
                    Item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty) Then
                        FlexGrid3.TextMatrix(Linha, 0) = Item.Text
                    Else
                        Cancelar = True
                    End If
                    Item = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When the key in column 0 changes, columns 2 to 4 are filled from the first row of a query on
    ''' that quoted key. If the query gives no positive result, all three are cleared, so text left
    ''' from a previous key does not stay next to an unknown one.
    ''' </summary>
    Private Sub FlexGrid3_Change(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Digitado As Boolean) Handles FlexGrid3.Change

        Dim Recordset As NORRARA.Dados.Recordset = Nothing

        If Linha >= 0 Then
            Select Case Coluna
                Case 0
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275748840) & Replace(FlexGrid3.TextMatrix(Linha, 0), "'", "''") & StringResources.GetCachedString(1276645316), Recordset, String.Empty, True, String.Empty, False) > 0 Then
                        FlexGrid3.SetValue(Linha, 2, Recordset.Value(StringResources.GetCachedString(1276650351)))
                        FlexGrid3.SetValue(Linha, 3, Recordset.Value(StringResources.GetCachedString(1276843879)))
                        FlexGrid3.SetValue(Linha, 4, Recordset.Value(StringResources.GetCachedString(1277095414)))
                    Else
                        FlexGrid3.SetValue(Linha, 2, String.Empty)
                        FlexGrid3.SetValue(Linha, 3, String.Empty)
                        FlexGrid3.SetValue(Linha, 4, String.Empty)
                    End If

                    Recordset = Nothing
            End Select
        End If

    End Sub

    ''' <summary>
    ''' The caption is trimmed and lowercased, then compared with a cached string that was also
    ''' passed to AddMenu during setup. When ProductForm opens and a cell is selected, the row's
    ''' column 0 key is copied into that form's PhoneBox.
    ''' </summary>
    Private Sub FlexGrid3_MenuClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Caption As String) Handles FlexGrid3.MenuClick

        If LCase(Trim(Caption)) = StringResources.GetCachedString(1276646325) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Consulta, System.Windows.Forms.DialogResult.None) AndAlso (Linha >= 0 And Coluna >= 0) Then
                My.Forms.ProductForm.PhoneBox.Text = FlexGrid3.TextMatrix(Linha, 0)
            End If
        End If

    End Sub

#End Region

#Region " FLEXGRID2 "

    ''' <summary>
    ''' Same flow as FlexGrid3_ButtonClick, with a different lookup. The chosen text lands in column
    ''' 0, and a cancelled dialog sets Cancelar.
    ''' </summary>
    Private Sub FlexGrid2_ButtonClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByRef Cancelar As Boolean) Handles FlexGrid2.ButtonClick

        If Linha >= 0 Then
            Dim Item As NORRARA.Visual.ItemText
            Select Case Coluna

                Case 1 'Botão
                    Item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty) Then
                        FlexGrid2.TextMatrix(Linha, 0) = Item.Text
                    Else
                        Cancelar = True
                    End If
                    Item = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A change in column 0 reads one field from the referenced table for Val of the code and shows
    ''' it in column 2. An unknown or empty code gives whatever TBLerCampoTabela returns for a
    ''' missing row.
    ''' </summary>
    Private Sub FlexGrid2_Change(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Digitado As Boolean) Handles FlexGrid2.Change

        If Linha >= 0 Then
            Select Case Coluna
                Case 0
                    FlexGrid2.SetValue(Linha, 2, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(FlexGrid2.TextMatrix(Linha, 0))), False))
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens CustomerForm2 for consultation from the matching menu entry and, when a cell is
    ''' selected, copies the row's column 0 code into its CodeTextBox.
    ''' </summary>
    Private Sub FlexGrid2_MenuClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Caption As String) Handles FlexGrid2.MenuClick

        If LCase(Trim(Caption)) = StringResources.GetCachedString(1276645522) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Consulta, System.Windows.Forms.DialogResult.None) AndAlso (Linha >= 0 And Coluna >= 0) Then
                My.Forms.CustomerForm2.CodeTextBox.Text = FlexGrid2.TextMatrix(Linha, 0)
            End If
        End If

    End Sub

#End Region

#Region " FUNÇÕES/SUB-ROTINAS "

    'Localizar Bitola
    Public Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ' Opens RecordEditorForm9 for consultation and, if it opened, copies the current
        ' txtCodBitola text into its code box. That box may then load that record there.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm9, False, False, True, True, StringResources.GetCachedString(1276646742), DialogMode.Consulta, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm9.CodeTextBox.Text = txtCodBitola.Text
        End If

    End Sub

    Public Sub LinkLabel4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked

        ' Same pattern for txtCodTipoMaq, using RecordEditorForm5.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Consulta, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = txtCodTipoMaq.Text
        End If

    End Sub

    'Localizar Setor
    Public Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        ' Same pattern for txtCodSetor, using RecordMaintenanceForm2 through its GetCodeTextBox.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm2, False, False, True, True, StringResources.GetCachedString(1276645617), DialogMode.Consulta, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordMaintenanceForm2.GetCodeTextBox.Text = txtCodSetor.Text
        End If

    End Sub

    ''' <summary>
    ''' Label1's caption depends only on whether rbSoma is checked. It is recomputed from either
    ''' radio button's event and after every record load.
    ''' </summary>
    Private Sub rbSoma_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSoma.CheckedChanged

        If rbSoma.Checked Then
            Label1.Text = StringResources.GetCachedString(1275748609)
        Else
            Label1.Text = StringResources.GetCachedString(1275748706)
        End If

    End Sub

    Private Sub rbLancamento_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLancamento.CheckedChanged

        ' Hands off to the rbSoma handler, so the label is correct whichever button raised the
        ' event.
        rbSoma_CheckedChanged(rbSoma, New EventArgs)

    End Sub

    Private Sub txtDescTipo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescTipo.TextChanged

        Dim Recordset As NORRARA.Dados.Recordset = Nothing
        Dim Saldo As String
        Dim Base As NORRARA.Dados.BaseDadosX
        Dim TipoSaldo As ScratchData
        Dim Data As Date

        ' While btnBloqueado is checked the whole reload is skipped. btnAtualizar_Click relies on
        ' this to change the key without losing the typed fields.
        If btnBloqueado.Checked = False Then

            ' The flag is disabled for the whole load and enabled again at the end of the block.
            InfoFlag1.Disabled = True
            ' The query uses Val of the key, so a key that is not numeric looks up code 0. A
            ' positive result means a row exists, and its fields are copied into the boxes.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275748673) & CStr(Val(txtDescTipo.Text)), Recordset, String.Empty, True, String.Empty, False) > 0 Then
                txtDescBitola.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276650351)))
                txtObservacao.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276644303)))
                txtCodMarca.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846205)))
                ' The stored value is shown with two decimals, matching FormatTwoDecimals on save.
                txtCodTipo.Text = ReportHelper.FormatTwoDecimals(CStr(Recordset.Value(StringResources.GetCachedString(1276847058))), String.Empty)

                ' A stored 1 selects rbSoma and any other value selects rbLancamento, the reverse
                ' of the 1/0 written on save.
                If Val(Recordset.Value(StringResources.GetCachedString(1276846917))) = 1 Then
                    rbSoma.Checked = True
                Else
                    rbLancamento.Checked = True
                End If

                dtpDataAquisicao.Value = Recordset.ValueDate(StringResources.GetCachedString(1276847077))
                txtCodTipoMaq.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846175)))
                txtCodBitola.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846874)))
                txtCodMaterial.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846230)))
                dtpDataCompra.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846323)))
                txtCodTamanho.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846295)))
                txtCodCor.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846129)))
                txtMaterial.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276846102)))
                txtCodSetor.Text = CStr(Recordset.Value(StringResources.GetCachedString(1276861684)))

                InfoFlag1.Signal(NORRARA.Visual.InfoFlag.Flags.Blue)
            Else
                txtCodTipoMaq.Text = String.Empty
                txtCodBitola.Text = String.Empty
                dtpDataAquisicao.Value = Today
                rbSoma.Checked = True
                txtCodMarca.Text = String.Empty
                txtCodTipo.Text = String.Empty
                txtDescBitola.Text = String.Empty
                txtObservacao.Text = String.Empty
                txtCodMaterial.Text = String.Empty
                dtpDataCompra.Text = String.Empty
                txtCodTamanho.Text = String.Empty
                txtCodCor.Text = String.Empty
                txtMaterial.Text = String.Empty
                txtCodSetor.Text = String.Empty

                InfoFlag1.Signal(NORRARA.Visual.InfoFlag.Flags.Green)
            End If
            ' Called directly because setting Checked to True on a button that is already checked
            ' raises no CheckedChanged. Without this call Label1 could keep a caption from the
            ' previous record.
            rbSoma_CheckedChanged(rbSoma, New EventArgs)

            'FlexGrid3
            Base = AppSession.GetDatabase()
            FlexGrid3.AddSql(Base, StringResources.GetCachedString(1275752108) & CStr(Val(txtDescTipo.Text)) & StringResources.GetCachedString(1277094479), False, True, False)
            AppSession.SetDatabase(Base)

            'FlexGrid2
            Base = AppSession.GetDatabase()
            FlexGrid2.AddSql(Base, StringResources.GetCachedString(1275752422) & CStr(Val(txtDescTipo.Text)) & StringResources.GetCachedString(1275752259), False, True, False)
            AppSession.SetDatabase(Base)

            'Saldo
            Saldo = CStr(AppHelpers.LoadLatestDate(CInt(Val(txtDescTipo.Text)), Data, TipoSaldo))

            ' The three known kinds share one format: a prefix for the kind, the amount rounded to
            ' 3 decimals, a separator and the formatted date. For example an amount of 12.34567
            ' shows as 12.346. Any other kind leaves the box empty.
            Select Case TipoSaldo
                Case ScratchData.Atual
                    txtSaldo.Text = StringResources.GetCachedString(1275751610) & CStr(Math.Round(NORRARA.Numeros.ValEx(Saldo, NORRARA.Numeros.TiposNumerosValEx.Padrao), 3)) & StringResources.GetCachedString(1276949010) & NORRARA.Formatacao.Formata_Data(Data, NORRARA.Formatacao.FormatoDatas.Padrao)
                Case ScratchData.Estimado
                    txtSaldo.Text = StringResources.GetCachedString(1275751649) & CStr(Math.Round(NORRARA.Numeros.ValEx(Saldo, NORRARA.Numeros.TiposNumerosValEx.Padrao), 3)) & StringResources.GetCachedString(1276949010) & NORRARA.Formatacao.Formata_Data(Data, NORRARA.Formatacao.FormatoDatas.Padrao)
                Case ScratchData.Inativacao
                    txtSaldo.Text = StringResources.GetCachedString(1275751625) & CStr(Math.Round(NORRARA.Numeros.ValEx(Saldo, NORRARA.Numeros.TiposNumerosValEx.Padrao), 3)) & StringResources.GetCachedString(1276949010) & NORRARA.Formatacao.Formata_Data(Data, NORRARA.Formatacao.FormatoDatas.Padrao)
                Case Else
                    txtSaldo.Text = String.Empty
            End Select

            ' Recomputes attachment visibility and TemAnexo for the newly loaded code.
            LocalizarImagemMaquinas()

            Recordset = Nothing
            InfoFlag1.Disabled = False
        End If

    End Sub

    'Bitola
    Private Sub txtCodBitola_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodBitola.TextChanged

        ' Runs on every text change. Val("") is 0, so clearing the box looks up code 0 and shows
        ' whatever TBLerCampoTabela returns for it.
        txtTamanho.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276758725), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodBitola.Text)), False)

    End Sub

    Private Sub txtCodTipoMaq_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodTipoMaq.TextChanged

        ' Same single-field lookup for txtCodTipoMaq, read from a different table and column,
        ' shown in txtDescMarca.
        txtDescMarca.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodTipoMaq.Text)), False)

    End Sub

    'Setor
    Private Sub txtCodSetor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodSetor.TextChanged

        ' Same lookup for txtCodSetor, shown in txtDescSetor.
        txtDescSetor.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276652809), StringResources.GetCachedString(1276644309) & CStr(Val(txtCodSetor.Text)), False)

    End Sub

    'Imprimir
    Private Sub btnVisImpressao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisImpressao.Click

        ' Printing needs a saved main row; an unsaved code only shows a message.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & CStr(Val(txtDescTipo.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275751465), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        'Mensagem
        Dim TpMsg() As String = {StringResources.GetCachedString(1275751444), StringResources.GetCachedString(1275751496)}
        Dim Impressao As ReportBuilder2
        Dim Msg As Integer

        ' A result of -1 means nothing is printed. Choice 1 builds the two BuildDetailedReceipt
        ' variants with ComCusto, and choice 2 builds one variant with SemCusto. Any other value
        ' just brings the form back to the front.
        Msg = ReportHelper.ShowPrintOptions(TpMsg, Nothing, Name, 0, 0, String.Empty, False)

        If Msg <> -1 Then
            Impressao = New ReportBuilder2
            Select Case Msg
                Case 1
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.ComCusto)
                    ' Both AddPage arguments come from BuildDetailedReceipt for the same code;
                    ' they differ only in the second flag.
                    My.Forms.PrintPreviewForm.AddPage(Impressao.BuildDetailedReceipt(CInt(Val(txtDescTipo.Text)), False, False), Impressao.BuildDetailedReceipt(CInt(Val(txtDescTipo.Text)), True, False), True, False)
                    Impressao = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.ComCusto, True, False, False, String.Empty, False)

                Case 2
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.SemCusto)
                    My.Forms.PrintPreviewForm.AddPage(Impressao.BuildDetailedReceipt(CInt(Val(txtDescTipo.Text)), False, True), String.Empty, True, False)
                    Impressao = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.SemCusto, True, False, False, String.Empty, False)
            End Select
            Impressao = Nothing
            BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Sets AppSession.OutputMode to the printer around the shared preview routine, then sets it to
    ''' Tela. After any print the mode is therefore Tela, whatever it was before.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        btnVisImpressao_Click(btnVisImpressao, New EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela

    End Sub

    'Analisar Anexo
    Private Sub LocalizarImagemMaquinas()

        ' While btnBloqueado is checked the box is only hidden, and TemAnexo keeps its last value.
        If btnBloqueado.Checked = True Then
            txtImagens.Visible = False
        Else
            ' The box is shown only when the main row for this code exists, because images are
            ' stored under the record code with index 0.
            txtImagens.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & CStr(Val(txtDescTipo.Text)), True, StringResources.GetCachedString(1276644844))
            txtImagens.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.ImagensMaquinas, CStr(Val(txtDescTipo.Text)), 0)
        End If

    End Sub

    'Anexo Exibir
    Private Sub txtImagens_ExibirAnexo() Handles txtImagens.ExibirAnexo

        ' Extracts the stored image for this code to a file and passes the returned path to
        ' ExecutarCMD.
        NORRARA.Geral.ExecutarCMD(AppSession.Session.FieldValues.GetAttachmentStore().ExtractImageToFile(AttachmentStore.AttachmentCategory.ImagensMaquinas, CStr(Val(txtDescTipo.Text)), 0, Nothing, True, True, String.Empty), String.Empty, False, True)

    End Sub

    'Anexo Remover
    Private Sub txtImagens_RemoverAnexo() Handles txtImagens.RemoverAnexo

        ' Removal needs the same write permission as saving. After the delete, the refresh sets
        ' TemAnexo to False, which also lifts the image block in btnExcluir_Click.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646052), StringResources.GetCachedString(1276644140), DialogMode.Gravacao, True, String.Empty, False) Then

            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(AttachmentStore.AttachmentCategory.ImagensMaquinas, CStr(Val(txtDescTipo.Text)), 0, String.Empty)

            LocalizarImagemMaquinas()

        End If

    End Sub

    'Anexo Selecionar
    Private Sub txtImagens_SelecionarAnexo() Handles txtImagens.SelecionarAnexo

        ' The attachment box is refreshed only when ImportImage returns a non-blank result; a
        ' blank result leaves the box unchanged.
        If Trim(AppSession.Session.FieldValues.GetAttachmentStore().ImportImage(CStr(Val(txtDescTipo.Text)), AttachmentStore.AttachmentCategory.ImagensMaquinas, 0, StringResources.GetCachedString(1275751871))) <> String.Empty Then LocalizarImagemMaquinas()

    End Sub

#End Region

End Class
