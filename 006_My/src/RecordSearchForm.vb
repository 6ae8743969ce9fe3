' Shows active salespeople from RD_VENDEDORES whose name matches the search box, with a popup menu
' for acting on the selected row. On load the form is positioned, reported to the main form's
' RefreshFormList and set up through Initialize, which builds the columns and runs Actualizar
' once. The search button runs Actualizar again. Typing in the search box hides the list and menu
' button until that next query shows them again. The menu either opens the clients form with the
' selected row's Tag code or opens the salesperson detail dialog.
Partial Public NotInheritable Class RecordSearchForm
    ''' <summary>
    ''' Becomes True after the first Initialize, so later unforced Initialize calls neither rebuild
    ''' the columns nor run the query again.
    ''' </summary>
    Private FormCarregado As Boolean

    ''' <summary>
    ''' With LstViewItem as Nothing the menu opens at the mouse cursor; otherwise it is shown
    ''' against the given control. The menu items are added only when a row is selected.
    ''' </summary>
    Private Sub PopupMenu(ByRef LstViewItem As Object)
        Dim Resp As String
        Dim Popup As New NORRARA.Visual.WinForms.PopUpMenu
        Dim pri As String
        Dim seg As String
        Dim ter As String

        If ResultList.SelectedItem Is Nothing Then
            Popup.Title = "Sem Vendedor Seleccionado"
        Else
            Popup.Title = "Vendedor : " + ResultList.SelectedItem.Text

            If Not ResultList.SelectedItem Is Nothing Then
                pri = ResultList.SelectedItem.SubItems(1).Text
                seg = ResultList.SelectedItem.SubItems(2).Text
                ter = ResultList.SelectedItem.Text
            End If
            Popup.AddMenu("Actualizar", "novo vendedor", False, False, True, True, Nothing)
            Popup.AddMenu("Novo Vendedor", "Adiciona um Vendedor", False, False, True, True, Nothing)
            Popup.AddMenu("&Relatório", "Imprimir Relatório", False, False, True, True, Nothing)
        End If
        If LstViewItem Is Nothing Then
            ' Right-clicks on the list reach this branch, so the menu appears where the click
            ' happened.
            Resp = LCase(Trim(Popup.ShowPopupMenu(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y, False)))
        Else
            Resp = LCase(Trim(Popup.ShowPopupMenu(LstViewItem)))
        End If

        ' The reply was trimmed and lower-cased, so a returned "Novo Vendedor" matches the "novo
        ' vendedor" case.
        Select Case Resp
            Case "actualizar"
                AbrirDocumentosCliente()
            Case "novo vendedor"
                ' The detail form is re-initialised and given its properties before ShowDialog,
                ' which opens it modally with this form as owner.
                My.Forms.Vendedores_Detalhe.Initialize(True)
                If Not ResultList.SelectedItem Is Nothing Then
                    ' SubItems(0) is the row's own text, the Nome column.
                    My.Forms.Vendedores_Detalhe.Vendedor = Trim(ResultList.SelectedItem.SubItems(0).Text)
                End If
                My.Forms.Vendedores_Detalhe.ADD_new = False
                My.Forms.Vendedores_Detalhe.Consulta = "n"
                My.Forms.Vendedores_Detalhe.codigo = String.Empty
                My.Forms.Vendedores_Detalhe.Nome = String.Empty
                My.Forms.Vendedores_Detalhe.ShowDialog(Me)
        End Select
        Popup = Nothing

    End Sub

    Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuButton.Click
        PopupMenu(MenuButton)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Actualizar()
    End Sub


    ''' <summary>
    ''' This handler and Form_FormClosed both handle FormClosed, so RefreshFormList runs twice when
    ''' the form closes.
    ''' </summary>
    Private Sub FormConsulta_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)
    End Sub

    Private Sub FormConsulta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("Icon_Vendedores")
        NORRARA.Visual.WinForms.Base.PosicionaFormPadrao(Me, Nothing)
        Call My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)
        Call Initialize(False)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Passing Forcar as True rebuilds the list even after the first load. The column order must
    ''' match the subitems that Actualizar adds per row.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        If Forcar = True Or FormCarregado = False Then
            ResultList.LargeImageList = ImageStore
            ResultList.SmallImageList = ImageStore

            ' Clearing first stops a forced call from adding a second set of headers.
            ResultList.Columns.Clear()

            ResultList.Columns.Add("Nome")
            ResultList.Columns.Add("GrupoIva")
            ResultList.Columns.Add("Designacao")
            ResultList.Columns.Add("Meta")
            ResultList.Columns.Add("Comissão (%)")
            Call Actualizar()

            FormCarregado = True
        End If
    End Sub

    Private Sub Actualizar()
        Dim Recordset As NORRARA.Dados.Recordset
        Dim lv As ListViewItem
        Dim Sql As String
        Dim BaseConsulta As NORRARA.Dados.BaseDadosX

        Recordset = Nothing
        ' The form stays disabled while the list is cleared and refilled, and is enabled again
        ' only at the end.
        Me.Enabled = False
        ResultList.Items.Clear()
        BaseConsulta = AppRuntime.GetDatabase()

        ' The search text goes between two StarSeparator values, and its single quotes are
        ' doubled, so O'Neil becomes O''Neil inside the SQL literal.
        Sql = "SELECT [Nome], [GrupoIva], [Codigo], [Designacao], [Meta], [Comissao] FROM [RD_VENDEDORES] WHERE [ACTIVO]='SIM' AND [Nome] LIKE '" + CStr(AppRuntime.StarSeparator) + SearchTextBox.Text.Replace("'", "''") + CStr(AppRuntime.StarSeparator) + "'"
        Dim Err As String
        Err = String.Empty

        Dim CntReg As Integer
        CntReg = BaseConsulta.TBExecutaSql(Sql, Recordset, Err, True, String.Empty, False)

        ' Rows are read only for a positive count. The progress bar is still finalised below when
        ' there are none.
        If CntReg > 0 Then
            AppRuntime.ProgressScreen.BarraProgressoInicializa(Recordset.RecordCount, _
                                                               String.Empty, _
                                                               String.Empty, _
                                                               True, _
                                                               True)
            While Not Recordset.EOF
                lv = ResultList.Items.Add(Recordset.Value("Nome"), 0)
                ' Codigo is kept in Tag rather than a column. Val reads only the leading number,
                ' so "0042" is stored as "42" and non-numeric text as "0".
                lv.Tag = CStr(Val(Recordset.Value("Codigo")))
                lv.SubItems.Add(Recordset.Value("GrupoIva"))
                lv.SubItems.Add(Recordset.Value("Designacao"))
                lv.SubItems.Add(Recordset.Value("Meta"))
                lv.SubItems.Add(Recordset.Value("Comissao"))
                Recordset.MoveNext()
                AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, String.Empty, False)
            End While
        End If
        AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
        ' With no rows, sizing by content would fit empty cells, so header size keeps the titles
        ' readable.
        If ResultList.Items.Count > 0 Then
            ResultList.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Else
            ResultList.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
        Recordset = Nothing
        Me.Enabled = True
        ' This undoes the hiding done in edtConsulta_TextChanged once fresh results are shown.
        StatusLabel.Visible = False
        ResultList.Visible = True
        MenuButton.Visible = True
        Me.BringToFront()
    End Sub

    Private Sub AbrirDocumentosCliente()

        If ResultList.SelectedItem Is Nothing Then
            Return
        End If
        ' The client code is written into ChildForm only when ShowFormWindow returns True.
        If FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, "CLIENTES", DialogResult.None) Then
            My.Forms.ChildForm.DocumentosCliente_CLIENTE.Text = CStr(ResultList.SelectedItem.Tag)
        End If

    End Sub

    Private Sub LixtView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResultList.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            PopupMenu(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' This marks the shown rows as out of date until the search is run again.
    ''' </summary>
    Private Sub edtConsulta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchTextBox.TextChanged
        Me.StatusLabel.Visible = True
        Me.ResultList.Visible = False
        Me.MenuButton.Visible = False
    End Sub

End Class
