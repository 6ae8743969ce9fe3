Namespace Visual
''' <summary>
''' Coleção de Nodes de uma NodesTree
''' </summary>
''' <remarks></remarks>
Public Class NodeCollection : Inherits System.Collections.Generic.List(Of NORRARA.Visual.Node)

#Region "Classes"


#End Region

#Region "Propriedades"


    ''' <summary>
    ''' Retorna um array de strings com o nome de todos os elementos 
    ''' (ordenados em ordem reversa de nível caso se peça para ordenar por nível,
    '''  pois é necessário para a inserção dos itens na coleção, seja
    ''' antes/depois de outro item ou substituindo um existente. Dessa forma, com
    ''' a ordem reversa, garantimos que um item substituto seja substituído antes
    ''' de seu pai ser substituído)
    ''' </summary>
    ''' <param name="OrderByLevel">True = Ordena os elementos por nível, do mais baixo ao mais alto</param>
    Public Function GetFlatListNodeNames(
            Optional ByVal OrderByLevel As Boolean = True,
            Optional ByVal OrderAscending As Boolean = True) As String()
        ' Levels are read from _level as last set by SetLevels; they are not recalculated here.
        Dim _all = GetAllNodes(True)
        If _all Is Nothing OrElse _all.Count <= 0 Then Return New String() {}
        If OrderByLevel Then
            Dim _ret As String() = Nothing
            If OrderAscending Then
                ' OrderBy is stable, so nodes of the same level keep GetAllNodes order. Distinct
                ' keeps only the first occurrence of a name, so a name found at several levels is
                ' listed once, at its first level in this order. Distinct compares
                ' case-sensitively, unlike GetNode.
                _ret = (From _n In _all.OrderBy(Function(x) x._level)
                        Select _n.Name).Distinct().ToArray()
            Else
                _ret = (From _n In _all.OrderByDescending(Function(x) x._level)
                        Select _n.Name).Distinct().ToArray()
            End If
            Return _ret
        Else
            ' Without ordering, this collection's own items come first, then each item's flattened
            ' subtree in turn.
            Return (From _n In _all
                    Select _n.Name).Distinct().ToArray()
        End If
    End Function

#End Region

#Region "Funções"

    ''' <summary>
    ''' Adiciona um Node a esta coleção, e retorna a instância do Node criado
    ''' </summary>
    Public Function AddNode(ByVal Name As String, ByVal Text As String, Optional ByVal Tag As Object = Nothing) As Node
        Dim _n = New Node(Text, Name, Tag)
        Me.Add(_n)
        Return _n
    End Function

    ''' <summary>
    ''' Configura os níveis de todos os nodes desta coleção a partir do número informado (ou
    ''' o valor 1 por padrão)
    ''' </summary>
    Public Sub SetLevels(Optional ByVal StartLevel As Integer = 1)
        Call SetNodesLevel(Me, StartLevel)
    End Sub
    Private Sub SetNodesLevel(ByRef Nodes As NORRARA.Visual.NodeCollection,
                              ByVal Level As Integer)
        For Each _n In Nodes
            _n._level = Level
            ' Children get one more than their parent. With StartLevel 1, top items get 1, their
            ' children 2 and grandchildren 3.
            Call SetNodesLevel(_n.Nodes, Level + 1)
        Next
    End Sub


    ''' <summary>
    ''' Identifica e retorna o Node pai do Node passado por parâmetro (se for nulo, é pq é root)
    ''' </summary>
    Public Function GetParent(ByRef [Node] As NORRARA.Visual.Node) As NORRARA.Visual.Node
        Dim _all = Me.GetAllNodes()
        For Each _p In _all
            ' Only nodes below this collection are searched. A top-level node therefore gets
            ' Nothing, the same as a node that is not in the tree.
            If _p.Nodes.Contains([Node]) Then Return _p
        Next

        ' Se não encontrou nenhum, não tem um node pai (será sempre nulo)
        Return Nothing
    End Function

    ''' <summary>
    ''' Remove o node da posição em que está (de qualquer outro lugar).
    ''' </summary>
    Friend Function RemoveFromParent(ByRef [Node] As NORRARA.Visual.Node) As Boolean
        ' Remove o Node de onde estiver
        Dim _np = Me.GetParent([Node])
        If _np IsNot Nothing Then
            Return _np.Nodes.Remove([Node])
        Else
            ' A top-level node has no parent here, so it is left in place and False is returned.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Retorna a coleção de todos os nodes, em qualquer nível desta coleção
    ''' </summary>
    Public Function GetAllNodes(Optional ByVal Recursive As Boolean = True) As System.Collections.Generic.List(Of NORRARA.Visual.Node)
        Return GetAllNodes(Me, Recursive)
    End Function
    Private Function GetAllNodes(ByRef Nodes As NORRARA.Visual.NodeCollection,
                          ByVal Recursive As Boolean) As System.Collections.Generic.List(Of NORRARA.Visual.Node)
        ' Define a coleção de retorno
        Dim _all As New System.Collections.Generic.List(Of NORRARA.Visual.Node)

        ' Se não tem nada, retorna a coleção vazia
        If Nodes.Count <= 0 Then Return _all

        ' Adiciona todos os itens desta coleção
        _all.AddRange(Nodes)

        ' Se não é para carregar todos os subitens, ignora agora
        If Recursive Then
            ' Agora podemos iniciar a busca em cada System.Collections.Generic.List(Of Node) dos itens desta coleção
            For Each _n In Nodes
                ' Nested calls always recurse fully; Recursive only limits the first level.
                Dim _nx = GetAllNodes(_n.Nodes, True)
                If _nx Is Nothing OrElse _nx.Count <= 0 Then Continue For
                _all.AddRange(_nx)
            Next
        End If

        Return _all
    End Function

    ''' <summary>
    ''' Retorna um NodeTree Node cujo nome = Name
    ''' </summary>
    Private Function GetNode(ByVal Name As String, ByRef Nodes As NORRARA.Visual.NodeCollection, ByVal Recursive As Boolean) As NORRARA.Visual.Node
        ' Procura em cada NORRARA.Visual.Node desta coleção
        For Each _n In Nodes
            ' Achou? Retorna
            If Name.Equals(_n.Name, StringComparison.InvariantCultureIgnoreCase) Then Return _n
            ' The search is depth-first, so a match inside an earlier item's subtree wins over a
            ' later sibling with the same name. Name must not be Nothing.
            If Recursive Then
                ' Analisa os demais nodes
                Dim _c = GetNode(Name, _n.Nodes, True)
                If _c IsNot Nothing Then Return _c
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Retorna um NORRARA.Visual.Node (ou nada) cujo Name = Parâmetro
    ''' </summary>
    Public Function GetNode(ByVal Name As String, Optional ByVal Recursive As Boolean = False) As NORRARA.Visual.Node
        Return GetNode(Name, Me, Recursive)
    End Function
    Public Function HasNode(ByVal Name As String, Optional ByVal Recursive As Boolean = False) As Boolean
        Return (GetNode(Name, Recursive) IsNot Nothing)
    End Function

    ''' <summary>
    ''' Retorna o NORRARA.Visual.Node de índice Index desta coleção
    ''' </summary>
    ''' <param name="Index">Número do Item desejado.</param>
    Public Function GetNode(ByVal Index As Integer) As NORRARA.Visual.Node
        ' An index past the end returns Nothing instead of throwing.
        If Me.Count > Index Then Return Me(Index)
        Return Nothing
    End Function

    ''' <summary>
    ''' Identifica se há um Node anterior a este desta coleção
    ''' </summary>
    Public Function HasPrevNode(ByRef Node As NORRARA.Visual.Node,
                                Optional ByRef PrevNode As NORRARA.Visual.Node = Nothing) As Boolean
        ' Se não tem nodes, retorna
        If Me.Count <= 1 Then Return False
        ' Procura o item atual e verifica se o anterior existe
        For _i = 0 To Me.Count - 1
            If Not Me(_i).Equals([Node]) Then Continue For
            ' A match at index 0 has no predecessor. The search goes on, so a later equal entry
            ' can still report its previous node.
            If _i <= 0 Then Continue For
            ' Achou
            PrevNode = Me(_i - 1)
            Return True
        Next
        Return False
    End Function
    Public Function HasNextNode(ByRef Node As NORRARA.Visual.Node,
                                Optional ByRef NextNode As NORRARA.Visual.Node = Nothing) As Boolean
        ' Se não tem nodes, retorna
        If Me.Count <= 1 Then Return False
        ' Procura o item atual e verifica se o próximo existe
        For _i = 0 To Me.Count - 1
            If Not Me(_i).Equals([Node]) Then Continue For
            ' A match in the last position has no successor, and the search goes on as in
            ' HasPrevNode.
            If _i >= Me.Count - 1 Then Continue For
            ' Achou
            NextNode = Me(_i + 1)
            Return True
        Next
        Return False
    End Function


#End Region

End Class

End Namespace
