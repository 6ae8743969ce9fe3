' Builds a web panel that shows an optional title label above an inner table, and treats the
' table's row 0 as the header that defines every column. Each AddCol variant appends one header
' cell to row 0 and records that column's data alignment under the new cell's index. AddRow reads
' the header cell's first child control to decide what control each new data row gets: an integer
' textbox, a checkbox, an image, a link button, an anchor, or plain text. The Cell* properties
' later read and write those controls by row and column. Columns must exist before data rows are
' added, and ClearCols resets the header row and the alignment map together.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms

    <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.Table))>
    <System.Security.SecuritySafeCritical()> _
    Partial Public Class Tabela
        Inherits Panel
        Implements INamingContainer

#Region "Construtor"
        ''' <summary>
        ''' Title label shown above the table; TitleTable hides it whenever the title is blank.
        ''' </summary>
        Protected WithEvents lblTitulo As Label
        ''' <summary>
        ''' Inner table holding everything else: row 0 is the header and rows 1 and up are data rows
        ''' created by AddRow.
        ''' </summary>
        Protected WithEvents TabelaInterna As Table

        ''' <summary>
        ''' Uses cell padding 0 and, through the optional parameter, cell spacing 1.
        ''' </summary>
        Public Sub New()
            Me.New(0)
        End Sub

        ''' <summary>
        ''' Creates both child controls once and adds the label before the table, so the title
        ''' renders above the grid.
        ''' </summary>
        Public Sub New(ByVal CellPadding As Integer, Optional ByVal CellSpacing As Integer = 1)
            MyBase.New()

            Me.lblTitulo = New Label
            With Me.lblTitulo
                .Visible = True
                With .Font
                    .Size = New FontUnit(1, UnitType.Em)
                    .Name = aw.ld(538190922)
                End With
            End With
            Me.Controls.Add(Me.lblTitulo)

            ' The table gets the same font setting as the label and stretches to the full width of
            ' the panel.
            Me.TabelaInterna = New Table
            With Me.TabelaInterna
                .Visible = True
                With .Font
                    .Size = New FontUnit(1, UnitType.Em)
                    .Name = aw.ld(538190922)
                End With
                .Width = New Unit(100, UnitType.Percentage)
                .CellPadding = CellPadding
                .CellSpacing = CellSpacing
                .Style(aw.ld(538190934)) = aw.ld(538190947)
            End With
            Me.Controls.Add(Me.TabelaInterna)
        End Sub
#End Region

#Region "Eventos"
        ''' <summary>
        ''' Raised by OnLinkBtn with the identifier string the clicked link carries, which is the
        ''' value CellLinkID stored.
        ''' </summary>
        Event OnLinkButton As OnLinkButtonEventHandler
        Public Delegate Sub OnLinkButtonEventHandler(ByVal sID As String)
#End Region

#Region "Propriedados"
        ''' <summary>
        ''' When True, AddRow alternates data rows between LineColor and LineColor2 based on the row
        ''' count.
        ''' </summary>
        Private mAlternateRowColors As Boolean = True
        Public Property AlternateRowColors() As Boolean
            Get
                Return Me.mAlternateRowColors
            End Get
            Set(ByVal value As Boolean)
                Me.mAlternateRowColors = value
            End Set
        End Property

        ''' <summary>
        ''' Colour for data rows when alternation is off, and for rows whose count after insertion
        ''' is odd.
        ''' </summary>
        Private mLineColor As Color = Color.White
        Public Property LineColor() As Color
            Get
                Return Me.mLineColor
            End Get
            Set(ByVal value As Color)
                Me.mLineColor = value
            End Set
        End Property

        ''' <summary>
        ''' Alpha 50 out of 255 makes this a mostly transparent light grey, so the panel's
        ''' background shows through on alternate rows.
        ''' </summary>
        Private mLineColor2 As Color = Color.FromArgb(50, 230, 230, 230)
        Public Property LineColor2() As Color
            Get
                Return Me.mLineColor2
            End Get
            Set(ByVal value As Color)
                Me.mLineColor2 = value
            End Set
        End Property

        ''' <summary>
        ''' Used only for rows created with AddRow(True); the header cells made by AddCol keep their
        ''' own background colours.
        ''' </summary>
        Private mHeaderColor As Color = Color.DimGray
        Public Property HeaderColor() As Color
            Get
                Return Me.mHeaderColor
            End Get
            Set(ByVal value As Color)
                Me.mHeaderColor = value
            End Set
        End Property
