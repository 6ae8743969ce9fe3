' A maintenance form for the ____nb table, keyed by the integer CodRed in CodeBox, with a name and
' notes, plus a tree of the linked ______nc sub-plan rows for that code. A change to CodeBox
' drives the form: TextChanged loads or clears Nome and historico and sets the status flag, while
' the delayed TextChangedTimer event rebuilds the tree through LoadTree. The save, delete,
' navigate and popup actions all target the row whose CodRed equals Val(CodeBox.Text). Initialize
' runs once from Load and ends by requesting a new code. While LockButton is checked, the
' TextChanged reload is suspended.
Imports NORRARA

Public NotInheritable Class RecordForm3

    Private Sub PopupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopupButton.Click
        Dim menu As New Visual.PopUpMenu
        menu.Title = "Confirme Ação"
        ' Menu entries are added only when the current code already exists in ____nb. The sub-plan
        ' entries also need a selected node other than the root "___q", because only child nodes
        ' carry a SbPlano Tag.
        If AppSession.GetDatabase().TBRegistroExiste("____nb", "CodRed = " & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) = True Then
            menu.AddMenu("Visualizar Registro", "vi", False, False, True, True, Nothing)
            If Not NavTree.SelectedNode Is Nothing Then
                If Not NavTree.SelectedNode.Name = "___q" Then
                    menu.AddMenu("Visualizar Subplano", "vs", False, False, True, True, Nothing)
                    menu.AddMenu("Apagar Subplano", "in", False, False, True, True, Nothing)
                End If
            End If
        End If
        ' The chosen key is trimmed and lowercased before matching. An empty or unmatched key
        ' falls through the Select and does nothing.
        Dim choice As String = LCase(Trim(menu.ShowPopupMenu(PopupButton)))
        Select Case choice
            Case "vi"
                Dim item As New Visual.ItemText("", "", "")
                item.Text = ""
                ' A True result means the lookup filled item.Text with a sub-plan; only then is a
                ' link row written.
                If FormStateHelpers.ShowLookupDialog("___q", item, "", "", AddressSearchForm.FieldSlot.None, "") Then
                    ' Inserindo um registro com nome e código infomados
                    Dim message As String = ""
                    ' The filter matches both CodRed and SbPlano, with single quotes doubled so
                    ' that O'Neil becomes O''Neil inside the literal. For code 12 and plan A, the
                    ' filter reads "CodRed = 12 and SbPlano = 'A'". The tree is reloaded
                    ' afterwards to show the new child.
                    AppSession.GetDatabase().TBGravaRegistro("______nc", {"CodRed", "SbPlano"}, {Val(CodeBox.Text), item.Text}, "CodRed = " & Val(CodeBox.Text) & " and SbPlano = '" & Replace(item.Text, "'", "''") & "'", False, True, "SbPlano", "CodRed = '@CodRed'", True, False, False, "", message)
                    Call LoadTree("")
                End If
                item = Nothing
            Case "in"
                ' Apagando apenas o subplano selecionado, isto é, CodRed.SbPlano
                Dim message As String = ""
                ' The node Tag holds the trimmed SbPlano set by LoadTree, so only that one link
                ' row is removed. The reload afterwards drops the node from the tree.
                AppSession.GetDatabase().TBApagaRegistro("______nc", "CodRed = " & Val(CodeBox.Text) & " and SbPlano = '" & Replace(Trim(CStr(NavTree.SelectedNode.Tag)), "'", "''") & "'", True, True, False, StringResources.GetCachedString(1276628118), "", message)
                Call LoadTree("")
        End Select
        menu = Nothing
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646015), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, "", False) Then
            ' antes de excluir devemos verificar se existem subplanos associados ao código
            If AppSession.GetDatabase().TBRegistroExiste("______nc", "CodRed = " & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                Geral.MsgBox("#####.Registros associados exitentes####." & vbNewLine & vbNewLine & "Verifique os demais formulários." & vbNewLine & "É proibido apagar registros associados...", MsgBoxStyle.Exclamation, "")
            Else
                ' The form stays disabled for the duration of the database call, which blocks
                ' repeated clicks.
                Me.Enabled = False
                ' exclui o registro
                Dim deleted As Boolean, message As String = ""
                deleted = AppSession.GetDatabase().TBApagaRegistro("____nb", "CodRed = " & Val(CodeBox.Text), True, True, False, "Aviso", "", message)
                Me.Enabled = True
                ' After a successful delete the flag turns red, the same colour TextChanged uses
                ' for a missing record. On failure it stays gray if it was gray, and otherwise
                ' shows green.
                StatusFlag.Signal(CType(IIf(deleted = True, Visual.InfoFlag.Flags.Red, IIf(StatusFlag.IsGray = True, Visual.InfoFlag.Flags.Gray, Visual.InfoFlag.Flags.Green)), Visual.InfoFlag.Flags))
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646015), StringResources.GetCachedString(1276644140), DialogMode.Save, True, "", False) Then
            ' verifica se os dados obrigatórios deste registro encontram-se preenchidos
            Dim requiredNames() As String = {"Código", "Nome"}
            Dim saved As Boolean
            Dim fields As Object = New TextBox() {CodeBox, DescriptionBox}
            If FormStateHelpers.ValidateRequiredFields(requiredNames, fields, True) = True Then
                ' Val yields 0 for non-numeric text, so "abc", "0" and negative codes are all
                ' rejected here.
                If Val(CodeBox.Text) <= 0 Then
                    Geral.MsgBox("Código inválido...", MsgBoxStyle.Exclamation, "")
                    Visual.Forms.Foco(CodeBox, True, True)
                    Exit Sub
                Else
                    Me.Enabled = False
                    ' A gray flag marks a code issued by NewButton. If that code now exists in the
                    ' table, a fresh one is fetched. LockButton is checked around that call so the
                    ' resulting TextChanged does not overwrite the typed name and notes.
                    If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("____nb", "CodRed = " & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        LockButton.Checked = True
                        Call NewButton_Click(NewButton, New System.EventArgs)
                        LockButton.Checked = False
                    End If
                    Dim message As String = ""
                    saved = AppSession.GetDatabase().TBGravaRegistro("____nb", {"CodRed", "Nome", "historico"}, {Val(CodeBox.Text), DescriptionBox.Text, NotesBox.Text}, "CodRed = " & Val(CodeBox.Text), True, True, "SbPlano", "CodRed = '@CodRed'", True, False, False, "", message)
                    Me.Enabled = True
                    ' Green on success. On failure the flag stays gray if it was gray, and
                    ' otherwise turns red.
                    StatusFlag.Signal(CType(IIf(saved = True, Visual.InfoFlag.Flags.Green, IIf(StatusFlag.IsGray = True, Visual.InfoFlag.Flags.Gray, Visual.InfoFlag.Flags.Red)), Visual.InfoFlag.Flags))
                End If
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Call Navigate(Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Call Navigate(Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call Navigate(Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Call Navigate(Dados.TiposMov.Ultimo)
    End Sub

    Private Sub Navigate(ByVal movement As Dados.TiposMov)
        ' The move is made relative to the current CodRed, ordered by the CodRed column, with
        ' CodeBox passed to the call.
        AppSession.GetDatabase().TBMovimenta("____nb", "CodRed = " & Val(CodeBox.Text), "CodRed", CodeBox, movement, "", False, "")
    End Sub

#Region "Gerando Novo item "
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim message As String = ""
        ' Setting CodeBox.Text raises TextChanged, which loads or clears the fields and signals
        ' green or red.
        Me.CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo("____nb", "CodRed", "", False, True, False, "", message)
        Call Visual.Forms.Foco(CodeBox, True, True)
        ' Gray is signalled after that TextChanged, so it replaces the green or red and marks the
        ' code as freshly issued and unsaved; SaveButton relies on this state.
        StatusFlag.Signal(Visual.InfoFlag.Flags.Gray)
    End Sub
#End Region

    Private Sub QuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' The lookup writes its chosen code straight into CodeBox, which then runs the normal
        ' TextChanged load.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646015), CodeBox, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

#Region "Mostrando a lista de itens"
    Private Sub RecordForm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().UpdateEntry(Text, Me.Name, False)
        Call Me.Initialize(False)
    End Sub

    Private Sub RecordForm3_FormClosed(ByVal sender As System.Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().UpdateEntry(Text, Me.Name, False)
        Call MyBase.Dispose()
    End Sub
#End Region

#Region "Rotinas padões"
    Private initialized As Boolean
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' The initialized guard makes a second call a no-op unless force is True.
        If force OrElse Not initialized Then
            Call StatusFlag.Start(New Control() {CodeBox})
            Icons.Images.Clear()
            Icons.ImageSize = New System.Drawing.Size(16, 16)
            Icons.Images.Add("tnos", ResourceLoader.LoadIcon("tnos", 0))
            Icons.Images.Add("arquivo", ResourceLoader.LoadIcon("arquivo", 0))
            NavTree.ImageList = Me.Icons
            ' CodeBox is set to accept integers, and QuickSearchButton is linked to it.
            CodeBox.Configura(Visual.TiposDados.Inteiro, Me.QuickSearchButton, Nothing, 0, False)
            ' This enables the TextChangedTimer event that rebuilds the tree, separately from the
            ' immediate TextChanged load.
            CodeBox.AtivaTimer(500)
            ' Issuing a code at startup leaves the form in the gray new-record state.
            Call NewButton_Click(Nothing, Nothing)
            initialized = True
        End If
    End Sub
#End Region

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged
        Dim record As Dados.Recordset = Nothing
        ' The reload is skipped while LockButton is checked; SaveButton relies on this to keep
        ' user input when it swaps the code.
        If LockButton.Checked = False Then
            ' The flag is disabled during the reload and re-enabled afterwards.
            StatusFlag.Disabled = True
            Dim message As String = ""
            ' A count above zero means the code exists; the form reads its values from the
            ' returned record.
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM ____nb WHERE CodRed =" & Val(CodeBox.Text), record, message, True, "", False) > 0 Then
                DescriptionBox.Text = record.Value("Nome")
                NotesBox.Text = record.Value("historico")
                Call StatusFlag.Signal(Visual.InfoFlag.Flags.Green)
            Else
                DescriptionBox.Text = ""
                NotesBox.Text = ""
                Call StatusFlag.Signal(Visual.InfoFlag.Flags.Red)
            End If
            record = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    Public Sub LoadTree(ByVal selectName As String)
        Dim record As Dados.Recordset = Nothing
        NavTree.Nodes.Clear()
        ' The root node "___q" is recreated on every load, and each sub-plan row becomes its
        ' child.
        NavTree.Nodes.Add("___q", "______bc", "tnos", "tnos").Expand()
        Dim message As String = ""
        If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM ______nc WHERE CodRed = " & Val(CodeBox.Text) & " ORDER BY SbPlano", record, message, True, "", False) > 0 Then
            Do Until record.EOF
                ' Adiciona um item a lista
                NavTree.Nodes.Item("___q").Nodes.Add("__nnd" & Trim(record.Value("SbPlano")), Trim(record.Value("SbPlano")) & " - " & record.Value("Nome"), "arquivo", "arquivo").Tag = Trim(record.Value("SbPlano"))
                record.MoveNext()
            Loop
        End If
        record = Nothing
        ' An empty selectName skips the selection step, which is how every caller here uses
        ' LoadTree.
        If Not selectName = String.Empty Then
            ' Ao selecionar o próximo plano a ser visualizado
            For index As Integer = 0 To NavTree.Nodes.Count - 1
                If NavTree.Nodes.Item(index).Tag = selectName Then
                    NavTree.SelectedNode = NavTree.Nodes.Item(index)
                    Call Visual.Forms.Foco(NavTree, True, True)
                End If
            Next
        End If
    End Sub

    Private Sub CodeBox_TextChangedTimer() Handles CodeBox.TextChangedTimer
        ' The tree is rebuilt for whatever code CodeBox holds when the timer event fires.
        Call LoadTree("")
    End Sub

End Class
