' A grid control built on DataGridView that adds typed column builders, row and column access by
' index, a context menu of row, copy and export actions, and helpers that fill the grid from a SQL
' recordset or render it as an HTML table. Each builder adds its column to the grid, which fires
' ColumnAdded and so Refresh. Batch work therefore saves AutoRedraw, sets it to False and restores
' it afterwards; while it is False, layout is suspended and the formatting, row-numbering and
' resizing code does nothing. Values are written as trimmed strings through TextMatrix and read
' back through typed accessors such as CellDouble, CellDate and CellChecked. Native grid events
' are turned into the class's own events, and RowsCount, which leaves out the new-row placeholder,
' bounds most loops.
Option Explicit On

#Region " Imports GridFlex "

Imports System.Drawing
Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms
Imports NORRARA.Dados
Imports NORRARA.XHtml

Imports NORRARA.Visual.BaseME

#End Region

#Region " Namespace NORRARA.Visual.WinForms.Grid "

Namespace Visual.WinForms.Grid

    ''' <summary>
    ''' Represents a Windows DataGridView control.
    ''' </summary>
    ''' <remarks>
    ''' DataGridView control provides a customizable table for displaying data. 
    ''' The DataGridView control can be bound to a data source or can be populated with data in unbound mode.
    ''' </remarks>
    <ToolboxBitmap(GetType(DataGridView)), System.Security.SecuritySafeCritical()> _
    Public Class FlexGrid

#Region " Public Events "

        ''' <summary>
        ''' Raised by AddSql once per field, and only when columns are being recreated, with the
        ''' field name. A handler that sets Decimals above zero makes that field's column a
        ''' decimal-number text column with that many decimals.
        ''' </summary>
        Public Event AddSqlPreFormat(ByVal ColName As String, ByRef Decimals As Short)
        ''' <summary>
        ''' Raised from CellBeginEdit for data cells only. Cancel is passed ByRef from e.Cancel, so
        ''' VB copies a handler's True back into the grid's event args and the edit does not start.
        ''' </summary>
        Public Event BeforeEdit(ByVal Row As Integer, ByVal Col As Short, ByRef Cancel As Boolean)
        ''' <summary>
        ''' Cancel only matters when the click landed on the new-row placeholder: MeCellClick then
        ''' removes the row it added for the click.
        ''' </summary>
        Public Event ButtonClick(ByVal Row As Integer, ByVal Col As Short, ByRef Cancel As Boolean)
        Public Event ImageClick(ByVal Row As Integer, ByVal Col As Short)
        ''' <summary>
        ''' Checked carries the checkbox state only for checkbox columns and is False otherwise.
        ''' After rows are removed this event is raised with Row and Col at -1.
        ''' </summary>
        Public Event Change(ByVal Row As Integer, ByVal Col As Short, ByVal Checked As Boolean)
        ''' <summary>
        ''' Raised for context-menu items that BaseConfig did not create, with the item's name as
        ''' KeyLink. Row and Col are -1 when there is no current row or no data row.
        ''' </summary>
        Public Event Link(ByVal Row As Integer, ByVal Col As Short, ByVal KeyLink As String)
        Public Event DblClick(ByVal Row As Integer, ByVal Col As Short)
        ''' <summary>
        ''' Carries the value passed to the CellLocked setter, not the cell's resulting ReadOnly
        ''' state, which also takes the column's ReadOnly into account.
        ''' </summary>
        Public Event CellLockedChange(ByVal Row As Integer, ByVal Col As Short, ByVal IsLocked As Boolean)

        ''' <summary>
        ''' AddSql and ToStringHTML raise this trio of progress events: ProcessStarting once with
        ''' the expected row count, IsProcessing once per row, then ProcessFinished. ToStringHTML
        ''' skips them when IgnoreProgressBar is set.
        ''' </summary>
        Public Event ProcessStarting(ByVal RowsToProcess As Integer)
        Public Event IsProcessing(ByVal StatusText As String)
        Public Event ProcessFinished(ByVal RowsProcessed As Integer)

#End Region

#Region " Construtor "

        ''' <summary>
        ''' The constructor turns on double buffering and user painting, then leaves the context
        ''' menu off: ContextMenu2 is Nothing, so BaseConfig returns at once. It then clears columns
        ''' and rows and sets the sizing, editing and selection defaults that the rest of the class
        ''' assumes, such as single-cell selection and a new-row placeholder that is on.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            AutoRedraw = True
            Me.DoubleBuffered = True
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            ' While ContextMenu2 is Nothing, every menu method exits at its first check. The menu
            ' appears only after ActivateContextMenu.
            ContextMenu2 = Nothing
            Me.ContextMenuStrip = Nothing
            Call BaseConfig()

            BackgroundColor = Color.FromKnownColor(KnownColor.White)
            GridColor = SystemColors.ControlLight

            Columns.Clear()
            Rows.Clear()

            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

            ' This goes through the property rather than the field, so any columns that exist at
            ' this point also get their sort mode and glyph updated.
            AllowSortColumns = False
            AllowUserToOrderColumns = False
            ' With this on, Rows.Count includes the uncommitted placeholder row. RowsCount
            ' subtracts it, and that is why loops over data rows use RowsCount.
            AllowUserToAddRows = True
            AllowUserToDeleteRows = True
            AllowUserToResizeColumns = True
            AllowUserToResizeRows = False

            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            EnableHeadersVisualStyles = True
            ' Turning off the built-in copy leaves CopyClipboard as the only copy path. The Ctrl+C
            ' branch in MeKeyDown and the menu items both call it.
            ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
            StandardTab = True

            ' AdjustRowHeadersWidth acts only in the EnableResizing and DisableResizing modes, so
            ' with this auto-size mode its width calculation is skipped until a caller changes the
            ' mode.
            RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            RowHeadersDefaultCellStyle.ForeColor = SystemColors.GrayText

            RowTemplate.DefaultCellStyle.Padding = New Padding(0)
            RowsDefaultCellStyle.Padding = New Padding(0)
            RowHeadersDefaultCellStyle.Padding = New Padding(0)
            ColumnHeadersDefaultCellStyle.Padding = New Padding(0)
            DefaultCellStyle.Padding = New Padding(0)

            SelectionMode = DataGridViewSelectionMode.CellSelect
            MultiSelect = False

            ' Calling the LostFocus handler directly makes the grid start with the unfocused
            ' selection colour until it first receives focus.
            MeLostFocusChange(Nothing, Nothing)
        End Sub

#End Region

