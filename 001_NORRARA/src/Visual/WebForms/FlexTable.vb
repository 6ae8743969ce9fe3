' Builds an editable HTML grid on top of the WebForms Table control. Callers define columns with
' InsertCol or QueryExec, add rows with InsertRow, and read or write cells through CellText,
' CellLink and CellChecked, which inspect the first control placed in each cell. A column's style
' decides which child control InsertRow creates, and each such control's ValidationGroup carries
' its column and row so the shared click and check handlers can find their position. Because rows
' are built at run time, FlexTablePreRender copies column models, colours, texts and link values
' into view state, and FlexTableLoad rebuilds the same rows from that copy on the next request.
' Columns must be defined before rows are inserted, since InsertRow only creates cells for the
' columns present at that moment.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Drawing
Imports NORRARA.Visual.WebForms
Imports NORRARA.Visual
Imports NORRARA.Arquivos

Namespace Visual.WebForms

''' <summary>
''' Controle para grids na página web
''' </summary>
''' <remarks></remarks>
<System.Security.SecuritySafeCritical()> Public NotInheritable Class FlexTable
    Inherits Table
    Implements INamingContainer

    ''' <summary>
    ''' Describes one column; InsertRow reads it for every row it creates, and the whole list is
    ''' stored in view state, hence Serializable.
    ''' </summary>
    <Serializable()> Public Structure FlexTableColModel
        Dim Caption As String
        Dim Style As FlexTable.FlexTableColStyles
        ''' <summary>
        ''' Width as a percentage of the table; 0 leaves the cell width unset, because InsertRow
        ''' only applies values above zero.
        ''' </summary>
        Dim WidthPercent As Byte
        Dim Wrap As Boolean
        ''' <summary>
        ''' Items for ColStyleDropDown columns; InsertCtrlDropDown reads its Count for each data
        ''' row, so it has to be supplied for that style.
        ''' </summary>
        Dim DropDownList As List(Of String)
        ''' <summary>
        ''' Applies to data cells only; header cells are always centred, and checkbox, image, text
        ''' box and button cells are centred by their helpers regardless of this value.
        ''' </summary>
        Dim Align As HorizontalAlign
    End Structure

    ''' <summary>
    ''' Snapshot written in FlexTablePreRender and read back in FlexTableLoad so the dynamically
    ''' built grid can be recreated on postback.
    ''' </summary>
    <Serializable()> Public Structure FlexTableCacheVS
        ''' <summary>
        ''' Indexed (row, column) with the same indices as Rows; row 0 is the header and is left
        ''' unfilled, because header captions are rebuilt from ColModel.
        ''' </summary>
        Dim DataContent(,) As String
        ''' <summary>
        ''' Per-cell link or state: the CellLink value for link button, hyperlink, button and image
        ''' columns, "1" or "0" for checkbox columns, empty for the rest.
        ''' </summary>
        Dim DataTag(,) As String
        Dim ColModel As List(Of FlexTableColModel)
        Dim RowBackColor2 As Color
        Dim HeaderBackColor As Color
        Dim HeaderForeColor As Color
        ''' <summary>
        ''' Set to True only by FlexTablePreRender; FlexTableLoad skips the rebuild when it is not
        ''' set, which is the case after Clear.
        ''' </summary>
        Dim IsOk As Boolean
    End Structure

    ''' <summary>
    ''' Default look: white rows alternating with WhiteSmoke, a light grey header with black text, 1
    ''' px solid grey borders, 3 px padding and no cell spacing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.BackColor = Color.White
        m_cor_cab = Color.LightGray
        m_cor_fore_cab = Color.Black
        m_cor_reg = Color.WhiteSmoke
        Me.BorderColor = Color.Gray
        Me.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid
        Me.BorderWidth = New Unit(1, UnitType.Pixel)
        Me.CellPadding = 3
        Me.CellSpacing = 0
    End Sub
    ''' <summary>
    ''' Definição de cada coluna do flextable - um registro por coluna no array
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Cols As New List(Of FlexTableColModel)

    ''' <summary>
    ''' Evento generico de click de botões
    ''' </summary>
    ''' <param name="ID">parametro coluna command args da linha clicada</param>
    ''' <param name="Row">Indice da linha onde o botão foi clicado</param>
    ''' <param name="Col">Indice da coluna onde o botão foi clicado</param>
    ''' <remarks></remarks>
    Public Delegate Sub ButtonClickEventHandler(ByVal ID As String, ByVal Row As Integer, ByVal Col As Integer)
    ''' <summary>
    ''' Raised by QualquerCtrl_Click for link buttons and buttons, passing the control's CommandName
    ''' (as set through CellLink) together with its row and column.
    ''' </summary>
    Public Shadows Event ButtonClick As ButtonClickEventHandler
    ''' <summary>
    ''' Grid item style
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum FlexTableColStyles As Integer
        ''' <summary>
        ''' These numeric values are what the cached column models hold in view state, so reordering
        ''' them changes how a saved grid is read back.
        ''' </summary>
        ColStyleText = 0
        ColStyleCheckBox = 1
        ColStyleLinkButton = 2
        ColStyleButton = 3
        ColStyleTextBox = 4
        ColStyleDropDown = 5
        ColStyleImage = 6
        ColStyleHyperlink = 7
        ''' <summary>
        ''' The two integer text-box styles use TextBox_Inteiros and TextBox_InteirosLetras
        ''' respectively; their input rules live in those controls.
        ''' </summary>
        ColStyleTextBoxInt = 8
        ColStyleTextBoxIntChar = 9
    End Enum

    ''' <summary>
    ''' Adiciona uma coluna ao flextable
    ''' </summary>
    ''' <param name="Caption">titulo da coluna</param>
    ''' <param name="Style">estilo da coluna</param>
    ''' <param name="WidthPercent">largura da coluna (em percentual)</param>
    ''' <param name="Align">alinhamento</param>
    ''' <param name="WordWrap">permitir quebra de palavras</param>
    ''' <remarks></remarks>
    Public Sub InsertCol(ByVal Caption As String, Optional ByVal Style As FlexTableColStyles = FlexTableColStyles.ColStyleText, _
                         Optional ByVal WidthPercent As Byte = 0, Optional ByVal Align As HorizontalAlign = HorizontalAlign.Left, _
                         Optional ByVal WordWrap As Boolean = True, Optional ByRef DropDownList As List(Of String) = Nothing)
        ' Only appends to m_Cols; rows already inserted get no cell for the new column, so all
        ' columns should be added before the first InsertRow. A caption starting with "hide:" (any
        ' case, after trimming) makes the column's cells hidden in every row.
        Dim ColModel As New FlexTableColModel
        ColModel.Caption = Caption
        ColModel.Style = Style
        ColModel.WidthPercent = WidthPercent
        ColModel.Wrap = WordWrap
        ' The list reference is kept, so later changes to its items show up in dropdowns of rows
        ' inserted afterwards.
        ColModel.DropDownList = DropDownList
        ColModel.Align = Align
        m_Cols.Add(ColModel)
    End Sub
    ''' <summary>
    ''' gera um id unico para os controles 
    ''' </summary>
    ''' <param name="Row">indice da linha</param>
    ''' <param name="Col">indice da coluna</param>
    ''' <returns>string com o id unico</returns>
    ''' <remarks></remarks>
    Private Function GetCtrlUniqueID(ByVal Row As Integer, ByVal Col As Integer, ByVal CtrlName As String) As String
        ' Joins the page ID, this control's ID, the control kind, row and column with "|" and
        ' turns every "$" into "|". Example: kind "chk" at row 2, column 1 ends in "|chk|2|1";
        ' RemoveRow relies on the kind being the third part from the end. Needs Me.Page, so the
        ' grid must be on a page before rows are inserted.
        Return Replace(Me.Page.UniqueID & "|" & Me.UniqueID & "|" & CtrlName & "|" & Row & "|" & Col, "$", "|", 1, -1, CompareMethod.Binary)
    End Function


    ''' <summary>
    ''' Appends one row with a cell per current column and returns its index in Rows. The header row
    ''' (index 0 in normal use) gets header colours and captions; data rows get the child control
    ''' their column style asks for, with empty content that callers then fill through CellText,
    ''' CellLink or CellChecked.
    ''' </summary>
    Public Function InsertRow(Optional ByVal HeaderRow As Boolean = False) As Integer
        Dim I As Integer, Cell As TableCell
        Dim BackColor2 As Color = Color.Transparent
        Dim ForeColor As Color = Color.Transparent
        Dim Linha As TableRow
        ' The row is added to Rows before its cells are built, so LinhaIndex below is valid for
        ' CellVisible and for the control IDs.
        If HeaderRow Then Linha = New TableHeaderRow : Linha.TableSection = TableRowSection.TableHeader Else Linha = New TableRow : Linha.TableSection = TableRowSection.TableBody
        ' -1 as column marks the row's own ID; RemoveRow uses the same pattern when renumbering.
        Linha.ID = Me.GetCtrlUniqueID(Me.Rows.Count, -1, "line")
        Me.Rows.Add(Linha)
        ' Rows are only appended here, so the new row is always the last one.
        Dim LinhaIndex% = Me.Rows.Count - 1
        For I = 0 To M_Cols.Count - 1
            'cria célula de acordo com o tipo da coluna
            If HeaderRow Then Cell = New TableHeaderCell : Cell.Font.Bold = False Else Cell = New TableCell
            Linha.Cells.Add(Cell)
            'verifica se deve ocultar a coluna
            If Left(LCase(Trim(M_Cols(I).Caption)), 5) = "hide:" Then
                Me.CellVisible(LinhaIndex, I) = False
            End If
            'cor da linha
            If HeaderRow Then
                BackColor2 = m_cor_cab : ForeColor = m_cor_fore_cab
            Else
                ' Alternating shading: even data rows (2, 4, ...) take BackColor2, odd rows (1, 3,
                ' ...) keep the table's BackColor; the header uses the branch above.
                If LinhaIndex Mod 2 = 0 Then BackColor2 = m_cor_reg : ForeColor = MyBase.ForeColor Else BackColor2 = MyBase.BackColor : ForeColor = MyBase.ForeColor
            End If
            'ajusta props da celula
            Cell.Style("border-color") = Imagens.ColorToHTML(Me.BorderColor)
            Cell.BorderWidth = Me.BorderWidth
            Cell.BorderStyle = Me.BorderStyle
            Cell.ForeColor = ForeColor
            Cell.BackColor = BackColor2
            Cell.VerticalAlign = VerticalAlign.Middle
            If HeaderRow Then Cell.HorizontalAlign = HorizontalAlign.Center : Cell.VerticalAlign = VerticalAlign.Middle Else Cell.HorizontalAlign = M_Cols(I).Align
            'define recursos especiais por tipo de coluna
            If M_Cols(I).WidthPercent > 0 Then Cell.Width = New Unit(M_Cols(I).WidthPercent, UnitType.Percentage)
            Cell.ID = Me.GetCtrlUniqueID(LinhaIndex, I, "cell")
            ' Str_Null marks an empty text cell; CellText strips it on read and writes it back
            ' whenever an empty value is set.
            Cell.Text = Str_Null
            Cell.Wrap = M_Cols(I).Wrap
            'insere a coluna de checkbox
            If HeaderRow Then
                ' In the header only checkbox columns get a control, a select-all checkbox; every
                ' other style shows the HTML-encoded caption as plain text.
                Select Case M_Cols(I).Style
                    Case FlexTableColStyles.ColStyleCheckBox
                        Me.InsertCtrlCheckbox(Cell, M_Cols(I).Caption, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case Else : Cell.Text = HttpUtility.HtmlEncode(M_Cols(I).Caption)
                End Select
            Else
                ' ColStyleText has no case here, so text cells hold no child control and CellText
                ' falls through to the cell's own Text. Data controls start with an empty caption.
                Select Case M_Cols(I).Style
                    Case FlexTableColStyles.ColStyleCheckBox : InsertCtrlCheckbox(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleLinkButton : InsertCtrlLinkBtn(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleHyperlink : InsertCtrlHyperlink(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleTextBox : InsertCtrlTextBox(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleTextBoxInt : InsertCtrlTextBoxIntegers(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleTextBoxIntChar : InsertCtrlTextBoxIntChar(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleDropDown : InsertCtrlDropDown(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow, M_Cols(I).DropDownList)
                    Case FlexTableColStyles.ColStyleImage : InsertCtrlImage(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                    Case FlexTableColStyles.ColStyleButton : InsertCtrlBtn(Cell, String.Empty, LinhaIndex, I, ForeColor, BackColor2, HeaderRow)
                End Select
            End If
        Next
        Return LinhaIndex
    End Function

    ''' <summary>
    ''' Header background, header text and alternate row colours; they are written to and restored
    ''' from the view-state cache, so changes survive postbacks.
    ''' </summary>
    Private m_cor_cab, m_cor_fore_cab, m_cor_reg As Color
    Public Property HeaderBackColor() As Color
        Get
            Return m_cor_cab
        End Get
        Set(ByVal value As Color)
            m_cor_cab = value
        End Set
    End Property
    Public Property HeaderForeColor() As Color
        Get
            Return m_cor_fore_cab
        End Get
        Set(ByVal value As Color)
            m_cor_fore_cab = value
        End Set
    End Property
    ''' <summary>
    ''' Colour for even data rows; odd rows use the table's BackColor.
    ''' </summary>
    Public Property BackColor2() As Color
        Get
            Return m_cor_reg
        End Get
        Set(ByVal value As Color)
            m_cor_reg = value
        End Set
    End Property

    ''' <summary>
    ''' Header checkboxes get a ValidationGroup holding just the column (e.g. "3") and post back at
    ''' once to MarcarTodos_CheckedChanged; data checkboxes get "column|row" (e.g. "3|5") and wait
    ''' for a normal postback.
    ''' </summary>
    Private Sub InsertCtrlCheckbox(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                   ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        Dim ChkBox As New System.Web.UI.WebControls.CheckBox
        ChkBox.Text = HttpUtility.HtmlEncode(Caption)
        ChkBox.BackColor = BackColor
        ChkBox.ForeColor = ForeColor
        Cell.HorizontalAlign = HorizontalAlign.Center
        ' The control is added before its ID is set; all cell helpers follow this order, and the
        ' Cell* properties read only Controls(0), so each cell holds a single control.
        Cell.Controls.Add(ChkBox)
        ChkBox.ID = Me.GetCtrlUniqueID(Row, Col, "chk")
        If Header Then
            Cell.Width = New Unit(1, UnitType.Percentage) : ChkBox.ValidationGroup = GetValGroupID(0, Col) : ChkBox.AutoPostBack = True : AddHandler ChkBox.CheckedChanged, AddressOf Me.MarcarTodos_CheckedChanged
        Else
            ChkBox.ValidationGroup = GetValGroupID(Row, Col)
        End If
    End Sub
    ''' <summary>
    ''' Header cells of dropdown columns stay empty. The first item is preselected; with an empty
    ''' list nothing is selected.
    ''' </summary>
    Private Sub InsertCtrlDropDown(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                   ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean, ByRef DropDownList As List(Of String))
        If Not Header Then
            Dim DropDown As New DropDownList
            DropDown.Items.Clear()
            For I = 0 To DropDownList.Count - 1
                DropDown.Items.Add(DropDownList(I))
            Next
            If DropDown.Items.Count > 0 Then DropDown.SelectedIndex = 0
            DropDown.BackColor = BackColor
            DropDown.ForeColor = ForeColor
            Cell.Controls.Add(DropDown)
            DropDown.ID = Me.GetCtrlUniqueID(Row, Col, "dropdown")
            DropDown.ValidationGroup = GetValGroupID(Row, Col)
            DropDown.AutoPostBack = False
        End If
    End Sub
    ''' <summary>
    ''' Image columns render a hyperlink whose image and target both start as the caption; CellText
    ''' later sets ImageUrl and CellLink sets NavigateUrl, so the picture shown and the address
    ''' opened in a new window can differ.
    ''' </summary>
    Private Sub InsertCtrlImage(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                   ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)

        If Not Header Then
            Dim Chk As New HyperLink
            Cell.HorizontalAlign = HorizontalAlign.Center
            Chk.NavigateUrl = Caption
            Chk.ImageUrl = Trim(Caption)
            Chk.Target = "_blank"
            Chk.ToolTip = Caption
            Chk.BorderColor = System.Drawing.Color.Gray
            Chk.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid
            Chk.BorderWidth = New Unit(1, UnitType.Pixel)
            Cell.Controls.Add(Chk)
            Chk.ID = Me.GetCtrlUniqueID(Row, Col, "img")
        End If
    End Sub
    ''' <summary>
    ''' The text is shown trimmed while NavigateUrl and ToolTip keep the raw value; CellText and
    ''' CellLink later replace text and target independently.
    ''' </summary>
    Private Sub InsertCtrlHyperlink(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                   ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        If Not Header Then
            Dim Chk As New HyperLink
            Chk.BackColor = BackColor
            Chk.ForeColor = ForeColor
            Cell.HorizontalAlign = HorizontalAlign.Left
            Chk.NavigateUrl = Caption
            Chk.Text = Trim(Caption)
            Chk.Target = "_blank"
            Chk.ToolTip = Caption
            Chk.BorderColor = System.Drawing.Color.Transparent
            Chk.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid
            Chk.BorderWidth = New Unit(0, UnitType.Pixel)
            Cell.Controls.Add(Chk)
            Chk.ID = Me.GetCtrlUniqueID(Row, Col, "hl")
        End If
    End Sub
    ''' <summary>
    ''' Plain text box limited to 254 characters and 20 columns wide, with browser autocomplete
    ''' turned off and no automatic postback.
    ''' </summary>
    Private Sub InsertCtrlTextBox(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                  ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        If Not Header Then
            Dim Txt As New System.Web.UI.WebControls.TextBox
            Txt.Text = Caption
            Txt.BackColor = BackColor
            Txt.MaxLength = 254
            Txt.Columns = 20
            Txt.ForeColor = ForeColor
            Cell.HorizontalAlign = HorizontalAlign.Center
            Cell.Controls.Add(Txt)
            Txt.ID = Me.GetCtrlUniqueID(Row, Col, "txtv")
            Txt.ValidationGroup = GetValGroupID(Row, Col)
            Txt.AutoPostBack = False
            Txt.AutoCompleteType = AutoCompleteType.None
        End If
    End Sub
    ''' <summary>
    ''' Built with the constructor arguments 10 and 9 of TextBox_Inteiros; that control decides what
    ''' input it accepts.
    ''' </summary>
    Private Sub InsertCtrlTextBoxIntegers(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                  ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        If Not Header Then
            Dim Txt As New TextBox_Inteiros(10, 9)
            Txt.Text = Caption
            Txt.BackColor = BackColor
            Txt.ForeColor = ForeColor
            Cell.HorizontalAlign = HorizontalAlign.Center
            Cell.Controls.Add(Txt)
            Txt.ID = Me.GetCtrlUniqueID(Row, Col, "txti")
            Txt.ValidationGroup = GetValGroupID(Row, Col)
        End If
    End Sub
    ''' <summary>
    ''' Input is capped at 13 characters; the character rules come from TextBox_InteirosLetras.
    ''' </summary>
    Private Sub InsertCtrlTextBoxIntChar(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                  ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        If Not Header Then
            Dim Txt As New TextBox_InteirosLetras
            Txt.Text = Caption
            Txt.MaxLength = 13
            Txt.BackColor = BackColor
            Txt.ForeColor = ForeColor
            Cell.HorizontalAlign = HorizontalAlign.Center
            Cell.Controls.Add(Txt)
            Txt.ID = Me.GetCtrlUniqueID(Row, Col, "txttt")
            Txt.ValidationGroup = GetValGroupID(Row, Col)
        End If
    End Sub

    ''' <summary>
    ''' The client onclick calls hideobj2 with the JavaScript-encoded link value; CellLink rewrites
    ''' this attribute whenever it changes the CommandName, so both carry the same value. The click
    ''' posts back to the current URL and is routed to QualquerCtrl_Click.
    ''' </summary>
    Private Sub InsertCtrlLinkBtn(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                  ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        If Not Header Then
            Dim O As New LinkButton
            O.Text = HttpUtility.HtmlEncode(Caption)
            O.BackColor = BackColor
            O.ForeColor = ForeColor
            O.Attributes("onclick") = "hideobj2(this,'" & HttpUtility.JavaScriptStringEncode(Caption) & "')"
            Cell.HorizontalAlign = M_Cols(Col).Align
            Cell.Controls.Add(O)
            O.ID = Me.GetCtrlUniqueID(Row, Col, "lbtn")
            O.ValidationGroup = GetValGroupID(Row, Col)
            O.PostBackUrl = Me.Page.Request.Url.ToString
            O.CommandName = String.Empty : O.CommandArgument = String.Empty
            AddHandler O.Click, AddressOf Me.QualquerCtrl_Click
        End If
    End Sub
    ''' <summary>
    ''' Buttons post back to the page itself (empty PostBackUrl) and share QualquerCtrl_Click;
    ''' CellLink sets the CommandName that becomes the ID in ButtonClick.
    ''' </summary>
    Private Sub InsertCtrlBtn(ByRef Cell As TableCell, ByVal Caption As String, ByVal Row As Integer, ByVal Col As Integer, _
                                  ByVal ForeColor As Color, ByVal BackColor As Color, ByVal Header As Boolean)
        If Not Header Then
            Dim O As New Button
            O.Text = Caption
            Cell.HorizontalAlign = HorizontalAlign.Center
            Cell.Controls.Add(O)
            O.ID = Me.GetCtrlUniqueID(Row, Col, "btn")
            O.ValidationGroup = GetValGroupID(Row, Col)
            O.PostBackUrl = String.Empty
            O.CommandName = String.Empty : O.CommandArgument = String.Empty
            AddHandler O.Click, AddressOf Me.QualquerCtrl_Click
        End If
    End Sub
    ''' <summary>
    ''' Encodes a cell position as "column|row", or just "column" for row 0. Example: row 4, column
    ''' 2 gives "2|4"; row 0, column 2 gives "2". QualquerCtrl_Click and MarcarTodos_CheckedChanged
    ''' parse it back.
    ''' </summary>
    Private Function GetValGroupID(ByVal Row As Integer, ByVal Col As Integer) As String
        Return Col & If(Row > 0, "|" & Row, String.Empty)
    End Function
    ''' <summary>
    ''' Trata click de qualquer botão como uma chamada do evento
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub QualquerCtrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is LinkButton Then
            ' Worked example: ValidationGroup "2|4" splits into ("2", "4"); the local named Col
            ' receives 4 and Row receives 2, and since ButtonClick is declared (ID, Row, Col),
            ' handlers get Row = 4 and Col = 2. ReDim Preserve guarantees a second element when
            ' the string has no "|".
            Dim parms$() = Strings.Split(CType(sender, LinkButton).ValidationGroup, "|")
            ReDim Preserve parms(1)
            Dim Col% = Numeros.ValInt(parms(1))
            Dim Row% = Numeros.ValInt(parms(0))
            RaiseEvent ButtonClick(CType(sender, LinkButton).CommandName, Col, Row)
        ElseIf TypeOf sender Is Button Then
            Dim parms$() = Strings.Split(CType(sender, Button).ValidationGroup, "|")
            ReDim Preserve parms(1)
            Dim Col% = Numeros.ValInt(parms(1))
            Dim Row% = Numeros.ValInt(parms(0))
            RaiseEvent ButtonClick(CType(sender, Button).CommandName, Col, Row)
        End If
    End Sub
    ''' <summary>
    ''' Handler for the header checkbox: its ValidationGroup holds only the column, and the new
    ''' state is copied to every data row from 1 on; CellChecked ignores rows whose cell has no
    ''' checkbox.
    ''' </summary>
    Public Sub MarcarTodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is System.Web.UI.WebControls.CheckBox Then
            Dim Col% = Numeros.ValInt(CType(sender, System.Web.UI.WebControls.CheckBox).ValidationGroup)
            Dim Checked As Boolean = CType(sender, System.Web.UI.WebControls.CheckBox).Checked
            For I = 1 To Me.Rows.Count - 1
                Me.CellChecked(I, Col) = Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Default property, so grid(row, col) reads or sets a checkbox. Only the cell's first control
    ''' is examined; cells without a checkbox read as False and ignore writes. Row and Col must
    ''' already exist in Rows and Cells.
    ''' </summary>
    Default Public Property CellChecked(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Get
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 AndAlso TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is System.Web.UI.WebControls.CheckBox Then
                Return CType(Me.Rows(Row).Cells(Col).Controls(0), System.Web.UI.WebControls.CheckBox).Checked
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 AndAlso TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is System.Web.UI.WebControls.CheckBox Then
                CType(Me.Rows(Row).Cells(Col).Controls(0), System.Web.UI.WebControls.CheckBox).Checked = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Link value chosen by control type: CommandName for link buttons and buttons (the ID passed
    ''' to ButtonClick), NavigateUrl for hyperlink and image columns; any other cell reads as empty
    ''' and ignores writes.
    ''' </summary>
    Public Property CellLink(ByVal Row As Integer, ByVal Col As Integer) As String
        Get
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 Then
                If TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is LinkButton Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), LinkButton).CommandName
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is Button Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), Button).CommandName
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is HyperLink Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), HyperLink).NavigateUrl
                End If
            End If
            Return String.Empty
        End Get
        Set(ByVal value As String)
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 Then
                If TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is LinkButton Then
                    ' Keeps the client onclick argument in step with the new CommandName.
                    CType(Me.Rows(Row).Cells(Col).Controls(0), LinkButton).CommandName = value : CType(Me.Rows(Row).Cells(Col).Controls(0), LinkButton).Attributes("onclick") = "hideobj2(this,'" & HttpUtility.JavaScriptStringEncode(value) & "')"
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is Button Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), Button).CommandName = value
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is HyperLink Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), HyperLink).NavigateUrl = value
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' carregar view state do flextable biblioteca
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FlexTableLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs on every load; when the previous PreRender left a cache, it replays InsertCol and
        ' InsertRow so the dynamic controls exist again and can receive posted values.
        Me.CssClass = "table-responsive"
        Dim dr As FlexTableCacheVS = DirectCast(Me.ViewState_Get("Flx_table_vs"), FlexTableCacheVS)
        If dr.IsOk Then
            ' The cached matrix has one row per table row including the header. Example: a header
            ' plus 3 data rows was saved as 4 rows, giving InsertRow(True) followed by 3 InsertRow
            ' calls.
            Dim DataLines% = UBound(dr.DataContent) + 1
            Dim ColModel As List(Of FlexTableColModel) = dr.ColModel
            'configura o estilo de formatação do objeto
            m_cor_cab = dr.HeaderBackColor
            m_cor_fore_cab = dr.HeaderForeColor
            m_cor_reg = dr.RowBackColor2
            'configura objetos do flextable
            Dim Row%, Col%
            For Col = 0 To ColModel.Count - 1
                Dim col_model As FlexTableColModel = ColModel(Col)
                Me.InsertCol(col_model.Caption, col_model.Style, col_model.WidthPercent, col_model.Align, col_model.Wrap, col_model.DropDownList)
                col_model = Nothing
            Next
            Me.InsertRow(True)
            For Row = 1 To DataLines - 1
                Me.InsertRow()
                For Col = 0 To ColModel.Count - 1
                    ' Link values are applied before texts, mirroring FlexTablePreRender; for
                    ' image columns CellLink sets NavigateUrl and CellText then sets ImageUrl. Val
                    ' turns the saved "1" or "0" back into a checkbox state.
                    Select Case Me.m_Cols(Col).Style
                        Case FlexTableColStyles.ColStyleCheckBox : Me.CellChecked(Row, Col) = Val(dr.DataTag(Row, Col)) <> 0
                        Case FlexTableColStyles.ColStyleLinkButton : Me.CellLink(Row, Col) = dr.DataTag(Row, Col)
                        Case FlexTableColStyles.ColStyleHyperlink : Me.CellLink(Row, Col) = dr.DataTag(Row, Col)
                        Case FlexTableColStyles.ColStyleButton : Me.CellLink(Row, Col) = dr.DataTag(Row, Col)
                        Case FlexTableColStyles.ColStyleImage : Me.CellLink(Row, Col) = dr.DataTag(Row, Col)
                    End Select
                    Me.CellText(Row, Col) = dr.DataContent(Row, Col)
                Next
            Next
            dr = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Returns or sets the text containd on (Row,Col)
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="Col"></param>
    ''' <value>Text to be filled in the cell</value>
    ''' <returns>Text contained in (Row,Col)</returns>
    ''' <remarks></remarks>
    Public Property CellText(ByVal Row As Integer, ByVal Col As Integer) As String
        Get
            ' Reads the first control by type: checkbox and link-button captions are HTML-decoded,
            ' text boxes and dropdowns give their Text, hyperlinks give their text in hyperlink
            ' columns and their ImageUrl in image columns. Cells without controls fall through to
            ' the cell's own Text with Str_Null removed and entities decoded.
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 Then
                If TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is System.Web.UI.WebControls.CheckBox Then
                    Return HttpUtility.HtmlDecode(CType(Me.Rows(Row).Cells(Col).Controls(0), System.Web.UI.WebControls.CheckBox).Text)
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is LinkButton Then
                    Return HttpUtility.HtmlDecode(CType(Me.Rows(Row).Cells(Col).Controls(0), LinkButton).Text)
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is TextBox Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), TextBox).Text
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is System.Web.UI.WebControls.TextBox Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), System.Web.UI.WebControls.TextBox).Text
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is DropDownList Then
                    ' DropDownList.Text returns the selected item's value, which equals its text
                    ' for items added as plain strings.
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), DropDownList).Text
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is HyperLink Then
                    If Me.m_Cols.Item(Col).Style = FlexTableColStyles.ColStyleHyperlink Then
                        Return HttpUtility.HtmlDecode(CType(Me.Rows(Row).Cells(Col).Controls(0), HyperLink).Text)
                    Else
                        Return CType(Me.Rows(Row).Cells(Col).Controls(0), HyperLink).ImageUrl
                    End If
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is HtmlLink Then
                    If Me.m_Cols.Item(Col).Style = FlexTableColStyles.ColStyleHyperlink Then
                        Return CType(CType(Me.Rows(Row).Cells(Col).Controls(0), HtmlLink).Controls(0), HtmlGenericControl).InnerText
                    Else
                        Return String.Empty
                    End If
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is Button Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), Button).Text
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is TextBox_Inteiros Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), TextBox_Inteiros).Text
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is TextBox_InteirosLetras Then
                    Return CType(Me.Rows(Row).Cells(Col).Controls(0), TextBox_InteirosLetras).Text
                End If
            End If
            Return HttpUtility.HtmlDecode(Replace(Me.Rows(Row).Cells(Col).Text, Str_Null, String.Empty, 1, -1, CompareMethod.Binary))
        End Get
        Set(ByVal Value As String)
            ' Mirrors the getter: each control branch ends with Exit Property, so only cells
            ' without a matching control reach the final plain-text assignment.
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 Then
                If TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is System.Web.UI.WebControls.CheckBox Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), System.Web.UI.WebControls.CheckBox).Text = HttpUtility.HtmlEncode(Value) : Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is LinkButton Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), LinkButton).Text = HttpUtility.HtmlEncode(Value) : Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is TextBox Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), TextBox).Text = Value : Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is System.Web.UI.WebControls.TextBox Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), System.Web.UI.WebControls.TextBox).Text = Value : Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is TextBox_Inteiros Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), TextBox_Inteiros).Text = Value : Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is TextBox_InteirosLetras Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), TextBox_InteirosLetras).Text = Value : Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is DropDownList Then
                    ' Selects the first item whose numeric prefix equals that of Value, using Val.
                    ' Example: items "1 - Yes" and "2 - No" with Value "2" select index 1. With no
                    ' match the current selection stays.
                    Dim FDropDown As DropDownList = CType(Me.Rows(Row).Cells(Col).Controls(0), DropDownList)
                    For I = 0 To FDropDown.Items.Count - 1
                        If Val(FDropDown.Items(I).Text) = Val(Value) Then FDropDown.SelectedIndex = I : Exit Property
                    Next
                    FDropDown = Nothing
                    Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is HyperLink Then
                    If Me.m_Cols.Item(Col).Style = FlexTableColStyles.ColStyleHyperlink Then
                        CType(Me.Rows(Row).Cells(Col).Controls(0), HyperLink).Text = HttpUtility.HtmlEncode(Value)
                    Else
                        CType(Me.Rows(Row).Cells(Col).Controls(0), HyperLink).ImageUrl = Value
                    End If
                    Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is HtmlLink Then
                    If Me.m_Cols.Item(Col).Style = FlexTableColStyles.ColStyleHyperlink Then
                        CType(CType(Me.Rows(Row).Cells(Col).Controls(0), HtmlLink).Controls(0), HtmlGenericControl).InnerText = Value
                    End If
                    Exit Property
                ElseIf TypeOf Me.Rows(Row).Cells(Col).Controls(0) Is Button Then
                    CType(Me.Rows(Row).Cells(Col).Controls(0), Button).Text = Value : Exit Property
                End If
            End If
            ' An empty value stores Str_Null rather than an empty cell; other text is HTML-encoded
            ' so it shows literally.
            Me.Rows(Row).Cells(Col).Text = If(Value = String.Empty, Str_Null, HttpUtility.HtmlEncode(Value))
        End Set
    End Property
    ''' <summary>
    ''' salverguardar conteudo da flextable em um viewstate
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FlexTablePreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        'salva conteúdo dos controles
        Dim Row As Integer, Col As Integer, DataMatrix(,) As String, DataControlLinks(,) As String
        Dim dr As New FlexTableCacheVS
        ' A grid with columns but no rows still gets its header, so the cached matrix has at least
        ' one row and FlexTableLoad can rebuild the captions.
        If m_Cols.Count > 0 And Me.Rows.Count <= 0 Then Me.InsertRow(True) 'insere um cabecalho padrao
        'monta cache do viewstate
        dr.HeaderBackColor = m_cor_cab
        dr.HeaderForeColor = m_cor_fore_cab
        dr.RowBackColor2 = m_cor_reg
        dr.ColModel = m_Cols
        ' Dimensions follow Rows and m_Cols; row 0 stays unfilled because the loop below starts at
        ' 1.
        ReDim DataMatrix(Me.Rows.Count - 1, m_Cols.Count - 1)
        ReDim DataControlLinks(DataMatrix.GetUpperBound(0), DataMatrix.GetUpperBound(1))
        For Row = 1 To Me.Rows.Count - 1
            ' Columns are taken from each row's cell count, which matches m_Cols for rows built by
            ' InsertRow.
            For Col = 0 To Me.Rows.Item(Row).Cells.Count - 1
                Select Case m_Cols.Item(Col).Style
                    Case FlexTableColStyles.ColStyleCheckBox : DataControlLinks(Row, Col) = If(CellChecked(Row, Col), "1", "0")
                    Case FlexTableColStyles.ColStyleLinkButton : DataControlLinks(Row, Col) = CellLink(Row, Col)
                    Case FlexTableColStyles.ColStyleHyperlink : DataControlLinks(Row, Col) = CellLink(Row, Col)
                    Case FlexTableColStyles.ColStyleButton : DataControlLinks(Row, Col) = CellLink(Row, Col)
                    Case FlexTableColStyles.ColStyleImage : DataControlLinks(Row, Col) = CellLink(Row, Col)
                    Case Else : DataControlLinks(Row, Col) = String.Empty
                End Select
                DataMatrix(Row, Col) = CellText(Row, Col)
            Next
        Next
        dr.DataContent = DataMatrix
        dr.DataTag = DataControlLinks
        dr.IsOk = True
        ' Saved on every PreRender, so whatever the request's events changed is what the next
        ' postback rebuilds.
        ViewState_Set("Flx_table_vs", dr)
    End Sub
    ''' <summary>
    ''' recupera viewstate de um load ou pre render
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ViewState_Get(ByVal KeyName As String) As Object
        ' Thin wrapper over the control's ViewState bag, used here with the single key
        ' "Flx_table_vs".
        Return MyBase.ViewState.Item(KeyName)
    End Function
    ''' <summary>
    ''' salva viewstate de um pre render
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ViewState_Set(ByVal KeyName As String, ByVal KeyValue As Object)
        MyBase.ViewState.Item(KeyName) = KeyValue
    End Sub
    ''' <summary>
    ''' sets table width to a percentage of screen
    ''' </summary>
    ''' <param name="PercentWidth"></param>
    ''' <remarks></remarks>
    Public Sub SetWidthPercent(ByVal PercentWidth As Integer)
        ' Sets the table width; this and SetWidthPixel overwrite each other.
        Me.Width = New Unit(PercentWidth, UnitType.Percentage)
    End Sub
    Public Sub SetWidthPixel(ByVal PixelWidth As Integer)
        Me.Width = New Unit(PixelWidth, UnitType.Pixel)
    End Sub
    ''' <summary>
    ''' Counts the header row too, so data rows run from 1 to RowCount - 1.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' Number of defined columns, including hidden ones and any checkbox column.
    ''' </summary>
    Public ReadOnly Property ColCount() As Integer
        Get
            Return Me.m_Cols.Count
        End Get
    End Property
    ''' <summary>
    ''' Remove a linha especificada no flextable
    ''' </summary>
    ''' <param name="Row">índice da linha</param>
    ''' <remarks></remarks>
    Public Sub RemoveRow(ByVal Row As Integer)
        ' Later rows get their IDs renumbered at once, so they match the rebuild in FlexTableLoad
        ' on the next postback.
        Me.Rows.RemoveAt(Row)
        ' Example: a control whose ID ends in "|chk|5|2" splits with "chk" third from the end, so
        ' after moving to row 4 it becomes "...|chk|4|2".
        For I = Row To Me.Rows.Count - 1
            Me.Rows(I).ID = Me.GetCtrlUniqueID(I, -1, "line")
            For C = 0 To Me.Rows(I).Cells.Count - 1
                Me.Rows(I).Cells(C).ID = Me.GetCtrlUniqueID(I, C, "cell")
                For Each Ctrl As Control In Me.Rows(I).Cells(C).Controls
                    Dim Partes$() = Strings.Split(Ctrl.ID, "|")
                    If Partes.Length >= 3 Then Ctrl.ID = Me.GetCtrlUniqueID(I, C, Partes(Partes.Length - 3))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills the grid from a query. It clears rows, columns and cached state, builds one column per
    ''' result field plus an optional trailing checkbox column, then adds one data row per record.
    ''' Returns False only when there is no open connection, with a message in ErrosRetorno;
    ''' otherwise it returns True, and any query error is reported by TBExecutaSql through
    ''' ErrosRetorno.
    ''' </summary>
    Public Function QueryExec(ByRef Conexao As Dados.BaseDados, ByVal Sql As String, Optional ByVal IncludeCheckColumn As Boolean = False, _
                              Optional ByVal CheckColumnCaption As String = "Marcar", Optional ByVal FieldToLink As String = "", _
                              Optional ByVal FieldIDToLink As String = "", _
                              Optional ByVal UseLinkAsHyperLink As Boolean = False, Optional ByRef ErrosRetorno As String = "", _
                              Optional ByVal CarregarEstrutura As Boolean = True) As Boolean
        If Conexao Is Nothing OrElse Not Conexao.DBConectado Then ErrosRetorno = "Conexão com o banco de dados não estabelecida.  Tente novamente mais tarde.  Se o problema persistir entre em contato com o suporte técnico." : Return False

        Me.Clear()
        Dim Rx As Dados.Recordset = Nothing
        Dim Campo As Short, CampoNome As String, Alinhamento = HorizontalAlign.Left
        ' The query's default LIKE and date placeholders are swapped for the connection's own
        ' characters before it runs.
        Sql = Replace(Sql, Constantes.CarDefaultLike, Conexao.CarLike, , , CompareMethod.Text)
        Sql = Replace(Sql, Constantes.CarDefaultDate, Conexao.CarData, , , CompareMethod.Text)
        FieldToLink = Trim(LCase(FieldToLink))
        CampoNome = String.Empty
        Conexao.TBExecutaSql(Sql, Rx, ErrosRetorno, String.Empty, Nothing, CarregarEstrutura)
        If Not Rx Is Nothing Then
            Dim CampoDB As Short
            For CampoDB = 0 To Rx.FieldCount - 1
                Campo = CampoDB
                CampoNome = Trim(Rx.FieldName(Campo))
                Alinhamento = HorizontalAlign.Left

                ' Bytes and dates are centred, integers and doubles right-aligned, and all other
                ' types left-aligned.
                Select Case Rx.FieldType(Campo)
                    Case Dados.IRecordset.TiposDadosDB.dbByte, Dados.IRecordset.TiposDadosDB.dbDate
                        Alinhamento = HorizontalAlign.Center
                    Case Dados.IRecordset.TiposDadosDB.dbInteger, Dados.IRecordset.TiposDadosDB.dbDouble
                        Alinhamento = HorizontalAlign.Right
                End Select

                ' FieldToLink was trimmed and lower-cased above, so the match ignores case and
                ' surrounding spaces; that field becomes a hyperlink or link-button column.
                If Trim(FieldToLink) <> String.Empty And LCase(CampoNome) = FieldToLink Then
                    If UseLinkAsHyperLink Then
                        InsertCol(CampoNome, FlexTableColStyles.ColStyleHyperlink, 0, Alinhamento, True)
                    Else
                        InsertCol(CampoNome, FlexTableColStyles.ColStyleLinkButton, 0, Alinhamento, True)
                    End If
                ElseIf LCase(CampoNome) = "codigo" Or LCase(CampoNome) = "cod" Then
                    InsertCol(CampoNome, FlexTableColStyles.ColStyleImage, 0, HorizontalAlign.Center, True)
                Else
                    InsertCol(CampoNome, FlexTableColStyles.ColStyleText, 0, Alinhamento, True)
                End If
            Next
            ' The checkbox column comes after all fields, so its index equals FieldCount;
            ' ColCheckStyle finds it.
            If IncludeCheckColumn AndAlso Trim(CheckColumnCaption) <> String.Empty Then
                InsertCol(CheckColumnCaption, FlexTableColStyles.ColStyleCheckBox, 0, HorizontalAlign.Center, False)
            End If
            InsertRow(True)
            'insere dados
            If Rx.RecordCount > 0 Then
                'determina o indice de retorno informado
                Dim ColIndexToLink% = -1
                ' When FieldIDToLink names another field, that field's value becomes the link of
                ' the FieldToLink column; otherwise the column links to its own value.
                If Trim(FieldIDToLink) <> String.Empty Then ColIndexToLink = Rx.FieldIndex(FieldIDToLink)
                Do Until Rx.EOF
                    Dim Row As Integer, Col As Short
                    InsertRow()
                    ' Same index that InsertRow returns, since rows are only appended.
                    Row = RowCount - 1
                    For Col = 0 To Rx.FieldCount - 1
                        If CType(Me.m_Cols.Item(Col), FlexTableColModel).Style = FlexTableColStyles.ColStyleCheckBox Then
                            Me.CellText(Row, Col) = String.Empty
                            Me.CellChecked(Row, Col) = Rx.ValueInteger(Col) <> 0
                        Else
                            If Trim(FieldToLink) <> String.Empty And Trim(LCase(Rx.FieldName(Col))) = FieldToLink Then
                                Me.CellLink(Row, Col) = Rx.ValueStr(If(ColIndexToLink = -1, Col, ColIndexToLink))
                            End If
                            Me.CellText(Row, Col) = Rx.ValueStr(Col)
                        End If
                    Next
                    Rx.MoveNext()
                Loop
            End If


            Rx = Nothing
        End If
        Return True
    End Function
    ''' <summary>
    ''' returns or sets a property of a specific cell
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="Col"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CellVisible(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Get
            ' Hides or shows a single cell; InsertRow uses it for "hide:" columns.
            Return Me.Rows(Row).Cells(Col).Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Rows(Row).Cells(Col).Visible = value
        End Set
    End Property
    ''' <summary>
    ''' True as soon as any data row has the checkbox at ColIndex ticked; the header row 0 is
    ''' skipped.
    ''' </summary>
    Public Function HasCheckedRow(ByVal ColIndex As Integer) As Boolean
        For I = 1 To Me.RowCount - 1
            If Me.CellChecked(I, ColIndex) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' verifica se o flextable possui uma coluna do tipo checkbox de marcação
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ColCheckStyle() As Integer
        Get
            ' Returns the index of the first checkbox column, or -1 when there is none.
            For I = 0 To Me.m_Cols.Count - 1
                If Me.m_Cols.Item(I).Style = FlexTableColStyles.ColStyleCheckBox Then Return I
            Next
            Return -1
        End Get
    End Property
    Public Sub Clear()
        ' Clearing the cache as well means the next Load rebuilds nothing until PreRender saves a
        ' new snapshot.
        Me.Rows.Clear() : Me.m_Cols.Clear()
        ViewState_Set("Flx_table_vs", Nothing)
    End Sub
    ''' <summary>
    ''' retorna um objeto da celula caso ela possua um controle de edição
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="Col"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CellObj(ByVal Row As Integer, ByVal Col As Integer) As Object
        Get
            ' Gives the cell's first child control so callers can reach properties not wrapped
            ' here; plain text cells return Nothing.
            If Me.Rows(Row).Cells(Col).Controls.Count > 0 Then
                Return Me.Rows(Row).Cells(Col).Controls(0)
            Else
                Return Nothing
            End If
        End Get
    End Property


End Class

End Namespace
