' Builds a two-column data-entry form in a web Table. InsertField records field descriptions, and
' BuildTable turns each one into a row with a caption cell and an editor chosen by the field's
' style, so row i always matches _Fields(i). Accessors find a field through the default FieldIndex
' property and reach its editor as Rows(i).Cells(1).Controls(0). PreRender copies each editor's
' current value into the field list and saves it, with the layout settings, in ViewState; Load
' restores that cache, rebuilds the rows unless Initialize already ran, and then hands posted
' files to image-upload fields through the UploadedImageFile, ErrorState and
' FileImageReadyToProcess events.
Imports System.ComponentModel.Design
Imports System.Web.UI
Imports System.Web.UI.WebControls


Namespace Visual.WebForms

    ''' <summary>
    ''' Classe de tabela para montagem de formulário
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class FormTable
        Inherits System.Web.UI.WebControls.Table
        Implements System.Web.UI.INamingContainer

        ''' <summary>
        ''' Estruturas de campos possiveis no formulário
        ''' </summary>
        Public Enum FormTableFieldStyle
            ''' <summary>
            ''' The numeric values travel with each field in the ViewState cache, so on a postback
            ''' the restored Style is read back by these numbers; BuildTable has a case for every
            ''' member listed here.
            ''' </summary>
            FTFStyleTextBox = 0
            FTFStyleCheckBox = 1
            FTFStyleDropDown = 2
            FTFStyleTextArea = 3
            FTFStyleImage = 4
            ''' <summary>
            ''' Has no case in FieldValue, so reading its value returns the cell's own Text, the
            ''' non-breaking space placeholder set in BuildTable; the uploaded file itself is
            ''' handled only through ProcessUploadedFiles.
            ''' </summary>
            FTFStyleImageUpload = 5
            FTFStyleTextBox3Decimals = 6
            FTFStyleTextBox2Decimals = 7
            FTFStyleTextBoxInteiros = 8
            FTFStyleTextBoxInteirosLetras = 9
            FTFStyleTextBoxCNPJ = 10
            FTFStyleTextBoxCPF = 11
            FTFStyleTextBoxCEP = 12
            FTFStyleTextBoxBarras = 13
            FTFStyleTextBoxFone = 14
            FTFStyleTextBoxPassword = 15
            FTFStyleTextBoxDatas = 16
            ''' <summary>
            ''' Built by the same BuildEditDropDown as FTFStyleDropDown; the two differ only in how
            ''' the FieldValue setter matches a value to an item.
            ''' </summary>
            FTFStyleDropDownText = 17
            FTFStyleCheckBoxList = 18
            ''' <summary>
            ''' Renders Text in bold instead of an editor; the FieldValue setter replaces that
            ''' markup entirely with the given value.
            ''' </summary>
            FTFStyleTitulo = 19
            FTFStyleButton = 20
        End Enum

        ''' <summary>
        ''' Tipo para cadastro de campos
        ''' </summary>
        <Serializable()> _
        Public Structure FormTableFieldModel
            ''' <summary>
            ''' Lookup key for every by-name accessor; it is compared trimmed and
            ''' case-insensitively, and the first field with a matching name wins.
            ''' </summary>
            Public Name As String
            Public Caption As String
            Public Style As FormTableFieldStyle
            ''' <summary>
            ''' Passed to the plain text box and to TextBox_InteirosLetras; for plain text boxes it
            ''' also decides the width and, for text areas, the row count.
            ''' </summary>
            Public MaxLenght As Integer
            ''' <summary>
            ''' Items for the drop-down and check-box-list styles; the list object is stored by
            ''' reference, so the FieldDropDownList setter changes this same list.
            ''' </summary>
            Public DropDownList As List(Of String)
            ''' <summary>
            ''' Initial value used when the editor is built; PreRender overwrites it with the
            ''' editor's current value, so the rebuild on the next request starts from what was last
            ''' shown.
            ''' </summary>
            Public Value As String
            ''' <summary>
            ''' Only takes effect together with a non-blank ErrorMessage; see
            ''' BuildEditTextBoxValidator.
            ''' </summary>
            Public Validate As Boolean
            Public ErrorMessage As String
            ''' <summary>
            ''' Regular expression for a RegularExpressionValidator, which is added only when
            ''' Validate is on and ErrorMessage is not blank.
            ''' </summary>
            Public CustomValidate As String
            Public ErrorMessageCustomValidade As String
            ''' <summary>
            ''' Makes the FieldValue setter match drop-down items with Numeros.ValRight or
            ''' Numeros.ValRightStr instead of Val or Numeros.ValTexto.
            ''' </summary>
            Public UseRightValue As Boolean
            Public Text As String 'Utilizado para textos de checkbox, ou titulos
            ''' <summary>
            ''' Copied to the caption cell's Wrap property.
            ''' </summary>
            Public WrapCaption As Boolean
        End Structure

        ''' <summary>
        ''' Tipo usado para processamento de imagens
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        ''' <param name="DirectoryToSave">Nome do diretório onde a imagem já deve estar descarregada para uso posterior</param>
        ''' <param name="FileName">Nome do arquivo de imagem</param>
        Public Delegate Sub UploadedImageFileEventHandler(FieldName As String, ByRef DirectoryToSave As String, ByRef FileName As String, ByRef Cancel As Boolean)
        ''' <summary>
        ''' Informa quando um arquivo de imagem está lido e pronto para processamento
        ''' </summary>
        ''' <param name="FileName">nome completo do arquivo para processamento</param>
        Public Delegate Sub FileImageReadyToProcessEventHandler(FileName As String)
        ''' <summary>
        ''' Informa que houve erro durante gravação do arquivo de imagens
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        ''' <param name="ErrorMessage">Mensagem de detalhamento do erro</param>
        Public Delegate Sub ErrorStateEventHandler(FieldName As String, ErrorMessage As String)

        ''' <summary>
        ''' Ocorre depois que um arquivo foi gravado no servidor para processamento de imagens
        ''' </summary>
        Public Event UploadedImageFile As UploadedImageFileEventHandler
        ''' <summary>
        ''' Ocorre quando o arquivo já foi gravado e lido, e está pronto para processamento
        ''' </summary>
        Public Event FileImageReadyToProcess As FileImageReadyToProcessEventHandler
        ''' <summary>
        ''' Ocorre quando há um erro ao gravar o arquivo de imagem para processamento
        ''' </summary>
        Public Event ErrorState As ErrorStateEventHandler

        ''' <summary>
        ''' Tipo de delegado para associação de eventos click de botões
        ''' </summary>
        ''' <param name="sender">Objeto que foi clicado</param>
        ''' <param name="e">Objeto de argumentos</param>
        Delegate Sub ButtonClickEventHandler(sender As System.Object, e As System.EventArgs)
        ''' <summary>
        ''' Informa que um objeto botão foi clicado
        ''' </summary>
        Public Event ButtonClick As ButtonClickEventHandler

        ''' <summary>
        ''' Set only by Initialize and never saved, so it starts False on every request; Load uses
        ''' it to avoid building the rows a second time when Initialize already ran.
        ''' </summary>
        Private FieldsHasBeenInitialized As Boolean = False


        ''' <summary>
        ''' Only sets look-and-feel defaults; no rows exist until BuildTable runs from Initialize or
        ''' Load.
        ''' </summary>
        Public Sub New()
            CaptionAlign = TableCaptionAlign.Top
            BorderColor = System.Drawing.Color.Transparent
            BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid
            BorderWidth = New Unit(1, UnitType.Pixel)
            CellPadding = 3
            CellSpacing = 0
            Width = New Unit(99, UnitType.Percentage)
        End Sub


        ''' <summary>
        ''' Nome do diretório raiz onde estão gravadas as imagens nome será utilizado com path relativo (à raiz do site)
        ''' </summary>
        Public Property PastaImagensUrl() As String
            Get
                Return _PastaImagensUrl
            End Get
            Set(value As String)
                _PastaImagensUrl = value
            End Set
        End Property
        ''' <summary>
        ''' Not part of the ViewState cache, so a page that uses image fields must set it on every
        ''' request before this control's Load, which is when the rows and image links are rebuilt.
        ''' </summary>
        Private _PastaImagensUrl As String = String.Empty


        ''' <summary>
        ''' Only appends a description to _Fields; nothing is rendered until BuildTable runs, so
        ''' fields must be inserted before Initialize, or before this control's Load on the first
        ''' request. Names are not checked for duplicates, and lookups by name return the first
        ''' match. DropDownList is kept by reference, not copied.
        ''' </summary>
        Public Sub InsertField(Name As String, Caption As String, Optional Style As FormTableFieldStyle = FormTableFieldStyle.FTFStyleTextBox, Optional MaxLenght As Integer = 0, Optional ByRef DropDownList As List(Of String) = Nothing, Optional DefaultValue As String = "", Optional Validate As Boolean = False, Optional ErrorMessage As String = "", Optional CustomValidade As String = "", Optional ErrorMessageCustomValidade As String = "", Optional UseRightValue As Boolean = False, Optional Text As String = "", Optional WrapCaption As Boolean = False)
            Dim item As New FormTableFieldModel
            item.Name = Name
            item.Caption = Caption
            item.Style = Style
            item.MaxLenght = MaxLenght
            item.DropDownList = DropDownList
            item.Value = DefaultValue
            item.Validate = Validate
            item.ErrorMessage = ErrorMessage
            item.CustomValidate = CustomValidade
            item.ErrorMessageCustomValidade = ErrorMessageCustomValidade
            item.UseRightValue = UseRightValue
            item.Text = Text
            item.WrapCaption = WrapCaption

            _Fields.Add(item)
        End Sub

        ''' <summary>
        ''' Builds a control ID from the page, this table, a type label, the field index and the
        ''' field name, then replaces
        ''' ConstantesGlobais.DefaultNamingContainerSeparatorCharReplacement with underscores. For
        ''' strfield "TextBox", Index 2 and strname "Nome", the text is Page.UniqueID + "_" +
        ''' UniqueID + "_TextBox_2_Nome". Every part comes from the field list, so rebuilding the
        ''' same list on a postback yields the same IDs, and posted values reach the new editors.
        ''' </summary>
        Private Function FormatProperty(strname As String, strfield As String, Index As Integer) As String
            Return Replace(Page.UniqueID + "_" + UniqueID + "_" + strfield + "_" + Index.ToString + "_" + strname, ConstantesGlobais.DefaultNamingContainerSeparatorCharReplacement, "_")
        End Function

        ''' <summary>
        ''' Obtem ou define os itens da lista do campo especificado
        ''' </summary>
        ''' <param name="Name">Nome do campo</param>
        Public Property FieldDropDownList(Name As String) As List(Of String)
            Get
                ' The name must exist; the index from Me(Name) is used without a check.
                Dim i As Integer = Me(Name)
                Return _Fields(i).DropDownList
            End Get
            Set(value As List(Of String))
                Dim i As Integer = Me(Name)
                Dim j As Integer
                ' With on a structure element works on a copy, but DropDownList is a reference, so
                ' Clear and Add change the list held in _Fields itself.
                With _Fields(i)
                    .DropDownList.Clear()
                    For j = 0 To value.Count - 1
                        .DropDownList.Add(value(j))
                    Next
                End With
                ' The editor cell's first control must be the DropDownList built by
                ' BuildEditDropDown; this conversion only succeeds for the drop-down styles.
                Dim cmd As DropDownList = Rows(i).Cells(1).Controls(0)
                ' The items are replaced wholesale, so the previous selection is not kept.
                cmd.Items.Clear()
                For j = 0 To value.Count - 1
                    cmd.Items.Add(value(j))
                Next
                cmd = Nothing
            End Set
        End Property

        ''' <summary>
        ''' Obtem ou define o valor da propriedade AutoPostBack de uma lista ou checkbox 
        ''' </summary>
        ''' <param name="Name">Nome do campo</param>
        Public Property FieldAutoPostBack(Name As String) As Boolean
            Get
                Dim i As Integer = Me(Name)
                Dim ctl As Control = Rows(i).Cells(1).Controls(0)
                ' Reflection decides whether the editor has the property named by
                ' PropertyAutoPostBack; editors without it read as False.
                If IsNothing(ctl.GetType.GetProperty(PropertyAutoPostBack)) Then
                    Return False
                Else
                    ' CallByName reads the property late-bound, so the same code serves
                    ' DropDownList, CheckBox and any other editor type that exposes it.
                    Return CBool(CallByName(ctl, PropertyAutoPostBack, CallType.Get))
                End If
            End Get
            Set(value As Boolean)
                Dim i As Integer = Me(Name)
                Dim ctl As Control = Rows(i).Cells(1).Controls(0)
                ' On editors without the property, the assignment is skipped without notice.
                If Not IsNothing(ctl.GetType.GetProperty(PropertyAutoPostBack)) Then
                    CallByName(ctl, PropertyAutoPostBack, CallType.Set, value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Obtém ou define o valor do campo (Observe que se o campo não estiver carregado, a propriedade retonará uma String Vazia)
        ''' </summary>
        ''' <param name="Name">Nome do campo</param>
        Public Property FieldValue(Name As String) As String
            Get
                Dim i As Integer = Me(Name)
                ' An unknown name reads as an empty string instead of failing.
                If i < 0 Then Return String.Empty
                ' Before BuildTable has run there are no rows, so this also yields an empty
                ' string.
                If Rows.Count <= 0 Then Return String.Empty
                If Rows(i).Cells(1).Controls.Count > 0 Then
                    Dim j As Integer
                    ' Each style turns its own editor's content into the string form that the
                    ' setter and PreRender expect back.
                    Select Case _Fields(i).Style
                        Case FormTableFieldStyle.FTFStyleTitulo
                            Return CType(Rows(i).Cells(1).Controls(0), System.Web.UI.HtmlControls.HtmlGenericControl).InnerText
                        Case FormTableFieldStyle.FTFStyleCheckBox
                            ' Example: a checked box reads "1" and an unchecked one reads "0"; the
                            ' setter treats any value whose Val is non-zero as checked.
                            Return If(CType(Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.CheckBox).Checked, "1", "0")
                        Case FormTableFieldStyle.FTFStyleButton
                            Return CType(Rows(i).Cells(1).Controls(0), Button).Text
                        Case FormTableFieldStyle.FTFStyleCheckBoxList
                            Dim ReturnValue As String = String.Empty
                            Dim cmd As CheckBoxList = Rows(i).Cells(1).Controls(0)
                            For j = 0 To cmd.Items.Count - 1
                                ' Each item becomes its selection flag, an underscore, its text
                                ' and the separator ChrW(855). Items "A" checked and "B" unchecked
                                ' give "1_A" + ChrW(855) + "0_B" + ChrW(855), with a separator
                                ' after the last item too.
                                ReturnValue = ReturnValue + CStr(If(cmd.Items(j).Selected, 1, 0)) + "_" + cmd.Items(j).Text + ChrW(855)
                            Next
                            cmd = Nothing
                            Return ReturnValue
                        Case FormTableFieldStyle.FTFStyleDropDown, _
                             FormTableFieldStyle.FTFStyleDropDownText
                            ' Items are added from plain strings, so their text and value are the
                            ' same; the text is returned.
                            If (CType(Rows(i).Cells(1).Controls(0), DropDownList).SelectedItem Is Nothing) Then
                                Return String.Empty
                            Else
                                Return CType(Rows(i).Cells(1).Controls(0), DropDownList).SelectedItem.Text
                            End If
                        Case FormTableFieldStyle.FTFStyleTextBox, _
                             FormTableFieldStyle.FTFStyleTextArea, _
                             FormTableFieldStyle.FTFStyleTextBoxPassword
                            Return CType(Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.TextBox).Text
                        Case FormTableFieldStyle.FTFStyleImage
                            ' Returns the link target, which includes the PastaImagensUrl prefix;
                            ' PreRender strips that prefix again before caching.
                            Return CType(Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.HyperLink).NavigateUrl
                        Case FormTableFieldStyle.FTFStyleTextBox2Decimals
                            ' The typed text is passed through Numeros.ValEx and
                            ' Formatacao.Formata_Numeros with the argument 2 (3 in the next case),
                            ' so the string returned is what those helpers produce, not the raw
                            ' text.
                            Return Formatacao.Formata_Numeros(Numeros.ValEx(CType(Rows(i).Cells(1).Controls(0), TextBox_Decimais2Casas).Text, Numeros.TiposNumerosValEx.ValExNumero).ToString, 2, False, String.Empty)
                        Case FormTableFieldStyle.FTFStyleTextBox3Decimals
                            Return Formatacao.Formata_Numeros(Numeros.ValEx(CType(Rows(i).Cells(1).Controls(0), TextBox_Decimais3Casas).Text, Numeros.TiposNumerosValEx.ValExNumero).ToString, 3, False, String.Empty)
                        Case FormTableFieldStyle.FTFStyleTextBoxInteiros
                            ' Val keeps the leading number and ignores what follows: "007" reads
                            ' "7", "12abc" reads "12", and non-numeric text reads "0".
                            Return Val(CType(Rows(i).Cells(1).Controls(0), TextBox_Inteiros).Text).ToString
                        Case FormTableFieldStyle.FTFStyleTextBoxInteirosLetras
                            ' Example: " ab12 " reads "AB12".
                            Return UCase(Trim(CType(Rows(i).Cells(1).Controls(0), TextBox_InteirosLetras).Text))
                        Case FormTableFieldStyle.FTFStyleTextBoxCNPJ
                            ' Returned through Formatacao.So_Numeros rather than as typed; the
                            ' same holds for the CPF, CEP and bar-code styles below.
                            Return Formatacao.So_Numeros(CType(Rows(i).Cells(1).Controls(0), TextBox_CNPJ).Text, False)
                        Case FormTableFieldStyle.FTFStyleTextBoxCPF
                            Return Formatacao.So_Numeros(CType(Rows(i).Cells(1).Controls(0), TextBox_CPF).Text, False)
                        Case FormTableFieldStyle.FTFStyleTextBoxCEP
                            Return Formatacao.So_Numeros(CType(Rows(i).Cells(1).Controls(0), TextBox_CEP).Text, False)
                        Case FormTableFieldStyle.FTFStyleTextBoxBarras
                            Return Formatacao.So_Numeros(CType(Rows(i).Cells(1).Controls(0), TextBox_CodigoBarras).Text, False)
                        Case FormTableFieldStyle.FTFStyleTextBoxFone
                            ' The phone style is edited with a TextBox_InteirosLetras built by
                            ' BuildEditIntsLetras1, so it is read through that type and returned
                            ' as typed.
                            Return CType(Rows(i).Cells(1).Controls(0), TextBox_InteirosLetras).Text
                        Case FormTableFieldStyle.FTFStyleTextBoxDatas
                            Return CType(Rows(i).Cells(1).Controls(0), TextBox_Datas).Text
                    End Select
                End If
                ' Reached for styles without a case above, or when the cell has no controls; for
                ' an image-upload field this is the placeholder text BuildTable put in the cell.
                Return Rows(i).Cells(1).Text
            End Get

            Set(value As String)
                Dim i As Integer = Me(Name)
                ' Unknown names and cells without an editor are ignored without notice.
                If i >= 0 AndAlso Rows(i).Cells(1).Controls.Count > 0 Then
                    Dim k, m As Integer
                    Select Case _Fields(i).Style
                        Case FormTableFieldStyle.FTFStyleTitulo
                            ' The value is set as markup, but the getter reads InnerText, so tags
                            ' written here do not come back from FieldValue.
                            CType(Rows(i).Cells(1).Controls(0), System.Web.UI.HtmlControls.HtmlGenericControl).InnerHtml = value
                        Case FormTableFieldStyle.FTFStyleCheckBox
                            ' Val("1") checks the box; "", "0" and text such as "yes" give 0 and
                            ' uncheck it.
                            CType(Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.CheckBox).Checked = If(Val(value) = 0, False, True)
                        Case FormTableFieldStyle.FTFStyleButton
                            CType(Rows(i).Cells(1).Controls(0), Button).Text = value
                        Case FormTableFieldStyle.FTFStyleCheckBoxList
                            ' Val reads only the leading digit of each part, so "1_A" checks its
                            ' item. Parts are matched to items by position; items without a
                            ' matching part are unchecked.
                            Dim str1 As String() = Split(value, ChrW(855))
                            Dim cmd As CheckBoxList = Rows(i).Cells(1).Controls(0)
                            For m = 0 To cmd.Items.Count - 1
                                cmd.Items(m).Selected = If(m >= str1.Length OrElse Val(str1(m)) = 0, False, True)
                            Next
                            cmd = Nothing
                        Case FormTableFieldStyle.FTFStyleDropDown
                            ' Selects the first item whose leading number equals the value's: with
                            ' items "10-Foo" and "20-Bar", the value "20" selects index 1. When
                            ' nothing matches, the selection stays as it was.
                            Dim cmd As DropDownList = Rows(i).Cells(1).Controls(0)
                            For k = 0 To cmd.Items.Count - 1
                                ' UseRightValue switches the comparison to Numeros.ValRight on
                                ' both sides.
                                If _Fields(i).UseRightValue Then
                                    If Numeros.ValRight(cmd.Items(k).Text) = Numeros.ValRight(value) Then
                                        cmd.SelectedIndex = k
                                        Exit For
                                    End If
                                Else
                                    If Val(cmd.Items(k).Text) = Val(value) Then
                                        cmd.SelectedIndex = k
                                        Exit For
                                    End If
                                End If
                            Next
                            cmd = Nothing
                        Case FormTableFieldStyle.FTFStyleDropDownText
                            ' Same first-match search as above, compared with Numeros.ValTexto, or
                            ' with Numeros.ValRightStr when UseRightValue is set.
                            Dim cmd As DropDownList = Rows(i).Cells(1).Controls(0)
                            For k = 0 To cmd.Items.Count - 1
                                If _Fields(i).UseRightValue Then
                                    If Numeros.ValRightStr(cmd.Items(k).Text) = Numeros.ValRightStr(value) Then
                                        cmd.SelectedIndex = k
                                        Exit For
                                    End If
                                Else
                                    If Numeros.ValTexto(cmd.Items(k).Text) = Numeros.ValTexto(value) Then
                                        cmd.SelectedIndex = k
                                        Exit For
                                    End If
                                End If
                            Next
                            cmd = Nothing
                        Case FormTableFieldStyle.FTFStyleTextBox, _
                            FormTableFieldStyle.FTFStyleTextArea, _
                            FormTableFieldStyle.FTFStyleTextBoxPassword
                            CType(Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.TextBox).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleImage
                            With CType(Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.HyperLink)
                                ' The value is a path relative to PastaImagensUrl, so "a.jpg" with
                                ' the folder "~/img/" links to "~/img/a.jpg"; this mirrors
                                ' BuildEditImage.
                                .ImageUrl = _PastaImagensUrl + Trim(value)
                                .NavigateUrl = _PastaImagensUrl + Trim(value)
                                .Target = "_blank"
                                ' The tooltip shows the relative path with backslashes turned into
                                ' forward slashes.
                                .ToolTip = Replace(Trim(value), "\", "/")
                            End With
                        Case FormTableFieldStyle.FTFStyleTextBox2Decimals
                            ' Typed editors get the trimmed text as is; any formatting is left to
                            ' the editor type and to the getter.
                            CType(Rows(i).Cells(1).Controls(0), TextBox_Decimais2Casas).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBox3Decimals
                            CType(Rows(i).Cells(1).Controls(0), TextBox_Decimais3Casas).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxInteiros
                            CType(Rows(i).Cells(1).Controls(0), TextBox_Inteiros).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxInteirosLetras
                            CType(Rows(i).Cells(1).Controls(0), TextBox_InteirosLetras).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxCNPJ
                            CType(Rows(i).Cells(1).Controls(0), TextBox_CNPJ).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxCPF
                            CType(Rows(i).Cells(1).Controls(0), TextBox_CPF).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxCEP
                            CType(Rows(i).Cells(1).Controls(0), TextBox_CEP).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxBarras
                            CType(Rows(i).Cells(1).Controls(0), TextBox_CodigoBarras).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxFone
                            CType(Rows(i).Cells(1).Controls(0), TextBox_InteirosLetras).Text = Trim(value)
                        Case FormTableFieldStyle.FTFStyleTextBoxDatas
                            CType(Rows(i).Cells(1).Controls(0), TextBox_Datas).Text = Trim(value)
                    End Select
                End If
            End Set
        End Property

        ''' <summary>
        ''' Builds the plain, multi-line or password text box. Width comes from MaxLenght: 254 or
        ''' more spans 90% of the cell; otherwise Columns is the smaller of MaxLenght and
        ''' FieldsTextBoxSize, so 20 gives 20 columns and 100 gives the default 40. A MaxLenght of 0
        ''' gives 0 columns.
        ''' </summary>
        Private Sub BuildEditTextBox(ByRef cl As TableCell, idx As Integer, TextArea As Boolean, Password As Boolean)
            Dim tb As New System.Web.UI.WebControls.TextBox
            tb.Text = _Fields(idx).Value
            tb.MaxLength = _Fields(idx).MaxLenght
            If _Fields(idx).MaxLenght >= 254 Then
                tb.Width = New Unit(90, UnitType.Percentage)
            Else
                tb.Columns = If(_Fields(idx).MaxLenght < FieldsTextBoxSize, _Fields(idx).MaxLenght, FieldsTextBoxSize)
            End If
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            tb.CssClass = ClassFormTextBox
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            ' Rows for multi-line boxes scale with MaxLenght: 6000 gives 30 rows, 1500 gives 10,
            ' and 200 gives 5.
            If TextArea Then
                tb.TextMode = TextBoxMode.MultiLine
                Select Case _Fields(idx).MaxLenght
                    Case Is >= 5000
                        tb.Rows = 30
                    Case Is >= 1000
                        tb.Rows = 10
                    Case Else
                        tb.Rows = 5
                End Select
            ElseIf Password Then
                tb.TextMode = TextBoxMode.Password
            Else
                tb.TextMode = TextBoxMode.SingleLine
            End If

            ' The ID is assigned before the validators are built because they refer to the editor
            ' by this ID.
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox", idx)
            tb.ValidationGroup = String.Empty
            tb.AutoPostBack = False
            tb.AutoCompleteType = AutoCompleteType.None
            '--------------------------
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        ''' <summary>
        ''' Adds a RequiredFieldValidator only when Validate is True and ErrorMessage is not blank.
        ''' The regular-expression validator is nested inside that branch, so CustomValidate has no
        ''' effect on a field without a required-field message. Both validators use dynamic display
        ''' and take up space only while showing an error.
        ''' </summary>
        Private Sub BuildEditTextBoxValidator(ByRef cl As TableCell, idx As Integer, IDControl As String)
            If _Fields(idx).Validate = True Then
                If Trim(_Fields(idx).ErrorMessage) <> String.Empty Then
                    Dim val As New RequiredFieldValidator
                    val.ControlToValidate = IDControl
                    val.ErrorMessage = Trim(_Fields(idx).ErrorMessage)
                    val.SetFocusOnError = False
                    val.Display = ValidatorDisplay.Dynamic
                    ' The line break goes before the validators so their messages appear under the
                    ' editor.
                    cl.Controls.Add(New HtmlObject("<BR>", "<BR>"))
                    cl.Controls.Add(val)

                    If Trim(_Fields(idx).CustomValidate) <> String.Empty Then
                        Dim regval As New RegularExpressionValidator
                        regval.ControlToValidate = IDControl
                        regval.ValidationExpression = Trim(_Fields(idx).CustomValidate)
                        regval.ErrorMessage = Trim(_Fields(idx).ErrorMessageCustomValidade)
                        regval.Display = ValidatorDisplay.Dynamic
                        regval.SetFocusOnError = False
                        cl.Controls.Add(regval)
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' Same pattern as the other typed builders: the editor is created from the field's Value
        ''' and the table colors, added to the cell and given its ID, and only then wired to the
        ''' validators, which need that ID.
        ''' </summary>
        Private Sub BuildEditCep(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_CEP
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_CEP", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEditCnpj(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_CNPJ
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_CNPJ", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEditCpf(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_CPF
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_CPF", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEditIntsLetras(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_InteirosLetras
            tb.Text = _Fields(idx).Value
            ' Only this builder and BuildEditTextBox pass MaxLenght on to the editor.
            tb.MaxLength = _Fields(idx).MaxLenght
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_InteirosLetras", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEditInts(ByRef cl As TableCell, idx As Integer)
            ' The constructor arguments are fixed here and do not come from the field description.
            Dim tb As New TextBox_Inteiros(10, 9)
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_Inteiros", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEdit2Decimals(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_Decimais2Casas
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_Decimais2Casas", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEditCodigoBarras(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_CodigoBarras
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_CodigoBarras", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        ''' <summary>
        ''' Builds the phone style with the same editor type as FTFStyleTextBoxInteirosLetras, but
        ''' without MaxLength. Its ID reuses the "TextBox_CPF" label and stays distinct through the
        ''' field index and name.
        ''' </summary>
        Private Sub BuildEditIntsLetras1(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_InteirosLetras
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_CPF", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEditData(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_Datas
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_Datas", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        Private Sub BuildEdit3Decimals(ByRef cl As TableCell, idx As Integer)
            Dim tb As New TextBox_Decimais3Casas
            tb.Text = _Fields(idx).Value
            tb.BackColor = BackColor
            tb.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(tb)
            tb.ID = FormatProperty(_Fields(idx).Name, "TextBox_Decimais3Casas", idx)
            BuildEditTextBoxValidator(cl, idx, tb.ID)
        End Sub


        ''' <summary>
        ''' Shows the stored image as a link that opens in a new window, with the URL formed from
        ''' PastaImagensUrl and the field's Value; the table's own border settings are copied onto
        ''' the link.
        ''' </summary>
        Private Sub BuildEditImage(ByRef cl As TableCell, idx As Integer)
            Dim img As New System.Web.UI.WebControls.HyperLink
            img.ImageUrl = _PastaImagensUrl + Trim(_Fields(idx).Value)
            img.NavigateUrl = _PastaImagensUrl + Trim(_Fields(idx).Value)
            img.Target = "_blank"
            img.ToolTip = Replace(Trim(_Fields(idx).Value), "\", "/")
            img.BorderWidth = BorderWidth
            img.BorderStyle = BorderStyle
            img.BorderColor = BorderColor
            img.BackColor = BackColor
            img.ForeColor = ForeColor
            cl.HorizontalAlign = HorizontalAlign.Left
            cl.Controls.Add(img)
            img.ID = FormatProperty(_Fields(idx).Name, "HyperLink", idx)
        End Sub


        ''' <summary>
        ''' No initial value is applied. The chosen file arrives in Request.Files and is handled by
        ''' ProcessUploadedFiles, which pairs files with upload fields by order.
        ''' </summary>
        Private Sub BuildEditImageUpload(ByRef cl As TableCell, idx As Integer)
            Dim img As New FileUpload
            img.CssClass = ClassFormTextBox
            cl.Controls.Add(img)
            img.ID = FormatProperty(_Fields(idx).Name, "ImageUpload", idx)
        End Sub


        Private Sub BuildEditCheckBox(ByRef cl As TableCell, idx As Integer)
            Dim chk As New System.Web.UI.WebControls.CheckBox
            ' Any value whose Val is non-zero starts checked, matching the "1"/"0" form that
            ' FieldValue returns and PreRender caches.
            chk.Checked = If(Val(_Fields(idx).Value) = 0, False, True)
            chk.Text = _Fields(idx).Text
            chk.BackColor = BackColor
            chk.ForeColor = ForeColor
            chk.CssClass = ClassFormTextBox
            cl.HorizontalAlign = HorizontalAlign.Left
            cl.Controls.Add(chk)
            chk.ID = FormatProperty(_Fields(idx).Name, "CheckBox", idx)
            chk.ValidationGroup = String.Empty
            chk.AutoPostBack = False
        End Sub


        ''' <summary>
        ''' Creates a button whose caption is the field's Text. With UseSubmitBehavior set to False,
        ''' ASP.NET posts back through its client script instead of rendering a submit input.
        ''' </summary>
        Private Sub BuildEditButton(ByRef cl As TableCell, idx As Integer)
            Dim cmd As New Button
            cmd.Text = _Fields(idx).Text
            cmd.BackColor = BackColor
            cmd.ForeColor = ForeColor
            cmd.UseSubmitBehavior = False
            cmd.CssClass = ClassFormCommandButton
            cl.HorizontalAlign = HorizontalAlign.Left
            cl.Controls.Add(cmd)
            cmd.ID = FormatProperty(_Fields(idx).Name, "Button", idx)
            cmd.ValidationGroup = String.Empty
            cmd.CssClass = ClassFormCommandButton
            ' The handler is attached each time the button is built; because the rows are rebuilt
            ' on every request, this keeps postback clicks routed to button_click.
            AddHandler cmd.Click, AddressOf button_click
        End Sub


        Private Sub button_click(sender As System.Object, e As System.EventArgs)
            ' Forwards the click with the Button itself as sender, so handlers can tell buttons
            ' apart by ID or Text.
            RaiseEvent ButtonClick(sender, e)
        End Sub


        Private Sub BuildEditTitulo(ByRef cl As TableCell, idx As Integer)
            ' The parameterless HtmlGenericControl renders as a span.
            Dim tit As New System.Web.UI.HtmlControls.HtmlGenericControl
            ' Text is inserted into the markup as is, inside <b> tags.
            tit.InnerHtml = "<b>" + _Fields(idx).Text + "</b>"
            cl.HorizontalAlign = HorizontalAlign.Left
            cl.Controls.Add(tit)
            tit.ID = FormatProperty(_Fields(idx).Name, "HtmlGenericControl", idx)
        End Sub


        ''' <summary>
        ''' Lists the DropDownList strings as check boxes. The field's Value is not applied here, so
        ''' on build the first item starts selected; later states come from the FieldValue setter.
        ''' </summary>
        Private Sub BuildEditCheckBoxList(ByRef cl As TableCell, idx As Integer)
            Dim List As New CheckBoxList
            Dim k As Integer

            For k = 0 To _Fields(idx).DropDownList.Count - 1
                List.Items.Add(_Fields(idx).DropDownList.Item(k))
            Next
            If List.Items.Count > 0 Then List.SelectedIndex = 0
            List.BorderWidth = 0
            List.BackColor = BackColor
            List.ForeColor = ForeColor
            List.CssClass = ClassFormTextBox
            cl.HorizontalAlign = HorizontalAlign.Left

            cl.Controls.Add(List)
            List.ID = FormatProperty(_Fields(idx).Name, "CheckBoxList", idx)
            List.ValidationGroup = String.Empty
            List.AutoPostBack = False
        End Sub


        Private Sub BuildEditDropDown(ByRef cl As TableCell, idx As Integer)
            Dim ddl As New DropDownList
            Dim i, j As Integer

            With _Fields(idx)
                ddl.Items.Clear()
                For j = 0 To .DropDownList.Count - 1
                    ddl.Items.Add(.DropDownList(j))
                Next
                If ddl.Items.Count > 0 Then
                    For i = 0 To ddl.Items.Count - 1
                        ' Preselects the first item whose Val equals Val of the field's Value, so
                        ' Value "20" selects "20-Bar"; with no match, the first item is chosen.
                        ' Both drop-down styles use this Val comparison here.
                        If Val(ddl.Items(i).Text) = Val(_Fields(idx).Value) Then
                            ddl.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    If ddl.SelectedIndex < 0 Then ddl.SelectedIndex = 0
                End If
            End With

            ddl.BackColor = BackColor
            ddl.ForeColor = ForeColor
            ddl.CssClass = ClassFormTextBox
            cl.Controls.Add(ddl)
            ddl.ID = FormatProperty(_Fields(idx).Name, "DropDownList", idx)
            ddl.ValidationGroup = String.Empty
            ddl.AutoPostBack = False
        End Sub


        ''' <summary>
        ''' Cria o formulário com base nos campos (estruturas dos campos) inseridas
        ''' </summary>
        Public Sub Initialize()
            ' Builds the rows immediately; setting the flag afterwards keeps this control's Load
            ' from building them again in the same request.
            BuildTable()

            FieldsHasBeenInitialized = True
        End Sub


        ''' <summary>
        ''' Creates one row per field in list order, so row index and field index stay equal, and
        ''' every by-name accessor relies on this. Each row holds a caption cell and an editor cell,
        ''' and every style in FormTableFieldStyle has a builder case below. Calling it twice
        ''' appends a second set of rows.
        ''' </summary>
        Private Sub BuildTable()
            For i As Integer = 0 To _Fields.Count - 1
                Dim row As New TableRow
                row.ID = FormatProperty("TableRow", "FieldName", i)
                Rows.Add(row)

                Dim cell As New TableCell
                row.Cells.Add(cell)
                cell.Text = _Fields(i).Caption
                cell.HorizontalAlign = _FieldsCaptionAlign
                cell.Wrap = _Fields(i).WrapCaption
                ' The caption column gets a small fixed percentage so the editor column takes the
                ' remaining width.
                cell.Width = New Unit(3, UnitType.Percentage)

                cell = New TableCell
                row.Cells.Add(cell)
                cell.BorderColor = BorderColor
                cell.BorderStyle = BorderStyle
                cell.BorderWidth = 0
                cell.BackColor = BackColor
                cell.ForeColor = ForeColor
                cell.VerticalAlign = VerticalAlign.Middle
                cell.HorizontalAlign = HorizontalAlign.Left
                ' A FieldsWidthPercent of 0 leaves the editor column's width to the browser.
                If _FieldsWidthPercent > 0 Then
                    cell.Width = New Unit(_FieldsWidthPercent, UnitType.Percentage)
                End If
                cell.ID = FormatProperty("TableCell", "FieldValue", i)
                ' Placeholder for a cell without controls; once an editor is added, the cell
                ' renders its controls instead. FieldValue falls back to this text only for styles
                ' it has no case for.
                cell.Text = "&nbsp;"
                cell.Wrap = True

                Select Case _Fields(i).Style
                    Case FormTableFieldStyle.FTFStyleTitulo
                        BuildEditTitulo(cell, i)
                    Case FormTableFieldStyle.FTFStyleButton
                        BuildEditButton(cell, i)
                    Case FormTableFieldStyle.FTFStyleCheckBox
                        BuildEditCheckBox(cell, i)
                    Case FormTableFieldStyle.FTFStyleCheckBoxList
                        BuildEditCheckBoxList(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBox
                        BuildEditTextBox(cell, i, False, False)
                    Case FormTableFieldStyle.FTFStyleTextArea
                        BuildEditTextBox(cell, i, True, False)
                    Case FormTableFieldStyle.FTFStyleTextBoxPassword
                        BuildEditTextBox(cell, i, False, True)
                    Case FormTableFieldStyle.FTFStyleDropDown, FormTableFieldStyle.FTFStyleDropDownText
                        BuildEditDropDown(cell, i)
                    Case FormTableFieldStyle.FTFStyleImage
                        BuildEditImage(cell, i)
                    Case FormTableFieldStyle.FTFStyleImageUpload
                        BuildEditImageUpload(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBox2Decimals
                        BuildEdit2Decimals(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBox3Decimals
                        BuildEdit3Decimals(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxInteiros
                        BuildEditInts(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxInteirosLetras
                        BuildEditIntsLetras(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxCNPJ
                        BuildEditCnpj(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxCPF
                        BuildEditCpf(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxCEP
                        BuildEditCep(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxFone
                        BuildEditIntsLetras1(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxDatas
                        BuildEditData(cell, i)
                    Case FormTableFieldStyle.FTFStyleTextBoxBarras
                        BuildEditCodigoBarras(cell, i)
                End Select
            Next
        End Sub


        ''' <summary>
        ''' Obtem o índice do campo denominado Name
        ''' </summary>
        Default Public ReadOnly Property FieldIndex(Name As String) As Integer
            Get
                ' Matching is trimmed and case-insensitive, so " NOME " finds a field named
                ' "nome". The first match wins, and -1 means not found.
                Name = LCase(Trim(Name))
                For i As Integer = 0 To _Fields.Count - 1
                    If LCase(Trim(_Fields.Item(i).Name)) = Name Then Return i
                Next
                Return -1
            End Get
        End Property


        ''' <summary>
        ''' Retorna o número de campos atualmente inseridos no formulário
        ''' </summary>
        Public ReadOnly Property FieldCount As Integer
            Get
                Return _Fields.Count
            End Get
        End Property


        ''' <summary>
        ''' Obtém o nome do campo especificado no índice
        ''' </summary>
        ''' <param name="Index">Índice do campo (Valor entre 0 e FieldCount)</param>
        Public ReadOnly Property FieldName(Index As Integer) As String
            Get
                ' Index must be between 0 and FieldCount - 1; it is passed straight to the list.
                Return _Fields(Index).Name
            End Get
        End Property


        ''' <summary>
        ''' Obtém o nome único do componente de edição do campo
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public ReadOnly Property FieldUniqueID(FieldName As String) As String
            Get
                ' The name must exist and the rows must already be built; the index is not
                ' checked.
                Dim idx As Integer = Me(FieldName)
                If Rows(idx).Cells(1).Controls.Count > 0 Then
                    ' The first control in the editor cell is the editor, and its UniqueID is the
                    ' name its value posts under.
                    Return Rows(idx).Cells(1).Controls(0).UniqueID
                End If
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Obtem o valor do combo, checkbox ou edit em formato de valor de chave. Para Combos e Checkboxes, o valor é retornado dependendo da propriedade ValRight ou Val, caso o conteúdo seja mais amplo do que apenas o código inteiro de chave
        ''' </summary>
        ''' <param name="Name">Nome do Campo</param>
        Public ReadOnly Property FieldValueCode(Name As String, Optional FromRight As Boolean = False, Optional AsNumeric As Boolean = False) As String
            Get
                ' Reads the display string through FieldValue, then extracts a key from it
                ' according to the two flags.
                Dim StrValue As String = FieldValue(Name)
                If AsNumeric Then
                    If FromRight Then
                        Return Numeros.ValRight(StrValue)
                    Else
                        ' Val, then conversion to Int32: "12-Foo" gives "12", and "abc" gives "0".
                        Return CType(Val(StrValue), Int32).ToString
                    End If
                Else
                    If FromRight Then
                        ' Keeps the text before the first space: "AB1 Foo" becomes "AB1 ", and
                        ' then "AB1" after Trim. Text without a space is only trimmed.
                        If InStr(StrValue, " ") > 0 Then
                            StrValue = Left(StrValue, InStr(StrValue, " "))
                        End If
                        StrValue = Trim(StrValue)
                        Return StrValue
                    Else
                        Return Numeros.ValRightStr(StrValue)
                    End If
                End If
            End Get
        End Property


        ''' <summary>
        ''' Obtem todos os campos
        ''' </summary>
        Private _Fields As New List(Of FormTableFieldModel)


        ''' <summary>
        ''' Saved in the ViewState cache together with _FieldsTextBoxSize and _FieldsCaptionAlign,
        ''' so these settings survive postbacks.
        ''' </summary>
        Private _FieldsWidthPercent As Integer = 0
        ''' <summary>
        ''' Largura dos campos editáveis como porcentagem da largura total do componente. Colocar 0 para autodimensionamento (esta é uma propriedade de uso geral)
        ''' </summary>
        Public Property FieldsWidthPercent As Integer
            Get
                Return _FieldsWidthPercent
            End Get

            Set(value As Integer)
                _FieldsWidthPercent = value
            End Set
        End Property


        ''' <summary>
        ''' Caps the Columns of plain text boxes in BuildEditTextBox.
        ''' </summary>
        Private _FieldsTextBoxSize As Integer = 40
        ''' <summary>
        ''' Tamanho padrão dos componentes de edição de texto. Utilizar 0 para obter a largura máxima. Padrão: 40
        ''' </summary>
        Public Property FieldsTextBoxSize As Integer
            Get
                Return _FieldsTextBoxSize
            End Get
            Set(value As Integer)
                _FieldsTextBoxSize = value
            End Set
        End Property


        Private _FieldsCaptionAlign As HorizontalAlign = HorizontalAlign.Left
        ''' <summary>
        ''' Alinhamento padrão dos rótulos de campos
        ''' </summary>
        Public Property FieldsCaptionAlign As HorizontalAlign
            Get
                Return _FieldsCaptionAlign
            End Get
            Set(value As HorizontalAlign)
                _FieldsCaptionAlign = value
            End Set
        End Property


        ''' <summary>
        ''' Retorna o valor de uma propriedade salva no ViewState com uma chave associada
        ''' </summary>
        ''' <param name="key">Chave de acesso</param>
        Private Function GetValue(key As String) As Object
            ' On a postback this returns the cached entry only once ViewState has been loaded,
            ' which has happened by the time Load runs.
            Return Me.ViewState(key)
        End Function


        ''' <summary>
        ''' Seta o valor de uma propriedade no ViewState com uma chave associada para acesso
        ''' </summary>
        ''' <param name="key">Chave de acesso</param>
        ''' <param name="value">Valor a ser salva</param>
        Private Sub SetValue(key As String, value As Object)
            ' Stored values must be serializable; FormTableCacheVS and FormTableFieldModel carry
            ' the Serializable attribute for this.
            Me.ViewState(key) = value
        End Sub


        Private Sub CLASS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
            ' On a first request there is no entry, so a default structure with IsOk False is used
            ' and the fields the page inserted stay in place.
            Dim objcache As Object = GetValue("FormTableCacheVS")
            Dim cache As FormTableCacheVS = If(IsNothing(objcache), New FormTableCacheVS, objcache)
            If cache.IsOk Then
                ' On a postback the cached list replaces _Fields and carries the values PreRender
                ' copied in, so the rows are rebuilt as they were last shown.
                _Fields = cache.Fields
                _FieldsWidthPercent = cache.FieldsWidthPercent
                _FieldsTextBoxSize = cache.FieldsTextBoxSize
                _FieldsCaptionAlign = cache.FieldsCaptionAlign
                cache = Nothing
            End If

            CssClass = ClassFormTable

            ' Skipped when Initialize already built the rows earlier in this request.
            If FieldsHasBeenInitialized = False Then
                BuildTable()
            End If

            ' Runs after the rows exist, so upload fields can be found by index.
            ProcessUploadedFiles()
        End Sub


        ''' <summary>
        ''' Obtem o índice correto a ser utilizado para localizar arquivos de upload feito recentemente pela tabela
        ''' </summary>
        ''' <param name="IndexUploadField">Índice do upload feito</param>
        Private Function GetIndexArquivoUploadFeito(IndexUploadField As Integer) As Integer
            ' Returns the field index of the n-th image-upload field, counting from 0, or -1 if
            ' there are fewer such fields. With fields TextBox, ImageUpload, Image, ImageUpload,
            ' an IndexUploadField of 1 reaches the count 1 at i = 3 and returns 3.
            Dim CForm As Integer = -1
            For i As Integer = 0 To _Fields.Count - 1
                If _Fields(i).Style = FormTableFieldStyle.FTFStyleImageUpload Then CForm = CForm + 1
                If CForm = IndexUploadField Then Return i
            Next
            Return -1
        End Function


        ''' <summary>
        ''' Processa os arquivos uploaded para o servidor (deve ser chamada depois que os dados originais dos campos forem sendo setados, caso esteja previsão de processamento de campos de upload de imagens de arquivos
        ''' </summary>
        Public Sub ProcessUploadedFiles()
            ' Pairs the i-th file in Request.Files with the i-th image-upload field, so the
            ' request is expected to carry only this table's upload inputs, in form order.
            If _Fields.Count > 0 Then
                If Me.Page.Request.Files.Count > 0 Then
                    For i As Integer = 0 To Page.Request.Files.Count - 1
                        ' File inputs left empty post a blank file name and are skipped, but their
                        ' index still counts toward the pairing.
                        If Me.Page.Request.Files(i).FileName <> String.Empty Then
                            Dim f As Integer = GetIndexArquivoUploadFeito(i)
                            If f >= 0 Then 'Processar a uplodad
                                Dim Cancel As Boolean = False
                                Dim DirectoryToSave As String = String.Empty
                                ' The suggested name is the posted file name passed through
                                ' Arquivos.RetornaNomeArquivo, with ".jpg" appended.
                                Dim FircketoName As String = Arquivos.RetornaNomeArquivo(Me.Page.Request.Files(i).FileName, False) + ".jpg"
                                ' Handlers receive the directory, file name and Cancel by
                                ' reference: they must set DirectoryToSave, may change the file
                                ' name, and may cancel.
                                RaiseEvent UploadedImageFile(_Fields(f).Name, DirectoryToSave, FircketoName, Cancel)

                                ' Directory and name are checked before Cancel, so a handler that
                                ' cancels without setting a directory still causes an ErrorState.
                                If Trim(DirectoryToSave) = String.Empty Then
                                    RaiseEvent ErrorState(_Fields(f).Name, "Não foi especificado um diretório válido para o qual o arquivo será gravado no servidor")
                                ElseIf Trim(FircketoName) = String.Empty Then
                                    RaiseEvent ErrorState(_Fields(f).Name, "Não foi especificado um nome de arquivo válido para o qual o arquivo enviado será gravado")
                                Else
                                    ' The two parts are joined without adding a separator, so
                                    ' DirectoryToSave must end with one.
                                    FircketoName = DirectoryToSave + FircketoName
                                    If Cancel = False Then
                                        Dim TextError As String = String.Empty
                                        ' A read failure comes back as Nothing with the reason in
                                        ' TextError, which is forwarded unchanged.
                                        Dim bvetor As Byte() = ProcessUploadedFile(i, TextError)
                                        If IsNothing(bvetor) Then
                                            RaiseEvent ErrorState(_Fields(f).Name, TextError)
                                        Else
                                            If Not Arquivos.GravarArquivoBinario(FircketoName, bvetor, True, True, String.Empty) Then
                                                RaiseEvent ErrorState(_Fields(f).Name, "Não foi possível gravar o arquivo de imagem no servidor web")
                                            Else
                                                ' Raised only after the bytes were written, with the
                                                ' full path built above.
                                                RaiseEvent FileImageReadyToProcess(FircketoName)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End Sub


        ''' <summary>
        ''' Processa o arquivo descarregado e o grava internamente. Deve ser chamada após o carregamento da página, e fará a leitura dos dados uploaded para o servidor
        ''' </summary>
        ''' <param name="IndexArquivo">Índice do arquivo descarregado (Despreza outras partes da página)</param>
        ''' <param name="TextError">Texto descritivo de erro (se houver)</param>
        Private Function ProcessUploadedFile(IndexArquivo As Integer, ByRef TextError As String) As Byte()
            Try
                Dim PostFile As System.Web.HttpPostedFile, [cType] As String
                PostFile = Me.Page.Request.Files(IndexArquivo)
                TextError = String.Empty
                [cType] = PostFile.ContentType
                ' A zero length means nothing usable arrived for this input.
                If PostFile.ContentLength <= 0 Then
                    TextError = "O arquivo parece não ter sido descarregado no servidor web"
                    Return Nothing
                End If
                ' Only the content type sent with the file is checked, by suffix and ignoring
                ' case: "image/jpeg" and "image/pjpeg" are accepted, and everything else is
                ' rejected.
                If Not [cType].EndsWith("image/pjpeg", StringComparison.InvariantCultureIgnoreCase) AndAlso Not [cType].EndsWith("image/jpeg", StringComparison.InvariantCultureIgnoreCase) Then
                    TextError = "Somente arquivos de imagens com extensão .jpg são aceitos. O Arquivo descarregado parece não ser nenhum arquivo de imagem .jpg válido"
                    Return Nothing
                End If

                'Deve ser lido de forma binária 
                PostFile.InputStream.Position = 0
                ' Reads exactly ContentLength bytes from the rewound stream; closing the reader
                ' also closes the posted file's stream.
                Dim Reader As New System.IO.BinaryReader(PostFile.InputStream)
                Dim bvetor() As Byte = Reader.ReadBytes(PostFile.ContentLength)
                Reader.Close()
                Reader.Dispose()
                Return bvetor
            Catch ex As Exception
                ' Any exception turns into a Nothing result, with the full exception text as the
                ' error message.
                TextError = ex.ToString
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Obtém ou define uma propriedade que indica se o campo foi habilitado. Esta propriedade deve ser utilizada com cautela, pois o sistema processa-a depois do carregamento do formulário. Se utilizada para objetos gerados dinâmicamente é necessário que seja setada a cada evento de PostBack (pois nas propriedades dinâmicas, não há gerenciamento automático de PostBack)
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public Property FieldEnabled(FieldName As String) As Boolean
            Get
                Dim i As Integer = Me(FieldName)
                If i >= 0 Then
                    ' Reads the property named by PropertyEnabled late-bound from the editor
                    ' control; unknown fields read as False.
                    Return CallByName(Rows(i).Cells(1).Controls(0), PropertyEnabled, CallType.Get)
                Else
                    Return False
                End If
            End Get

            Set(value As Boolean)
                Dim i As Integer = Me(FieldName)
                If i >= 0 Then
                    ' CallType.Let assigns the property late-bound; unknown names are ignored.
                    CallByName(Rows(i).Cells(1).Controls(0), PropertyEnabled, CallType.Let, value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Coloca o foco de digitação sobre o campo
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public Sub FieldSetFocus(FieldName As String)
            Dim i As Integer = Me(FieldName)
            If i >= 0 Then
                ' Invokes the method named by MethodFocus on the editor control; unknown names do
                ' nothing.
                CallByName(Rows(i).Cells(1).Controls(0), MethodFocus, CallType.Method)
            End If
        End Sub


        ''' <summary>
        ''' Obtem uma propriedade que indica se o campo existe ou não
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public Function FieldExists(FieldName As String) As Boolean
            Dim i As Integer = Me(FieldName)
            Return i >= 0
        End Function


        ''' <summary>
        ''' Obtém uma propriedade que indica se a leitura de chave deve ser via à direita ou não (como interpretar campos de ComboBox ou CheckBox para obtenção ou definição de valor)
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public ReadOnly Property FieldUseValRight(FieldName As String) As Boolean
            Get
                Dim i As Integer = Me(FieldName)
                If i < 0 Then Return False
                ' Read from the stored field description, so it works even before the rows are
                ' built.
                Return _Fields(i).UseRightValue
            End Get
        End Property


        ''' <summary>
        ''' Obtém ou define um título de campo
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public Property FieldCaption(FieldName As String) As String
            Get
                Dim i As Integer = Me(FieldName)
                If i < 0 Then Return String.Empty
                ' Reads the caption cell, not _Fields. The setter changes only the cell, so the
                ' Caption that PreRender caches and BuildTable uses on the next request stays as
                ' inserted.
                Return Rows(i).Cells(0).Text
            End Get

            Set(value As String)
                Dim i As Integer = Me(FieldName)
                If i >= 0 Then
                    Rows(i).Cells(0).Text = value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Obtém ou define a visibilidade de um campo
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        Public Property FieldVisible(FieldName As String) As Boolean
            Get
                Dim i As Integer = Me(FieldName)
                If i < 0 Then Return False
                ' Hides or shows the whole row, caption included.
                Return Rows(i).Visible
            End Get

            Set(value As Boolean)
                Dim i As Integer = Me(FieldName)
                If i >= 0 Then
                    Rows(i).Visible = value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Limpa a tabela e todos os seus campos
        ''' </summary>
        Public Shadows Sub Clear()
            ' Removes the rows, the field descriptions and the cached ViewState entry; fields must
            ' be inserted and built again before the accessors can use them.
            Rows.Clear()
            _Fields.Clear()
            SetValue("FormTableCacheVS", Nothing)
        End Sub


        ''' <summary>
        ''' Limpa todos os valores de todos os campos da tabela
        ''' </summary>
        Public Sub ClearFieldValues()
            ' Loops over the rows and relies on row i naming field i. The setter's rules apply per
            ' style: check boxes are unchecked, text editors are emptied, and drop-downs select
            ' the first item whose Val is 0, if there is one.
            For i As Integer = 0 To Rows.Count - 1
                FieldValue(FieldName(i)) = String.Empty
            Next
        End Sub


        ''' <summary>
        ''' Estrutura salva no ViewState para cache interno dos dados de componentes da tabela
        ''' </summary>
        <Serializable()> _
        Public Structure FormTableCacheVS
            ''' <summary>
            ''' Campos cacheados
            ''' </summary>
            Public Fields As List(Of FormTableFieldModel)
            ''' <summary>
            ''' Percentual de largura de campos
            ''' </summary>
            Public FieldsWidthPercent As Integer
            ''' <summary>
            ''' Alinhamento do título de campo
            ''' </summary>
            Public FieldsCaptionAlign As HorizontalAlign
            ''' <summary>
            ''' Tamanho padrão dos componentes Edit (largura relativa à coluna)
            ''' </summary>
            Public FieldsTextBoxSize As Integer
            ''' <summary>
            ''' Determina se os dados estão ok para uso no cache
            ''' </summary>
            Public IsOk As Boolean
        End Structure

        ''' <summary>
        ''' Copies each editor's current value (except passwords) into the field's Value before saving, so on the next
        ''' request the rebuilt editors start from what was last shown. Without this, a postback
        ''' would rebuild them with the original defaults.
        ''' </summary>
        Private Sub PreRender__(sender As System.Object, e As System.EventArgs) Handles MyBase.PreRender
            ' Runs before rendering on every request, so the cache always reflects the last
            ' rendered state.
            Dim cache As New FormTableCacheVS
            If Not _Fields Is Nothing Then
                For i = 0 To _Fields.Count - 1
                    Dim item As FormTableFieldModel = _Fields(i)
                    ' Passwords are never cached, so a password box always comes back empty after
                    ' a postback.
                    If item.Style = FormTableFieldStyle.FTFStyleTextBoxPassword Then
                        item.Value = String.Empty
                    Else
                        item.Value = Me.FieldValue(_Fields(i).Name)
                        ' FieldValue returns the image link with PastaImagensUrl in front;
                        ' stripping it restores the relative path that BuildEditImage expects.
                        ' With the folder "~/img/", "~/img/a.jpg" is cached as "a.jpg".
                        If item.Style = FormTableFieldStyle.FTFStyleImage AndAlso _PastaImagensUrl <> String.Empty AndAlso Not IsNothing(item.Value) AndAlso item.Value.StartsWith(_PastaImagensUrl, StringComparison.Ordinal) Then
                            item.Value = item.Value.Substring(_PastaImagensUrl.Length)
                        End If
                    End If
                    ' The list holds structures, so the modified copy must be written back or the
                    ' change is lost.
                    _Fields(i) = item
                Next
                ' The cache refers to the same list as _Fields, not to a copy.
                cache.Fields = _Fields
                cache.FieldsWidthPercent = _FieldsWidthPercent
                cache.FieldsTextBoxSize = _FieldsTextBoxSize
                cache.FieldsCaptionAlign = _FieldsCaptionAlign
                ' IsOk marks the entry as filled, and Load checks it before using the cache.
                cache.IsOk = True
                SetValue("FormTableCacheVS", cache)
            End If
        End Sub
    End Class

End Namespace
