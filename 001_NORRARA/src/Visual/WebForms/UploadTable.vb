Imports System.Web.UI
Imports NORRARA.Visual.WebForms
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO

Namespace Visual.WebForms
''' <summary>
''' Builds a table of the files found under DirectoryFiles whose names start with PrefixFiles, one
''' row per file, plus a footer row for uploading a new file and saving descriptions; each file's
''' description lives in a sidecar text file named after it plus ".txt" (for example "foto.jpg" uses
''' "foto.jpg.txt").
''' </summary>
<Drawing.ToolboxBitmap(GetType(FileUpload))> _
<Security.SecuritySafeCritical()> _
Public NotInheritable Class UploadTable
    Inherits System.Web.UI.WebControls.WebControl
    Implements INamingContainer

#Region "Declarações de Publicas"
    ''' <summary>
    ''' Raised with the full exception text when saving an uploaded file throws.
    ''' </summary>
    Public Event ErroState(ByVal ErrorMessage As String)
    ''' <summary>
    ''' FileNameOnly is passed ByRef so a handler can rename the upload; setting it blank cancels
    ''' the save.
    ''' </summary>
    Public Event SaveNewFile(ByRef FileNameOnly As String, ByVal Extension As String)
#End Region

#Region "Declarações de privadas"
    Private _HtmlTable As System.Web.UI.HtmlControls.HtmlTable = New System.Web.UI.HtmlControls.HtmlTable
    Private _FileUpload As FileUpload = New FileUpload
    Private WithEvents _ButtonUpload As System.Web.UI.WebControls.Button = New System.Web.UI.WebControls.Button
    Private WithEvents _ButtonSaveDesc As System.Web.UI.WebControls.Button = New System.Web.UI.WebControls.Button
    Private _lblLoad As Label = New Label
    Private _DirectoryFiles As String = String.Empty
    Private _PrefixFiles As String = String.Empty

    Public Sub New()
        _HtmlTable.Border = 1
        _HtmlTable.BorderColor = String.Empty
        _HtmlTable.CellPadding = 2
        _HtmlTable.CellSpacing = 0
        _HtmlTable.Width = String.Empty
        _HtmlTable.Align = "Center"
    End Sub
#End Region

#Region "Declarações de Propriedades"
    ''' <summary>
    ''' The setter also writes ViewState because Page_Load reloads the field from ViewState on every
    ''' request, which would otherwise reset it to empty.
    ''' </summary>
    Public Property DirectoryFiles() As String
        Get
            Return _DirectoryFiles
        End Get
        Set(ByVal value As String)
            _DirectoryFiles = value
            ViewState("_DirectoryFiles") = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the rows on demand, for example after DirectoryFiles or PrefixFiles change later in
    ''' the request than Page_Load.
    ''' </summary>
    Public Sub Initialize()
        _HtmlTable_Init()
    End Sub

    ''' <summary>
    ''' Returns empty when no virtual directory is set; otherwise maps it through the current
    ''' request, so it needs the control to be on a page.
    ''' </summary>
    Public ReadOnly Property DirectoryOnServer() As String
        Get
            If Trim(_DirectoryFiles) = String.Empty Then
                Return String.Empty
            End If
            Return Page.Request.MapPath(_DirectoryFiles)
        End Get
    End Property

    ''' <summary>
    ''' Not kept in ViewState, so it must be set again on every request before the table is built,
    ''' or the filter and upload prefix become empty.
    ''' </summary>
    Public Property PrefixFiles() As String
        Get
            Return _PrefixFiles
        End Get
        Set(ByVal value As String)
            _PrefixFiles = value
        End Set
    End Property
#End Region

#Region "Declarações de Métodos&Funções"
    ''' <summary>
    ''' The table and its child controls are rebuilt with the same IDs on every request, so posted
    ''' textbox values and button or link events can be matched to them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) _
                                    Handles MyBase.Load
        _DirectoryFiles = Trim(CStr(ViewState("_DirectoryFiles")))
        _HtmlTable.ID = "PanelUpload"
        Controls.Add(_HtmlTable)

        Call _HtmlTable_Init()
    End Sub

    ''' <summary>
    ''' Data cells are filled in this order: 0 file name, 1 delete link, 2 description box, 3
    ''' preview; _ButtonSaveDesc_Click relies on cells 1 and 2.
    ''' </summary>
    Private Sub _HtmlTable_Init()
        Dim _cel As HtmlTableCell = Nothing
        Dim _row As HtmlTableRow

        Dim td_color As String

        Dim _list_files As IO.FileInfo() = Nothing
        Dim file_name As String
        Dim s1 As String
        Dim txt As System.Web.UI.WebControls.TextBox
        Dim lnk As LinkButton
        Dim file_ext As String
        Dim usarColuna As Boolean
        Dim tipoArquivo As Arquivos.TiposArquivosGenericos

        Dim _thumb As GetThumb

        Dim sError As String = String.Empty

        _HtmlTable.Rows.Clear()

        _row = New HtmlTableRow
        _cel = Nothing
        td_color = "#BDD7FF"
        _cel = New HtmlTableCell
        _cel.BgColor = td_color
        _cel.NoWrap = True
        _cel.Align = "Center"
        _cel.VAlign = "Middle"
        _cel.Width = "25%"
        _cel.InnerHtml = "<b>Del</b>"

        _row.Cells.Add(_cel)

        _cel = New HtmlTableCell
        _cel.BgColor = td_color
        _cel.NoWrap = True
        _cel.Align = "Center"
        _cel.VAlign = "Middle"
        _cel.Width = "20%"
        _cel.InnerHtml = "<b>Arquivo</b>"

        _row.Cells.Add(_cel)

        _cel = New HtmlTableCell
        _cel.BgColor = td_color
        _cel.NoWrap = True
        _cel.Align = "Center"
        _cel.VAlign = "Middle"
        _cel.Width = "25%"
        _cel.InnerHtml = "<b>Prévia</b>"

        _row.Cells.Add(_cel)

        _cel = New HtmlTableCell
        _cel.BgColor = td_color
        _cel.NoWrap = True
        _cel.Align = "Center"
        _cel.VAlign = "Middle"
        _cel.Width = "30%"
        _cel.InnerHtml = "<b>Descrição</b>"

        _row.Cells.Add(_cel)

        _HtmlTable.Rows.Add(_row)

        ' With no directory set, only the header row exists and neither file rows nor the footer
        ' are rendered.
        If Trim(_DirectoryFiles) <> String.Empty Then
            If Arquivos.DirExiste(DirectoryOnServer, True, String.Empty) Then
                ' Only files matching prefix & "*.*" are listed, so a prefix of "ped1_" shows
                ' "ped1_a.pdf" but not "ped2_a.pdf".
                If Arquivos.ListarArquivos(DirectoryOnServer, _list_files, False, True, _
                            New String() {Trim(_PrefixFiles) & "*.*"}, sError) Then

                    ' Sorting by full path keeps the row order, and therefore the generated
                    ' control IDs, the same between requests.
                    _list_files = (From b As FileInfo In _list_files Order By b.FullName
                               Select b).ToArray
                    _thumb = New GetThumb

                    For index = 0 To _list_files.Length - 1
                        usarColuna = True
                        file_ext = LCase(Trim(_list_files(index).Extension))
                        ' Sidecar descriptions (".txt") and ".lnk" files get no row of their own.
                        If file_ext = ".txt" OrElse file_ext = ".lnk" Then
                            usarColuna = False
                        End If
                        If usarColuna Then

                            _row = New HtmlTableRow

                            file_name = _list_files(index).FullName & ".txt"
                            s1 = String.Empty
                            If Arquivos.ArquivoExiste(file_name, False) Then
                                s1 = Arquivos.LerArquivoTexto(file_name, True, Nothing, String.Empty, False)
                            End If

                            _cel = New HtmlTableCell
                            _cel.Align = "Left"
                            _cel.VAlign = "Middle"
                            _cel.Width = "25%"
                            _cel.NoWrap = True
                            _cel.InnerHtml = System.Web.HttpUtility.HtmlEncode(_list_files(index).Name)
                            _row.Cells.Add(_cel)

                            _cel = New HtmlTableCell
                            _cel.Align = "Center"
                            _cel.VAlign = "Middle"
                            _cel.Width = "20%"
                            lnk = New LinkButton
                            lnk.Text = "<img src='../images/icones/icone_del_p.png' border=0 >"
                            lnk.CommandName = "dell"
                            lnk.CommandArgument = _list_files(index).FullName
                            lnk.ToolTip = "Remover"
                            ' Rows.Count still excludes the row being built, so the first file's
                            ' controls get the suffix 1 (the header is row 0), and the link and
                            ' textbox in one row share the same number.
                            lnk.ID = "lnkDelIt" & CStr(_HtmlTable.Rows.Count)
                            _cel.Controls.Add(lnk)

                            ' Routes the link's Command to the overload that takes
                            ' CommandEventArgs, which does the deletion.
                            AddHandler lnk.Command, AddressOf _HtmlTable_Init

                            _row.Cells.Add(_cel)

                            _cel = New HtmlTableCell
                            _cel.Align = "Center"
                            _cel.VAlign = "Bottom"
                            _cel.Width = "25%"
                            txt = New System.Web.UI.WebControls.TextBox
                            txt.TextMode = TextBoxMode.MultiLine
                            txt.Rows = 6
                            txt.MaxLength = 254
                            txt.ID = "txtDesc" & CStr(_HtmlTable.Rows.Count)
                            txt.Width = New Unit(100, UnitType.Percentage)
                            txt.BorderWidth = 0
                            ' The description is read before s1 is reused below for the preview
                            ' type name.
                            txt.Text = s1
                            _cel.Controls.Add(txt)
                            _row.Cells.Add(_cel)

                            _cel = New HtmlTableCell
                            _cel.Align = "Center"
                            _cel.VAlign = "Middle"
                            _cel.NoWrap = True
                            _cel.Width = "30%"
                            ' Images are previewed from their own virtual path; every other type
                            ' gets a stock resource picture chosen by type name.
                            tipoArquivo = Arquivos.RetornaTipoArquivo(_list_files(index).Name)
                            Select Case tipoArquivo
                                Case Arquivos.TiposArquivosGenericos.Imagem
                                    _cel.InnerHtml = "<img src='" & System.Web.HttpUtility.HtmlEncode(Arquivos.AdDirSep(_DirectoryFiles, True, String.Empty, False) & _
                                                            _list_files(index).Name) & "' _" & _
                                                            _thumb.CriaMiniaturaImagem( _
                                                                Arquivos.AdDirSep(_DirectoryFiles, True, String.Empty, False) & _list_files(index).Name, 72, 0, _
                                                                String.Empty, Drawing.KnownColor.White) & " border=0'>"

                                Case Else
                                    ' Maps the file type to a resource key; unrecognised types
                                    ' fall back to "Desconhecido".
                                    Select Case tipoArquivo
                                        Case Arquivos.TiposArquivosGenericos.Programa
                                            s1 = "Program"
                                        Case Arquivos.TiposArquivosGenericos.Audio
                                            s1 = "Audio"
                                        Case Arquivos.TiposArquivosGenericos.PDF
                                            s1 = "PDF"
                                        Case Arquivos.TiposArquivosGenericos.Texto
                                            s1 = "Texto"
                                        Case Arquivos.TiposArquivosGenericos.Video
                                            s1 = "Video"
                                        Case Arquivos.TiposArquivosGenericos.Zip
                                            s1 = "Zip"
                                        Case Else
                                            s1 = "Desconhecido"
                                    End Select

                                    s1 = _thumb.CriaMiniaturaImagem(Recursos.RecImagem(s1, Nothing), _
                                                                            72, 0, String.Empty, Drawing.KnownColor.White)

                                    _cel.InnerHtml = "<img src='" & s1 & "' border=0>"
                            End Select
                            _row.Cells.Add(_cel)

                            _HtmlTable.Rows.Add(_row)
                        End If
                    Next index

                    _thumb = Nothing
                End If
            End If

            ' The footer spans all header columns and is always the last row, which FileCount and
            ' the save loop count on.
            _row = New HtmlTableRow
            _cel = New HtmlTableCell
            _cel.ColSpan = _HtmlTable.Rows(0).Cells.Count
            _cel.Align = "left"
            _cel.VAlign = "Bottom"
            _lblLoad.Text = "Escolha um arquivo para ser adicionado. &nbsp;"
            _lblLoad.Style("vertical-align") = "middle"
            _FileUpload.Width = New Unit(32, UnitType.Pixel)
            _FileUpload.Style("vertical-align") = "middle"
            _FileUpload.ID = "_FileUpload"

            _ButtonUpload.Text = "Adicionar"
            _ButtonUpload.Style("vertical-align") = "middle"
            _ButtonUpload.ToolTip = "Carregar o arquivo indicado no campo ao lado."
            _ButtonUpload.ID = "_ButtonUpload"
            _ButtonUpload.CommandName = "_AddFile"

            _ButtonSaveDesc.ToolTip = "Guarda todas as descrições dos arquivos atualmente mostrados."
            _ButtonSaveDesc.Text = "Gravar descrições"
            _ButtonSaveDesc.ID = "_ButtonSaveDesc"
            _ButtonSaveDesc.Style("vertical-align") = "middle"

            ' All footer controls take the upload field's height so they line up.
            _lblLoad.Height = _FileUpload.Height
            _ButtonUpload.Height = _FileUpload.Height
            _ButtonSaveDesc.Height = _FileUpload.Height

            _cel.ID = "PanelTarget"
            _cel.Controls.Add(_lblLoad)
            _cel.Controls.Add(_FileUpload)
            _cel.Controls.Add(_ButtonUpload)
            _cel.Controls.Add(_ButtonSaveDesc)

            _row.Cells.Add(_cel)
            _row.ID = "PanelULButt"

            _HtmlTable.Rows.Add(_row)

        End If
    End Sub

    ''' <summary>
    ''' Acts only on the "dell" command (any case) when its argument names an existing file; it
    ''' deletes that file and any sidecar, then rebuilds the table so the row disappears in the same
    ''' response.
    ''' </summary>
    Private Sub _HtmlTable_Init(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.CommandEventArgs)

        'Verifica se esta excluindo uma imagem e texto.
        If LCase(Trim(e.CommandName)) = "dell" AndAlso Trim(CStr(e.CommandArgument)) <> String.Empty AndAlso Arquivos.ArquivoExiste(CStr(e.CommandArgument), False) Then
            Arquivos.ApagarArquivo(CStr(e.CommandArgument), False, True, String.Empty)
            If Arquivos.ArquivoExiste(CStr(e.CommandArgument) & ".txt", False) Then
                Arquivos.ApagarArquivo(CStr(e.CommandArgument) & ".txt", False, True, String.Empty)
            End If
            _HtmlTable_Init() 'atualiza a tabela.
        End If
    End Sub

    Private Sub _ButtonUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ButtonUpload.Click
        Dim d As String 'Directory
        Dim a As String 'FileName

        Try

            ' Nothing is saved without a posted file and a virtual directory, but the table is
            ' still rebuilt.
            If _FileUpload.HasFile AndAlso _DirectoryFiles <> String.Empty Then

                d = Arquivos.AdDirSep(Page.Request.MapPath(_DirectoryFiles), False, String.Empty, False)
                ' The target directory is created on the first upload.
                If Not Arquivos.DirExiste(d, True, String.Empty) Then
                    Arquivos.CriarPasta(d, String.Empty)
                End If
                a = Trim(_PrefixFiles) & Arquivos.RetornaNomeArquivo(_FileUpload.FileName, False)
                RaiseEvent SaveNewFile(a, Trim(Arquivos.RetornaExtensaoArquivo(_FileUpload.FileName, String.Empty)))
                If Trim(a) <> String.Empty Then
                    a = Arquivos.RetornaNomeArquivo(a, False)
                    ' The saved path is lowercased as a whole: if a is "ped1_nota" here, the
                    ' extension is ".PDF" and d is "C:\Site\Docs\", the file becomes
                    ' "c:\site\docs\ped1_notauploaded.pdf".
                    a = LCase(Trim(d & a & "Uploaded" & Trim(Arquivos.RetornaExtensaoArquivo(_FileUpload.FileName, String.Empty))))

                    ' An existing file with the same path is deleted first, so a repeated upload
                    ' replaces it.
                    If Arquivos.ArquivoExiste(a, False) Then Arquivos.ApagarArquivo(a, False, True, String.Empty)
                    Arquivos.GravarArquivoBinario(a, _FileUpload.FileBytes, False, True, String.Empty)
                End If

            End If

            _HtmlTable_Init()

        Catch ex As Exception
            ' On failure the table is not rebuilt in this handler.
            RaiseEvent ErroState(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Retorna, o numero de anexo utilizado no momento
    ''' </summary>
    Public ReadOnly Property FileCount() As Integer
        Get
            ' Excludes the header and footer rows; it gives -1 when no directory is set, because
            ' then only the header row exists.
            Return _HtmlTable.Rows.Count - 2
        End Get
    End Property

    Private Sub _ButtonSaveDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ButtonSaveDesc.Click
        Dim i As Integer
        Dim s1 As String
        Dim s2 As String

        ' Rows 1 to Count-2 are the file rows between the header and footer; the textboxes already
        ' hold the posted text because they were recreated in Page_Load.
        For i = 1 To _HtmlTable.Rows.Count - 2

            s1 = CType(_HtmlTable.Rows(i).Cells(2).Controls(0), System.Web.UI.WebControls.TextBox).Text
            s2 = CType(_HtmlTable.Rows(i).Cells(1).Controls(0), System.Web.UI.WebControls.LinkButton).CommandArgument & ".txt"

            ' Each file's description is written to its path plus ".txt", even when the text is
            ' empty.
            Arquivos.GravarArquivoTexto(s2, s1, False, True, Nothing, String.Empty)

        Next
        _HtmlTable_Init()
    End Sub

    ''' <summary>
    ''' Funçao para salvar as descrições dos arquivos.
    ''' </summary>
    ''' <remarks>Esta funçao so salva as descrições dos arquivos já salvos na uploadtable.
    '''</remarks>
    Public Sub SaveAllDesc()
        ' The click handler never reads its arguments, so Nothing is passed for both.
        _ButtonSaveDesc_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' função responsável por excluir o diretório relacionado a uploadtable, caso o diretório
    ''' não tenha arquivos.
    ''' </summary>
    Public Sub CleanDirectoryFiles()
        Dim d As String 'Directory

        d = DirectoryOnServer()

        If Trim(d) <> String.Empty Then
            ' The folder is removed only when it exists and is empty.
            If Arquivos.DirExiste(d, True, String.Empty) AndAlso Not Arquivos.PastaTemConteudo(d) Then
                Arquivos.ApagarPasta(d, False, True)
            End If
        End If
    End Sub
#End Region

End Class


End Namespace
