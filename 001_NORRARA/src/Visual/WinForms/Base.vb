' Static helpers for WinForms screens: pumping the message loop, pausing, setting the cursor,
' opening the input and find/replace dialogs, searching and filling list controls, showing or
' hiding tab pages, focusing controls, walking and reordering TreeView nodes, checking list items
' in bulk and sizing forms. Every member is Shared and receives the control it works on as a
' parameter, so the class holds no state of its own. Some helpers build on others: AtualizaCursor
' and SelecionaObjeto call DoEvents so pending messages are handled first, and OcultaTab and the
' three-argument ExibeTab both route into the four-argument ExibeTab.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class Base

        '
        ' Summary:
        '     Processes all queued events.
        Public Shared Sub DoEvents()
            ' Processes pending window messages on the calling thread before returning, which lets
            ' a cursor change or layout show at once but can also re-enter event handlers of the
            ' same form.
            Application.DoEvents()
        End Sub

        '
        ' Summary:
        '     Aguarda a ocorrência de eventos com a duração indicada em segundos
        Public Shared Sub WaitFor(SecondsToWait As Single)

            ' Blocks the calling thread, so the UI does not repaint while waiting; seconds are
            ' scaled to milliseconds and rounded by CInt, e.g. 1.5 gives 1500 ms and 0.0004 gives
            ' 0. Zero or negative values skip the sleep.
            If SecondsToWait > 0 Then System.Threading.Thread.Sleep(CInt(SecondsToWait * 1000))

        End Sub

        '
        ' Summary:
        '     Muda o tipo de ponteiro do mouse
        Public Shared Sub AtualizaCursor(Optional Cursor As System.Windows.Forms.Cursor = Nothing)

            ' Passing no cursor, or Nothing, restores the default arrow; any other cursor is
            ' applied as given.
            If Cursor Is Nothing Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Else
                System.Windows.Forms.Cursor.Current = Cursor
            End If
            ' Pumps messages so the new cursor appears right away, even if the caller then starts
            ' long work on the UI thread.
            DoEvents()

        End Sub

        '
        ' Summary:
        '     Exibe a tela para digitação de dados
        Public Shared Function Digitar(Titulo As String, Descricao As String, ByRef Retorno As String, Optional MaxLength As Int32 = 10, Optional TipoDados As TiposDadosForms = TiposDadosForms.vNumeros_Inteiros, Optional ModoSenha As Boolean = False, Optional CaracterEspecialPermitir As String = "") As Boolean

            ' A new dialog is created per call and disposed before returning; Retorno is ByRef, so
            ' it carries the initial text in and the typed value out, and the result is the
            ' Boolean ShowPrompt reports.
            Dim objDigitar As New InputDialog
            Dim blnRetorno As Boolean = objDigitar. _
                ShowPrompt(Titulo, Descricao, Retorno, MaxLength, TipoDados, ModoSenha, CaracterEspecialPermitir)
            objDigitar.Dispose()
            Return blnRetorno

        End Function

        '
        ' Summary:
        '     Exibe a tela de Localizar
        Public Shared Function Localizar(ByRef ProcurarPor As String, _
                                         Optional ByRef SubstituirPor As String = "", _
                                         Optional ByVal ModoSubstituir As Boolean = False, _
                                         Optional ByRef PalavraInteira As Microsoft.VisualBasic.TriState = TriState.UseDefault, _
                                         Optional ByRef CaseSensitive As Microsoft.VisualBasic.TriState = TriState.UseDefault, _
                                         Optional ByRef SubstituirTodos As Microsoft.VisualBasic.TriState = TriState.UseDefault, _
                                         Optional ByRef ProcurarEm As ItemCheck() = Nothing, _
                                         Optional Titulo As String = "", _
                                         Optional ForcarSubstituirTodos As Boolean = False) As Boolean

            ' Same pattern as Digitar: each ByRef option is forwarded so the dialog can write back
            ' the search text, replacement, flags and chosen targets, and the dialog is disposed
            ' after ShowEditor returns.
            Dim objLocalizar As New EntryEditDialog
            Dim blnRetorno As Boolean = objLocalizar. _
                ShowEditor(ProcurarPor, _
                          SubstituirPor, _
                          ModoSubstituir, _
                          PalavraInteira, _
                          CaseSensitive, _
                          SubstituirTodos, _
                          ProcurarEm, _
                          Titulo, _
                          ForcarSubstituirTodos)
            objLocalizar.Dispose()
            Return blnRetorno

        End Function

        '
        ' Summary:
        '     Localiza item em um ComboBox orientado a Textos e retorna seu índice
        Public Shared Function LocalizaItemCombo(ByRef ObjetoComboBox As System.Windows.Forms.ComboBox, _
                                                 ByVal DadosLocalizar As String, _
                                                 Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True, _
                                                 Optional ByVal BuscarComoNumeroInteiro As Boolean = True, _
                                                 Optional ByVal ComecarNaPosicao As Int32 = -1) As Int32
            Dim intI As Int32
            Dim strTexto As String = ""
            Dim blnEncontrado As Boolean = False

            ' A start below zero (the default -1) or past the last item resets the search to the
            ' first item; the scan only runs forward and never wraps to items before the start.
            If ComecarNaPosicao < 0 OrElse ComecarNaPosicao > ObjetoComboBox.Items.Count - 1 Then ComecarNaPosicao = 0

            For intI = ComecarNaPosicao To ObjetoComboBox.Items.Count - 1
                strTexto = String.Empty
                ' ItemText entries are compared by their Text; any other item is converted with
                ' CStr.
                If TypeOf ObjetoComboBox.Items(intI) Is ItemText Then
                    strTexto = CType(ObjetoComboBox.Items(intI), ItemText).Text
                Else
                    strTexto = CStr(ObjetoComboBox.Items(intI))
                End If
                If SomenteOsDoisPrimeirosCaracteres Then
                    ' With the first flag on, integer mode ignores the two-character rule and
                    ' compares Val of the whole text: Val reads a leading number, so item '07 -
                    ' Julho' matches search '7' because both give 7, while two non-numeric texts
                    ' both give 0 and match each other.
                    If BuscarComoNumeroInteiro Then
                        blnEncontrado = (Val(strTexto) = Val(DadosLocalizar))
                    Else
                        ' Text mode compares only the first two characters, lower-cased and
                        ' trimmed, so 'SP - Sao Paulo' matches 'sp'.
                        blnEncontrado = Trim(LCase(Strings.Mid(strTexto, 1, 2))) = Trim(LCase(Strings.Mid(DadosLocalizar, 1, 2)))
                    End If
                Else
                    ' Without the flag the whole text must match, ignoring case and surrounding
                    ' spaces.
                    blnEncontrado = Trim(LCase(strTexto)) = Trim(LCase(DadosLocalizar))
                End If
                If blnEncontrado Then
                    Return intI
                End If
            Next

            ' With no match a non-empty list still returns 0, so a result of 0 does not by itself
            ' mean the first item matched; -1 comes only from an empty list.
            If ObjetoComboBox.Items.Count > 0 Then
                Return 0
            Else
                Return -1
            End If

        End Function

        '
        ' Summary:
        '     Localiza item em um ListBox e retorna seu índice
        Public Shared Function LocalizaItemCombo(ByRef ObjetoComboBox As ListBox, _
                                                 ByVal DadosLocalizar As String, _
                                                 Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True, _
                                                 Optional ByVal BuscarComoNumeroInteiro As Boolean = True, _
                                                 Optional ByVal ComecarNaPosicao As Int32 = -1) As Int32
            Dim intI As Int32
            Dim blnEncontrado As Boolean = False

            If ComecarNaPosicao < 0 Or ComecarNaPosicao > ObjetoComboBox.Items.Count - 1 Then ComecarNaPosicao = 0

            For intI = ComecarNaPosicao To ObjetoComboBox.Items.Count - 1
                If SomenteOsDoisPrimeirosCaracteres Then
                    If BuscarComoNumeroInteiro Then
                        ' Unlike the ComboBox overload there is no ItemText branch here: the item
                        ' object itself goes to Val and is converted to String for the text
                        ' comparisons.
                        blnEncontrado = (Val(ObjetoComboBox.Items(intI)) = Val(DadosLocalizar))
                    Else
                        blnEncontrado = Trim(LCase(Strings.Mid(CType(ObjetoComboBox.Items(intI), String), 1, 2))) = Trim(LCase(Strings.Mid(DadosLocalizar, 1, 2)))
                    End If
                Else
                    blnEncontrado = Trim(LCase(CType(ObjetoComboBox.Items(intI), String))) = Trim(LCase(DadosLocalizar))
                End If
                If blnEncontrado Then
                    Return intI
                End If
            Next

            If ObjetoComboBox.Items.Count > 0 Then
                Return 0
            Else
                Return -1
            End If

        End Function


        '
        ' Summary:
        '     Localiza item em um ToolStripComboBox e retorna seu índice
        Public Shared Function LocalizaItemCombo(ByRef ObjetoComboBox As ToolStripComboBox, _
                                                 ByVal DadosLocalizar As String, _
                                                 Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True, _
                                                 Optional ByVal BuscarComoNumeroInteiro As Boolean = True, _
                                                 Optional ByVal ComecarNaPosicao As Int32 = -1) As Int32

            Dim intI As Int32
            Dim blnEncontrado As Boolean = False

            If ComecarNaPosicao < 0 Or ComecarNaPosicao > ObjetoComboBox.Items.Count - 1 Then ComecarNaPosicao = 0

            For intI = ComecarNaPosicao To ObjetoComboBox.Items.Count - 1
                If SomenteOsDoisPrimeirosCaracteres Then
                    If BuscarComoNumeroInteiro Then
                        ' Items are read through ToString, so objects of any type are compared by
                        ' their string form.
                        blnEncontrado = (Val(ObjetoComboBox.Items(intI).ToString()) = Val(DadosLocalizar))
                    Else
                        blnEncontrado = Trim(LCase(Strings.Mid(CType(ObjetoComboBox.Items(intI).ToString(), String), 1, 2))) = Trim(LCase(Strings.Mid(DadosLocalizar, 1, 2)))
                    End If
                Else
                    blnEncontrado = Trim(LCase(CType(ObjetoComboBox.Items(intI).ToString(), String))) = Trim(LCase(DadosLocalizar))
                End If
                If blnEncontrado Then
                    Return intI
                End If
            Next

            If ObjetoComboBox.Items.Count > 0 Then
                Return 0
            Else
                Return -1
            End If

        End Function

        '
        ' Summary:
        '     Carrega os itens de um Objeto advindos de uma coleção
        Public Shared Sub MontaListaColecao(ByRef objLista As System.Windows.Forms.ComboBox, _
                                            Colecao As System.Collections.IEnumerable, _
                                            Optional ByVal AdicionarOpcaoTodos As Boolean = False, _
                                            Optional ByVal RotuloTodos As String = "<Todos>")

            With objLista
                ' The list is disabled and cleared before refilling, so earlier items never
                ' survive; the optional 'all' label is added before the collection items and so
                ' becomes index 0.
                .Enabled = False
                .Items.Clear()
                If AdicionarOpcaoTodos Then .Items.Add(RotuloTodos)

                ' Each element is converted to String through the loop variable's type, so the
                ' collection must hold values convertible to String.
                For Each Item As String In Colecao
                    .Items.Add(Item)
                Next
                .Enabled = True
                ' Selecting index 0 after the fill raises the control's selection-change event
                ' with the full list present; an empty collection without the 'all' label leaves
                ' nothing selected.
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With

        End Sub

        '
        ' Summary:
        '     Carrega os itens de um Objeto advindos de uma coleção
        Public Shared Sub MontaListaColecao(ByRef objLista As System.Windows.Forms.ListBox, _
                                            Colecao As System.Collections.IEnumerable, _
                                            Optional ByVal AdicionarOpcaoTodos As Boolean = False, _
                                            Optional ByVal RotuloTodos As String = "<Todos>")

            With objLista
                .Enabled = False
                .Items.Clear()
                If AdicionarOpcaoTodos Then .Items.Add(RotuloTodos)

                For Each Item As String In Colecao
                    .Items.Add(Item)
                Next
                .Enabled = True
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With

        End Sub

        '
        ' Summary:
        '     Forcar a exibição/ocultação de um controle TabPage
        Public Shared Sub ExibeTab(ByRef ObjetoTab As TabControl, _
                                   ByRef Tab As TabPage, _
                                   ByVal Exibir As Boolean, _
                                   ByVal Index As Int32)
            ' Every exception, including one from reading Handle below, is swallowed, so no error
            ' ever reaches the caller.
            Try
                If Exibir Then
                    ' A page already present stays where it is; Index only matters when the page
                    ' is being added.
                    If Not ObjetoTab.TabPages.Contains(Tab) Then
                        Try
                            ' An Index up to TabCount inserts at that position, TabCount itself
                            ' meaning the end; a larger Index appends. If Insert throws, for
                            ' example for a negative Index, the page is appended instead.
                            If Index <= ObjetoTab.TabCount Then
                                ObjetoTab.TabPages.Insert(Index, Tab)
                            Else
                                ObjetoTab.TabPages.Add(Tab)
                            End If
                        Catch
                            ObjetoTab.TabPages.Add(Tab)
                        End Try
                    End If
                Else
                    ' Hiding removes the page from the collection without disposing it, so the
                    ' same TabPage can be shown again later.
                    If ObjetoTab.TabPages.Contains(Tab) Then
                        ObjetoTab.TabPages.Remove(Tab)
                    End If
                End If
                '
                ' Para garantir que todos os controles sejam instanciados,
                ' ou seja, existam sem necessidade de referencia expressa,
                ' acionar o handle proposital do controle TabControl
                Dim ptrTeste As IntPtr = ObjetoTab.Handle
            Catch
            End Try
        End Sub

        '
        ' Summary:
        '     Ocultar um controle TabPage
        Public Shared Sub OcultaTab(ByRef ObjetoTab As TabControl, _
                                   ByRef Tab As TabPage)

            ' The hide path never reads Index, so the 0 passed here has no effect.
            Base.ExibeTab(ObjetoTab, Tab, False, 0)

        End Sub

        '
        ' Summary:
        '     Exibir um controle TabPage
        Public Shared Sub ExibeTab(ByRef ObjetoTab As TabControl, _
                                   ByRef Tab As TabPage, _
                                   ByVal Index As Int32)

            Base.ExibeTab(ObjetoTab, Tab, True, Index)

        End Sub

        '
        ' Summary:
        '     Força o selecionamento e focamento de um controle
        Public Shared Sub SelecionaObjeto(ByRef Objeto As Control, _
                                          Optional ByVal PassarFoco As Boolean = True, _
                                          Optional ByVal SelecionarConteudo As Boolean = True)
            Try
                If SelecionarConteudo Then
                    ' Highlights the whole text of a TextBox starting at position 0; other
                    ' controls skip this step.
                    If TypeOf Objeto Is System.Windows.Forms.TextBox OrElse TypeOf Objeto Is TextBox Then
                        With CType(Objeto, System.Windows.Forms.TextBox)
                            .SelectionStart = 0
                            .SelectionLength = Objeto.Text.Length
                        End With
                    End If
                End If
                If PassarFoco Then
                    ' Messages are pumped before focusing so a control just shown or enabled can
                    ' take focus; a Form is also raised above other windows. Failures are
                    ' swallowed.
                    Base.DoEvents()
                    Objeto.Select()
                    Objeto.Focus()
                    If TypeOf Objeto Is Form Then
                        CType(Objeto, Form).BringToFront()
                    End If
                End If
            Catch
            End Try
        End Sub

        '
        ' Summary:
        '     Retorna lista de todos os Nodes de um TreeView recursivamente
        Public Shared Sub GetAllNodes(ByRef nodes As Windows.Forms.TreeNodeCollection, _
                                      ByRef lista As List(Of TreeNode))

            ' lista is ByRef, so a Nothing list is created here and handed back; an existing list
            ' is appended to, not cleared.
            If lista Is Nothing Then lista = New List(Of TreeNode)

            ' Depth-first pre-order: each node is added before its children, e.g. A with children
            ' B and C, where B has child D, yields A, B, D, C.
            For Each node As TreeNode In nodes
                lista.Add(node)
                GetAllNodes(node.Nodes, lista)
            Next

        End Sub

        '
        ' Summary:
        '     Retorna o Node superior de um Node em um TreeView
        Public Shared Function RetornaNodeRaiz(ByRef node As TreeNode) As TreeNode

            ' Climbs Parent links recursively until a node without a parent; a top-level node
            ' returns itself.
            If node.Parent Is Nothing Then
                Return node
            Else
                Return Base.RetornaNodeRaiz(node.Parent)
            End If

        End Function

        '
        ' Summary:
        '     Recebe um Node e o rotaciona para acima em seu próprio nível no TreeView
        Public Shared Sub MoverNodeAcima(ByRef node As TreeNode)
            Dim intIndice As Int32
            Dim treeMain As TreeView
            Dim nodeSuperior As TreeNode = node.Parent
            treeMain = node.TreeView

            ' Child nodes move within their parent's collection, top-level nodes within the
            ' TreeView's collection; removing at the index and reinserting one lower swaps the
            ' node with its previous sibling, e.g. index 2 becomes 1. A node already first stays
            ' put.
            If Not nodeSuperior Is Nothing Then
                intIndice = nodeSuperior.Nodes.IndexOf(node)
                If intIndice > 0 Then
                    nodeSuperior.Nodes.RemoveAt(intIndice)
                    nodeSuperior.Nodes.Insert(intIndice - 1, node)
                End If
            Else
                If node.TreeView.Nodes.Contains(node) Then
                    intIndice = treeMain.Nodes.IndexOf(node)
                    If intIndice > 0 Then
                        treeMain.Nodes.RemoveAt(intIndice)
                        treeMain.Nodes.Insert(intIndice - 1, node)
                    End If
                End If
            End If

        End Sub

        '
        ' Summary:
        '     Recebe um Node e o rotaciona para abaixo em seu próprio nível no TreeView
        Public Shared Sub MoverNodeAbaixo(ByRef node As TreeNode)
            Dim intIndice As Int32
            Dim treeMain As TreeView
            Dim nodeSuperior As TreeNode = node.Parent
            treeMain = node.TreeView

            If Not nodeSuperior Is Nothing Then
                intIndice = nodeSuperior.Nodes.IndexOf(node)
                ' Mirror of MoverNodeAcima: the node trades places with its next sibling, and a
                ' node already last is left as is.
                If intIndice < nodeSuperior.Nodes.Count - 1 Then
                    nodeSuperior.Nodes.RemoveAt(intIndice)
                    nodeSuperior.Nodes.Insert(intIndice + 1, node)
                End If
            Else
                If (Not treeMain Is Nothing) AndAlso treeMain.Nodes.Contains(node) Then
                    intIndice = treeMain.Nodes.IndexOf(node)
                    If intIndice < treeMain.Nodes.Count - 1 Then
                        treeMain.Nodes.RemoveAt(intIndice)
                        treeMain.Nodes.Insert(intIndice + 1, node)
                    End If
                End If
            End If

        End Sub

        '
        ' Summary:
        '     Recebe um Node e retira-o de seu nível vinculando-o um nível acima no TreeView
        Public Shared Sub MoverNodeUmNivelAcima(ByRef node As TreeNode)
            Dim nodeSuperior As TreeNode = node.Parent
            Dim nodePrevious As TreeNode
            ' Only a node that has a parent can be promoted; it is detached and appended as the
            ' last child of its grandparent, or as the last top-level node when its parent was
            ' top-level.
            If nodeSuperior IsNot Nothing Then
                nodePrevious = nodeSuperior.Parent
                With node.TreeView
                    .Nodes.Remove(node)
                    If nodePrevious Is Nothing Then
                        .Nodes.Add(node)
                    Else
                        nodePrevious.Nodes.Add(node)
                    End If
                End With
            End If

        End Sub

        '
        ' Summary:
        '     Recebe um Node e retira-o de seu nível vinculando-o um nível abaixo no TreeView
        Public Shared Sub MoverNodeUmNivelAbaixo(ByRef node As TreeNode)
            ' The new parent is the previous sibling, or the next sibling when the node is first;
            ' a node with no siblings is left in place. The node ends up as the last child of that
            ' sibling.
            Dim nodePrevious As TreeNode = node.PrevNode
            If nodePrevious Is Nothing Then
                nodePrevious = node.NextNode
                If nodePrevious Is Nothing Then Exit Sub
            End If
            With node.TreeView
                .Nodes.Remove(node)
                If nodePrevious Is Nothing Then
                    .Nodes.Add(node)
                Else
                    nodePrevious.Nodes.Add(node)
                End If
            End With

        End Sub

        '
        ' Summary:
        '     Verifica se um Node é pertencente a outro
        Public Shared Function NodeContemNode(ByVal node1 As System.Windows.Forms.TreeNode, ByVal node2 As System.Windows.Forms.TreeNode) As Boolean

            ' True when node1 is an ancestor of node2 at any depth, found by walking node2's
            ' parents; a node does not contain itself and a top-level node2 gives False.
            If node2.Parent Is Nothing Then
                Return False
            Else
                If node2.Parent.Equals(node1) Then
                    Return True
                Else
                    Return NodeContemNode(node1, node2.Parent)
                End If
            End If

        End Function

        '
        ' Summary:
        '     Marcar/desmarcar todos os itens de uma Listbox
        Public Shared Sub MarcarTodos(ByRef objLista As ListBox, _
                                      Optional ByVal Marcar As Boolean = True)

            ' Every item receives the same state by index, through SetSelected here,
            ' SetItemChecked for CheckedListBox and each item's Checked for ListView.
            For Contador As Int32 = 0 To objLista.Items.Count - 1
                objLista.SetSelected(Contador, Marcar)
            Next

        End Sub

        '
        ' Summary:
        '     Marcar/desmarcar todos os itens de uma CheckedListBox
        Public Shared Sub MarcarTodos(ByRef objLista As CheckedListBox, _
                                      Optional ByVal Marcar As Boolean = True)

            For Contador As Int32 = 0 To objLista.Items.Count - 1
                objLista.SetItemChecked(Contador, Marcar)
            Next

        End Sub

        '
        ' Summary:
        '     Marcar/desmarcar todos os itens de uma ListView
        Public Shared Sub MarcarTodos(ByRef objLista As ListView, _
                                      Optional ByVal Marcar As Boolean = True)

            For Contador As Int32 = 0 To objLista.Items.Count - 1
                objLista.Items(Contador).Checked = Marcar
            Next

        End Sub

        '
        ' Summary:
        '     Retornar a ItemData em um ComboBox quando ele é um ItemText
        Public Shared Function GetItemData(ByRef objComboBox As ComboBox, Optional ByVal Index As Int32 = -1) As String
            ' A negative Index, the default, reads the selected item; no selection or a
            ' non-ItemText item gives an empty string, and ItemData is returned trimmed.
            If Index < 0 Then
                If objComboBox.SelectedItem Is Nothing Then
                    Return String.Empty
                ElseIf TypeOf objComboBox.SelectedItem Is ItemText Then
                    Return Trim(CType(objComboBox.SelectedItem, ItemText).ItemData)
                Else
                    Return String.Empty
                End If
            Else
                ' A given Index reads that item directly, so it must lie within the item range.
                If TypeOf objComboBox.Items(Index) Is ItemText Then
                    Return Trim(CType(objComboBox.Items(Index), ItemText).ItemData)
                Else
                    Return String.Empty
                End If
            End If
        End Function

        '
        ' Summary:
        '     Dimensiona e posiciona o form conforme contexto padrão proprietário
        Public Shared Sub PosicionaFormPadrao(ByRef objForm As Form, _
                                              Optional ByVal TamanhoPadrao As Size = Nothing)
            With objForm
                Dim FormSize As New Size()
                ' An omitted size is Nothing, which for a Size structure is 0 by 0, so the form
                ' falls back to 60% of Screen's width and 70% of its height.
                If TamanhoPadrao.Width > 0 AndAlso _
                   TamanhoPadrao.Height > 0 Then

                    FormSize = TamanhoPadrao
                Else
                    FormSize = New Size(Screen.Width * 0.6, _
                                        Screen.Height * 0.7)
                End If
                .Size = FormSize
                ' Centers the form by half the size difference, e.g. a 1000 by 800 Screen gives a
                ' 600 by 560 form at (200, 120). Math.Abs keeps the offset positive, so a form
                ' larger than the Screen is shifted right and down by half the excess.
                .Location = New Point(Math.Abs(.Size.Width - Screen.Width) / 2, _
                                      Math.Abs(.Size.Height - Screen.Height) / 2)
            End With

        End Sub

    End Class
End Namespace
