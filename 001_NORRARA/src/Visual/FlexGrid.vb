Imports System.ComponentModel

Namespace Visual

''' <summary>
''' O FlexGrid com a interface antiga (Rows como número de linhas, AddColText, AddColCheck, CheckAll,
''' SelChange...). Cada membro entrega ao membro do Visual.WinForms.Grid.FlexGrid que faz o trabalho.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(DataGridView)), System.Security.SecuritySafeCritical()> _
Public Class FlexGrid
    Inherits Visual.WinForms.Grid.FlexGrid

    ''' <summary>
    ''' Ocorre quando a célula atual muda.
    ''' </summary>
    Public Event SelChange(ByVal Linha As Integer, ByVal Coluna As Integer)

    ''' <summary>
    ''' Ajusta ao conteúdo as linhas e/ou as colunas (added for 004).
    ''' </summary>
    Public Overloads Sub AutoResize(ByVal Linhas As Boolean, ByVal Colunas As Boolean)
        If Linhas Then Me.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
        If Colunas Then Me.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    Private Sub FlexGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CurrentCellChanged
        If Me.CurrentCell Is Nothing Then
            RaiseEvent SelChange(-1, -1)
        Else
            RaiseEvent SelChange(Me.CurrentCell.RowIndex, Me.CurrentCell.ColumnIndex)
        End If
    End Sub

    ''' <summary>
    ''' Número de linhas de dados (sem a linha nova). Definir um número menor apaga as linhas do fim;
    ''' um número maior acrescenta linhas vazias.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Rows() As Integer
        Get
            Return Me.RowsCount
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            Do While Me.RowsCount > value
                MyBase.Rows.RemoveAt(Me.RowsCount - 1)
            Loop
            Do While Me.RowsCount < value
                Me.AddRow()
            Loop
        End Set
    End Property

    ''' <summary>
    ''' Linhas do DataGridView (a coleção que a propriedade Rows da interface antiga esconde).
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property RowsCollection() As DataGridViewRowCollection
        Get
            Return MyBase.Rows
        End Get
    End Property

    <DefaultValue(GetType(DataGridViewSelectionMode), "CellSelect")> _
    Public Property SelMode() As DataGridViewSelectionMode
        Get
            Return Me.SelectionMode
        End Get
        Set(ByVal value As DataGridViewSelectionMode)
            Me.SelectionMode = value
        End Set
    End Property

    ''' <summary>
    ''' O mesmo que GridInitOk: False suspende o desenho até voltar a True.
    ''' </summary>
    <DefaultValue(True)> _
    Public Property IsReady() As Boolean
        Get
            Return Me.GridInitOk
        End Get
        Set(ByVal value As Boolean)
            Me.GridInitOk = value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property AllowSort() As Boolean
        Get
            Return Me.AllowSortColumns
        End Get
        Set(ByVal value As Boolean)
            Me.AllowSortColumns = value
        End Set
    End Property

    Private pAllowMenus As Boolean = False

    ''' <summary>
    ''' True monta o menu de contexto (ActivateContextMenu); False tira o menu.
    ''' </summary>
    <DefaultValue(False)> _
    Public Property AllowMenus() As Boolean
        Get
            Return pAllowMenus
        End Get
        Set(ByVal value As Boolean)
            pAllowMenus = value
            If value Then
                Me.ActivateContextMenu()
            Else
                Me.ContextMenuStrip = Nothing
            End If
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property AllowInsertRemoveRows() As Boolean
        Get
            Return Me.AllowUserToAddRows
        End Get
        Set(ByVal value As Boolean)
            Me.AllowUserInsertRemoveRows(value)
        End Set
    End Property

    Public Sub AddColText(ByVal HeaderText As String, Optional ByVal DataType As TiposDados = TiposDados.Texto, Optional ByVal MaxLenght As Short = 0, Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal Decimals As Short = 2, Optional ByVal AdjustColumnWidth As Boolean = True, Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)
        SemLinhaNova(Sub() Me.AddColumnText(HeaderText, CType(DataType, Visual.WinForms.TiposDadosForms), MaxLenght, ColumnReadOnly, ColumnNameKey, Decimals, AdjustColumnWidth, ColumnBackColor, ColumnForeColor, ColumnVisible, ColumnAlign))
    End Sub

    Public Sub AddColCheck(ByVal HeaderText As String, Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter, Optional ByVal InsertAtBegin As Boolean = False)
        SemLinhaNova(Sub() Me.AddColumnCheck(HeaderText, ColumnReadOnly, ColumnNameKey, ColumnBackColor, ColumnForeColor, ColumnVisible, ColumnAlign, InsertAtBegin))
    End Sub

    ''' <summary>
    ''' Adds a column with the new row left out, as ConfigCol does: Mono sizes a new column over the
    ''' uncommitted new row before giving that row its cell (ArgumentOutOfRangeException).
    ''' </summary>
    Private Sub SemLinhaNova(ByVal Acrescentar As Action)
        Dim NovaLinha As Boolean = Me.AllowUserToAddRows
        Me.AllowUserToAddRows = False
        Acrescentar()
        Me.AllowUserToAddRows = NovaLinha
    End Sub

    Public Sub CheckAll(ByVal Col As Short, ByVal Checked As Boolean)
        Me.CheckAllItens(Col, Checked)
    End Sub

    ''' <summary>
    ''' Tipos de coluna de botões da interface antiga (AddColButton).
    ''' </summary>
    Public Enum ButtonColType
        Padrao = Visual.WinForms.Grid.FlexGridButtonColumnType.ButtonStandard
        Abaixo = Visual.WinForms.Grid.FlexGridButtonColumnType.ButtonDown
        Help = Visual.WinForms.Grid.FlexGridButtonColumnType.ButtonFind
        Calendario = Visual.WinForms.Grid.FlexGridButtonColumnType.ButtonCalendar
    End Enum

    ''' <summary>
    ''' Ocorre no clique de um item de menu acrescentado com AddMenu; Chave é o KeyName do item.
    ''' </summary>
    Public Event MenuClick(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal Chave As String)
    ''' <summary>
    ''' Ocorre quando uma célula é travada ou destravada (CellReadOnly).
    ''' </summary>
    Public Event CellReadOnlyChanged(ByVal Linha As Integer, ByVal Coluna As Integer, ByVal SomenteLeitura As Boolean)

    Private Sub FlexGrid_Link(ByVal Row As Integer, ByVal Col As Short, ByVal KeyLink As String) Handles Me.Link
        RaiseEvent MenuClick(Row, Col, KeyLink)
    End Sub

    Private Sub FlexGrid_CellLockedChange(ByVal Row As Integer, ByVal Col As Short, ByVal IsLocked As Boolean) Handles Me.CellLockedChange
        RaiseEvent CellReadOnlyChanged(Row, Col, IsLocked)
    End Sub

    ''' <summary>
    ''' Acrescenta uma coluna conforme o tipo de dados (ConfigCol).
    ''' </summary>
    Public Sub SetCol(ByVal Caption As String, Optional ByVal Format As String = "", Optional ByVal DataType As TiposDados = TiposDados.Texto, Optional ByVal Locked As Boolean = False, Optional ByVal MinWidth As Integer = 0, Optional ByVal ShowButton As Boolean = False, Optional ByVal ListaItems() As String = Nothing, Optional ByVal HideDefaultValue As Boolean = False)
        ' A list kind given no items is a column the screens type into (RecordEditForm4's item code,
        ' SearchForm4's column 12; the same columns are Memo, Nota or IDProprio on the sibling
        ' screens): a text column. ConfigCol's list needs items.
        If DataType = TiposDados.Combo AndAlso ListaItems Is Nothing Then DataType = TiposDados.Texto
        Me.ConfigCol(Caption, Format, CType(DataType, Visual.WinForms.TiposDadosForms), Locked, MinWidth, ShowButton, ListaItems, HideDefaultValue)
        ' ShowButton gives every kind its button column, which the screens count (ConfigCol gives
        ' none to dates, lists and checks): SelectionForm's ColVisible(37) is its last column only
        ' with the buttons of its two date columns, and no screen reads a button's position.
        If ShowButton AndAlso (DataType = TiposDados.Datas OrElse DataType = TiposDados.Combo OrElse DataType = TiposDados.Check) Then
            SemLinhaNova(Sub() Me.AddColumnButton(Visual.WinForms.Grid.FlexGridButtonColumnType.ButtonDown))
        End If
    End Sub

    ''' <summary>
    ''' Grava o valor (como texto) na célula (TextMatrix).
    ''' </summary>
    Public Sub SetValue(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Object)
        Me.TextMatrix(Row, CShort(Col)) = If(Value Is Nothing OrElse IsDBNull(Value), String.Empty, Value.ToString)
    End Sub

    ''' <summary>
    ''' Acrescenta uma linha com os valores dados, um por coluna; um Boolean marca ou desmarca a célula
    ''' (added for 004: RecordEditForm2 fills a selection grid with it).
    ''' </summary>
    Public Sub SetRow(ByVal Valores() As Object)
        Dim Linha As Integer = Me.AddRow()
        For Coluna As Integer = 0 To Valores.Length - 1
            If TypeOf Valores(Coluna) Is Boolean Then
                Me.CellChecked(Linha, CShort(Coluna)) = CBool(Valores(Coluna))
            Else
                Me.SetValue(Linha, Coluna, Valores(Coluna))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Acrescenta um item ao menu de contexto (monta o menu se ainda não houver).
    ''' </summary>
    Public Sub AddMenu(ByVal Caption As String, ByVal KeyName As String, Optional ByVal ToolTipText As String = "")
        If Me.ContextMenuStrip Is Nothing Then Me.ActivateContextMenu()
        Me.AddLinkMenu(Caption, KeyName, ToolTipText)
    End Sub

    Public Sub AddMenuSep()
        If Me.ContextMenuStrip Is Nothing Then Me.ActivateContextMenu()
        Me.AddLinkMenuSep()
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColVisible(ByVal Col As Integer) As Boolean
        Get
            Return Me.Columns(Col).Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Columns(Col).Visible = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColReadOnly(ByVal Col As Integer) As Boolean
        Get
            Return Me.Columns(Col).ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Me.Columns(Col).ReadOnly = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property CellReadOnly(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Get
            Return Me.CellLocked(Row, CShort(Col))
        End Get
        Set(ByVal value As Boolean)
            Me.CellLocked(Row, CShort(Col)) = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColHeader(ByVal Col As Integer) As String
        Get
            Return Me.Columns(Col).HeaderText
        End Get
        Set(ByVal value As String)
            Me.Columns(Col).HeaderText = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColTag(ByVal Col As Integer) As String
        Get
            Return If(Me.Columns(Col).Tag Is Nothing, String.Empty, Me.Columns(Col).Tag.ToString)
        End Get
        Set(ByVal value As String)
            Me.Columns(Col).Tag = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColMinWidth(ByVal Col As Integer) As Integer
        Get
            Return Me.Columns(Col).MinimumWidth
        End Get
        Set(ByVal value As Integer)
            Me.Columns(Col).MinimumWidth = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColBackColor(ByVal Col As Integer) As Color
        Get
            Return Me.Columns(Col).DefaultCellStyle.BackColor
        End Get
        Set(ByVal value As Color)
            Me.Columns(Col).DefaultCellStyle.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Alinhamento horizontal das células da coluna (o vertical fica no meio).
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColAlign(ByVal Col As Integer) As HorizontalAlignment
        Get
            Select Case Me.Columns(Col).DefaultCellStyle.Alignment
                Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                    Return HorizontalAlignment.Right
                Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                    Return HorizontalAlignment.Center
                Case Else
                    Return HorizontalAlignment.Left
            End Select
        End Get
        Set(ByVal value As HorizontalAlignment)
            Select Case value
                Case HorizontalAlignment.Right
                    Me.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case HorizontalAlignment.Center
                    Me.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case Else
                    Me.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Tipo de dados de uma coluna de texto (FlexGridColumn); as demais colunas dão Texto.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColType(ByVal Col As Integer) As TiposDados
        Get
            If TypeOf Me.Columns(Col) Is Visual.WinForms.Grid.FlexGridColumn Then
                Return CType(CType(Me.Columns(Col), Visual.WinForms.Grid.FlexGridColumn).DataType, TiposDados)
            End If
            Return TiposDados.Texto
        End Get
        Set(ByVal value As TiposDados)
            If TypeOf Me.Columns(Col) Is Visual.WinForms.Grid.FlexGridColumn Then
                CType(Me.Columns(Col), Visual.WinForms.Grid.FlexGridColumn).DataType = CType(value, Visual.WinForms.TiposDadosForms)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Casas decimais de uma coluna de texto (FlexGridColumn); as demais colunas dão 0.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ColDecimals(ByVal Col As Integer) As Integer
        Get
            If TypeOf Me.Columns(Col) Is Visual.WinForms.Grid.FlexGridColumn Then
                Return CType(Me.Columns(Col), Visual.WinForms.Grid.FlexGridColumn).Decimals
            End If
            Return 0
        End Get
        Set(ByVal value As Integer)
            If TypeOf Me.Columns(Col) Is Visual.WinForms.Grid.FlexGridColumn Then
                CType(Me.Columns(Col), Visual.WinForms.Grid.FlexGridColumn).Decimals = CShort(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Itens de uma coluna de lista.
    ''' </summary>
    Public ReadOnly Property ColItems(ByVal Col As Integer) As DataGridViewComboBoxCell.ObjectCollection
        Get
            Return Me.ColumnComboBoxItems(CShort(Col))
        End Get
    End Property

    ''' <summary>
    ''' Pede o termo e o procura no grid (LocalizarNoGrid); Texto não é usado, o termo vem da tela.
    ''' </summary>
    Public Sub FindText(ByVal BuscarProxima As Boolean, Optional ByVal Texto As String = "")
        Me.LocalizarNoGrid(BuscarProxima)
    End Sub

    ''' <summary>
    ''' Procura linhas com o texto na coluna (ColunaContemTexto).
    ''' </summary>
    Public Function FindRow(ByVal Col As Integer, ByVal Texto As String, Optional ByRef LinhasEncontradas() As Integer = Nothing, Optional ByVal Selecionar As Boolean = False) As Boolean
        Return Me.ColunaContemTexto(CShort(Col), Texto, LinhasEncontradas, Selecionar)
    End Function

    ''' <summary>
    ''' Diz se há linhas repetidas nas colunas dadas (AvaliaRepeticaoItens).
    ''' </summary>
    Public Function HasDuplicate(Optional ByVal Colunas() As Integer = Nothing, Optional ByVal MensagemRepeticao As String = "", Optional ByVal LinhasIgnorar() As Integer = Nothing) As Boolean
        Dim cols() As Short = Nothing
        If Colunas IsNot Nothing Then cols = Array.ConvertAll(Colunas, Function(c) CShort(c))
        Return Me.AvaliaRepeticaoItens(cols, MensagemRepeticao, LinhasIgnorar)
    End Function

    ''' <summary>
    ''' O grid em HTML (ToStringHTML).
    ''' </summary>
    Public Function ExportHtml(Optional ByVal GridTitle As String = "", Optional ByVal GridObs As String = "", Optional ByVal IncludeRowHeader As Boolean = True, Optional ByVal IncludeColHeader As Boolean = True, Optional ByVal IncludeCheckCols As Boolean = False, Optional ByVal GridTopHeader As String = "-1", Optional ByVal iFontePadraoPt As Short = 8, Optional ByVal ColsToIgnore As String = "", Optional ByVal GridFooter As String = "", Optional ByVal ContentAfterGrid As String = "", Optional ByVal HideInvisibleColumn As Boolean = False, Optional ByVal IgnoreProgressBar As Boolean = False, Optional ByVal ExtraContent As String = "") As String
        ' ExtraContent: 004's callers pass a 13th text (always empty there); it follows the grid.
        Return Me.ToStringHTML(GridTitle, GridObs, IncludeRowHeader, IncludeColHeader, IncludeCheckCols, GridTopHeader, iFontePadraoPt, ColsToIgnore, GridFooter, ContentAfterGrid, HideInvisibleColumn, IgnoreProgressBar) & ExtraContent
    End Function

    ''' <summary>
    ''' Limpa as células da linha, de ColIni a ColFim (-1: até a última).
    ''' </summary>
    Public Sub ClearCells(ByVal Row As Integer, ByVal ColIni As Integer, Optional ByVal ColFim As Integer = -1)
        Me.ClearInterval(Row, CShort(ColIni), CShort(ColFim))
    End Sub

    Public Overloads Sub RowDisable(ByVal Row As Integer, ByVal Disabled As Boolean, ByVal ColExcecao() As Integer)
        MyBase.RowDisable(Row, Disabled, If(ColExcecao Is Nothing, New Short() {}, Array.ConvertAll(ColExcecao, Function(c) CShort(c))))
    End Sub

    ''' <summary>
    ''' Insere uma linha vazia na posição dada (no fim, se a posição passa da última linha) e
    ''' devolve seu índice.
    ''' </summary>
    Public Overloads Function InsertRow(ByVal Row As Integer) As Integer
        If Row < 0 OrElse Row >= Me.RowsCount Then Return Me.AddRow()
        MyBase.Rows.Insert(Row, 1)
        Return Row
    End Function

    ''' <summary>
    ''' Insere logo abaixo da linha dada uma cópia dela (o texto de cada coluna) e devolve o índice
    ''' da cópia (added for 004: ReportGridForm2 splits a row in two).
    ''' </summary>
    Public Function DuplicateRow(ByVal Row As Integer) As Integer
        Dim copia As Integer = Me.InsertRow(Row + 1)
        For c As Integer = 0 To Me.Cols - 1
            Me.TextMatrix(copia, CShort(c)) = Me.TextMatrix(Row, CShort(c))
        Next
        Return copia
    End Function

    Public Sub RemoveRow(ByVal Row As Integer)
        MyBase.Rows.RemoveAt(Row)
    End Sub

    Public Sub MoveRowDown()
        Me.MoveRow_Down()
    End Sub

    Public Sub MoveRowUp()
        Me.MoveRow_Up()
    End Sub

    Public Function CheckCount(ByVal Col As Integer) As Integer
        Return Me.CountCheckedItems(CShort(Col))
    End Function

    ''' <summary>
    ''' Ordena pela coluna dada.
    ''' </summary>
    Public Overloads Sub Sort(ByVal Col As Integer, Optional ByVal Crescente As Boolean = True)
        MyBase.Sort(Me.Columns(Col), If(Crescente, ListSortDirection.Ascending, ListSortDirection.Descending))
    End Sub

    Public Sub AddColButton(Optional ByVal ButtonType As ButtonColType = ButtonColType.Padrao, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter)
        SemLinhaNova(Sub() Me.AddColumnButton(CType(ButtonType, Visual.WinForms.Grid.FlexGridButtonColumnType), ColumnNameKey, ColumnBackColor, ColumnForeColor, ColumnVisible, ColumnAlign))
    End Sub

End Class

End Namespace