#Region " Variáveis Privativas "

        ''' <summary>
        ''' Each AddColumn builder reads this field when it creates its column. Setting
        ''' AllowSortColumns later also rewrites every existing column.
        ''' </summary>
        Private _AllowSortColumns As Boolean = False
        ''' <summary>
        ''' Only BaseConfig reads this field. Set it before ActivateContextMenu, or call ClearLinks
        ''' afterwards, for the move-up and move-down items to appear.
        ''' </summary>
        Private _AllowMoveRows As Boolean = False
        Private _ShowLineNumbers As Boolean = True
        Private _AutoRedraw As Boolean = True
        ''' <summary>
        ''' Kept in step with AutoRedraw by the GridInitOk setter.
        ''' </summary>
        Private _GridInitOk As Boolean = True
        ''' <summary>
        ''' Suppresses only the Change event raised from CellValueChanged. The Change raised after
        ''' rows are removed is not affected.
        ''' </summary>
        Private _LockChangeEvent As Boolean = False
        ''' <summary>
        ''' Declared WithEvents, so the ItemClicked and Opening handlers follow whatever strip
        ''' ActivateContextMenu assigns here.
        ''' </summary>
        Private WithEvents ContextMenu2 As ContextMenuStrip
        ''' <summary>
        ''' Name of the hidden separator that BaseConfig adds last. AddLinkMenu checks for it to
        ''' tell whether any user link has been added yet.
        ''' </summary>
        Private MenuName As String = FlexGridLinkConstantes.vLinkMenu

#End Region

#Region " Métodos Públicos - Links Menu "

        ''' <summary>
        ''' Appends a user item whose Name is KeyName. MeContextMnu_Link has no case for it, so a
        ''' click raises Link with that name. KeyName should differ from the built-in keys, or the
        ''' built-in action runs instead; an empty KeyName never raises Link. ActivateContextMenu
        ''' must have run first.
        ''' </summary>
        Public Sub AddLinkMenu(ByVal Caption As String, ByVal KeyName As String, _
                               Optional ByVal ToolTipText As String = "")

            If ContextMenu2 Is Nothing Then Exit Sub
            ' While the hidden marker is still the last item, no user link exists yet, so
            ' AddLinkMenuSep is called before the first one. Indexing Count - 1 relies on the menu
            ' being non-empty, which BaseConfig ensures.
            If ContextMenu2.Items(ContextMenu2.Items.Count - 1).Name = MenuName Then Call AddLinkMenuSep()

            ContextMenu2.Items.Add(Caption).Name = KeyName
            ContextMenu2.Items(ContextMenu2.Items.Count - 1).ToolTipText = ToolTipText

        End Sub

        ''' <summary>
        ''' Compares the last item's Text with the separator text and adds another only when they
        ''' differ, so repeated calls do not stack separators.
        ''' </summary>
        Public Sub AddLinkMenuSep()

            If ContextMenu2 Is Nothing Then Exit Sub
            If ContextMenu2.Items(ContextMenu2.Items.Count - 1).Text <> FlexGridLinkConstantes.vSeparator Then
                ContextMenu2.Items.Add(FlexGridLinkConstantes.vSeparator)
            End If

        End Sub

        ''' <summary>
        ''' Rebuilds the whole menu, which drops every item added through AddLinkMenu and re-reads
        ''' _AllowMoveRows.
        ''' </summary>
        Public Sub ClearLinks()
            Call BaseConfig()
        End Sub

        ''' <summary>
        ''' Builds the menu in a fixed order: row actions, a separator named ckUserLinks, the
        ''' optional move pair with a second separator of the same name, the copy and export items,
        ''' and finally the hidden marker. Items are found again by Name through the string indexer,
        ''' which returns the first match, so ContextMnu_Opening toggles only the first ckUserLinks
        ''' separator.
        ''' </summary>
        Private Sub BaseConfig()

            If ContextMenu2 Is Nothing Then Exit Sub

            ContextMenu2.Items.Clear()

            'Consulta
            ContextMenu2.Items.Add(FlexGridMenu.Inserir).Name = FlexGridLinkConstantes.ckAddRow
            ' Items.Add returns the new item, but the chain only sets its Name. The item is then
            ' looked up by that name to set its tooltip, so each key must be unique among the
            ' items added before it.
            ContextMenu2.Items(FlexGridLinkConstantes.ckAddRow).ToolTipText = FlexGridHint.Inserir

            ContextMenu2.Items.Add(FlexGridMenu.InserirLinha).Name = FlexGridLinkConstantes.ckinsertRemoveRow
            ContextMenu2.Items(FlexGridLinkConstantes.ckinsertRemoveRow).ToolTipText = FlexGridHint.InserirLinha
            ContextMenu2.Items.Add(FlexGridMenu.ExcluirLinha).Name = FlexGridLinkConstantes.ckDeleteRow
            ContextMenu2.Items(FlexGridLinkConstantes.ckDeleteRow).ToolTipText = FlexGridHint.ExcluirLinha
            ContextMenu2.Items.Add(FlexGridMenu.ExcluirLinhas).Name = FlexGridLinkConstantes.ckDeleteAllRecords
            ContextMenu2.Items(FlexGridLinkConstantes.ckDeleteAllRecords).ToolTipText = FlexGridHint.ExcluirLinhas

            ContextMenu2.Items.Add(FlexGridLinkConstantes.vSeparator).Name = FlexGridLinkConstantes.ckUserLinks

            If _AllowMoveRows Then
                ContextMenu2.Items.Add(FlexGridMenu.MoverUp).Name = FlexGridLinkConstantes.vMoveUp
                ContextMenu2.Items(FlexGridLinkConstantes.vMoveUp).ToolTipText = FlexGridHint.MoverUp

                ContextMenu2.Items.Add(FlexGridMenu.MoverDown).Name = FlexGridLinkConstantes.vMoveDown
                ContextMenu2.Items(FlexGridLinkConstantes.vMoveDown).ToolTipText = FlexGridHint.MoverDown

                ContextMenu2.Items.Add(FlexGridLinkConstantes.vSeparator).Name = FlexGridLinkConstantes.ckUserLinks
            End If

            ContextMenu2.Items.Add(FlexGridMenu.CopiarSelecao).Name = FlexGridLinkConstantes.vCopySel
            ContextMenu2.Items(FlexGridLinkConstantes.vCopySel).ToolTipText = FlexGridHint.CopiarSelecao

            ContextMenu2.Items.Add(FlexGridMenu.CopiarTudo).Name = FlexGridLinkConstantes.vCopyTudo
            ContextMenu2.Items(FlexGridLinkConstantes.vCopyTudo).ToolTipText = FlexGridHint.CopiarTudo

            ContextMenu2.Items.Add(FlexGridMenu.CopiarColunas).Name = FlexGridLinkConstantes.vCopyCols
            ContextMenu2.Items(FlexGridLinkConstantes.vCopyCols).ToolTipText = FlexGridHint.CopiarColunas

            ContextMenu2.Items.Add(FlexGridMenu.ExportarCVS).Name = FlexGridLinkConstantes.vExportCSV
            ContextMenu2.Items(FlexGridLinkConstantes.vExportCSV).ToolTipText = FlexGridHint.ExportarCVS

            ContextMenu2.Items.Add(FlexGridLinkConstantes.vSeparator).Name = MenuName
            ' The marker stays hidden so it never shows. It exists only as the signal AddLinkMenu
            ' reads.
            ContextMenu2.Items(ContextMenu2.Items.Count - 1).Visible = False

        End Sub

        ''' <summary>
        ''' Creates a new strip on every call and rebuilds it, so links added before a second call
        ''' are lost. Assigning the WithEvents field moves the ItemClicked and Opening handlers to
        ''' the new strip.
        ''' </summary>
        Public Sub ActivateContextMenu()
            ContextMenu2 = New ContextMenuStrip
            ContextMenu2.RenderMode = ToolStripRenderMode.Professional
            Me.ContextMenuStrip = ContextMenu2
            Call BaseConfig()
        End Sub

        ''' <summary>
        ''' The setter only stores the flag. The menu changes on the next BaseConfig, through
        ''' ActivateContextMenu or ClearLinks.
        ''' </summary>
        Public Property AllowMoveRows() As Boolean
            Get
                Return _AllowMoveRows
            End Get
            Set(ByVal value As Boolean)
                _AllowMoveRows = value
            End Set
        End Property

#End Region

#Region " Métodos Públicos - Colunas Cor Alternada (interlace) "

        ''' <summary>
        ''' Color of the first backcolor
        ''' </summary>
        ''' <value>Sets the alternate backcolor of the odds records</value>
        ''' <remarks></remarks>
        Public Property AlternateBackColor1() As System.Drawing.Color
            Get
                ' This is the grid-wide default back colour, so it covers every row that the
                ' alternating style below does not override.
                Return Me.DefaultCellStyle.BackColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                Me.DefaultCellStyle.BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' Color of the second backcolor
        ''' </summary>
        ''' <value>Sets the alternate backcolor of the even records</value>
        ''' <remarks></remarks>
        Public Property AlternateBackColor2() As System.Drawing.Color
            Get
                ' AlternatingRowsDefaultCellStyle applies to rows at odd indexes (1, 3, 5 …), so
                ' rows 0, 2, 4 keep AlternateBackColor1.
                Return Me.AlternatingRowsDefaultCellStyle.BackColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                Me.AlternatingRowsDefaultCellStyle.BackColor = value
            End Set
        End Property

        Public Sub ClearAlternateStyle()
            ' Replaces the alternating style with a clone of the default style, so every row looks
            ' alike. Later changes to DefaultCellStyle do not reach this separate copy.
            AlternatingRowsDefaultCellStyle = DefaultCellStyle.Clone
        End Sub

#End Region

#Region " Métodos Públicos - Colunas Imagem/Botão "

        ''' <param name="Stretch">If value is True the image will strech, else 
        ''' the image will be drawn over the top left corner of the cell.</param>
        Public Sub AddColumnImage(ByVal HeaderText As String, Optional ByVal Stretch As Boolean = False, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter)

            ' Builds an image column whose clicks MeCellClick turns into ImageClick.
            ' KnownColor.Transparent means "not given" for the colour arguments, so Transparent
            ' itself cannot be chosen. With the default empty ColumnNameKey the column has no name
            ' to look up, and only its index identifies it.
            Dim Column As New DataGridViewImageColumn
            Column.Name = ColumnNameKey
            Column.HeaderText = HeaderText
            Column.Visible = ColumnVisible

            Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Column.CellTemplate.Style.Alignment = ColumnAlign
            If ColumnBackColor <> KnownColor.Transparent Then
                Column.DefaultCellStyle.BackColor = Color.FromKnownColor(ColumnBackColor)
            End If
            If ColumnForeColor <> KnownColor.Transparent Then
                Column.DefaultCellStyle.ForeColor = Color.FromKnownColor(ColumnForeColor)
            End If

            Column.CellTemplate.Style.Padding = New Padding(0)
            Column.DefaultCellStyle.Padding = New Padding(0)

            ' Zoom scales the image to the cell while keeping its aspect ratio. Normal draws it at
            ' its own size.
            If Stretch Then
                Column.ImageLayout = DataGridViewImageCellLayout.Zoom
            Else
                Column.ImageLayout = DataGridViewImageCellLayout.Normal
            End If


            Me.Columns.Add(Column)

        End Sub

        ''' <summary>
        ''' Builds a button column whose cell template depends on vButtonType. Every cell shows the
        ''' same caption, taken from the template's default new-row value through
        ''' UseColumnTextForButtonValue. Clicks reach callers as ButtonClick through MeCellClick,
        ''' and the F2 shortcut in MeKeyDown can trigger the same path.
        ''' </summary>
        Public Sub AddColumnButton(Optional ByVal vButtonType As FlexGridButtonColumnType = FlexGridButtonColumnType.ButtonStandard, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter)

            Dim c As New DataGridViewButtonColumn

            Select Case vButtonType
                Case FlexGridButtonColumnType.ButtonDown
                    c.CellTemplate = New FlexGridViewCellButtonDown
                Case FlexGridButtonColumnType.ButtonFind
                    c.CellTemplate = New FlexGridViewCellButtonFind

                Case FlexGridButtonColumnType.ButtonCalendar
                    c.CellTemplate = New FlexGridViewCellButtonCalendar
                Case Else
                    c.CellTemplate = New FlexGridViewCellButton
            End Select

            ' The column leaves AutoSizeMode at NotSet, so the grid-wide AllCells mode set in the
            ' constructor can still recompute this width.
            c.Width = 21

            'Make adjusts to the merged column with the button.
            c.CellTemplate.Style.Padding = New Padding(0)
            c.DefaultCellStyle.Padding = New Padding(0)

            ' Unlike the other builders, Transparent here selects the system button face and
            ' control text colours instead of leaving the style unset.
            If ColumnBackColor = KnownColor.Transparent Then
                c.CellTemplate.Style.BackColor = SystemColors.ButtonFace
            Else
                c.CellTemplate.Style.BackColor = Color.FromKnownColor(ColumnBackColor)
            End If

            If ColumnForeColor = KnownColor.Transparent Then

                c.CellTemplate.Style.ForeColor = SystemColors.ControlText
            Else
                c.CellTemplate.Style.ForeColor = Color.FromKnownColor(ColumnForeColor)
            End If


            c.FlatStyle = FlatStyle.Standard
            c.CellTemplate.Style.Alignment = ColumnAlign
            ' A single space header keeps the header cell blank.
            c.HeaderText = " "
            c.Name = ColumnNameKey


            c.Text = c.CellTemplate.DefaultNewRowValue.ToString()
            c.UseColumnTextForButtonValue = True
            c.Visible = ColumnVisible
            c.HeaderCell.Style.WrapMode = DataGridViewTriState.False


            c.ToolTipText = String.Empty
            c.CellTemplate.ToolTipText = String.Empty


            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            Me.Columns.Add(c)

        End Sub
#End Region

#Region " Métodos Públicos - Colunas "

        ''' <summary>
        ''' Builds a combo column filled from ItemList. ItemList must be an array, because UBound
        ''' raises an error on Nothing; an empty array gives a combo with no items. Like every
        ''' builder here, the column is read-only unless ColumnReadOnly is False.
        ''' </summary>
        Public Sub AddColumnCombo(ByVal HeaderText As String, ByVal ItemList() As String, Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)

            Dim c As New FlexGridColumnComboBox

            c.Name = ColumnNameKey
            c.HeaderText = HeaderText
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            c.Visible = ColumnVisible
            c.HeaderCell.Style.WrapMode = DataGridViewTriState.False
            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            c.Items.Clear()
            Dim i As Integer
            ' UBound of a zero-length array is -1, so the loop then adds nothing, and
            ' MeCellFormatting shows empty cells as an empty string.
            For i = 0 To UBound(ItemList)
                c.Items.Add(ItemList(i))
            Next i
            c.DefaultCellStyle.Alignment = ColumnAlign
            c.DefaultCellStyle.Padding = New Padding(0)

            If ColumnBackColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.BackColor = Color.FromKnownColor(ColumnBackColor)
            End If
            If ColumnForeColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.ForeColor = Color.FromKnownColor(ColumnForeColor)
            End If
            c.DefaultCellStyle.WrapMode = DataGridViewTriState.False
            ' Sort mode and glyph follow _AllowSortColumns at creation time. Each sortable column
            ' shows an ascending glyph even before any sort has happened.
            c.SortMode = If(_AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            c.Resizable = DataGridViewTriState.True

            c.ReadOnly = ColumnReadOnly
            c.MinimumWidth = 2
            c.DividerWidth = 0
            Me.Columns.Add(c)
            If _AllowSortColumns Then
                c.HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                c.HeaderCell.SortGlyphDirection = SortOrder.None
            End If

        End Sub

        ''' <summary>
        ''' Builds a two-state checkbox column. The template's NullValue of False makes empty cells
        ''' draw unchecked. InsertAtBegin places it at index 0, which shifts the index of every
        ''' existing column by one; callers that address columns by number must allow for that.
        ''' </summary>
        Public Sub AddColumnCheck(ByVal HeaderText As String, Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter, Optional ByVal InsertAtBegin As Boolean = False)

            Dim c As New DataGridViewCheckBoxColumn(False)
            c.Name = ColumnNameKey
            c.HeaderText = HeaderText
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            c.Visible = ColumnVisible
            c.HeaderCell.Style.WrapMode = DataGridViewTriState.False

            c.CellTemplate = New DataGridViewCheckBoxCell(False)
            ' The value type is Boolean, while the CellChecked setter stores 1 or 0. The
            ' CellChecked getter accepts both forms.
            c.CellTemplate.ValueType = GetType(Boolean)
            c.CellTemplate.Style.NullValue = False
            c.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            c.CellTemplate.Style.Padding = New Padding(0)
            c.DefaultCellStyle.Padding = New Padding(0)

            c.DefaultCellStyle.Alignment = ColumnAlign

            If ColumnBackColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.BackColor = Color.FromKnownColor(ColumnBackColor)
            End If
            If ColumnForeColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.ForeColor = Color.FromKnownColor(ColumnForeColor)
            End If
            c.DefaultCellStyle.WrapMode = DataGridViewTriState.False
            c.SortMode = If(_AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            c.Resizable = DataGridViewTriState.True

            c.ReadOnly = ColumnReadOnly
            c.MinimumWidth = 2
            c.DividerWidth = 0

            If InsertAtBegin Then
                Me.Columns.Insert(0, c)
            Else
                Me.Columns.Add(c)
            End If
            If _AllowSortColumns Then
                c.HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                c.HeaderCell.SortGlyphDirection = SortOrder.None
            End If

        End Sub

        ''' <summary>
        ''' Builds the FlexGridColumn text column. DataType sets the default alignment and display
        ''' format. Decimals is kept only for decimal columns and later drives rounding in the
        ''' TextMatrix setter and in AddSql.
        ''' </summary>
        Public Sub AddColumnText(ByVal HeaderText As String, Optional ByVal DataType As TiposDadosForms = TiposDadosForms.vTextoLivre, Optional ByVal MaxLenght As Short = 0, Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal Decimals As Short = 2, Optional ByVal AdjustColumnWidth As Boolean = True, Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)

            Dim c As New FlexGridColumn
            c.Name = ColumnNameKey
            ' Pads the header with spaces on both sides to widen the auto-sized column. The pad
            ' length is MaxLenght minus half the header length: MaxLenght 10 with a 4-character
            ' header gives 10 - 2 = 8 spaces each side, and a 5-character header gives CInt(7.5) =
            ' 8 by banker's rounding.
            If AdjustColumnWidth AndAlso (MaxLenght > 0) AndAlso Len(HeaderText) < MaxLenght Then
                Dim NoSpace As String
                NoSpace = Space(CInt(MaxLenght - Len(HeaderText) / 2))
                HeaderText = NoSpace & HeaderText & NoSpace
            End If
            c.HeaderText = HeaderText
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            c.Visible = ColumnVisible
            c.MaxInputLength = MaxLenght
            c.DataType = DataType
            ' For any non-decimal type Decimals becomes 0, so neither the TextMatrix setter nor
            ' AddSql applies decimal formatting to the column.
            If DataType <> TiposDadosForms.vNumeros_Decimais Then Decimals = 0
            c.Decimals = Decimals
            c.HeaderCell.Style.WrapMode = DataGridViewTriState.False
            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            c.CellTemplate.Style.Padding = New Padding(0)
            c.DefaultCellStyle.Padding = New Padding(0)

            ' Only when no explicit alignment is given do alignment and Format follow DataType. An
            ' explicit alignment clears Format, and MeCellFormatting keys its date and time
            ' display on Format, so those columns show raw text.
            If ColumnAlign = DataGridViewContentAlignment.NotSet Then
                Select Case DataType
                    Case TiposDadosForms.vDatas
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        c.DefaultCellStyle.Format = FlexGridFormat.Datas
                    Case TiposDadosForms.vNumeros_Decimais
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' StrDup repeats the first character of FlexGridFormat.Numeros. With
                        ' Decimals 2 the format is Numeros followed by a point and two such
                        ' characters; with 0 decimals no fractional part is added.
                        c.DefaultCellStyle.Format = FlexGridFormat.Numeros & If(Decimals > 0, "." & StrDup(Decimals, FlexGridFormat.Numeros), String.Empty)
                    Case TiposDadosForms.vNumeros_Inteiros
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        c.DefaultCellStyle.Format = FlexGridFormat.Numeros
                    Case TiposDadosForms.vSequenciaNumeros
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        c.DefaultCellStyle.Format = String.Empty
                    Case TiposDadosForms.vTextoLivre
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        c.DefaultCellStyle.Format = String.Empty
                    Case TiposDadosForms.vNumeros_e_Letras, TiposDadosForms.vNumeros_e_Letras_Somente
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        c.DefaultCellStyle.Format = String.Empty
                    Case TiposDadosForms.vHoras
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        c.DefaultCellStyle.Format = FlexGridFormat.Hora
                    Case Else
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        c.DefaultCellStyle.Format = String.Empty
                End Select
            Else
                c.DefaultCellStyle.Alignment = ColumnAlign
                c.DefaultCellStyle.Format = String.Empty
            End If

            If ColumnBackColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.BackColor = Color.FromKnownColor(ColumnBackColor)
            End If
            If ColumnForeColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.ForeColor = Color.FromKnownColor(ColumnForeColor)
            End If
            c.DefaultCellStyle.WrapMode = DataGridViewTriState.False
            c.SortMode = If(_AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            c.Resizable = DataGridViewTriState.True

            c.ReadOnly = ColumnReadOnly
            c.MinimumWidth = 2
            c.DividerWidth = 0
            Me.Columns.Add(c)
            If _AllowSortColumns Then
                c.HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                c.HeaderCell.SortGlyphDirection = SortOrder.None
            End If

        End Sub

        ''' <summary>
        ''' Builds a FlexGridColumnDate column with DataType fixed to vDatas. DateFormat,
        ''' DateCustomFormat and HideDefaultValue are stored on the column for its own cells.
        ''' CellDate parses string values only in columns of this type.
        ''' </summary>
        Public Sub AddColumnDate(ByVal HeaderText As String, Optional ByVal DateFormat As DateTimePickerFormat = DateTimePickerFormat.Short, Optional ByVal DateCustomFormat As String = "", Optional ByVal ColumnReadOnly As Boolean = True, Optional ByVal ColumnNameKey As String = "", Optional ByVal ColumnBackColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnForeColor As KnownColor = KnownColor.Transparent, Optional ByVal ColumnVisible As Boolean = True, Optional ByVal ColumnAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet, Optional ByVal HideDefaultValue As Boolean = False)

            Dim c As New FlexGridColumnDate
            c.Name = ColumnNameKey
            c.HideDefaultValue = HideDefaultValue
            c.HeaderText = HeaderText
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            c.Visible = ColumnVisible
            c.DataType = TiposDadosForms.vDatas
            c.DateFormat = DateFormat
            c.DateCustomFormat = DateCustomFormat
            c.HeaderCell.Style.WrapMode = DataGridViewTriState.False
            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' As in AddColumnText, an explicit alignment leaves Format empty, so the date branch
            ' of MeCellFormatting will not reformat this column.
            If ColumnAlign = DataGridViewContentAlignment.NotSet Then
                c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                c.DefaultCellStyle.Format = FlexGridFormat.Datas
            Else
                c.DefaultCellStyle.Alignment = ColumnAlign
                c.DefaultCellStyle.Format = String.Empty
            End If

            If ColumnBackColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.BackColor = Color.FromKnownColor(ColumnBackColor)
            End If
            If ColumnForeColor <> KnownColor.Transparent Then
                c.DefaultCellStyle.ForeColor = Color.FromKnownColor(ColumnForeColor)
            End If
            c.DefaultCellStyle.WrapMode = DataGridViewTriState.False
            c.SortMode = If(_AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            c.Resizable = DataGridViewTriState.True

            c.ReadOnly = ColumnReadOnly
            c.MinimumWidth = 2
            c.DividerWidth = 0
            Me.Columns.Add(c)
            If _AllowSortColumns Then
                c.HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                c.HeaderCell.SortGlyphDirection = SortOrder.None
            End If

        End Sub

        Public Property AllowSortColumns() As Boolean
            Get
                Return _AllowSortColumns
            End Get
            Set(ByVal value As Boolean)
                ' The setter rewrites sort mode and glyph on every existing column, and builders
                ' called later read the field.
                _AllowSortColumns = value
                For c As Integer = 0 To Columns.Count - 1
                    Columns(c).SortMode = If(_AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                    If _AllowSortColumns Then
                        Columns(c).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                    Else
                        Columns(c).HeaderCell.SortGlyphDirection = SortOrder.None
                    End If
                Next c
            End Set
        End Property

#End Region

#Region " Métodos Privativos - Eventos do Grid "

        Private Sub MeCellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles Me.CellBeginEdit
            ' Header cells have index -1, so clicks on headers never raise BeforeEdit.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                RaiseEvent BeforeEdit(e.RowIndex, CShort(e.ColumnIndex), e.Cancel)
            End If
        End Sub

        ''' <summary>
        ''' Image columns raise ImageClick. Button columns raise ButtonClick only when neither the
        ''' column nor the cell is ReadOnly, and CellLocked sets cell ReadOnly. MeKeyDown also calls
        ''' this handler directly for F2.
        ''' </summary>
        Private Sub MeCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellClick
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim oColumn As Object = Columns(e.ColumnIndex)
                Dim iNewRow As Integer
                If TypeOf oColumn Is DataGridViewImageColumn Then
                    RaiseEvent ImageClick(e.RowIndex, CShort(e.ColumnIndex))
                ElseIf TypeOf oColumn Is DataGridViewButtonColumn AndAlso Not CType(oColumn, DataGridViewButtonColumn).ReadOnly AndAlso Not Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then
                    Dim bCancel As Boolean = False
                    iNewRow = -1
                    ' A click on the new-row placeholder first commits a real row so the handler
                    ' has a row to fill. With RowsCount 3 the placeholder is row 3; AddRow inserts
                    ' before it and returns 3, which is e.RowIndex, and the placeholder moves to
                    ' row 4.
                    If e.RowIndex > RowsCount - 1 Then
                        iNewRow = AddRow()
                    End If
                    RaiseEvent ButtonClick(e.RowIndex, CShort(e.ColumnIndex), bCancel)
                    ' When the handler cancels, only the row added for this click is removed.
                    ' Clicks on existing rows leave iNewRow at -1.
                    If bCancel AndAlso iNewRow > -1 Then
                        Rows.RemoveAt(iNewRow)
                    End If
                End If
            End If
        End Sub

        Private Sub MeCellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
            ' While AutoRedraw is False no display substitution happens, which keeps bulk loads
            ' cheap. Only the displayed value changes here, never the stored cell value.
            If Not _AutoRedraw Then Exit Sub

            Dim oColumn As Object = Columns(e.ColumnIndex)
            If TypeOf oColumn Is DataGridViewButtonCell Then Exit Sub

            ' Boolean-typed cells with no value display as unchecked.
            If System.Type.GetTypeCode(e.DesiredType) = TypeCode.Boolean Then
                If e.Value Is Nothing Then
                    e.Value = False
                End If
            ElseIf TypeOf oColumn Is DataGridViewComboBoxColumn Then
                ' An empty combo cell displays the first list item, or an empty string when the
                ' list is empty, without storing that item in the cell.
                If e.Value Is Nothing Then
                    Dim oCombo As DataGridViewComboBoxColumn = CType(oColumn, DataGridViewComboBoxColumn)
                    If oCombo.Items.Count > 0 Then
                        e.Value = oCombo.Items(0).ToString
                    Else
                        e.Value = String.Empty
                    End If
                    oCombo = Nothing
                End If
            ElseIf Not (TypeOf oColumn Is DataGridViewImageColumn) AndAlso Not (TypeOf e.Value Is Bitmap) Then
                If e.Value Is Nothing Then
                    e.Value = String.Empty
                ElseIf Not e.Value.ToString.Equals(String.Empty) Then
                    ' Date-format columns: the text is parsed with DateTime.TryParse under the
                    ' current culture and shown as a short date. Text that does not parse is
                    ' displayed unchanged.
                    If e.CellStyle.Format.Equals(FlexGridFormat.Datas, StringComparison.InvariantCultureIgnoreCase) Then
                        Dim dData As DateTime
                        If DateTime.TryParse(e.Value.ToString, dData) Then
                            e.Value = FormatDateTime(dData, DateFormat.ShortDate)
                        End If
                    ElseIf e.CellStyle.Format.Equals(FlexGridFormat.Hora, StringComparison.InvariantCultureIgnoreCase) Then
                        Dim dHora As DateTime
                        If DateTime.TryParse(e.Value.ToString, dHora) Then
                            e.Value = FormatDateTime(dHora, DateFormat.ShortTime)
                        End If
                    ElseIf e.CellStyle.Format.Contains("") OrElse e.CellStyle.Format.Contains(FlexGridFormat.Numeros) Then
                        e.Value = Format(e.Value, e.CellStyle.Format)
                    Else
                        e.Value = Format(e.Value.ToString, e.CellStyle.Format)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Row auto-size mode is always left at None. With AutoRedraw on, switching the column mode
        ''' to None and back to AllCells forces column widths to be recomputed. Rows are sized once
        ''' to their content and the mode is put back to None, so later edits do not resize rows
        ''' continuously. With AutoRedraw off, the base Refresh is not called either.
        ''' </summary>
        Public Overrides Sub Refresh()
            AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            If _AutoRedraw Then
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
                AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                MyBase.Refresh()
            End If
        End Sub

        Private Sub MeCellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellValueChanged
            ' A Static local is kept per instance. It stops reentry when a Change handler writes a
            ' cell: the nested CellValueChanged returns at once and raises no second Change.
            Static bProcessando As Boolean
            If bProcessando Then Exit Sub
            bProcessando = True
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim bChecked As Boolean = False
                ' Checkbox state is read through CellChecked, which accepts Boolean, "true"
                ' strings and numeric values.
                If TypeOf Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                    bChecked = CellChecked(e.RowIndex, CShort(e.ColumnIndex))
                End If
                If Not _LockChangeEvent Then
                    RaiseEvent Change(e.RowIndex, CShort(e.ColumnIndex), bChecked)
                End If
            End If
            bProcessando = False
        End Sub

        Private Sub MeColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles Me.ColumnAdded
            ' Every column addition re-sizes the whole grid through Refresh, which costs little
            ' when callers have turned AutoRedraw off.
            Refresh()
        End Sub

        Private Sub AdjustRowHeadersWidth()
            If _AutoRedraw AndAlso _ShowLineNumbers Then
                Select Case RowHeadersWidthSizeMode
                    Case DataGridViewRowHeadersWidthSizeMode.EnableResizing, DataGridViewRowHeadersWidthSizeMode.DisableResizing
                        Dim g As Graphics = Me.CreateGraphics()
                        ' Width is the measured width of the Rows.Count text (placeholder
                        ' included) followed by FlexGridFormat.Numeros, plus 20 pixels. With 120
                        ' rows the text measured is "120" plus that suffix.
                        RowHeadersWidth = CInt(g.MeasureString(CStr(Rows.Count) & FlexGridFormat.Numeros, ColumnHeadersDefaultCellStyle.Font).Width + 20)
                        g.Dispose()
                        g = Nothing
                End Select
            End If
        End Sub

        Public Property ShowLineNumbers() As Boolean
            Get
                ' Read by MeRowPostPaint and AdjustRowHeadersWidth. The setter itself does not
                ' repaint.
                Return _ShowLineNumbers
            End Get
            Set(ByVal value As Boolean)
                _ShowLineNumbers = value
            End Set
        End Property

        Private Sub MeCurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CurrentCellDirtyStateChanged
            ' Committing as soon as a checkbox toggles makes CellValueChanged, and so Change, fire
            ' on the click rather than when the user leaves the cell.
            If IsCurrentCellDirty AndAlso CurrentCell IsNot Nothing AndAlso TypeOf Columns(CurrentCell.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        ''' <summary>
        ''' Ctrl+Insert inserts a row at the current position, and Ctrl+Delete removes the current
        ''' row when data rows exist. Plain Delete writes an empty string into an editable current
        ''' cell, which fires CellValueChanged. Ctrl+R raises Change again for the current cell, and
        ''' Ctrl+C copies the selection.
        ''' </summary>
        Private Sub MeKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            Select Case e.KeyCode
                Case Keys.Insert
                    If e.Control AndAlso AllowUserToAddRows Then
                        InsertRow()
                    End If

                Case Keys.Delete
                    If e.Control AndAlso AllowUserToDeleteRows AndAlso RowsCount > 0 Then
                        RemoveCurrentRow()
                    ElseIf CurrentCell IsNot Nothing AndAlso Not CurrentCell.ReadOnly AndAlso Not CurrentCell.OwningColumn.ReadOnly Then
                        CurrentCell.Value = String.Empty
                    End If

                Case Keys.R
                    If e.Control Then
                        ' DataGridViewCellEventArgs takes the column index first, so Col comes
                        ' before Row here.
                        MeCellValueChanged(sender, New DataGridViewCellEventArgs(Me.Col, Me.Row))
                    End If

                Case Keys.C
                    If e.Control Then
                        CopyClipboard(False)
                    End If

                ' F2 on an editable cell whose next visible column is an unlocked button column
                ' behaves like clicking that button, and the key press is suppressed so F2 does
                ' not also start an edit.
                Case Keys.F2
                    Dim bTratado As Boolean = False
                    ' The bound is RowsCount inclusive, so the placeholder row also reaches the
                    ' button.
                    If Me.Row >= 0 And Me.Row <= RowsCount Then
                        Dim curCol As Short = CShort(CurrentCell.ColumnIndex)
                        If Not Columns(curCol).ReadOnly Then
                            Dim nextCol As Short = -1
                            For c As Short = CShort(curCol + 1) To CShort(Columns.Count - 1)
                                If Columns(c).Visible Then
                                    nextCol = c
                                    Exit For
                                End If
                            Next c
                            If nextCol > -1 AndAlso TypeOf Columns(nextCol) Is DataGridViewButtonColumn AndAlso Not Rows(Me.Row).Cells(nextCol).ReadOnly Then
                                bTratado = True
                                ' The form is disabled for the length of the button handler and
                                ' re-enabled afterwards. Both changes fire EnabledChanged, which
                                ' MeForm_Enabled handles once MePaint has hooked it.
                                Me.FindForm().Enabled = False
                                MeCellClick(Me, New DataGridViewCellEventArgs(nextCol, Me.Row))
                                Me.FindForm().Enabled = True
                            End If
                        End If
                    End If
                    If bTratado Then
                        e.SuppressKeyPress = True
                    End If
            End Select
        End Sub

        Private Sub MeRowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles Me.RowPostPaint
            ' Draws the 1-based row number in the row header. Row index 9 shows "10".
            If _AutoRedraw AndAlso RowHeadersVisible AndAlso _ShowLineNumbers Then
                Dim oBrush As New SolidBrush(RowHeadersDefaultCellStyle.ForeColor)
                Dim rTexto As Rectangle = e.RowBounds
                ' Mono paints rows with no font in the inherited style; the grid's font stands in.
                Dim fonte As Font = If(e.InheritedRowStyle IsNot Nothing AndAlso e.InheritedRowStyle.Font IsNot Nothing, e.InheritedRowStyle.Font, Me.Font)
                rTexto.Height = fonte.Height
                ' Centres the text vertically: a 22-pixel row with a 15-pixel font gives an offset
                ' of CInt(3.5) = 4.
                rTexto.Y = CInt(e.RowBounds.Y + (e.RowBounds.Height - rTexto.Height) / 2)
                ' The width includes the Numeros suffix but only the number is drawn, left-aligned
                ' in the rectangle. The text therefore ends short of the header's right edge by
                ' about the suffix width.
                rTexto.Width = CInt(e.Graphics.MeasureString(CStr(e.RowIndex + 1) & FlexGridFormat.Numeros, fonte).Width)
                rTexto.X = RowHeadersWidth - rTexto.Width
                e.Graphics.DrawString((e.RowIndex + 1).ToString, fonte, oBrush, rTexto)
                oBrush.Dispose()
                oBrush = Nothing
            End If
        End Sub

        Private Sub MeRowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles Me.RowsAdded
            AdjustRowHeadersWidth()
        End Sub

        Private Sub MeRowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles Me.RowsRemoved
            ' This Change is raised even while LockChangeEvent is set, so handlers can recompute
            ' totals after any removal, including Clear and the move operations.
            RaiseEvent Change(-1, -1, False)
            AdjustRowHeadersWidth()
        End Sub

#End Region

#Region " Métodos Públicos - Localizar Item Grid "

        ''' <summary>
        ''' Searches cell text for a term kept in a per-instance Static local across calls. The term
        ''' is asked for through Base.Digitar on a new search or when none is stored, and the method
        ''' returns when that prompt is declined.
        ''' </summary>
        Public Sub LocalizarNoGrid(ByVal bBuscarProxima As Boolean)

            Static myFind As String

            If Me.RowsCount <= 0 Then Exit Sub
            Dim i As Integer
            Dim c As Short
            If bBuscarProxima = False Or Trim(myFind) = String.Empty Then
                If Not Base.Digitar(FlexGridMsg.LocalizarNoGrid, FlexGridMsg.QualOTermoPesquisado, myFind, 30, TiposDadosForms.vTextoLivre, False, String.Empty) Then Exit Sub
            End If
            If Trim(myFind) = String.Empty Then Exit Sub

            ' A "find next" starts on the row after the current one, and a new search starts at
            ' row 0. The search never wraps back to the top.
            Dim j As Integer = If(bBuscarProxima, Me.Row + 1, 0)
            For i = j To Me.RowsCount - 1
                For c = 0 To CShort(Me.Cols - 1)
                    ' Matching is a case-insensitive substring test on trimmed text. It covers
                    ' every column, including hidden ones.
                    If InStr(1, Me.TextMatrix(i, c), myFind, CompareMethod.Text) > 0 Then
                        ' Col is set before Row because the Row setter places the current cell in
                        ' the current column, so the order lands on cell (i, c).
                        Me.Col = c
                        Me.Row = i
                        Me.Select()
                        Me.Focus()
                        Exit Sub
                    End If
                Next c
            Next i
            If bBuscarProxima Then
                Geral.MsgBox(FlexGridMsg.TermoNaoEncontradoAPartirDestaLinha1 & myFind & FlexGridMsg.TermoNaoEncontradoAPartirDestaLinha2, MsgBoxStyle.Information, String.Empty)
            Else
                Geral.MsgBox(FlexGridMsg.TermoNaoEncontradoAPartirDestaLinha1 & myFind & FlexGridMsg.TermoNaoEncontradoEmTodoGrid, MsgBoxStyle.Information, String.Empty)
            End If

        End Sub

#End Region

#Region " Métodos Públicos - Tatalizador "

        Public Sub SetRowBackColor(ByVal Row As Integer, ByVal Color As Color)
            ' Writes each cell's own style, which overrides both the default and the alternating
            ' back colours. ClearAlternateStyle does not undo it.
            For Each Cel As DataGridViewCell In Me.Rows(Row).Cells
                Cel.Style.BackColor = Color
            Next
        End Sub

        ''' <summary>
        ''' Compares every pair of data rows not listed in vLinhasIgnorar, building each key from
        ''' the chosen columns. On the first duplicate it shows a message, selects the later row of
        ''' the pair and returns True. It returns False when there are no data rows or no
        ''' duplicates.
        ''' </summary>
        Public Function AvaliaRepeticaoItens(Optional ByVal vColunasAvaliar() As Short = Nothing, Optional ByVal sMensagemRepeticao As String = "", Optional ByVal vLinhasIgnorar() As Integer = Nothing) As Boolean

            If RowsCount <= 0 Then Return False

            Dim RowSel As Integer

            Dim vColsSel() As Short

            If vColunasAvaliar Is Nothing OrElse vColunasAvaliar.Length <= 0 Then
                ' With no columns given, the array has one element of value 0, so only column 0 is
                ' compared.
                ReDim vColsSel(0)
            Else
                ReDim vColsSel(UBound(vColunasAvaliar))
                For c As Integer = 0 To UBound(vColsSel)
                    vColsSel(c) = vColunasAvaliar(c)
                Next c
            End If

            Dim Cod1 As String
            Dim Cod2 As String

            Dim c_sel As Short
            Dim r As Integer

            For RowSel = 0 To RowsCount - 1
                If vLinhasIgnorar IsNot Nothing AndAlso vLinhasIgnorar.Length > 0 AndAlso vLinhasIgnorar.Contains(RowSel) Then
                    Continue For
                End If
                Cod1 = String.Empty
                For Each c_sel In vColsSel
                    ' The key joins each column's trimmed text after a "§" separator and is then
                    ' lowercased: columns {1, 2} holding "ABC " and "x" give "§abc§x".
                    Cod1 = Cod1 & "§" & Trim(Me.TextMatrix(RowSel, c_sel))
                Next c_sel

                Cod1 = LCase(Cod1)

                For r = RowSel + 1 To RowsCount - 1
                    If vLinhasIgnorar IsNot Nothing AndAlso vLinhasIgnorar.Length > 0 AndAlso vLinhasIgnorar.Contains(r) Then
                        Continue For
                    End If
                    Cod2 = String.Empty
                    For Each c_sel In vColsSel
                        Cod2 = Cod2 & "§" & Trim(Me.TextMatrix(r, c_sel))
                    Next c_sel

                    Cod2 = LCase(Cod2)

                    If Cod1 = Cod2 Then
                        Cod2 = String.Empty
                        ' The message lists the duplicate row's values joined by " + ", using the
                        ' header text for checkbox columns.
                        For Each c_sel In vColsSel
                            If TypeOf Me.Columns(c_sel) Is DataGridViewCheckBoxColumn Then
                                Cod2 = Cod2 & " + " & Me.Columns(c_sel).HeaderText
                            Else
                                Cod2 = Cod2 & " + " & Trim(Me.TextMatrix(r, c_sel))
                            End If
                        Next c_sel

                        Cod2 = LCase(Trim(Cod2))

                        If sMensagemRepeticao = String.Empty Then
                            If Cod2 = String.Empty Then
                                Geral.ExibeErros(FlexGridMsg.AvaliaRepeticaoItensLinhasRepetirdas)
                            Else
                                Geral.ExibeErros(FlexGridMsg.Codigo & Cod2 & FlexGridMsg.AvaliaRepeticaoItens1)
                            End If
                        Else
                            If Cod2 = String.Empty Then
                                Geral.ExibeErros(FlexGridMsg.RegistroRepetidoLinhasEm & sMensagemRepeticao)
                            Else
                                Geral.ExibeErros(FlexGridMsg.RegistroRepetidoLinhasEm & sMensagemRepeticao & FlexGridMsg.NaColuna & Cod2 & FlexGridMsg.AvaliaRepeticaoItens1)
                            End If
                        End If

                        ' The grid takes focus before Row is set, so the duplicate row is selected
                        ' in a focused grid.
                        Me.Select()
                        Me.Focus()
                        Me.Row = r

                        Return True

                    End If

                Next r
            Next RowSel

            Return False

        End Function

#End Region

#Region " Métodos Públicos - AllowUserInsertRemoveRows "

        ''' <summary>
        ''' Turns adding and deleting on or off together and resets the resize and reorder flags to
        ''' the constructor's values. Changing AllowUserToAddRows also changes what RowsCount
        ''' subtracts.
        ''' </summary>
        Public Sub AllowUserInsertRemoveRows(ByVal Allow As Boolean)
            Me.AllowUserToAddRows = Allow
            Me.AllowUserToDeleteRows = Allow

            Me.AllowUserToResizeColumns = True
            Me.AllowUserToResizeRows = False
            Me.AllowUserToOrderColumns = False
        End Sub

#End Region

#Region " Métodos Públicos - TextMatrix "

        ''' <summary>
        ''' Default property, so grid(r, c) reads and writes the same cell. The getter returns the
        ''' value's trimmed text, or an empty string for Nothing.
        ''' </summary>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Default Public Property TextMatrix(ByVal Row As Integer, ByVal Col As Short) As String
            Get
                Dim CellValue As DataGridViewCell = Me.Rows(Row).Cells(Col)
                Return If(CellValue.Value Is Nothing, String.Empty, CellValue.Value.ToString.Trim)
            End Get
            Set(ByVal value As String)

                If value Is Nothing Then value = String.Empty

                Dim TargetColumn As Object = Me.Columns(Col)
                If TypeOf TargetColumn Is FlexGridColumn Then
                    Dim c As FlexGridColumn = CType(TargetColumn, FlexGridColumn)
                    ' Decimal columns with Decimals above 0 are rounded and reformatted: with
                    ' Decimals 2, a value ValEx reads as 3.456 is rounded to 3.46 before
                    ' Formata_Numeros formats it.
                    If c.DataType = TiposDadosForms.vNumeros_Decimais Then
                        If c.Decimals > 0 Then
                            value = Formatacao.Formata_Numeros(Math.Round(Numeros.ValEx(value, Numeros.TiposNumerosValEx.ValExNumero), c.Decimals).ToString, c.Decimals, False, String.Empty)
                        End If
                        ' Any decimal value that ValEx reads as zero is stored as an empty string,
                        ' so zero amounts show blank.
                        If Numeros.ValEx(value, Numeros.TiposNumerosValEx.ValExNumero).Equals(0.0) Then value = String.Empty
                    End If
                    c = Nothing
                End If

                ' The value is stored as a trimmed string even in numeric and date columns, and
                ' the typed accessors parse it back.
                Me.Rows(Row).Cells(Col).Value = value.Trim

            End Set
        End Property

#End Region

#Region " Métodos Públicos - CellText "

        Public ReadOnly Property CellText(ByVal Row As Integer, ByVal Col As Short) As String
            Get
                ' Same text as TextMatrix: trimmed, and empty for Nothing.
                Return Me.TextMatrix(Row, Col)
            End Get
        End Property

#End Region

#Region " Métodos Públicos - CellDouble "

        Public ReadOnly Property CellDouble(ByVal Row As Integer, ByVal Col As Short) As Double
            Get
                ' Parses the trimmed text with Numeros.ValEx in its number mode.
                Return Numeros.ValEx(Me.TextMatrix(Row, Col), Numeros.TiposNumerosValEx.ValExNumero)
            End Get
        End Property

#End Region

#Region " Métodos Públicos - CellInteger "

        Public ReadOnly Property CellInteger(ByVal Row As Integer, ByVal Col As Short) As Integer
            Get
                ' VB Val reads only the leading numeric part with a point as decimal separator,
                ' and CInt rounds to even: "12abc" gives 12, "2.5" gives 2, and "1,5" stops at the
                ' comma and gives 1.
                Return CInt(Val(Me.TextMatrix(Row, Col)))
            End Get
        End Property

#End Region

#Region " Métodos Públicos - CellDate "

        Public ReadOnly Property CellDate(ByVal Row As Integer, ByVal Col As Short) As DateTime
            Get

                ' Missing values return the fixed sentinel date used in every fallback of this
                ' getter, so callers test against that sentinel.
                If Me.Rows(Row).Cells(Col).Value Is Nothing Then
                    Return #1/1/1753#
                End If

                ' A stored DateTime is returned as is, whatever the column type.
                If TypeOf Me.Rows(Row).Cells(Col).Value Is DateTime Then
                    Return CType(Me.Rows(Row).Cells(Col).Value, DateTime)
                End If

                ' String values are parsed with CDate only in FlexGridColumnDate columns. Empty or
                ' unparsable text, and values in other column types, return the sentinel.
                If TypeOf Me.Columns(Col) Is FlexGridColumnDate Then

                    If CStr(Me.Rows(Row).Cells(Col).Value).Length > 0 Then
                        Try
                            Return CDate(Me.Rows(Row).Cells(Col).Value)
                        Catch
                            Return #1/1/1753#
                        End Try
                    Else
                        Return #1/1/1753#
                    End If

                Else
                    Return #1/1/1753#
                End If

            End Get
        End Property

#End Region

#Region " Métodos Públicos - CellChecked "

        Public Property CellChecked(ByVal Row As Integer, ByVal Col As Short) As Boolean
            ' Returns Checked = True or False.
            Get
                ' Nothing reads as unchecked, and a string reads as checked only when it equals
                ' "true" ignoring case, which matches the "True" text AddSql writes. Any other
                ' value goes through Val, so 1 and -1 are checked and 0 is not.
                CellChecked = False
                With Me.Rows(Row).Cells(Col)
                    If .Value Is Nothing Then
                        Exit Property
                    End If
                    If TypeOf .Value Is Boolean Then
                        CellChecked = CBool(.Value)
                    ElseIf TypeOf .Value Is String Then
                        CellChecked = (CStr(.Value).ToLower = "true")
                    Else
                        CellChecked = (Val(.Value) <> 0)
                    End If
                End With
            End Get
            ' Checks or unchecks the cell.
            Set(ByVal value As Boolean)
                ' Stores the integer 1 or 0, which the getter reads through its Val branch. The
                ' write fires CellValueChanged and so Change, unless LockChangeEvent is set.
                Me.Rows(Row).Cells(Col).Value = If(value, 1, 0)
            End Set
        End Property

#End Region

#Region " Métodos Públicos - CellImage "

        Public Property CellImage(ByVal Row As Integer, ByVal Col As Short) As Image
            Get
                ' A Bitmap is also an Image, so the first type test already returns any bitmap.
                If Me.Rows(Row).Cells(Col).Value Is Nothing Then Return Nothing
                If TypeOf Me.Rows(Row).Cells(Col).Value Is Image Then
                    Return CType(Me.Rows(Row).Cells(Col).Value, Image)
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Value Is Bitmap Then
                    Return CType(Me.Rows(Row).Cells(Col).Value, Bitmap)
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal Value As Image)
                ' Only image columns accept the image. Any other column gets its template's
                ' default new-row value instead.
                If TypeOf Me.Columns(Col) Is DataGridViewImageColumn Then
                    Me.Rows(Row).Cells(Col).Value = Value
                Else
                    Me.Rows(Row).Cells(Col).Value = Me.Columns(Col).CellTemplate.DefaultNewRowValue
                End If
            End Set
        End Property

#End Region

#Region " Métodos Públicos - RowsCount "

        ''' <summary>
        ''' Determines the count of lines in the grid
        ''' </summary>
        ''' <value>
        ''' Returns how many lines the grid has
        ''' </value>
        ''' <remarks>This function returns how many rows the grid has, 
        ''' but it considers the missing row to add additional data 
        ''' as an existed row.</remarks>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property RowsCount() As Integer
            Get
                ' With the placeholder present, five data rows give Rows.Count 6 and RowsCount 5.
                ' With adding off the two counts are equal.
                If Me.AllowUserToAddRows Then
                    Return Me.Rows.Count - 1
                Else
                    Return Me.Rows.Count
                End If
            End Get
        End Property

#End Region

#Region " Métodos Públicos - AddRow "

        ''' <summary>
        ''' Adds a new line in the grid
        ''' </summary>
        ''' <remarks>Returns the newest line index</remarks>
        Public Function AddRow() As Integer
            ' Rows.Add places the row before the placeholder and returns its index. That fires
            ' RowsAdded, which adjusts the row-header width.
            Return Me.Rows.Add()
        End Function

#End Region

#Region " Métodos Públicos - InsertRow "

        ''' <summary>
        ''' Inserts a new row in the specified position
        ''' </summary>
        ''' <remarks>Returns the newest row index</remarks>
        Public Function InsertRow() As Integer
            ' Without a current row the new row is appended. Otherwise it goes at the current
            ' row's index, pushing that row down, and that index is returned; on the placeholder
            ' it lands just before it.
            If Me.CurrentRow Is Nothing Then
                Return Me.Rows.Add()
            Else
                Dim i As Integer = Me.CurrentRow.Index
                Me.Rows.Insert(i, 1)
                Return i
            End If
        End Function

#End Region

#Region " Métodos Públicos - RemoveCurrentRow "

        Public Sub RemoveCurrentRow()
            ' Errors are swallowed, so removing the uncommitted placeholder row, which
            ' DataGridView refuses, simply does nothing.
            Try
                If Me.CurrentRow Is Nothing OrElse Me.CurrentRow.Index < 0 Then Exit Sub
                Me.Rows.RemoveAt(Me.CurrentRow.Index)
            Catch
            End Try
        End Sub

#End Region

#Region " Métodos Públicos - RemoveAllRows "

        Public Sub RemoveAllRows()
            Me.Rows.Clear()
        End Sub

#End Region

#Region " Métodos Públicos - CopyClipBoard "

        ''' <param name="SeparatorToCols">If the user will select multiple cells from the gridview and paste it on Excel or another software, this parameter will define what character will be used to separate the columns.</param>
        ''' <remarks>When the user selects some cells, this method capture the selected area and put it into the clipboard</remarks>
        Public Sub CopyClipboard(Optional ByVal FullGrid As Boolean = True, Optional ByVal SeparatorToCols As String = ";")
            ' FullGrid False copies only the selection, and Copy falls back to the whole grid when
            ' nothing is selected. The clipboard is cleared first and the text uses ";" between
            ' columns unless told otherwise.
            Clipboard.Clear()
            Clipboard.SetData(DataFormats.Text, Me.Copy(True, Not FullGrid, SeparatorToCols))
        End Sub

        ''' <summary>
        ''' With no file name the user picks one in a save dialog that opens in My Documents; a
        ''' cancelled dialog returns False. With a name, an existing file is deleted first. The
        ''' content is the full grid with headers, and the result is whatever GravarArquivoTexto
        ''' returned.
        ''' </summary>
        Public Function ExportCSV(Optional ByVal FileNameCSV As String = "") As Boolean

            Dim OcorreuErro As Boolean = False

            If FileNameCSV.Trim() = String.Empty Then
                Dim fName As String = DatasArquivo.DirectoryMyDocuments
                If Arquivos.DialogoSalvarArquivo(fName, "Selecione o local", "Todos os arquivos (*.*)|*.*", String.Empty, "Arquivos texto (*.*)|*.txt", True) Then
                    OcorreuErro = Arquivos.GravarArquivoTexto(fName, Me.Copy(True, False), False, True, Nothing, String.Empty)
                End If
            Else
                If Arquivos.ArquivoExiste(FileNameCSV, False) Then Call Arquivos.ApagarArquivo(FileNameCSV, False, True, String.Empty)
                OcorreuErro = Arquivos.GravarArquivoTexto(FileNameCSV, Me.Copy(True, False), False, True, Nothing, String.Empty)
            End If
            Return OcorreuErro
        End Function

#End Region

#Region " Métodos Públicos - MeContextMnu_Link "

        Private Sub MeContextMnu_Link(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ContextMenu2.ItemClicked

            ' The strip is hidden before the action runs, so dialogs opened by the action do not
            ' appear under the open menu.
            ContextMenu2.Hide()

            Select Case e.ClickedItem.Name
                Case FlexGridLinkConstantes.ckAddRow
                    AddRow()
                Case FlexGridLinkConstantes.ckinsertRemoveRow
                    InsertRow()
                Case FlexGridLinkConstantes.ckDeleteRow
                    RemoveCurrentRow()
                Case FlexGridLinkConstantes.ckDeleteAllRecords
                    RemoveAllRows()
                ' Both copy-columns and copy-selection copy the selected range.
                Case FlexGridLinkConstantes.vCopyCols
                    CopyClipboard(False)
                Case FlexGridLinkConstantes.vCopySel
                    CopyClipboard(False)
                Case FlexGridLinkConstantes.vCopyTudo
                    CopyClipboard(True)
                Case FlexGridLinkConstantes.vExportCSV
                    ExportCSV(String.Empty)
                Case FlexGridLinkConstantes.vMoveUp
                    MoveRow_Up()
                Case FlexGridLinkConstantes.vMoveDown
                    MoveRow_Down()
                Case Else
                    ' Items with an empty name are ignored. Any other unknown name is a user link
                    ' and raises Link, with -1 coordinates when no data row is current.
                    If e.ClickedItem.Name = String.Empty Then Exit Sub
                    If CurrentRow Is Nothing OrElse RowsCount <= 0 Then
                        RaiseEvent Link(-1, -1, e.ClickedItem.Name)
                    Else
                        RaiseEvent Link(CurrentRow.Index, CShort(CurrentCell.ColumnIndex), e.ClickedItem.Name)
                    End If
            End Select

        End Sub

#End Region

#Region " Métodos Públicos - Cols Selecionadas "

        Public ReadOnly Property SelColIni() As Short
            Get
                ' The result is the smallest selected column index, starting from the last column.
                ' With nothing selected this returns Cols - 1 while SelColFim returns 0, which is
                ' why Copy checks for an empty selection first.
                Dim Col As Short = CShort(Me.Cols - 1)
                For Each c As DataGridViewCell In Me.SelectedCells
                    Col = Math.Min(CShort(c.ColumnIndex), Col)
                Next
                Return Col
            End Get
        End Property

        Public ReadOnly Property SelColFim() As Short
            Get
                Dim Col As Short = 0
                For Each c As DataGridViewCell In Me.SelectedCells
                    Col = Math.Max(CShort(c.ColumnIndex), Col)
                Next
                Return Col
            End Get
        End Property

#End Region

#Region " Métodos Públicos - Rows Selecionadas "

        Public ReadOnly Property SelRowIni() As Integer
            Get
                ' Together these four values give the selection's bounding rectangle, so cells
                ' inside it that are not selected are copied too.
                Dim Row As Integer = Me.Rows.Count - 1
                For Each c As DataGridViewCell In Me.SelectedCells
                    Row = Math.Min(c.RowIndex, Row)
                Next
                Return Row
            End Get
        End Property

        Public ReadOnly Property SelRowFim() As Integer
            Get
                Dim Row As Integer = 0
                For Each c As DataGridViewCell In Me.SelectedCells
                    Row = Math.Max(c.RowIndex, Row)
                Next
                Return Row
            End Get
        End Property

#End Region

#Region " Métodos Públicos - Copy "

        ''' <param name="SeparatorToCols">If the user will select multiple cells from the gridview and paste it on Excel or another software, this parameter will define what character will be used to separate the columns.</param>
        Public Function Copy(ByVal ReturnAsString As Boolean, ByVal OnlySelectedCells As Boolean, Optional ByVal SeparatorToCols As String = ";") As String

            ' Builds delimited text. The header line is written only for a full copy, which covers
            ' data rows 0 to RowsCount - 1 and every column, hidden ones included. Checkbox
            ' columns write "X" when checked, and button columns write nothing but keep their
            ' separator so columns stay aligned. One row under headers A and B gives "A;B", a line
            ' break, then "1;x".
            If OnlySelectedCells Then
                If Me.SelectedCells Is Nothing OrElse Me.SelectedCells.Count <= 0 Then OnlySelectedCells = False
            End If

            Dim Col As Short
            Dim sBuffer As New StringBuilder

            Dim ri As Integer = 0
            Dim rf As Integer = Me.RowsCount - 1
            Dim ci As Short = 0
            Dim cf As Short = CShort(Me.Columns.Count - 1)
            If OnlySelectedCells Then
                'Copiar SelectedCells
                ri = SelRowIni
                rf = SelRowFim
                ci = SelColIni
                cf = SelColFim
            Else
                'Copiar HeaderText
                For i As Integer = ci To cf
                    sBuffer.Append(Me.Columns(i).HeaderText & If(i = cf, String.Empty, SeparatorToCols))
                Next i
                sBuffer.AppendLine()
            End If

            'Copiar dados
            For Row As Integer = ri To rf
                For Col = ci To cf
                    If TypeOf Me.Columns(Col) Is DataGridViewCheckBoxColumn Then
                        sBuffer.Append(If(CellChecked(Row, Col) = True, "X", String.Empty))
                    ElseIf TypeOf Me.Columns(Col) Is DataGridViewButtonColumn Then
                        'Caso a coluna seja do tipo botão nada será exibido no arquivo.
                    Else
                        sBuffer.Append(Me.TextMatrix(Row, Col))
                    End If
                    If Col < cf Then sBuffer.Append(SeparatorToCols)
                Next
                sBuffer.AppendLine()
            Next Row

            Return sBuffer.ToString
        End Function

#End Region

#Region " Métodos Públicos - Cols Selecionadas "

        Private Sub ContextMnu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu2.Opening
            If ContextMenu2 Is Nothing Then Exit Sub
            ' Visibility is recomputed on every opening from the current flags, so the menu
            ' follows changes made since BaseConfig.
            ContextMenu2.Items(FlexGridLinkConstantes.ckAddRow).Visible = AllowUserToAddRows
            ContextMenu2.Items(FlexGridLinkConstantes.ckinsertRemoveRow).Visible = AllowUserToAddRows And RowsCount > 0
            ' Delete-row is hidden when the current row is the placeholder, which RemoveCurrentRow
            ' could not remove.
            ContextMenu2.Items(FlexGridLinkConstantes.ckDeleteRow).Visible = (AllowUserToDeleteRows) AndAlso (RowsCount > 0) AndAlso (Me.CurrentRow IsNot Nothing AndAlso Not Me.CurrentRow.IsNewRow)
            ContextMenu2.Items(FlexGridLinkConstantes.ckDeleteAllRecords).Visible = AllowUserToDeleteRows And RowsCount > 0
            ' Only the first separator named ckUserLinks is toggled, because the name lookup
            ' returns the first match.
            ContextMenu2.Items(FlexGridLinkConstantes.ckUserLinks).Visible = AllowUserToAddRows OrElse (AllowUserToAddRows And RowsCount > 0) OrElse (AllowUserToDeleteRows And RowsCount > 0)
        End Sub

#End Region

#Region " Métodos Públicos - AddSql "

        ''' <summary>
        ''' Replaces the grid contents with the rows of a query. It saves AutoRedraw and turns it
        ''' off, clears rows and optionally columns, and runs sSql through vBasedados. Columns are
        ''' built from the fields when requested, and every record is converted into strings
        ''' according to its column's kind. Each exit path restores AutoRedraw and the cursor. When
        ''' columns are kept, the grid must have at least as many columns as the query has fields.
        ''' </summary>
        Public Sub AddSql(ByRef vBasedados As Dados.BaseDadosX, ByVal sSql As String, Optional ByVal bRecriarColunas As Boolean = True, Optional ByVal bExibirErros As Boolean = True, Optional ByVal bValidarTiposDados As Boolean = False)

            Dim bOldRedraw As Boolean = Me.AutoRedraw
            Me.AutoRedraw = False

            Base.AtualizaCursor(Cursors.WaitCursor)
            Me.Rows.Clear()
            If bRecriarColunas Then Me.Columns.Clear()

            Dim objRS As NORRARA.Dados.Recordset = Nothing
            ' Type validation is always requested when columns are recreated, and otherwise
            ' follows bValidarTiposDados.
            vBasedados.TBExecutaSql(sSql, objRS, String.Empty, bExibirErros, String.Empty, If(bRecriarColunas, True, bValidarTiposDados))

            If objRS Is Nothing Then
                If objRS IsNot Nothing Then objRS = Nothing
                Me.AutoRedraw = bOldRedraw
                If bOldRedraw Then Me.Refresh()
                Base.AtualizaCursor(Nothing)
                Exit Sub
            End If

            Dim c As Short
            ' Last field index: FieldCount 3 gives 2, so loops run 0 to 2.
            Dim iFieldCount As Short = CShort(objRS.FieldCount - 1) ' posição base-0

            'Adicionando colunas no grid se necessário

            Dim myAlign As DataGridViewContentAlignment
            If bRecriarColunas Then
                For f As Short = 0 To iFieldCount
                    myAlign = DataGridViewContentAlignment.MiddleLeft
                    ' Date fields are centred, text and memo fields left-aligned, and every other
                    ' field type right-aligned.
                    Select Case objRS.FieldType(f)
                        Case IRecordset.TiposDadosDB.dbDate
                            myAlign = DataGridViewContentAlignment.MiddleCenter
                        Case IRecordset.TiposDadosDB.dbText
                        Case IRecordset.TiposDadosDB.dbMemo
                        Case Else
                            myAlign = DataGridViewContentAlignment.MiddleRight
                    End Select
                    Dim decimals As Short = 0
                    ' The field name serves as the column header. A handler can turn the column
                    ' into a decimal column here before it is created.
                    RaiseEvent AddSqlPreFormat(objRS(f), decimals)
                    If decimals > 0 Then
                        AddColumnText(objRS(f), TiposDadosForms.vNumeros_Decimais, , , , decimals, , , , , myAlign)
                    Else
                        AddColumnText(objRS(f), TiposDadosForms.vTextoLivre, , , , decimals, , , , , myAlign)
                    End If
                Next
            End If

            If objRS.RecordCount <= 0 Then

                Me.AutoRedraw = bOldRedraw
                If bOldRedraw Then Me.Refresh()
                Base.AtualizaCursor(Nothing)
                Exit Sub

            End If

            RaiseEvent ProcessStarting(objRS.RecordCount)


            ' Per-column conversion codes: -3 for checkbox, -2 for combo, and 7, 8 or 10 from a
            ' kept FlexGridColumn's DataType. Otherwise the recordset's own field-type code is
            ' used, and a code that equals 7 or 8 follows the same path.
            Dim myTypes(iFieldCount) As Short
            Dim myFormat(iFieldCount) As String
            For c = 0 To iFieldCount
                If TypeOf Me.Columns(c) Is DataGridViewCheckBoxColumn Then
                    myTypes(c) = -3
                ElseIf TypeOf Me.Columns(c) Is DataGridViewComboBoxColumn Then
                    myTypes(c) = -2
                Else
                    If Not bRecriarColunas AndAlso TypeOf Me.Columns(c) Is FlexGridColumn Then
                        Select Case CType(Me.Columns(c), FlexGridColumn).DataType
                            Case TiposDadosForms.vNumeros_Decimais
                                myTypes(c) = 7
                            Case TiposDadosForms.vDatas
                                myTypes(c) = 8
                            Case Else
                                myTypes(c) = 10
                        End Select
                    Else
                        myTypes(c) = CShort(objRS.FieldType(c))
                    End If
                End If
                myFormat(c) = String.Empty
                If TypeOf Me.Columns(c) Is FlexGridColumn Then
                    With CType(Me.Columns(c), FlexGridColumn)
                        ' Decimals are kept as text and turned back into a number with ValInt
                        ' inside the row loop.
                        If .Decimals > 0 Then myFormat(c) = .Decimals.ToString
                    End With
                End If
            Next c

            Dim myRow() As String
            Dim r As String
            While Not objRS.EOF
                ReDim myRow(iFieldCount)
                For c = 0 To iFieldCount
                    r = Validacoes.NaoNulo(objRS.Value(c), String.Empty, False)
                    Select Case myTypes(c)
                        Case -3
                            ' A checkbox value becomes "True" when Val is non-zero or the text is
                            ' "true": "1" and "-1" are True, while "0" and an empty value are
                            ' False.
                            r = (Val(r) <> 0 OrElse r.Equals("true", StringComparison.InvariantCultureIgnoreCase)).ToString
                        Case -2
                            'nada
                        Case 8
                            ' A date is kept only when IsDate accepts it, it is later than the
                            ' sentinel, and it is not one of two fixed placeholder strings.
                            ' Anything else becomes an empty cell.
                            If IsDate(r) AndAlso (CDate(r) > #1/1/1753# AndAlso Not r.Equals("00:00:00") AndAlso Not r.Equals("31/12/1899")) Then
                                'nada
                            Else
                                r = String.Empty
                            End If
                        Case 7
                            ' Decimal values of zero or below become empty cells. Positive ones
                            ' are formatted with the column's decimals, or written with plain
                            ' ToString when none are set.
                            If Numeros.ValEx(r, Numeros.TiposNumerosValEx.ValExNumero) <= 0 Then
                                r = String.Empty
                            Else
                                If Not (myFormat(c) = String.Empty) Then
                                    r = Formatacao.Formata_Numeros(Numeros.ValEx(r, Numeros.TiposNumerosValEx.ValExNumero).ToString, CShort(Numeros.ValInt(myFormat(c))), False, String.Empty)
                                Else
                                    r = Numeros.ValEx(r, Numeros.TiposNumerosValEx.ValExNumero).ToString
                                End If
                            End If
                    End Select
                    myRow(c) = r
                Next c
                ' Rows.Add with a string array fills one cell per field, starting at column 0.
                Me.Rows.Add(myRow)
                RaiseEvent IsProcessing(String.Empty)
                objRS.MoveNext()
            End While

            myTypes = Nothing

            RaiseEvent ProcessFinished(objRS.RecordCount)
            objRS = Nothing

            If Me.ColumnCount > 0 Then
                If Me.Rows.Count > 0 Then
                    ' The Row setter makes the first row current and selected.
                    Me.Row = 0
                End If

                If bRecriarColunas Then
                    Me.AutoResizeColumns()
                End If
            End If

            Me.AutoRedraw = bOldRedraw
            If bOldRedraw Then Me.Refresh()
            Base.AtualizaCursor(Nothing)

        End Sub

#End Region

#Region " Métodos Públicos - MoveFirst/MoveNext/EOF/BOF "

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Cols() As Short
            Get
                ' Counts every column, hidden and button columns included, which is the range most
                ' index loops use.
                Return CShort(Me.Columns.Count)
            End Get
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property Row() As Integer
            Get
                ' With no current row the getter still reports 0 when data rows exist, and -1
                ' otherwise.
                If Me.CurrentRow Is Nothing Then
                    Return If(RowsCount > 0, 0, -1)
                Else
                    Return Me.CurrentRow.Index
                End If
            End Get
            Set(ByVal Value As Integer)
                ' The setter does nothing without columns or data rows. Otherwise it moves the
                ' current cell to row Value in the current column and selects that row; an
                ' out-of-range Value raises from the Rows indexer.
                If Me.Cols <= 0 Then Exit Property
                If Me.RowsCount <= 0 Then Exit Property
                Me.CurrentCell = Me.Rows(Value).Cells(Me.Col)
                Me.Rows(Value).Selected = True
            End Set
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property Col() As Short
            Get
                ' Returns 0 when there is no current cell, the same as column 0.
                If CurrentCell Is Nothing Then
                    Return 0
                Else
                    Return CShort(CurrentCell.ColumnIndex)
                End If
            End Get
            Set(ByVal Value As Short)
                ' The setter keeps the current row and moves to column Value within it.
                If Me.Rows.Count <= 0 Then Exit Property
                If Me.Cols <= 0 Then Exit Property

                If Me.CurrentRow Is Nothing OrElse Me.CurrentRow.Cells.Count <= 0 Then Exit Property
                Me.CurrentCell = Me.Rows(Me.Row).Cells(Value)
                Me.CurrentRow.Cells(Value).Selected = True
            End Set
        End Property

#End Region

#Region " Métodos Públicos - Limpar/ClearCols "

        Public Sub ClearRows()
            ' Clearing rows fires RowsRemoved and so Change with -1 coordinates.
            Me.Rows.Clear()
        End Sub

        Public Sub ClearCols()
            Me.Columns.Clear()
        End Sub

#End Region

#Region " Métodos Públicos - BeginGridUpdate/EndGridUpdate/AutoRedraw/AutoResize "

        ''' <summary>
        ''' Turning it on resumes and performs layout but does not call Refresh, so callers such as
        ''' AddSql refresh themselves. Turning it off suspends layout only when it was on, so
        ''' repeated False does not stack suspends. The pattern throughout is to save the value, set
        ''' False, then assign the saved value back.
        ''' </summary>
        <DefaultValue(True), Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property AutoRedraw() As Boolean
            Get
                Return _AutoRedraw
            End Get
            Set(ByVal Value As Boolean)
                Dim bWasRedraw As Boolean = _AutoRedraw
                _AutoRedraw = Value
                If Value Then
                    Me.ResumeLayout(False)
                    Me.PerformLayout()
                ElseIf bWasRedraw Then
                    Me.SuspendLayout()
                End If
            End Set
        End Property

#End Region

#Region " Métodos Públicos - ConfigCol "

        ''' <summary>
        ''' Adds one column chosen by DataType. Combo, check and date types use their own builders
        ''' with left alignment; every other type becomes a text column whose decimals and input
        ''' length come from Format. Locked makes the column read-only, and ShowButton adds a
        ''' ButtonDown column right after it.
        ''' </summary>
        Public Sub ConfigCol(ByVal Caption As String, _
                             Optional ByVal Format As String = "", _
                             Optional ByVal DataType As TiposDadosForms = TiposDadosForms.vTextoLivre, _
                             Optional ByVal Locked As Boolean = False, _
                             Optional ByVal MinWidth As Integer = 0, _
                             Optional ByVal ShowButton As Boolean = False, _
                             Optional ByVal ListaItems() As String = Nothing, _
                             Optional ByVal HideDefaultValue As Boolean = False)

            ' Mono sizes a new column over the uncommitted new row before giving that row its
            ' cell (index out of range), so the new row is left out while the column is added.
            Dim bNovaLinha As Boolean = AllowUserToAddRows
            AllowUserToAddRows = False
            ' A combo column needs ListaItems as an array, because AddColumnCombo runs UBound on
            ' it.
            If DataType = TiposDadosForms.vEstiloCombo Then

                AddColumnCombo(Caption, ListaItems, Locked, ColumnAlign:=DataGridViewContentAlignment.MiddleLeft)
                If MinWidth > 0 Then Me.Columns(Me.ColumnCount - 1).MinimumWidth = MinWidth

            ElseIf DataType = TiposDadosForms.vEstiloCheck Then

                AddColumnCheck(Caption, Locked, ColumnAlign:=DataGridViewContentAlignment.MiddleLeft)
                If MinWidth > 0 Then Me.Columns(Me.ColumnCount - 1).MinimumWidth = MinWidth

            ElseIf DataType = TiposDadosForms.vDatas Then

                ' An explicit alignment is passed here, so the date column gets no date Format and
                ' MeCellFormatting shows its text unchanged. When MinWidth is not given the
                ' minimum width becomes 80.
                AddColumnDate(Caption, ColumnReadOnly:=Locked, ColumnAlign:=DataGridViewContentAlignment.MiddleLeft, HideDefaultValue:=HideDefaultValue)
                If MinWidth <= 0 Then MinWidth = 80
                If MinWidth > 0 Then Me.Columns(Me.ColumnCount - 1).MinimumWidth = MinWidth

            Else

                Dim myColumn As DataGridViewColumn
                Dim Decimals As Short = 0
                Dim i As Short
                Dim item As String
                If DataType = TiposDadosForms.vNumeros_Decimais Then
                    If Format <> String.Empty Then
                        ' Decimals counts the characters after the last point or comma, scanning
                        ' from the end: "#,##0.00" gives 2.
                        If Format.Contains(".") OrElse Format.Contains(",") Then
                            For i = CShort(Format.Length) To 1 Step -1
                                item = Microsoft.VisualBasic.Mid$(Format, i, 1)
                                If item = "," OrElse item = "." Then Exit For
                                Decimals += CShort(1)
                            Next i
                        End If
                    End If
                End If

                ' The input length is the number of characters in Format other than "#":
                ' "#,##0.00" gives 5. An empty Format gives 0.
                Dim longerSequence As Short = CShort(Len(Format.Replace("#", String.Empty)))
                AddColumnText(Caption, DataType, longerSequence, Locked, Decimals:=Decimals, AdjustColumnWidth:=False)
                myColumn = Me.Columns(Me.ColumnCount - 1)
                If MinWidth > 0 Then myColumn.MinimumWidth = MinWidth
                Select Case DataType
                    Case TiposDadosForms.vNumeros_Inteiros
                        ' Integer columns with more than 9 such characters are left-aligned, and
                        ' shorter ones are right-aligned.
                        If longerSequence > 9 Then
                            If Not myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft Then myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Else
                            If Not myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If

                    Case TiposDadosForms.vNumeros_Decimais
                        If Not myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                    Case TiposDadosForms.vEstiloCheck, TiposDadosForms.vDatas, TiposDadosForms.vHoras
                        If Not myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    Case Else
                        If Not myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft Then myColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End Select
                myColumn = Nothing


                If ShowButton Then
                    AddColumnButton(FlexGridButtonColumnType.ButtonDown)
                End If

            End If
            ' The saved flag restores the placeholder row now that the column exists.
            AllowUserToAddRows = bNovaLinha

        End Sub

#End Region

#Region " Métodos Privativos - Localizar_Item_Grid "

        Private Function IsMultiSelect() As Boolean

            Return Me.MultiSelect

        End Function

#End Region

#Region " Métodos Privativos - ColumnReadOnly "

        ''' <summary>
        ''' Muda a fonte para sublinhado se a coluna for somenteleitura
        ''' </summary>
        Private Sub MeColumnStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnStateChangedEventArgs) Handles Me.ColumnStateChanged

            ' The handler does not check which state changed, so any column state change, not only
            ' ReadOnly, re-applies the header font rule.
            If e.Column Is Nothing Then Exit Sub
            If e.Column.HeaderCell Is Nothing Then Exit Sub
            If e.Column.HeaderCell.Style Is Nothing Then Exit Sub

            With e.Column.HeaderCell.Style
                Dim Buffer As Boolean = Not (.Font Is Nothing)
                If e.Column.ReadOnly Then
                    ' New header fonts are built from the grid's Font with a single style. A
                    ' read-only column whose header already has a non-regular style, such as bold,
                    ' keeps it; an editable column loses any non-regular style.
                    If (Not Buffer) OrElse (.Font.Style = FontStyle.Regular) Then .Font = New Drawing.Font(Font, FontStyle.Underline)
                Else
                    If Buffer Then
                        If Not (.Font.Style = FontStyle.Regular) Then .Font = New Drawing.Font(Font, FontStyle.Regular)
                    End If
                End If
            End With

        End Sub

#End Region

#Region " Métodos Públicos - CellTag "

        Public Property CellTag(ByVal Row As Integer, ByVal Col As Short) As String
            Get
                ' The Tag is converted with CStr, so a non-string Tag comes back as its string
                ' form.
                Return CStr(Me.Rows(Row).Cells(Col).Tag)
            End Get
            Set(ByVal value As String)
                Me.Rows(Row).Cells(Col).Tag = value
            End Set
        End Property

#End Region

#Region " Métodos Públicos - CellLocked "

        Public Property CellLocked(ByVal Row As Integer, ByVal Col As Short) As Boolean
            Get
                Return Me.Rows(Row).Cells(Col).ReadOnly
            End Get
            Set(ByVal value As Boolean)
                ' A cell in a read-only column stays read-only even when unlocked, because the
                ' column's flag is ORed in. The button and combo cell types also receive the
                ' Disabled state, and the event carries the requested value.
                Me.Rows(Row).Cells(Col).ReadOnly = value Or DirectCast(Me, DataGridView).Columns(Col).ReadOnly
                MeCellDisable(Row, Col, value)
                RaiseEvent CellLockedChange(Row, Col, value)
            End Set
        End Property

#End Region

#Region " Métodos Públicos - CellDisabled "

        Public ReadOnly Property CellDisabled(ByVal Row As Integer, ByVal Col As Short) As Boolean
            Get
                ' Only FlexGridViewCellButtonBase and FlexGridViewCellComboBox cells track a
                ' disabled flag. Every other cell reports False.
                Dim oCell As DataGridViewCell = Me.Rows(Row).Cells(Col)
                If TypeOf oCell Is FlexGridViewCellButtonBase Then
                    Return CType(oCell, FlexGridViewCellButtonBase).Disabled
                ElseIf TypeOf oCell Is FlexGridViewCellComboBox Then
                    Return CType(oCell, FlexGridViewCellComboBox).Disabled
                End If
                Return False
            End Get
        End Property

        Private Sub MeCellDisable(ByVal Row As Integer, ByVal Col As Short, ByVal Disabled As Boolean)
            Dim oCell As DataGridViewCell = Me.Rows(Row).Cells(Col)
            If TypeOf oCell Is FlexGridViewCellButtonBase Then
                CType(oCell, FlexGridViewCellButtonBase).Disabled = Disabled
            ElseIf TypeOf oCell Is FlexGridViewCellComboBox Then
                CType(oCell, FlexGridViewCellComboBox).Disabled = Disabled
            End If
        End Sub

#End Region

#Region " Métodos Públicos - ColumnComboBoxItems "

        Public ReadOnly Property ColumnComboBoxItems(ByVal Col As Short) As DataGridViewComboBoxCell.ObjectCollection
            Get
                Return CType(Me.Columns(Col), FlexGridColumnComboBox).Items
            End Get
        End Property

#End Region

#Region " Métodos Públicos - CellBackColor "

        Public Property CellBackColor(ByVal Row As Integer, ByVal Col As Short) As Color
            Get
                Return Me.Rows(Row).Cells(Col).Style.BackColor
            End Get
            Set(ByVal value As Color)
                Me.Rows(Row).Cells(Col).Style.BackColor = value
            End Set
        End Property

#End Region

#Region " Métodos Públicos - SelectCellCoord "

        Public Sub SelectCell(ByVal Row As Integer, ByVal Col As Short)
            ' Row is set first because its setter keeps the current column; Col then moves within
            ' the new row.
            Me.Row = Row
            Me.Col = Col
        End Sub

#End Region

#Region " Métodos Públicos - RowDisable "

        Public Sub RowDisable(ByVal Row As Integer, ByVal Disabled As Boolean, ParamArray ColExeption() As Short)
            ' Locks or unlocks every cell of the row except the listed column indexes, and raises
            ' CellLockedChange once per cell. AutoRedraw is assigned back to its own value at the
            ' end, and a True value resumes and performs layout.
            Dim b As Boolean = Me.AutoRedraw
            Dim c As Short
            For c = 0 To CShort(Me.Cols - 1)
                If Not (ColExeption.Contains(c)) Then CellLocked(Row, c) = Disabled
            Next c
            Me.AutoRedraw = b
        End Sub

#End Region

#Region " Métodos Públicos - MoveRow_Up/down "

        Public Sub MoveRow_Down()
            Dim myRow As DataGridViewRow = CurrentRow
            If myRow Is Nothing Then Exit Sub
            Dim r As Integer = myRow.Index
            ' Removes the row object and reinserts it one place lower, then selects it there. The
            ' last data row and the placeholder fail the test and stay put. The move fires
            ' RowsRemoved, and so Change, then RowsAdded.
            If r < RowsCount - 1 Then
                Me.Rows.RemoveAt(r)
                Me.Rows.Insert(r + 1, myRow)
                Me.Row = r + 1
            End If
        End Sub


        Public Sub MoveRow_Up()
            Dim myRow As DataGridViewRow = CurrentRow
            If myRow Is Nothing OrElse myRow.IsNewRow Then Exit Sub
            Dim r As Integer = myRow.Index
            ' Moving row 3 up reinserts it at 2. The first row and the placeholder do not move.
            If r >= 1 Then
                Me.Rows.RemoveAt(r)
                Me.Rows.Insert(r - 1, myRow)
                Me.Row = r - 1
            End If
        End Sub


#End Region

#Region " Métodos Públicos - ClearInterval "

        ''' <summary>
        ''' Clears all cells in interval
        ''' </summary>
        Public Sub ClearInterval(ByVal Row As Integer, ByVal ColIni As Short, Optional ByVal ColFim As Short = -1)

            If ColIni < 0 Then ColIni = 0
            ' A ColFim of -1, or one beyond the last column, means "through the last column": with
            ' 5 columns, ClearInterval(r, 1) clears columns 1 to 4. A ColIni above ColFim clears
            ' nothing.
            If (ColFim > Me.Cols - 1) Or (ColFim = -1) Then ColFim = CShort(Me.Cols - 1)
            For col As Short = ColIni To ColFim
                ' Values become Nothing, which TextMatrix reads back as an empty string and
                ' CellChecked as False.
                Me.Rows(Row).Cells(col).Value = Nothing
            Next

        End Sub

#End Region

#Region " Métodos Públicos - CheckAllItens "

        Public Sub CheckAllItens(ByVal Col As Short, ByVal Checked As Boolean)

            Dim myRedraw As Boolean = Me.AutoRedraw
            ' Every data row is written with AutoRedraw off. Each write still raises Change unless
            ' LockChangeEvent is set.
            Me.AutoRedraw = False
            For r As Integer = 0 To RowsCount - 1
                CellChecked(r, Col) = Checked
            Next

            If Not (Me.AutoRedraw = myRedraw) Then Me.AutoRedraw = myRedraw

        End Sub

#End Region

#Region " Métodos Públicos - CountCheckedItems "

        Public Function CountCheckedItems(ByVal Col As Short) As Integer
            ' Uses the same reading rules as CellChecked and counts data rows only, leaving out
            ' the placeholder.
            Dim Counter As Integer = 0
            For Row As Integer = 0 To Me.RowsCount - 1
                If Me.CellChecked(Row, Col) Then
                    Counter += 1
                End If
            Next Row
            Return Counter

        End Function

#End Region

#Region " Métodos Públicos - GridInitOk "

        <DefaultValue(True), Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property GridInitOk() As Boolean
            Get
                Return _GridInitOk
            End Get
            Set(ByVal Value As Boolean)
                _GridInitOk = Value
                ' Setting this flag also sets AutoRedraw, so it suspends or resumes layout too.
                Me.AutoRedraw = Value
            End Set
        End Property

#End Region

#Region " Métodos Públicos - IsLockChange "

        Public Property LockChangeEvent() As Boolean
            Get
                Return _LockChangeEvent
            End Get
            Set(ByVal value As Boolean)
                ' Covers only the Change raised from cell value changes.
                _LockChangeEvent = value
            End Set
        End Property

#End Region

#Region " Métodos Privativos - BeginUpdate/EndUpdate "

        Private Sub MeResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
            ' Each resize re-sizes every column and row through Refresh while AutoRedraw is on.
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' Reexibe o grid caso não esteja visível.
        ''' </summary>
        Private Sub MeForm_Enabled(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Runs on every EnabledChanged of the host form, disable included, and resumes and
            ' performs the grid's layout.
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Private Sub MePaint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
            ' The Static flag makes the form handler attach once per instance, on the first paint
            ' where FindForm returns a form. It is never detached.
            Static bFormEventOk As Boolean
            If Not bFormEventOk Then
                Dim oForm As Form = Me.FindForm()
                If oForm IsNot Nothing Then
                    AddHandler oForm.EnabledChanged, AddressOf MeForm_Enabled
                    bFormEventOk = True
                End If
            End If
        End Sub

#End Region

#Region " Métodos Privativos - DblClick "

        Private Sub MeCellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Me.CellDoubleClick
            ' Unlike BeforeEdit and the click events, this forwards header indexes of -1 as well.
            RaiseEvent DblClick(e.RowIndex, CShort(e.ColumnIndex))
        End Sub
        Private Sub MeLostFocusChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
            ' The selection turns light gray when the grid loses focus and back to the system
            ' highlight on GotFocus.
            DefaultCellStyle.SelectionBackColor = Color.LightGray
        End Sub

        Private Sub MeGotFocusChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
            DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
        End Sub

#End Region

#Region " Métodos Públicos - ToStringHTML "

        ''' <summary>
        ''' Builds the header and body fragments with two StringBuilders and passes them to
        ''' XHtml.GeraHtmlPaginadoTabela with the title, notes, footer and base font size. The same
        ''' column filter runs for header and body, so their cells line up. AutoRedraw is off while
        ''' rows are read and is restored before the page is built.
        ''' </summary>
        Public Function ToStringHTML(Optional ByVal GridTitle As String = "", Optional ByVal GridObs As String = "", Optional ByVal IncludeRowHeader As Boolean = True, Optional ByVal IncludeColHeader As Boolean = True, Optional ByVal IncludeCheckCols As Boolean = False, Optional ByVal GridTopHeader As String = "-1", Optional ByVal iFontePadraoPt As Short = 8, Optional ByVal ColsToIgnore As String = "", Optional ByVal GridFooter As String = "", Optional ByVal ContentAfterGrid As String = "", Optional ByVal HideInvisibleColumn As Boolean = False, Optional ByVal IgnoreProgressBar As Boolean = False) As String

            Dim bIncluir As Boolean
            Dim oFonte As System.Drawing.Font
            Dim oCor As Color
            Dim sFore As String
            Dim sBack As String
            Dim sCelula As String = String.Empty
            Dim sValor As String = String.Empty
            Dim sAlign As String = String.Empty
            Dim bIgnorarCols As Boolean
            Dim bTemRodape As Boolean

            Dim bOldRedraw As Boolean = Me.AutoRedraw
            Me.AutoRedraw = False

            If Trim(ColsToIgnore) <> String.Empty Then
                bIgnorarCols = True
                ' Wrapping the list in "§" lets "§n§" match whole indexes only: "1§3" becomes
                ' "§1§3§", which matches column 3 but not column 13.
                ColsToIgnore = "§" & ColsToIgnore & "§"
            End If

            Dim sbLinhas As New StringBuilder
            Dim sbCabecalho As New StringBuilder

            If Not IgnoreProgressBar Then
                RaiseEvent ProcessStarting(RowsCount)
            End If

            If IncludeColHeader Then
                sbCabecalho.Append("")
                If IncludeRowHeader Then
                    sbCabecalho.Append("")
                End If
                For c As Short = 0 To CShort(Cols - 1)
                    bIncluir = True
                    ' Checkbox columns are left out unless IncludeCheckCols is set. Hidden columns
                    ' stay in unless HideInvisibleColumn is set.
                    If TypeOf Columns(c) Is DataGridViewCheckBoxColumn And Not IncludeCheckCols Then
                        bIncluir = False
                    End If
                    If bIncluir Then
                        If bIgnorarCols Then
                            bIncluir = InStr(1, ColsToIgnore, "§" & CStr(c) & "§", CompareMethod.Text) <= 0
                        End If
                    End If
                    If HideInvisibleColumn Then
                        If bIncluir AndAlso Not Columns(c).Visible Then
                            bIncluir = False
                        End If
                    End If
                    If bIncluir Then
                        sbCabecalho.Append("" & Columns(c).HeaderText & "")
                    End If
                Next c
                sbCabecalho.Append("")
            End If

            For i As Integer = 0 To RowsCount - 1
                sbLinhas.Append("")
                If IncludeRowHeader Then
                    Dim oHeader As DataGridViewRowHeaderCell = Rows(i).HeaderCell
                    If oHeader.Value Is Nothing OrElse oHeader.Value.ToString.Trim.Equals(String.Empty) Then
                        sbLinhas.Append("")
                    Else
                        sbLinhas.Append("" & Rows(i).HeaderCell.Value.ToString & "")
                    End If
                    oHeader = Nothing
                End If
                For c As Short = 0 To CShort(Cols - 1)
                    bIncluir = True
                    If TypeOf Columns(c) Is DataGridViewCheckBoxColumn And Not IncludeCheckCols Then
                        bIncluir = False
                    End If
                    If bIncluir Then
                        If bIgnorarCols Then
                            bIncluir = InStr(1, ColsToIgnore, "§" & CStr(c) & "§", CompareMethod.Text) <= 0
                        End If
                    End If
                    If HideInvisibleColumn Then
                        If bIncluir AndAlso Not Columns(c).Visible Then
                            bIncluir = False
                        End If
                    End If
                    If bIncluir Then
                        sCelula = String.Empty
                        ' The cell's own font wins, and the grid default fills in when the cell
                        ' has none. Alignment always comes from the column's default style.
                        oFonte = Rows(i).Cells(c).Style.Font
                        If oFonte Is Nothing Then
                            oFonte = DefaultCellStyle.Font
                        End If
                        sValor = Me.TextMatrix(i, c)
                        Select Case Columns(c).DefaultCellStyle.Alignment
                            Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                                sAlign = ""
                            Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                                sAlign = ""
                            Case Else
                                sAlign = ""
                        End Select

                        oCor = Rows(i).Cells(c).Style.ForeColor
                        If oCor.IsEmpty Then
                            oCor = DefaultCellStyle.ForeColor
                        End If
                        ' The fore colour is written only when it is neither empty nor black. The
                        ' back colour below is also left out when it is white.
                        If oCor.IsEmpty OrElse oCor = Color.Black Then
                            sFore = String.Empty
                        Else
                            sFore = Imagens.ColorToHTML(oCor)
                        End If
                        If Not sFore.Equals(String.Empty) Then
                            sFore = "" & sFore & ";"
                        End If

                        oCor = Rows(i).Cells(c).Style.BackColor
                        If oCor.IsEmpty Then
                            oCor = DefaultCellStyle.BackColor
                        End If
                        If oCor.IsEmpty OrElse oCor = Color.Black OrElse oCor = Color.White Then
                            sBack = String.Empty
                        Else
                            sBack = Imagens.ColorToHTML(oCor)
                        End If
                        If Not sBack.Equals(String.Empty) Then
                            sBack = "" & sBack & ""
                        End If

                        sCelula = sCelula & "" & sBack & sAlign & "" & _
                            If(oFonte.Name = "" OrElse oFonte.Name = "", String.Empty, "" & oFonte.Name & "") & _
                            If(CInt(oFonte.SizeInPoints) = iFontePadraoPt, String.Empty, "" & CStr(oFonte.Size) & "") & _
                            sFore & _
                            If(oFonte.Italic, "", String.Empty) & _
                            If(oFonte.Bold, "", String.Empty) & _
                            If(oFonte.Underline And i >= 0, "", String.Empty) & _
                            If(oFonte.Strikeout, "", String.Empty) & _
                            "" & If(sValor = String.Empty, "", sValor) & ""
                        sbLinhas.Append(sCelula)
                    End If
                Next c
                If Not IgnoreProgressBar Then
                    RaiseEvent IsProcessing("")
                    ' DoEvents after each row keeps the UI responsive during long exports, which
                    ' also lets other events run while the loop is in progress.
                    Application.DoEvents()
                End If
                sbLinhas.Append("")
            Next i

            If Not IgnoreProgressBar Then
                ' The finished event receives RowsCount - 1, one less than the row count sent to
                ' ProcessStarting.
                RaiseEvent ProcessFinished(RowsCount - 1)
            End If

            Me.AutoRedraw = bOldRedraw
            bTemRodape = GridFooter IsNot Nothing AndAlso GridFooter.Length > 0
            ' The column count passed on is Cols, plus one for the row header, and counts every
            ' column, including those the filters left out.
            Return XHtml.GeraHtmlPaginadoTabela(GridTitle, GridObs, sbCabecalho.ToString, sbLinhas.ToString, GridTopHeader, Cols + If(IncludeRowHeader, 1, 0), True, bTemRodape, String.Empty, iFontePadraoPt, GridFooter, ContentAfterGrid, "", "")
        End Function

#End Region

#Region " Métodos Públicos - ColunaContemTexto "

        Public Function ColunaContemTexto(ByVal Col As Short, ByVal Texto As String, Optional ByRef LinhasEncontradas() As Integer = Nothing, Optional ByVal Selecionar As Boolean = False) As Boolean
            Dim lLinhas As New List(Of Integer)
            For r As Integer = 0 To RowsCount - 1
                ' Trimmed cell text is compared with Texto as given, ignoring case, so a Texto
                ' with leading or trailing spaces never matches.
                If Me.TextMatrix(r, Col).ToLower = Texto.ToLower Then
                    lLinhas.Add(r)
                End If
            Next r
            ' LinhasEncontradas always receives an array in ascending row order, empty when there
            ' is no match. With Selecionar set, the first match becomes current, Col being set
            ' before Row.
            LinhasEncontradas = lLinhas.ToArray
            If lLinhas.Count > 0 Then
                If Selecionar Then
                    Me.Col = Col
                    Me.Row = lLinhas(0)
                End If
            End If
            LinhasEncontradas.Reverse()
            Return lLinhas.Count > 0
        End Function

#End Region

    End Class

End Namespace

#End Region