#End Region

#Region "Métodos"
        ''' <summary>
        ''' Removes every row, including the header, and forgets all column alignments. Both must be
        ''' cleared together: the AddCol methods key the hashtable by cell index, and Hashtable.Add
        ''' throws on a duplicate key, so a leftover entry for index 0 would break the next AddCol.
        ''' </summary>
        Public Sub ClearCols()
            Me.TabelaInterna.Rows.Clear()
            Me.mAlinhamentoColunas.Clear()
        End Sub
        ''' <summary>
        ''' Keeps the header row and removes the data rows from the last one down, so removing a row
        ''' never shifts the index of a row still to be removed. With 4 rows it removes 3, 2 and 1.
        ''' With 0 or 1 rows the loop does not run.
        ''' </summary>
        Public Sub Clear()
            Dim I As Integer = 0

            For I = Me.TabelaInterna.Rows.Count - 1 To 1 Step -1
                Me.TabelaInterna.Rows.RemoveAt(I)
            Next
        End Sub
#End Region


#Region "PrivateMembers"
        ''' <summary>
        ''' Maps each header cell index to the HorizontalAlign that AddRow applies to that column's
        ''' data cells. It must stay in step with the cells of row 0.
        ''' </summary>
        Private mAlinhamentoColunas As New Hashtable
#End Region


