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
        Me.AddColumnText(HeaderText, CType(DataType, Visual.WinForms.TiposDadosForms), MaxLenght, ColumnReadOnly, ColumnNameKey, Decimals, AdjustColumnWidth, ColumnBackColor, ColumnForeColor, ColumnVisible, ColumnAlign)
    End Sub

    Public Sub AddColCheck(ByVal HeaderText As String, Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter, Optional ByVal InsertAtBegin As Boolean = False)
        Me.AddColumnCheck(HeaderText, ColumnReadOnly, ColumnNameKey, ColumnBackColor, ColumnForeColor, ColumnVisible, ColumnAlign, InsertAtBegin)
    End Sub

    Public Sub CheckAll(ByVal Col As Short, ByVal Checked As Boolean)
        Me.CheckAllItens(Col, Checked)
    End Sub

End Class

End Namespace
