' Builds a catalogue card as a server control: an outer bordered table whose first row holds a
' heading label, and whose second row pairs a product photo with a nested table of product lines
' and a notes label beneath it. The constructor assembles the whole tree once and keeps the
' heading label, the photo anchor and image, the product table and the notes label in fields. The
' public properties and methods then read or change only those fields. Callers set Agrupamento and
' Obs, supply the photo through PassarImagemProduto, and append product rows with AdicionaLinha,
' while Clear empties the product table.
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl

Namespace Visual.WebForms

<Security.SecuritySafeCritical()> <ToolboxData("<{0}:TabelaCatalogo runat=server></{0}:TabelaCatalogo>")> _
<DefaultProperty("Agrupamento")> <System.Drawing.ToolboxBitmap(GetType(System.Web.UI.WebControls.Table))> _
Public NotInheritable Class TabelaCatalogo
  Inherits WebControl
  Implements INamingContainer

  ''' <summary>
  ''' Heading label in the first row; Agrupamento reads and writes its text.
  ''' </summary>
  Protected lblAgrupamento As Label
  ''' <summary>
  ''' Nested product table that AdicionaLinha fills; it must be assigned before
  ''' TabelaCatalogo_FormatarTabelaObs runs, because that method places this field inside the notes
  ''' table.
  ''' </summary>
  Protected Tabela As HtmlTable

  ''' <summary>
  ''' The anchor wraps imgImagem so the photo can open in a new window, and PassarImagemProduto
  ''' toggles the visibility and target of both together.
  ''' </summary>
  Protected LinkImagem As HtmlAnchor
  Protected imgImagem As Image
  ''' <summary>
  ''' Created inside TabelaCatalogo_FormatarTabelaObs during construction, not declared with New, so
  ''' Obs relies on the constructor having run that method.
  ''' </summary>
  Protected lblObs As Label

  Public Sub New()
    Dim TabGeral As New HtmlTable
    With TabGeral
      .Align = "center"
      .CellPadding = 3
      .CellSpacing = 0
      .Border = 1
      .BorderColor = "#99B"
      .BgColor = "#fff"
      .Rows.Clear()
      .Attributes("class") = "Formulario"
      Controls.Add(TabGeral)
    End With
    Dim linhaUnica As HtmlTableRow
    Dim easTitulo As HtmlTableCell
    Dim easPhoto As HtmlTableCell
    Dim easTabela As HtmlTableCell

    ' Linha única com o Título
    linhaUnica = New HtmlTableRow
    easTitulo = New HtmlTableCell
    Using easTitulo
      With easTitulo
        ' ColSpan 2 lets the heading stretch over both the photo cell and the product cell of the
        ' second row.
        .ColSpan = 2
        lblAgrupamento = New Label
        With lblAgrupamento
          .Text = "Agrupamento"
          .Attributes("class") = "Formulario"
          .Font.Bold = True
          .Font.Size = New FontUnit(1.1, UnitType.Em)
        End With
        .Controls.Add(lblAgrupamento)
        .Style("BACKGROUND") = "#dddddd"
        .Style("border-bottom") = "solid 1px #99B"
        .NoWrap = True
        .Align = "Center"
        linhaUnica.Cells.Add(easTitulo)
      End With
    End Using
    TabGeral.Rows.Add(linhaUnica)

    linhaUnica = New HtmlTableRow
    ' Imagem do Produto
    easPhoto = New HtmlTableCell
    Using easPhoto
      With easPhoto
        LinkImagem = New HtmlAnchor()
        imgImagem = New Image()
        imgImagem.Attributes("class") = "Formulario"
        LinkImagem.Controls.Add(imgImagem)
        LinkImagem.Attributes("class") = "Formulario"
        LinkImagem.Target = "_new"
        LinkImagem.Title = "Clique para Ver a Fotografia na Íntegra"
        LinkImagem.HRef = String.Empty
        .Attributes("class") = "CartaoBranco"
        .Align = "Center"
        .RowSpan = 2
        .VAlign = "middle"
        .Width = "10"
        .BorderColor = "#fff"
        .Controls.Add(LinkImagem)
        .Style("BACKGROUND") = "#dddddd"
        .Style("border-bottom") = "solid 1px #99B"
        linhaUnica.Cells.Add(easPhoto)
      End With
    End Using
    easTabela = New HtmlTableCell
    Using easTabela
      With easTabela
        easTabela.Align = "center"
        easTabela.VAlign = "top"
        easTabela.Width = "90%"
        ' Order matters: the product table must be in Me.Tabela before the next line, since
        ' TabelaCatalogo_FormatarTabelaObs adds Me.Tabela to its first row and would otherwise be
        ' handed Nothing.
        Me.Tabela = TabelaCatalogo_FormatarTabelaProdutos()
        .Controls.Add(TabelaCatalogo_FormatarTabelaObs())
        .BorderColor = "#fff"
        .Style("BACKGROUND") = "#dddddd"
        .Style("border-bottom") = "solid 1px #99B"
        .Style("border-right") = "solid 1px #99B"
        linhaUnica.Cells.Add(easTabela)
      End With
    End Using
    TabGeral.Rows.Add(linhaUnica)

    ' Class for the outer control element, separate from the "Formulario" class set on the inner
    ' tables.
    Me.CssClass = "TabelaCatalogo"
  End Sub

  ''' <summary>
  ''' Returns the URL last passed to PassarImagemProduto, or the image's empty default before any
  ''' call.
  ''' </summary>
  Public ReadOnly Property ImagemURL() As String
    Get
      Return imgImagem.ImageUrl
    End Get
  End Property

  ''' <summary>
  ''' Points the photo at ImagemURL and shows the image and its link only when the URL is not blank.
  ''' Any exception is caught and its message written to ErrosRetorno, so the caller must check that
  ''' string; the link settings further down are then skipped, though ImageUrl and visibility are
  ''' already set.
  ''' </summary>
  Public Sub PassarImagemProduto(ByVal ImagemURL As String, Optional ByVal ImagemComLink As Boolean = True, Optional ByRef ErrosRetorno As String = "")
    Try
      imgImagem.ImageUrl = ImagemURL
      imgImagem.Visible = Trim(ImagemURL) <> String.Empty
      LinkImagem.Visible = Trim(ImagemURL) <> String.Empty
      If Trim(ImagemURL) <> String.Empty Then
        ' The file is opened from the server path MapPath gives for the URL, only to read its
        ' pixel width; a missing file or a path MapPath rejects ends up in the Catch.
        Dim RedImage As System.Drawing.Image = System.Drawing.Image.FromFile(System.Web.Hosting.HostingEnvironment.MapPath(ImagemURL))
        ' Caps only wide photos: a 400-pixel image is shown at 130 pixels, while a 100-pixel image
        ' keeps its own width.
        If RedImage.Width > 130 Then
          imgImagem.Width = Unit.Pixel(130)
        End If
        RedImage.Dispose()
      End If
      ' With ImagemComLink False the anchor stays visible but has no HRef or title, so the photo
      ' shows without acting as a link.
      If ImagemComLink Then
        LinkImagem.HRef = ImagemURL
        LinkImagem.Target = "_new"
        LinkImagem.Title = "Clique para Ver a Fotografia na Íntegra"
      Else
        LinkImagem.HRef = String.Empty
        LinkImagem.Title = String.Empty
      End If
    Catch ex As Exception
      ErrosRetorno = ex.Message
    End Try
  End Sub

  ''' <summary>
  ''' Text of the heading label, which starts as "Agrupamento" from the constructor.
  ''' </summary>
  Public Property Agrupamento() As String
    Get
      Return lblAgrupamento.Text
    End Get
    Set(ByVal Value As String)
      lblAgrupamento.Text = Value
    End Set
  End Property

  ''' <summary>
  ''' Text of the notes label under the product table; empty until set.
  ''' </summary>
  Public Property Obs() As String
    Get
      Return lblObs.Text
    End Get
    Set(ByVal Value As String)
      lblObs.Text = Value
    End Set
  End Property

  ''' <summary>
  ''' Appends one row to the product table, with cells in the same order as the header: Codigo,
  ''' Referencia, Complemento, Unidade. Each value is HTML-encoded because it goes into InnerHtml.
  ''' An empty value, or Nothing, which VB string comparison treats as empty, gets placeholder text
  ''' so the cell still renders.
  ''' </summary>
  Public Sub AdicionaLinha(Codigo As String, Referencia As String, Complemento As String, TipoProduto As String, Unidade As String)
    Dim linhaUnica As HtmlTableRow
    Dim easProduto As HtmlTableCell
    Dim easReferencia As HtmlTableCell
    Dim easComplemento As HtmlTableCell
    Dim easUnidade As HtmlTableCell

    Dim TextoPadrao As String = " "

    linhaUnica = New HtmlTableRow
    ' Produto
    easProduto = New HtmlTableCell
    Using easProduto
      With easProduto
        .Attributes("class") = "Texto"
        .InnerHtml = If(Codigo = String.Empty, TextoPadrao, System.Web.HttpUtility.HtmlEncode(Codigo))
        .Align = "Center"
        .VAlign = "middle"
        linhaUnica.Cells.Add(easProduto)
      End With
    End Using
    ' Referência
    easReferencia = New HtmlTableCell
    Using easReferencia
      With easReferencia
        .Attributes("class") = "Texto"
        .InnerHtml = If(Referencia = String.Empty, TextoPadrao, System.Web.HttpUtility.HtmlEncode(Referencia))
        .Align = "Center"
        .VAlign = "middle"
        linhaUnica.Cells.Add(easReferencia)
      End With
    End Using
    ' Complemento
    easComplemento = New HtmlTableCell
    Using easComplemento
      With easComplemento
        .Attributes("class") = "Texto"
        .InnerHtml = If(Complemento = String.Empty, TextoPadrao, System.Web.HttpUtility.HtmlEncode(Complemento))
        .Align = "left"
        .VAlign = "middle"
        linhaUnica.Cells.Add(easComplemento)
      End With
    End Using
    ' Unidade
    easUnidade = New HtmlTableCell
    Using easUnidade
      With easUnidade
        .Attributes("class") = "Texto"
        ' Unidade uses its own wider run of spaces as placeholder instead of TextoPadrao.
        .InnerHtml = If(Unidade = String.Empty, "     ", System.Web.HttpUtility.HtmlEncode(Unidade))
        .Align = "Center"
        .VAlign = "middle"
        linhaUnica.Cells.Add(easUnidade)
      End With
    End Using
    ' Rows accumulate after the header row in the order of the calls.
    Tabela.Rows.Add(linhaUnica)
  End Sub

  ''' <summary>
  ''' Removes every row of the product table, including the header row built by
  ''' TabelaCatalogo_FormatarTabelaProdutos. The card frame, photo and labels are left as they are.
  ''' </summary>
  Public Sub Clear()
    Tabela.Rows.Clear()
  End Sub

  ''' <summary>
  ''' Returns a new table holding only the header row, and its four header cells set the column
  ''' order AdicionaLinha follows. The local Tabela shadows the field; the constructor stores the
  ''' result in Me.Tabela.
  ''' </summary>
  Private Function TabelaCatalogo_FormatarTabelaProdutos() As HtmlTable
    Dim Tabela As New HtmlTable()
    Dim LinhaRig As HtmlTableRow
    Dim easProduto As HtmlTableCell
    Dim easReferencia As HtmlTableCell
    Dim easComplemento As HtmlTableCell
    Dim easUnidade As HtmlTableCell
    With Tabela
      .Align = "center"
      .Attributes("class") = "Formulario"
      .Border = 0
      .CellPadding = 2
      .CellSpacing = 0
      .BorderColor = "#99B"
      .Attributes("class") = "Formulario"
      ' Cabeçalho da Tabela de Produtos
      LinhaRig = New HtmlTableRow
      ' Produto
      easProduto = New HtmlTableCell
      Using easProduto
        With easProduto
          .NoWrap = True
          .VAlign = "middle"
          .Align = "center"
          .InnerText = "Codigo"
          .Attributes("class") = "Texto"
          .Style("border-right") = "solid 1px #99B"
          LinhaRig.Cells.Add(easProduto)
        End With
      End Using
      ' Referência
      easReferencia = New HtmlTableCell
      Using easReferencia
        With easReferencia
          .NoWrap = True
          .VAlign = "middle"
          .Align = "center"
          .InnerText = "Ref./SKU"
          .Attributes("class") = "Texto"
          .Style("border-right") = "solid 1px #99B"
          LinhaRig.Cells.Add(easReferencia)
        End With
      End Using
      ' Complemento
      easComplemento = New HtmlTableCell
      Using easComplemento
        With easComplemento
          .NoWrap = True
          .VAlign = "middle"
          .Align = "center"
          .InnerText = "Complemento"
          .Attributes("class") = "Texto"
          .Style("border-right") = "solid 1px #99B"
          LinhaRig.Cells.Add(easComplemento)
        End With
      End Using
      ' Tipo de Unidade
      easUnidade = New HtmlTableCell
      Using easUnidade
        With easUnidade
          .NoWrap = True
          .VAlign = "middle"
          .Align = "center"
          .InnerText = "Unid."
          .Attributes("class") = "Texto"
          LinhaRig.Cells.Add(easUnidade)
        End With
      End Using
      .Rows.Add(LinhaRig)
    End With
    Return Tabela
  End Function

  ''' <summary>
  ''' Returns a two-row table with the product table in the first row and lblObs in the second. It
  ''' reads Me.Tabela, so it must run after that field is assigned, and it creates lblObs as a side
  ''' effect.
  ''' </summary>
  Private Function TabelaCatalogo_FormatarTabelaObs() As HtmlTable
    Dim Tabela As New HtmlTable()
    With Tabela
      .Attributes("class") = "Formulario"
      .Align = "center"
      .Width = "100%"
      .Border = 0
      .CellPadding = 0
      .CellSpacing = 0
      .BorderColor = "#99B"
      .Attributes("class") = "Formulario"
      Dim LinhaRig As New HtmlTableRow
      Using easTabela As New HtmlTableCell
        With easTabela
          .NoWrap = True
          .VAlign = "middle"
          .Align = "center"
          .Controls.Add(Me.Tabela)
          LinhaRig.Cells.Add(easTabela)
        End With
      End Using
      .Rows.Add(LinhaRig)
      LinhaRig = New HtmlTableRow
      Using easOBS As New HtmlTableCell
        With easOBS
          .NoWrap = True
          .VAlign = "middle"
          .Align = "left"
          lblObs = New Label
          lblObs.Attributes("class") = "Formulario"
          .Controls.Add(lblObs)
          LinhaRig.Cells.Add(easOBS)
        End With
      End Using
      .Rows.Add(LinhaRig)
    End With
    Return Tabela
  End Function

End Class

End Namespace