#Region "Propriedades (Funções)"

        ''' <summary>
        ''' Adds a text header column. vAlign affects only the data cells; the header cell itself is
        ''' always centred. bNumerosInteiros tags the header cell so that AddRow puts an integer
        ''' textbox in every data row of this column.
        ''' </summary>
        Public Sub AddCol(ByVal sText As String, Optional ByVal vAlign As HorizontalAlign = HorizontalAlign.NotSet, Optional ByVal vWidth As String = "", Optional ByVal vBackColor As KnownColor = KnownColor.LightSteelBlue, Optional ByVal bNumerosInteiros As Boolean = False)
            Dim c As New TableCell
            Dim CellIndex As Integer

            With c
                .Visible = True
                .BackColor = Drawing.Color.FromKnownColor(vBackColor)
                .ForeColor = Color.Black
                .CssClass = aw.ld(538190971)
                .Text = sText
                ' AddRow compares this attribute on the header cell to detect integer columns;
                ' non-integer columns get an empty value.
                .Attributes(aw.ld(538215980)) = If(bNumerosInteiros, aw.ld(538191001), String.Empty)
                .HorizontalAlign = HorizontalAlign.Center
                .VerticalAlign = VerticalAlign.Middle

                'Pct
                If InStr(vWidth, aw.ld(538229663)) > 0 Then
                    .Width = Unit.Percentage(Val(Formatacao.So_Numeros(vWidth, False)))
                Else
                    .Width = Unit.Pixel(CInt(Val(Formatacao.So_Numeros(vWidth, False))))
                End If

            End With

            ' The first column added creates the header row on demand.
            If Me.TabelaInterna.Rows.Count <= 0 Then Me.TabelaInterna.Rows.Add(New TableRow)
            ' TableCellCollection.Add returns the new cell's index, and that index becomes the
            ' alignment key that AddRow looks up.
            CellIndex = Me.TabelaInterna.Rows(0).Cells.Add(c)
            'Alinhamento da celula
            mAlinhamentoColunas.Add(CellIndex, vAlign)
        End Sub

        ''' <summary>
        ''' Adds a header column showing an image. AddRow finds the Image as the header's first
        ''' control and gives each data row an empty Image, which CellImageURL fills in later. Data
        ''' cells in this column are always centred.
        ''' </summary>
        Public Sub AddCol_Imagem(ByVal sImageURL As String, Optional ByVal sTextToolTip As String = "", Optional ByVal vWidth As String = "")
            Dim c As New TableCell
            Dim i As New WebControls.Image
            Dim ColIndex As Integer

            With c
                .Visible = True
                .BackColor = Drawing.Color.LightSteelBlue
                .ForeColor = Color.Black
                .CssClass = aw.ld(538190971)
                .Text = String.Empty
                .HorizontalAlign = HorizontalAlign.Center
                .VerticalAlign = VerticalAlign.Middle

                'Pct
                If InStr(vWidth, aw.ld(538229663)) > 0 Then
                    .Width = Unit.Percentage(Val(Formatacao.So_Numeros(vWidth, False)))
                Else
                    .Width = Unit.Pixel(CInt(Val(Formatacao.So_Numeros(vWidth, False))))
                End If

            End With

            With i
                .ImageAlign = ImageAlign.Middle
                .ImageUrl = sImageURL
                .Visible = True
                .ToolTip = sTextToolTip
            End With

            ' The image must be the cell's first child control, because AddRow checks only
            ' Controls(0) to classify the column.
            c.Controls.Add(i)
            If Me.TabelaInterna.Rows.Count <= 0 Then Me.TabelaInterna.Rows.Add(New TableRow)
            ColIndex = Me.TabelaInterna.Rows(0).Cells.Add(c)

            mAlinhamentoColunas.Add(ColIndex, HorizontalAlign.Center)
        End Sub

        ''' <summary>
        ''' Adds a header column whose checkbox checks or clears that column in every data row
        ''' through aqs; each data row gets its own checkbox from AddRow.
        ''' </summary>
        Public Sub AddCol_CheckBox(ByVal sImageURL As String, Optional ByVal sTextToolTip As String = "", Optional ByVal vWidth As String = "")
            Dim c As New TableCell
            Dim i As New System.Web.UI.WebControls.CheckBox
            Dim ColIndex As Integer

            With c
                .Visible = True
                .BackColor = Drawing.Color.LightSteelBlue
                .ForeColor = Color.Black
                .CssClass = aw.ld(538190971)
                .Text = String.Empty
                .HorizontalAlign = HorizontalAlign.Center
                .VerticalAlign = VerticalAlign.Middle

                'Pct
                If InStr(vWidth, aw.ld(538229663)) > 0 Then
                    .Width = Unit.Percentage(Val(Formatacao.So_Numeros(vWidth, False)))
                Else
                    .Width = Unit.Pixel(CInt(Val(Formatacao.So_Numeros(vWidth, False))))
                End If
            End With

            ' The header row must exist before the checkbox is configured, because ValidationGroup
            ' below reads the header's cell count.
            If Me.TabelaInterna.Rows.Count <= 0 Then Me.TabelaInterna.Rows.Add(New TableRow)

            With i
                .Checked = False
                .Visible = True
                .ToolTip = aw.ld(538191014)
                ' The checkbox posts back as soon as it changes, so aqs runs on that request.
                .AutoPostBack = True
                ' Without a page the ID is built without the page's UniqueID, so the column can be
                ' added before the control is placed on a page.
                If Me.Page Is Nothing Then
                    .ID = aw.ld(538191072) + Me.TabelaInterna.ID + aw.ld(538191081)
                Else
                    .ID = Me.Page.UniqueID & aw.ld(538229655) & Me.TabelaInterna.ID & aw.ld(538191081)
                End If
                ' The cell count before this cell is added equals the index the cell will get. For
                ' example, with two existing columns it stores "2", which aqs parses back as the
                ' column to toggle.
                .ValidationGroup = Me.TabelaInterna.Rows(0).Cells.Count.ToString
            End With

            c.Controls.Add(i)

            ' The handler is attached only to this instance, so the column must be added again on
            ' each request for the postback change to reach aqs.
            AddHandler i.CheckedChanged, AddressOf aqs

            ColIndex = Me.TabelaInterna.Rows(0).Cells.Add(c)

            mAlinhamentoColunas.Add(ColIndex, HorizontalAlign.Center)
        End Sub

        ''' <summary>
        ''' Caixa de marcação do cabeçalho: marca ou desmarca a coluna inteira (o número da coluna
        ''' vem no ValidationGroup). A linha 0, a do cabeçalho, fica como está.
        ''' </summary>
        Private Sub aqs(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Row starts at 1 so the header is never touched. Rows with fewer cells than Col are
            ' skipped, and CellChecked ignores cells whose first control is not a checkbox.
            If TypeOf sender Is System.Web.UI.WebControls.CheckBox Then
                ' Reads back the column index written into ValidationGroup by AddCol_CheckBox.
                Dim Col As Integer = Numeros.ValInt(CType(sender, System.Web.UI.WebControls.CheckBox).ValidationGroup)
                Dim Checked As Boolean = CType(sender, System.Web.UI.WebControls.CheckBox).Checked
                For Row As Integer = 1 To Me.TabelaInterna.Rows.Count - 1
                    If Col < Me.TabelaInterna.Rows(Row).Cells.Count Then Me.CellChecked(Row, Col) = Checked
                Next
            End If
        End Sub

        ''' <summary>
        ''' Adds a header column holding a plain Label without the link marker attribute. AddRow
        ''' treats that as a link-button column and copies the label's tooltip to each data row's
        ''' LinkButton.
        ''' </summary>
        Public Sub AddCol_LinkButton(ByVal sText As String, Optional ByVal sToolTip As String = "", Optional ByVal vAlign As HorizontalAlign = HorizontalAlign.NotSet, Optional ByVal vWidth As String = "")
            Dim c As New TableCell
            Dim i As New Label
            Dim ColIndex As Integer

            With c
                .Visible = True
                .BackColor = Drawing.Color.LightSteelBlue
                .ForeColor = Color.Black
                .CssClass = aw.ld(538190971)
                .Text = String.Empty
                .HorizontalAlign = HorizontalAlign.Center
                .VerticalAlign = VerticalAlign.Middle

                'Pct
                If InStr(vWidth, aw.ld(538229663)) > 0 Then
                    .Width = Unit.Percentage(Val(Formatacao.So_Numeros(vWidth, False)))
                Else
                    .Width = Unit.Pixel(CInt(Val(Formatacao.So_Numeros(vWidth, False))))
                End If
            End With
            With i
                .Text = sText
                .Visible = True
                .ToolTip = sToolTip
            End With

            c.Controls.Add(i)
            If Me.TabelaInterna.Rows.Count <= 0 Then Me.TabelaInterna.Rows.Add(New TableRow)
            ColIndex = Me.TabelaInterna.Rows(0).Cells.Add(c)

            mAlinhamentoColunas.Add(ColIndex, vAlign)
        End Sub

        ''' <summary>
        ''' Adds a header column whose Label carries the link marker and a target attribute. AddRow
        ''' turns that into an HtmlAnchor per data row, taking its title from the label's tooltip.
        ''' </summary>
        Public Sub AddCol_Link(ByVal sText As String, Optional ByVal sToolTip As String = "", Optional ByVal vAlign As HorizontalAlign = HorizontalAlign.NotSet, Optional ByVal vWidth As String = "", Optional ByVal sTarget As String = "")
            Dim c As New TableCell
            Dim i As New Label
            Dim ColIndex As Integer

            With c
                .Visible = True
                .BackColor = Drawing.Color.LightSteelBlue
                .ForeColor = Color.Black
                .CssClass = aw.ld(538190971)
                .Text = String.Empty
                .HorizontalAlign = HorizontalAlign.Center
                .VerticalAlign = VerticalAlign.Middle

                'Pct
                If InStr(vWidth, aw.ld(538229663)) > 0 Then
                    .Width = Unit.Percentage(Val(Formatacao.So_Numeros(vWidth, False)))
                Else
                    .Width = Unit.Pixel(CInt(Val(Formatacao.So_Numeros(vWidth, False))))
                End If
            End With
            With i
                .Text = sText
                .Visible = True
                .ToolTip = sToolTip
                ' AddRow compares this attribute value to choose an anchor instead of a link
                ' button for the column.
                .Attributes.Add(aw.ld(538215980), aw.ld(538191100))
                .Attributes.Add(aw.ld(538191117), sTarget)
            End With

            c.Controls.Add(i)
            If Me.TabelaInterna.Rows.Count <= 0 Then Me.TabelaInterna.Rows.Add(New TableRow)
            ColIndex = Me.TabelaInterna.Rows(0).Cells.Add(c)

            mAlinhamentoColunas.Add(ColIndex, vAlign)
        End Sub

        ''' <summary>
        ''' Appends one row with a cell for each header column and returns its index for use with
        ''' the Cell* properties. A header row gets HeaderColor and empty cells with no child
        ''' controls. If no rows exist yet, the new row becomes row 0 with no cells, and later
        ''' AddCol calls add their cells to it.
        ''' </summary>
        Public Function AddRow(Optional ByVal bCabecalho As Boolean = False) As Integer
            Dim row As TableRow = New TableRow
            Dim i As Integer = 0
            Dim cell As TableCell
            Dim btn As LinkButton
            Dim anc As HtmlControls.HtmlAnchor
            Dim chk As System.Web.UI.WebControls.CheckBox
            Dim RowIndex As Integer
            Dim vBackColor As Color
            Dim txtBoxInteiro As TextBox_Inteiros
            Dim cimg As WebControls.Image
            Dim bEhCheckBox, bEhLinkButton, bEhImage, bEhLink, bEhInteiro As Boolean

            bEhCheckBox = False
            bEhLinkButton = False
            bEhImage = False
            bEhLink = False
            bEhInteiro = False

            i = 0

            row.Visible = True
            ' The row is added before the colour is chosen, so Rows.Count already includes it.
            ' After a header, the first data row gives count 2, which is even, so it gets
            ' LineColor2; the next gives count 3 and gets LineColor.
            RowIndex = Me.TabelaInterna.Rows.Add(row)

            If bCabecalho Then
                vBackColor = Me.mHeaderColor
            Else
                If Me.mAlternateRowColors Then
                    If Me.TabelaInterna.Rows.Count Mod 2 = 0 Then
                        vBackColor = Me.mLineColor2
                    Else
                        vBackColor = Me.mLineColor
                    End If
                Else
                    vBackColor = Me.mLineColor
                End If
            End If

            If Me.TabelaInterna.Rows.Count <= 0 Then Return 0

            ' One cell per header cell. Each flag is reset per column so one column's type never
            ' carries into the next.
            For i = 0 To Me.TabelaInterna.Rows(0).Cells.Count - 1
                bEhCheckBox = False
                bEhImage = False
                bEhLinkButton = False
                bEhLink = False

                bEhInteiro = (Me.TabelaInterna.Rows(0).Cells(i).Attributes(aw.ld(538215980)) = aw.ld(538191001))

                'Descobrir o tipo da célula na linha 0
                If Not bCabecalho AndAlso Me.TabelaInterna.Rows(0).Cells(i).Controls.Count > 0 Then
                    If TypeOf Me.TabelaInterna.Rows(0).Cells(i).Controls(0) Is WebControls.CheckBox Then
                        bEhCheckBox = True
                    ElseIf TypeOf Me.TabelaInterna.Rows(0).Cells(i).Controls(0) Is WebControls.Label Then
                        If DirectCast(Me.TabelaInterna.Rows(0).Cells(i).Controls(0), WebControls.Label).Attributes(aw.ld(538215980)) = aw.ld(538191100) Then
                            bEhLink = True
                        Else
                            bEhLinkButton = True
                        End If
                    ElseIf TypeOf Me.TabelaInterna.Rows(0).Cells(i).Controls(0) Is WebControls.Image Then
                        bEhImage = True
                    End If
                End If

                cell = New TableCell
                ' A column with no alignment entry gets Nothing converted to the enum, which is
                ' HorizontalAlign.NotSet.
                cell.HorizontalAlign = CType(mAlinhamentoColunas(i), HorizontalAlign)
                cell.VerticalAlign = Me.TabelaInterna.Rows(0).Cells(i).VerticalAlign
                cell.ForeColor = Color.Black
                ' This transparent background is temporary; it is replaced by vBackColor once the
                ' cell's content is built.
                cell.BackColor = Drawing.Color.Transparent

                cell.Text = String.Empty
                cell.Visible = True

                If Not bCabecalho Then
                    If bEhInteiro Then
                        'TextBox Numérico
                        txtBoxInteiro = New TextBox_Inteiros(10, 9)
                        With txtBoxInteiro
                            .Text = String.Empty
                            .Visible = True
                            ' The ID joins the page's UniqueID, the table ID, the row index and
                            ' the column index, so each control in the grid is distinct. Unlike
                            ' the header checkbox, this path needs the control to already be on a
                            ' page.
                            .ID = Me.Page.UniqueID & aw.ld(538229655) & Me.TabelaInterna.ID & aw.ld(538229655) & RowIndex & aw.ld(538229655) & i
                        End With
                        cell.Controls.Add(txtBoxInteiro)
                    ElseIf bEhCheckBox Then
                        'Checkbox

                        chk = New System.Web.UI.WebControls.CheckBox
                        With chk
                            .Checked = False
                            .Text = String.Empty
                            .Visible = True
                            .ID = Me.Page.UniqueID & aw.ld(538229655) & Me.TabelaInterna.ID & aw.ld(538229655) & RowIndex & aw.ld(538229655) & i
                        End With
                        cell.Controls.Add(chk)

                    ElseIf bEhImage Then
                        'Imagem
                        cimg = New WebControls.Image
                        With cimg
                            .ImageUrl = String.Empty
                            .Visible = True
                            .ID = Me.Page.UniqueID & aw.ld(538229655) & Me.TabelaInterna.ID & aw.ld(538229655) & RowIndex & aw.ld(538229655) & i
                        End With
                        cell.Controls.Add(cimg)

                    ElseIf bEhLinkButton Then
                        btn = New LinkButton
                        With btn
                            .Text = String.Empty
                            .PostBackUrl = String.Empty
                            ' The link button takes its tooltip from the header label. It starts
                            ' with empty text and an empty identifier, which CellLinkText and
                            ' CellLinkID fill in later.
                            .ToolTip = DirectCast(Me.TabelaInterna.Rows(0).Cells(i).Controls(0), WebControls.Label).ToolTip
                            .ValidationGroup = String.Empty
                            .Visible = True
                            .Attributes(aw.ld(538193854)) = aw.ld(538191130)
                            .ID = Me.Page.UniqueID & aw.ld(538229655) & Me.TabelaInterna.ID & aw.ld(538229655) & RowIndex & aw.ld(538229655) & i
                        End With
                        cell.Controls.Add(btn)
                        ' Clicks go to OnLinkBtn, which raises OnLinkButton with this button's
                        ' ValidationGroup, the value CellLinkID sets.
                        AddHandler btn.Click, AddressOf OnLinkBtn

                    ElseIf bEhLink Then
                        anc = New System.Web.UI.HtmlControls.HtmlAnchor
                        With anc
                            .InnerText = String.Empty
                            ' The anchor's target and title are copied from attributes of the
                            ' header label.
                            .Target = DirectCast(Me.TabelaInterna.Rows(0).Cells(i).Controls(0), WebControls.Label).Attributes(aw.ld(538191145))
                            .Title = DirectCast(Me.TabelaInterna.Rows(0).Cells(i).Controls(0), WebControls.Label).ToolTip
                            .HRef = String.Empty
                            .Attributes(aw.ld(538193854)) = aw.ld(538191130)
                            .Visible = True
                            .ID = Me.Page.UniqueID & aw.ld(538229655) & Me.TabelaInterna.ID & aw.ld(538229655) & RowIndex & aw.ld(538229655) & i
                        End With
                        cell.Controls.Add(anc)
                    End If
                End If

                ' The row colour is applied last, overriding the transparent default set above.
                cell.BackColor = vBackColor
                row.Cells.Add(cell)
                cell = Nothing
            Next

            ' Returns the index of the new row, which counts the header, so the first data row
            ' after a header is 1.
            Return RowIndex
        End Function

        ''' <summary>
        ''' Default indexer, so callers can write table(row, col). It returns False for cells whose
        ''' first control is not a checkbox, and the setter silently ignores such cells. Row and Col
        ''' are not range-checked here, so the collection indexers decide what out-of-range values
        ''' do.
        ''' </summary>
        Default Public Property CellChecked(ByVal Row As Integer, ByVal Col As Integer) As Boolean
            Get
                Dim vRet As Boolean = False
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 AndAlso TypeOf cel.Controls(0) Is System.Web.UI.WebControls.CheckBox Then _
                    vRet = DirectCast(cel.Controls(0), System.Web.UI.WebControls.CheckBox).Checked
                cel = Nothing

                Return vRet
            End Get
            Set(ByVal value As Boolean)
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 AndAlso TypeOf cel.Controls(0) Is System.Web.UI.WebControls.CheckBox Then _
                    DirectCast(cel.Controls(0), System.Web.UI.WebControls.CheckBox).Checked = value
                cel = Nothing
            End Set
        End Property

        ''' <summary>
        ''' For link buttons the identifier is kept in ValidationGroup, and OnLinkBtn passes it to
        ''' handlers; for anchors it is the HRef. Other cells read as empty, and setting them does
        ''' nothing.
        ''' </summary>
        Public Property CellLinkID(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Dim vRet As String = String.Empty
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 Then
                    If TypeOf cel.Controls(0) Is LinkButton Then
                        vRet = DirectCast(cel.Controls(0), WebControls.LinkButton).ValidationGroup
                        Return vRet
                    ElseIf TypeOf cel.Controls(0) Is HtmlControls.HtmlAnchor Then
                        vRet = DirectCast(cel.Controls(0), HtmlControls.HtmlAnchor).HRef
                        Return vRet
                    End If
                End If
                cel = Nothing

                Return vRet
            End Get
            Set(ByVal value As String)
                Dim cel As TableCell
                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 Then
                    If TypeOf cel.Controls(0) Is LinkButton Then
                        DirectCast(cel.Controls(0), WebControls.LinkButton).ValidationGroup = value
                    ElseIf TypeOf cel.Controls(0) Is HtmlControls.HtmlAnchor Then
                        DirectCast(cel.Controls(0), HtmlControls.HtmlAnchor).HRef = value
                    End If
                End If
                cel = Nothing
            End Set
        End Property

        ''' <summary>
        ''' The getter ignores WidthPixel. The setter works only when the cell's first control is an
        ''' Image.
        ''' </summary>
        Public Property CellImageURL(ByVal Row As Integer, ByVal Col As Integer, Optional ByVal WidthPixel As Integer = 0) As String
            Get
                Dim vRet As String = String.Empty
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 AndAlso TypeOf cel.Controls(0) Is WebControls.Image Then _
                    vRet = DirectCast(cel.Controls(0), WebControls.Image).ImageUrl
                cel = Nothing

                Return vRet
            End Get
            Set(ByVal value As String)
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 AndAlso TypeOf cel.Controls(0) Is WebControls.Image Then
                    DirectCast(cel.Controls(0), WebControls.Image).ImageUrl = value
                    ' A blank URL hides the image so no empty image is rendered. The width is
                    ' applied only when WidthPixel is positive and the URL is not blank.
                    DirectCast(cel.Controls(0), WebControls.Image).Visible = Not value.Trim = String.Empty
                    If WidthPixel > 0 AndAlso Not value.Trim = String.Empty Then
                        DirectCast(cel.Controls(0), WebControls.Image).Width = New Unit((WidthPixel), UnitType.Pixel)
                    End If
                End If
                cel = Nothing
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the visible text of a link button, or the inner text of an anchor. Other
        ''' cells read as empty, and setting them does nothing.
        ''' </summary>
        Public Property CellLinkText(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Dim vRet As String = String.Empty
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 Then
                    If TypeOf cel.Controls(0) Is LinkButton Then
                        vRet = DirectCast(cel.Controls(0), WebControls.LinkButton).Text
                        Return vRet
                    ElseIf TypeOf cel.Controls(0) Is HtmlControls.HtmlAnchor Then
                        vRet = DirectCast(cel.Controls(0), HtmlControls.HtmlAnchor).InnerText
                        Return vRet
                    End If
                End If
                cel = Nothing

                Return vRet
            End Get
            Set(ByVal value As String)
                Dim cel As TableCell
                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 Then
                    If TypeOf cel.Controls(0) Is LinkButton Then
                        DirectCast(cel.Controls(0), WebControls.LinkButton).Text = value
                    ElseIf TypeOf cel.Controls(0) Is HtmlControls.HtmlAnchor Then
                        DirectCast(cel.Controls(0), HtmlControls.HtmlAnchor).InnerText = value
                    End If
                End If
                cel = Nothing
            End Set
        End Property

        ''' <summary>
        ''' Works only on link-button cells; anchors and all other cells read as empty, and setting
        ''' them does nothing.
        ''' </summary>
        Public Property CellLinkPostBackURL(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Dim vRet As String = String.Empty
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 AndAlso TypeOf cel.Controls(0) Is LinkButton Then _
                    vRet = DirectCast(cel.Controls(0), WebControls.LinkButton).PostBackUrl
                cel = Nothing

                Return vRet
            End Get
            Set(ByVal value As String)
                Dim cel As TableCell

                cel = Me.TabelaInterna.Rows(Row).Cells(Col)
                If cel.Controls.Count > 0 AndAlso TypeOf cel.Controls(0) Is LinkButton Then _
                    DirectCast(cel.Controls(0), WebControls.LinkButton).PostBackUrl = value
                cel = Nothing
            End Set
        End Property

        ''' <summary>
        ''' For integer-textbox cells this reads the textbox. For every other cell it reads the
        ''' cell's own Text, which AddRow leaves empty in control cells.
        ''' </summary>
        Public Property CellText(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                If Me.TabelaInterna.Rows(Row).Cells(Col).Controls.Count > 0 Then
                    If TypeOf Me.TabelaInterna.Rows(Row).Cells(Col).Controls(0) Is TextBox_Inteiros Then
                        Return DirectCast(Me.TabelaInterna.Rows(Row).Cells(Col).Controls(0), TextBox_Inteiros).Text
                    Else
                        Return Me.TabelaInterna.Rows(Row).Cells(Col).Text
                    End If
                Else
                    Return Me.TabelaInterna.Rows(Row).Cells(Col).Text
                End If
            End Get

            Set(ByVal value As String)
                If Me.TabelaInterna.Rows(Row).Cells(Col).Controls.Count > 0 Then
                    If TypeOf Me.TabelaInterna.Rows(Row).Cells(Col).Controls(0) Is TextBox_Inteiros Then
                        DirectCast(Me.TabelaInterna.Rows(Row).Cells(Col).Controls(0), TextBox_Inteiros).Text = value
                    Else
                        ' Setting TableCell.Text removes the cell's child controls, so writing
                        ' text to a checkbox, image or link cell replaces that control.
                        Me.TabelaInterna.Rows(Row).Cells(Col).Text = value
                    End If
                Else
                    Me.TabelaInterna.Rows(Row).Cells(Col).Text = value
                End If
            End Set
        End Property

        'Properties......
        Public Property TitleTable() As String
            Get
                Return Me.lblTitulo.Text
            End Get
            Set(ByVal value As String)
                ' The label is hidden when the title is empty or only whitespace, and shown again
                ' when a title is set.
                Me.lblTitulo.Text = value
                Me.lblTitulo.Visible = Not CStr(value).Trim = String.Empty
            End Set
        End Property

        ''' <summary>
        ''' Uses the HRef when the sender is an anchor and ValidationGroup otherwise, the same
        ''' values CellLinkID reads, so handlers receive the identifier that was stored for that
        ''' cell.
        ''' </summary>
        Private Sub OnLinkBtn(ByVal b As Object, ByVal e As EventArgs)
            If TypeOf b Is HtmlControls.HtmlAnchor Then
                RaiseEvent OnLinkButton(DirectCast(b, HtmlControls.HtmlAnchor).HRef)
            Else
                RaiseEvent OnLinkButton(DirectCast(b, WebControls.LinkButton).ValidationGroup)
            End If
        End Sub

        ''' <summary>
        ''' Counts the header row too, so the number of data rows is Rows - 1 once a header exists.
        ''' </summary>
        Public ReadOnly Property Rows() As Integer
            Get
                Return Me.TabelaInterna.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Scans data rows from 1 and stops at the first checked cell in the column. Rows too short
        ''' to reach the column are skipped, so a table with only a header returns False.
        ''' </summary>
        Public Function ExisteCelulaMarcada(ByVal Coluna As Integer) As Boolean
            Dim ctrl As Integer = 0
            Dim vRet As Boolean = False
            For ctrl = 1 To Me.Rows - 1
                If Me.TabelaInterna.Rows(ctrl).Cells.Count > Coluna Then
                    If Me.CellChecked(ctrl, Coluna) Then
                        vRet = True
                        Exit For
                    End If
                End If
            Next
            Return vRet
        End Function

        ''' <summary>
        ''' Number of header cells, or 0 before any column or row exists.
        ''' </summary>
        Public ReadOnly Property Cols() As Integer
            Get
                If Me.TabelaInterna.Rows.Count <= 0 Then Return 0
                Return Me.TabelaInterna.Rows(0).Cells.Count
            End Get
        End Property

        ''' <summary>
        ''' Focus is handed to the inner table instead of the panel.
        ''' </summary>
        Public Overrides Sub Focus()
            Me.TabelaInterna.Focus()
        End Sub
#End Region
    End Class

End Namespace
