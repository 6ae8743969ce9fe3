<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public HintToolTip As System.Windows.Forms.ToolTip
    Public WithEvents colCurso As System.Windows.Forms.ColumnHeader
    Public WithEvents lswCurso As NORRARA.Visual.WinForms.ListView
    Public WithEvents lsbCurso As System.Windows.Forms.CheckedListBox
    Public WithEvents lblSelecao As System.Windows.Forms.Label
    Public WithEvents cbxCurso As System.Windows.Forms.ComboBox
    Public WithEvents txtChaveDescricao As System.Windows.Forms.TextBox
    Public WithEvents btnPesqChave As NORRARA.Visual.WinForms.ButtonPesqRapida
    Public WithEvents txtChave As NORRARA.Visual.WinForms.TextBox
    Public WithEvents txtCodigo As NORRARA.Visual.WinForms.TextBox
    Public WithEvents btnPesqCodigo As NORRARA.Visual.WinForms.ButtonPesqRapida
    Public WithEvents txtCodigoDescricao As System.Windows.Forms.TextBox
    Public WithEvents dtpDtVencimento As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpDtInclusa As System.Windows.Forms.DateTimePicker
    Public WithEvents grdConsulta As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents lblSemDados As System.Windows.Forms.Label
    Public WithEvents btnVisualizar As NORRARA.Visual.WinForms.ButtonVisualizar
    Public WithEvents btnConsultar As NORRARA.Visual.WinForms.ButtonConsultar
    Public WithEvents btnFechar As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents grpBotoes As System.Windows.Forms.GroupBox
    Public WithEvents lnkChave As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents lnkCodigo As NORRARA.Visual.WinForms.LinkLabel
    Public WithEvents lblLista As System.Windows.Forms.Label
    Public WithEvents lblCurso As System.Windows.Forms.Label
    Public WithEvents cbxTipoData As System.Windows.Forms.ComboBox
    Friend WithEvents lblAviso As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaForm2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnVisualizar = New NORRARA.Visual.WinForms.ButtonVisualizar()
        Me.lswCurso = New NORRARA.Visual.WinForms.ListView()
        Me.colCurso = New System.Windows.Forms.ColumnHeader()
        Me.lsbCurso = New System.Windows.Forms.CheckedListBox()
        Me.lblSelecao = New System.Windows.Forms.Label()
        Me.cbxCurso = New System.Windows.Forms.ComboBox()
        Me.txtChaveDescricao = New System.Windows.Forms.TextBox()
        Me.btnPesqChave = New NORRARA.Visual.WinForms.ButtonPesqRapida()
        Me.txtChave = New NORRARA.Visual.WinForms.TextBox()
        Me.txtCodigo = New NORRARA.Visual.WinForms.TextBox()
        Me.btnPesqCodigo = New NORRARA.Visual.WinForms.ButtonPesqRapida()
        Me.txtCodigoDescricao = New System.Windows.Forms.TextBox()
        Me.dtpDtVencimento = New System.Windows.Forms.DateTimePicker()
        Me.dtpDtInclusa = New System.Windows.Forms.DateTimePicker()
        Me.grdConsulta = New NORRARA.Visual.WinForms.Grid.FlexGrid()
        Me.lblSemDados = New System.Windows.Forms.Label()
        Me.grpBotoes = New System.Windows.Forms.GroupBox()
        Me.btnConsultar = New NORRARA.Visual.WinForms.ButtonConsultar()
        Me.btnFechar = New NORRARA.Visual.WinForms.ButtonFechar()
        Me.lnkChave = New NORRARA.Visual.WinForms.LinkLabel()
        Me.lnkCodigo = New NORRARA.Visual.WinForms.LinkLabel()
        Me.lblLista = New System.Windows.Forms.Label()
        Me.lblCurso = New System.Windows.Forms.Label()
        Me.cbxTipoData = New System.Windows.Forms.ComboBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        CType(Me.grdConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnVisualizar
        '
        Me.btnVisualizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVisualizar.AutoSize = True
        Me.btnVisualizar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnVisualizar.BackColor = System.Drawing.SystemColors.Control
        Me.btnVisualizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnVisualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVisualizar.Location = New System.Drawing.Point(564, 12)
        Me.btnVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnVisualizar.Name = ResourceStrings.Lookup(735057229)
        Me.btnVisualizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnVisualizar.Size = New System.Drawing.Size(61, 24)
        Me.btnVisualizar.TabIndex = 1
        Me.btnVisualizar.Text = ResourceStrings.Lookup(735057206)
        Me.HintToolTip.SetToolTip(Me.btnVisualizar, ResourceStrings.Lookup(735057188))
        Me.btnVisualizar.UseVisualStyleBackColor = False
        '
        'lswCurso
        '
        Me.lswCurso.BackColor = System.Drawing.SystemColors.Window
        Me.lswCurso.CheckBoxes = True
        Me.lswCurso.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCurso})
        Me.lswCurso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lswCurso.FullRowSelect = True
        Me.lswCurso.HideSelection = False
        Me.lswCurso.Location = New System.Drawing.Point(102, 36)
        Me.lswCurso.MultiSelect = False
        Me.lswCurso.Name = ResourceStrings.Lookup(735057526)
        Me.lswCurso.Size = New System.Drawing.Size(586, 76)
        Me.lswCurso.TabIndex = 3
        Me.lswCurso.UseCompatibleStateImageBehavior = False
        Me.lswCurso.View = System.Windows.Forms.View.Details
        '
        'colCurso
        '
        Me.colCurso.Text = ResourceStrings.Lookup(735057509)
        Me.colCurso.Width = 353
        '
        'lsbCurso
        '
        Me.lsbCurso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsbCurso.BackColor = System.Drawing.SystemColors.Window
        Me.lsbCurso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lsbCurso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsbCurso.Location = New System.Drawing.Point(420, 131)
        Me.lsbCurso.Name = ResourceStrings.Lookup(735073616)
        Me.lsbCurso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lsbCurso.Size = New System.Drawing.Size(268, 139)
        Me.lsbCurso.TabIndex = 20
        '
        'lblSelecao
        '
        Me.lblSelecao.AutoSize = True
        Me.lblSelecao.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelecao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelecao.Location = New System.Drawing.Point(417, 115)
        Me.lblSelecao.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSelecao.Name = ResourceStrings.Lookup(735108871)
        Me.lblSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelecao.Size = New System.Drawing.Size(41, 13)
        Me.lblSelecao.TabIndex = 19
        Me.lblSelecao.Text = ResourceStrings.Lookup(735059014)
        '
        'cbxCurso
        '
        Me.cbxCurso.BackColor = System.Drawing.SystemColors.Window
        Me.cbxCurso.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxCurso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCurso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxCurso.Location = New System.Drawing.Point(102, 12)
        Me.cbxCurso.Name = ResourceStrings.Lookup(735057544)
        Me.cbxCurso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxCurso.Size = New System.Drawing.Size(586, 21)
        Me.cbxCurso.TabIndex = 1
        '
        'txtChaveDescricao
        '
        Me.txtChaveDescricao.AcceptsReturn = True
        Me.txtChaveDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.txtChaveDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChaveDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChaveDescricao.Location = New System.Drawing.Point(228, 153)
        Me.txtChaveDescricao.Margin = New System.Windows.Forms.Padding(1)
        Me.txtChaveDescricao.MaxLength = 0
        Me.txtChaveDescricao.Name = ResourceStrings.Lookup(735107319)
        Me.txtChaveDescricao.ReadOnly = True
        Me.txtChaveDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChaveDescricao.Size = New System.Drawing.Size(188, 20)
        Me.txtChaveDescricao.TabIndex = 11
        Me.txtChaveDescricao.TabStop = False
        '
        'btnPesqChave
        '
        Me.btnPesqChave.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesqChave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesqChave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesqChave.Image = CType(resources.GetObject(ResourceStrings.Lookup(735054699)), System.Drawing.Image)
        Me.btnPesqChave.Location = New System.Drawing.Point(206, 152)
        Me.btnPesqChave.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesqChave.Name = ResourceStrings.Lookup(735054671)
        Me.btnPesqChave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPesqChave.Size = New System.Drawing.Size(21, 21)
        Me.btnPesqChave.TabIndex = 10
        Me.btnPesqChave.TabStop = False
        Me.btnPesqChave.UseVisualStyleBackColor = False
        '
        'txtChave
        '
        Me.txtChave.CaracterEspecialPermitir = String.Empty
        Me.txtChave.Location = New System.Drawing.Point(102, 153)
        Me.txtChave.Margin = New System.Windows.Forms.Padding(1)
        Me.txtChave.MaxLength = 13
        Me.txtChave.Name = ResourceStrings.Lookup(735107296)
        Me.txtChave.Size = New System.Drawing.Size(103, 20)
        Me.txtChave.TabIndex = 9
        Me.txtChave.TipoDados = CType(1, NORRARA.Visual.WinForms.TiposDadosForms)
        '
        'txtCodigo
        '
        Me.txtCodigo.CaracterEspecialPermitir = String.Empty
        Me.txtCodigo.Location = New System.Drawing.Point(102, 131)
        Me.txtCodigo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodigo.MaxLength = 10
        Me.txtCodigo.Name = ResourceStrings.Lookup(735102710)
        Me.txtCodigo.Size = New System.Drawing.Size(82, 20)
        Me.txtCodigo.TabIndex = 5
        Me.txtCodigo.TipoDados = CType(1, NORRARA.Visual.WinForms.TiposDadosForms)
        '
        'btnPesqCodigo
        '
        Me.btnPesqCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesqCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesqCodigo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesqCodigo.Image = CType(resources.GetObject(ResourceStrings.Lookup(735059219)), System.Drawing.Image)
        Me.btnPesqCodigo.Location = New System.Drawing.Point(185, 130)
        Me.btnPesqCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesqCodigo.Name = ResourceStrings.Lookup(735059700)
        Me.btnPesqCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPesqCodigo.Size = New System.Drawing.Size(21, 21)
        Me.btnPesqCodigo.TabIndex = 6
        Me.btnPesqCodigo.TabStop = False
        Me.btnPesqCodigo.UseVisualStyleBackColor = False
        '
        'txtCodigoDescricao
        '
        Me.txtCodigoDescricao.AcceptsReturn = True
        Me.txtCodigoDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigoDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoDescricao.Location = New System.Drawing.Point(207, 131)
        Me.txtCodigoDescricao.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCodigoDescricao.MaxLength = 0
        Me.txtCodigoDescricao.Name = ResourceStrings.Lookup(735101020)
        Me.txtCodigoDescricao.ReadOnly = True
        Me.txtCodigoDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoDescricao.Size = New System.Drawing.Size(209, 20)
        Me.txtCodigoDescricao.TabIndex = 7
        Me.txtCodigoDescricao.TabStop = False
        '
        'dtpDtVencimento
        '
        Me.dtpDtVencimento.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDtVencimento.Location = New System.Drawing.Point(186, 177)
        Me.dtpDtVencimento.Name = ResourceStrings.Lookup(735066626)
        Me.dtpDtVencimento.Size = New System.Drawing.Size(82, 20)
        Me.dtpDtVencimento.TabIndex = 18
        '
        'dtpDtInclusa
        '
        Me.dtpDtInclusa.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDtInclusa.Location = New System.Drawing.Point(102, 177)
        Me.dtpDtInclusa.Name = ResourceStrings.Lookup(735067123)
        Me.dtpDtInclusa.Size = New System.Drawing.Size(82, 20)
        Me.dtpDtInclusa.TabIndex = 17
        '
        'grdConsulta
        '
        Me.grdConsulta.AllowMoveRows = False
        Me.grdConsulta.AllowSortColumns = False
        Me.grdConsulta.AllowUserToResizeRows = False
        Me.grdConsulta.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.grdConsulta.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.grdConsulta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdConsulta.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdConsulta.BackgroundColor = System.Drawing.Color.White
        Me.grdConsulta.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.grdConsulta.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grdConsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdConsulta.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdConsulta.GridColor = System.Drawing.SystemColors.ControlLight
        Me.grdConsulta.Location = New System.Drawing.Point(6, 276)
        Me.grdConsulta.LockChangeEvent = False
        Me.grdConsulta.MultiSelect = False
        Me.grdConsulta.Name = ResourceStrings.Lookup(735078762)
        Me.grdConsulta.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdConsulta.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdConsulta.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.grdConsulta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdConsulta.ShowLineNumbers = True
        Me.grdConsulta.Size = New System.Drawing.Size(682, 187)
        Me.grdConsulta.StandardTab = True
        Me.grdConsulta.TabIndex = 21
        '
        'lblSemDados
        '
        Me.lblSemDados.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSemDados.BackColor = System.Drawing.SystemColors.Control
        Me.lblSemDados.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSemDados.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSemDados.ForeColor = System.Drawing.Color.Gray
        Me.lblSemDados.Location = New System.Drawing.Point(141, 350)
        Me.lblSemDados.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSemDados.Name = ResourceStrings.Lookup(735078861)
        Me.lblSemDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSemDados.Size = New System.Drawing.Size(412, 31)
        Me.lblSemDados.TabIndex = 22
        Me.lblSemDados.Text = ResourceStrings.Lookup(735057595)
        Me.lblSemDados.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpBotoes
        '
        Me.grpBotoes.BackColor = System.Drawing.SystemColors.Control
        Me.grpBotoes.Controls.Add(Me.btnConsultar)
        Me.grpBotoes.Controls.Add(Me.btnVisualizar)
        Me.grpBotoes.Controls.Add(Me.btnFechar)
        Me.grpBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpBotoes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBotoes.Location = New System.Drawing.Point(0, 466)
        Me.grpBotoes.Name = ResourceStrings.Lookup(735073837)
        Me.grpBotoes.Padding = New System.Windows.Forms.Padding(0)
        Me.grpBotoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpBotoes.Size = New System.Drawing.Size(694, 42)
        Me.grpBotoes.TabIndex = 23
        Me.grpBotoes.TabStop = False
        '
        'btnConsultar
        '
        Me.btnConsultar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConsultar.AutoSize = True
        Me.btnConsultar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnConsultar.BackColor = System.Drawing.SystemColors.Control
        Me.btnConsultar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnConsultar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnConsultar.Location = New System.Drawing.Point(500, 12)
        Me.btnConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnConsultar.Name = ResourceStrings.Lookup(735078710)
        Me.btnConsultar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnConsultar.Size = New System.Drawing.Size(61, 24)
        Me.btnConsultar.TabIndex = 0
        Me.btnConsultar.Text = ResourceStrings.Lookup(735057484)
        Me.btnConsultar.UseVisualStyleBackColor = False
        '
        'btnFechar
        '
        Me.btnFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechar.AutoSize = True
        Me.btnFechar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFechar.BackColor = System.Drawing.SystemColors.Control
        Me.btnFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFechar.Location = New System.Drawing.Point(628, 12)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnFechar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.btnFechar.Name = ResourceStrings.Lookup(735067568)
        Me.btnFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFechar.Size = New System.Drawing.Size(60, 24)
        Me.btnFechar.TabIndex = 2
        Me.btnFechar.Text = ResourceStrings.Lookup(735066670)
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'lnkChave
        '
        Me.lnkChave.AutoSize = True
        Me.lnkChave.BackColor = System.Drawing.SystemColors.Control
        Me.lnkChave.Cursor = System.Windows.Forms.Cursors.Default
        Me.lnkChave.Location = New System.Drawing.Point(1, 156)
        Me.lnkChave.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkChave.Name = ResourceStrings.Lookup(735107281)
        Me.lnkChave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lnkChave.Size = New System.Drawing.Size(98, 13)
        Me.lnkChave.TabIndex = 8
        Me.lnkChave.Text = ResourceStrings.Lookup(735107262)
        Me.lnkChave.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkCodigo
        '
        Me.lnkCodigo.AutoSize = True
        Me.lnkCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.lnkCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lnkCodigo.Location = New System.Drawing.Point(60, 134)
        Me.lnkCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkCodigo.Name = ResourceStrings.Lookup(735102816)
        Me.lnkCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lnkCodigo.Size = New System.Drawing.Size(39, 13)
        Me.lnkCodigo.TabIndex = 4
        Me.lnkCodigo.Text = ResourceStrings.Lookup(735061543)
        Me.lnkCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLista
        '
        Me.lblLista.AutoSize = True
        Me.lblLista.BackColor = System.Drawing.SystemColors.Control
        Me.lblLista.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLista.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLista.Location = New System.Drawing.Point(35, 36)
        Me.lblLista.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLista.Name = ResourceStrings.Lookup(735059906)
        Me.lblLista.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLista.Size = New System.Drawing.Size(64, 13)
        Me.lblLista.TabIndex = 2
        Me.lblLista.Text = ResourceStrings.Lookup(735057469)
        Me.lblLista.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurso
        '
        Me.lblCurso.AutoSize = True
        Me.lblCurso.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurso.Location = New System.Drawing.Point(51, 15)
        Me.lblCurso.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCurso.Name = ResourceStrings.Lookup(735057448)
        Me.lblCurso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurso.Size = New System.Drawing.Size(48, 13)
        Me.lblCurso.TabIndex = 0
        Me.lblCurso.Text = ResourceStrings.Lookup(735057430)
        Me.lblCurso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbxTipoData
        '
        Me.cbxTipoData.BackColor = System.Drawing.SystemColors.Window
        Me.cbxTipoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxTipoData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxTipoData.Location = New System.Drawing.Point(6, 177)
        Me.cbxTipoData.Margin = New System.Windows.Forms.Padding(1)
        Me.cbxTipoData.Name = ResourceStrings.Lookup(735107239)
        Me.cbxTipoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxTipoData.Size = New System.Drawing.Size(93, 21)
        Me.cbxTipoData.TabIndex = 16
        '
        'lblAviso
        '
        Me.lblAviso.AutoSize = True
        Me.lblAviso.Location = New System.Drawing.Point(35, 218)
        Me.lblAviso.Name = ResourceStrings.Lookup(735101945)
        Me.lblAviso.Size = New System.Drawing.Size(334, 13)
        Me.lblAviso.TabIndex = 24
        Me.lblAviso.Text = ResourceStrings.Lookup(735106509)
        '
        'ConsultaForm2
        '
        Me.AcceptButton = Me.btnConsultar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnFechar
        Me.ClientSize = New System.Drawing.Size(694, 508)
        Me.Controls.Add(Me.lblAviso)
        Me.Controls.Add(Me.dtpDtVencimento)
        Me.Controls.Add(Me.lblSelecao)
        Me.Controls.Add(Me.lsbCurso)
        Me.Controls.Add(Me.lblSemDados)
        Me.Controls.Add(Me.grdConsulta)
        Me.Controls.Add(Me.grpBotoes)
        Me.Controls.Add(Me.lnkChave)
        Me.Controls.Add(Me.btnPesqChave)
        Me.Controls.Add(Me.txtChave)
        Me.Controls.Add(Me.btnPesqCodigo)
        Me.Controls.Add(Me.txtCodigoDescricao)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.txtChaveDescricao)
        Me.Controls.Add(Me.lnkCodigo)
        Me.Controls.Add(Me.cbxTipoData)
        Me.Controls.Add(Me.cbxCurso)
        Me.Controls.Add(Me.lswCurso)
        Me.Controls.Add(Me.dtpDtInclusa)
        Me.Controls.Add(Me.lblLista)
        Me.Controls.Add(Me.lblCurso)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(735074273)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 547)
        Me.Name = ResourceStrings.Lookup(735106432)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735106411)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBotoes.ResumeLayout(False)
        Me.grpBotoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
