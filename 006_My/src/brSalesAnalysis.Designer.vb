<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class brSalesAnalysis
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents txtDataDe As System.Windows.Forms.TextBox
    Public WithEvents txtDataAte As System.Windows.Forms.TextBox
    Public WithEvents cmbPlano As System.Windows.Forms.ComboBox
    Public WithEvents lstEstab As System.Windows.Forms.CheckedListBox
    Public WithEvents lflexConta As NORRARA.Visual.WinForms.Grid.FlexGrid
    Public WithEvents lblConta As System.Windows.Forms.Label
    Public WithEvents cmbTipoData As System.Windows.Forms.ComboBox
    Public WithEvents HeaderName As System.Windows.Forms.ColumnHeader
    Public WithEvents lstTperiodo As NORRARA.Visual.WinForms.ListView
    Public WithEvents cmdVisualizar As NORRARA.Visual.WinForms.ButtonVisualizar
    Public WithEvents cmdConsultar As NORRARA.Visual.WinForms.ButtonConsultar
    Public WithEvents cmdSair As NORRARA.Visual.WinForms.ButtonFechar
    Public WithEvents FraFiltros As System.Windows.Forms.GroupBox
    Public WithEvents txtNumVendOrig As NORRARA.Visual.WinForms.TextBox
    Public WithEvents lblCodVend As System.Windows.Forms.Label
    Public WithEvents lblDataAteReq As System.Windows.Forms.Label
    Public WithEvents lblDataDeReq As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(brSalesAnalysis))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdVisualizar = New NORRARA.Visual.WinForms.ButtonVisualizar()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDataDe = New System.Windows.Forms.TextBox()
        Me.txtDataAte = New System.Windows.Forms.TextBox()
        Me.cmbPlano = New System.Windows.Forms.ComboBox()
        Me.lstEstab = New System.Windows.Forms.CheckedListBox()
        Me.lflexConta = New NORRARA.Visual.WinForms.Grid.FlexGrid()
        Me.lblConta = New System.Windows.Forms.Label()
        Me.cmbTipoData = New System.Windows.Forms.ComboBox()
        Me.lstTperiodo = New NORRARA.Visual.WinForms.ListView()
        Me.HeaderName = New System.Windows.Forms.ColumnHeader()
        Me.FraFiltros = New System.Windows.Forms.GroupBox()
        Me.cmdConsultar = New NORRARA.Visual.WinForms.ButtonConsultar()
        Me.cmdSair = New NORRARA.Visual.WinForms.ButtonFechar()
        Me.txtNumVendOrig = New NORRARA.Visual.WinForms.TextBox()
        Me.lblCodVend = New System.Windows.Forms.Label()
        Me.lblDataAteReq = New System.Windows.Forms.Label()
        Me.lblDataDeReq = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.lflexConta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FraFiltros.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdVisualizar
        '
        Me.cmdVisualizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVisualizar.AutoSize = True
        Me.cmdVisualizar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdVisualizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVisualizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVisualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.Location = New System.Drawing.Point(565, 12)
        Me.cmdVisualizar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdVisualizar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdVisualizar.Name = "cmdVisualizar"
        Me.cmdVisualizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVisualizar.Size = New System.Drawing.Size(61, 24)
        Me.cmdVisualizar.TabIndex = 1
        Me.cmdVisualizar.Text = ResourceStrings.Lookup(735057206)
        Me.ToolTip.SetToolTip(Me.cmdVisualizar, ResourceStrings.Lookup(735057188))
        Me.cmdVisualizar.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(35, 132)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = ResourceStrings.Lookup(735062229)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.Label11, ResourceStrings.Lookup(735057647))
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(31, 176)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = ResourceStrings.Lookup(735053713)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.Label5, ResourceStrings.Lookup(735057619))
        '
        'txtDataDe
        '
        Me.txtDataDe.AcceptsReturn = True
        Me.txtDataDe.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataDe.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataDe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataDe.Location = New System.Drawing.Point(93, 151)
        Me.txtDataDe.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDataDe.MaxLength = 50
        Me.txtDataDe.Name = "txtDataDe"
        Me.txtDataDe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataDe.Size = New System.Drawing.Size(333, 20)
        Me.txtDataDe.TabIndex = 7
        '
        'txtDataAte
        '
        Me.txtDataAte.AcceptsReturn = True
        Me.txtDataAte.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataAte.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataAte.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataAte.Location = New System.Drawing.Point(93, 129)
        Me.txtDataAte.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDataAte.MaxLength = 40
        Me.txtDataAte.Name = "txtDataAte"
        Me.txtDataAte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataAte.Size = New System.Drawing.Size(333, 20)
        Me.txtDataAte.TabIndex = 5
        '
        'cmbPlano
        '
        Me.cmbPlano.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPlano.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPlano.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlano.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPlano.Location = New System.Drawing.Point(93, 197)
        Me.cmbPlano.Margin = New System.Windows.Forms.Padding(1, 3, 1, 1)
        Me.cmbPlano.Name = "cmbPlano"
        Me.cmbPlano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPlano.Size = New System.Drawing.Size(166, 21)
        Me.cmbPlano.TabIndex = 11
        '
        'lstEstab
        '
        Me.lstEstab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEstab.BackColor = System.Drawing.SystemColors.Window
        Me.lstEstab.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstEstab.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstEstab.Location = New System.Drawing.Point(430, 129)
        Me.lstEstab.Name = "lstEstab"
        Me.lstEstab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstEstab.Size = New System.Drawing.Size(259, 184)
        Me.lstEstab.TabIndex = 15
        '
        'lflexConta
        '
        Me.lflexConta.AllowMoveRows = False
        Me.lflexConta.AllowSortColumns = False
        Me.lflexConta.AllowUserToResizeRows = False
        Me.lflexConta.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.lflexConta.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.lflexConta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lflexConta.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.lflexConta.BackgroundColor = System.Drawing.Color.White
        Me.lflexConta.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.lflexConta.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.lflexConta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lflexConta.DefaultCellStyle = DataGridViewCellStyle1
        Me.lflexConta.GridColor = System.Drawing.SystemColors.ControlLight
        Me.lflexConta.Location = New System.Drawing.Point(6, 316)
        Me.lflexConta.LockChangeEvent = False
        Me.lflexConta.MultiSelect = False
        Me.lflexConta.Name = "lflexConta"
        Me.lflexConta.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.GrayText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lflexConta.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.lflexConta.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.lflexConta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.lflexConta.ShowLineNumbers = True
        Me.lflexConta.Size = New System.Drawing.Size(683, 121)
        Me.lflexConta.StandardTab = True
        Me.lflexConta.TabIndex = 16
        '
        'lblConta
        '
        Me.lblConta.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblConta.BackColor = System.Drawing.SystemColors.Control
        Me.lblConta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConta.Font = New System.Drawing.Font(ResourceStrings.Lookup(735063182), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConta.ForeColor = System.Drawing.Color.Gray
        Me.lblConta.Location = New System.Drawing.Point(141, 361)
        Me.lblConta.Margin = New System.Windows.Forms.Padding(0)
        Me.lblConta.Name = "lblConta"
        Me.lblConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConta.Size = New System.Drawing.Size(412, 31)
        Me.lblConta.TabIndex = 17
        Me.lblConta.Text = ResourceStrings.Lookup(735057595)
        Me.lblConta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbTipoData
        '
        Me.cmbTipoData.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoData.Location = New System.Drawing.Point(93, 12)
        Me.cmbTipoData.Name = "cmbTipoData"
        Me.cmbTipoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoData.Size = New System.Drawing.Size(596, 21)
        Me.cmbTipoData.TabIndex = 1
        '
        'lstTperiodo
        '
        Me.lstTperiodo.BackColor = System.Drawing.SystemColors.Window
        Me.lstTperiodo.CheckBoxes = True
        Me.lstTperiodo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HeaderName})
        Me.lstTperiodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTperiodo.FullRowSelect = True
        Me.lstTperiodo.HideSelection = False
        Me.lstTperiodo.Location = New System.Drawing.Point(93, 36)
        Me.lstTperiodo.MultiSelect = False
        Me.lstTperiodo.Name = "lstTperiodo"
        Me.lstTperiodo.Size = New System.Drawing.Size(596, 76)
        Me.lstTperiodo.TabIndex = 3
        Me.lstTperiodo.UseCompatibleStateImageBehavior = False
        Me.lstTperiodo.View = System.Windows.Forms.View.Details
        '
        'HeaderName
        '
        Me.HeaderName.Text = ResourceStrings.Lookup(735057509)
        Me.HeaderName.Width = 353
        '
        'FraFiltros
        '
        Me.FraFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.FraFiltros.Controls.Add(Me.cmdConsultar)
        Me.FraFiltros.Controls.Add(Me.cmdVisualizar)
        Me.FraFiltros.Controls.Add(Me.cmdSair)
        Me.FraFiltros.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FraFiltros.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FraFiltros.Location = New System.Drawing.Point(0, 443)
        Me.FraFiltros.Name = "FraFiltros"
        Me.FraFiltros.Padding = New System.Windows.Forms.Padding(0)
        Me.FraFiltros.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FraFiltros.Size = New System.Drawing.Size(694, 42)
        Me.FraFiltros.TabIndex = 18
        Me.FraFiltros.TabStop = False
        '
        'cmdConsultar
        '
        Me.cmdConsultar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConsultar.AutoSize = True
        Me.cmdConsultar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdConsultar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConsultar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConsultar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConsultar.Location = New System.Drawing.Point(501, 12)
        Me.cmdConsultar.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdConsultar.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdConsultar.Name = "cmdConsultar"
        Me.cmdConsultar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConsultar.Size = New System.Drawing.Size(61, 24)
        Me.cmdConsultar.TabIndex = 0
        Me.cmdConsultar.Text = ResourceStrings.Lookup(735057484)
        Me.cmdConsultar.UseVisualStyleBackColor = False
        '
        'cmdSair
        '
        Me.cmdSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSair.AutoSize = True
        Me.cmdSair.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.Location = New System.Drawing.Point(629, 12)
        Me.cmdSair.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.cmdSair.MinimumSize = New System.Drawing.Size(60, 24)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSair.Size = New System.Drawing.Size(60, 24)
        Me.cmdSair.TabIndex = 2
        Me.cmdSair.Text = ResourceStrings.Lookup(735066670)
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'txtNumVendOrig
        '
        Me.txtNumVendOrig.CaracterEspecialPermitir = ""
        Me.txtNumVendOrig.Location = New System.Drawing.Point(93, 173)
        Me.txtNumVendOrig.Margin = New System.Windows.Forms.Padding(1)
        Me.txtNumVendOrig.MaxLength = 20
        Me.txtNumVendOrig.Name = "txtNumVendOrig"
        Me.txtNumVendOrig.Size = New System.Drawing.Size(103, 20)
        Me.txtNumVendOrig.TabIndex = 9
        Me.txtNumVendOrig.TipoDados = NORRARA.Visual.WinForms.TiposDadosForms.Inteiro
        '
        'lblCodVend
        '
        Me.lblCodVend.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodVend.Location = New System.Drawing.Point(430, 114)
        Me.lblCodVend.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCodVend.Name = "lblCodVend"
        Me.lblCodVend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodVend.Size = New System.Drawing.Size(40, 19)
        Me.lblCodVend.TabIndex = 14
        Me.lblCodVend.Text = ResourceStrings.Lookup(735059014)
        '
        'lblDataAteReq
        '
        Me.lblDataAteReq.AutoSize = True
        Me.lblDataAteReq.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataAteReq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataAteReq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataAteReq.Location = New System.Drawing.Point(62, 200)
        Me.lblDataAteReq.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDataAteReq.Name = "lblDataAteReq"
        Me.lblDataAteReq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataAteReq.Size = New System.Drawing.Size(28, 13)
        Me.lblDataAteReq.TabIndex = 10
        Me.lblDataAteReq.Text = ResourceStrings.Lookup(735066077)
        Me.lblDataAteReq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDataDeReq
        '
        Me.lblDataDeReq.AutoSize = True
        Me.lblDataDeReq.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataDeReq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataDeReq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataDeReq.Location = New System.Drawing.Point(26, 36)
        Me.lblDataDeReq.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDataDeReq.Name = "lblDataDeReq"
        Me.lblDataDeReq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataDeReq.Size = New System.Drawing.Size(64, 13)
        Me.lblDataDeReq.TabIndex = 2
        Me.lblDataDeReq.Text = ResourceStrings.Lookup(735057469)
        Me.lblDataDeReq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(42, 15)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = ResourceStrings.Lookup(735057430)
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(36, 154)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = ResourceStrings.Lookup(735060526)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'brSalesAnalysis
        '
        Me.AcceptButton = Me.cmdConsultar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdSair
        Me.ClientSize = New System.Drawing.Size(694, 485)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblConta)
        Me.Controls.Add(Me.lflexConta)
        Me.Controls.Add(Me.FraFiltros)
        Me.Controls.Add(Me.lblCodVend)
        Me.Controls.Add(Me.lstEstab)
        Me.Controls.Add(Me.txtNumVendOrig)
        Me.Controls.Add(Me.txtDataAte)
        Me.Controls.Add(Me.txtDataDe)
        Me.Controls.Add(Me.cmbPlano)
        Me.Controls.Add(Me.lstTperiodo)
        Me.Controls.Add(Me.cmbTipoData)
        Me.Controls.Add(Me.lblDataAteReq)
        Me.Controls.Add(Me.lblDataDeReq)
        Me.Controls.Add(Me.Label13)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(735074273)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 524)
        Me.Name = "brSalesAnalysis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(735057902)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.lflexConta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FraFiltros.ResumeLayout(False)
        Me.FraFiltros.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
