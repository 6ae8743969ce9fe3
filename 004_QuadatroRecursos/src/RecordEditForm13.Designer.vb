<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm13
    Inherits System.Windows.Forms.Form

    'Descarte substituições do formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm13))
        Me.ToolTipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShowAllFlag = New NORRARA.Visual.CheckBox
        Me.MenuButton = New System.Windows.Forms.Button
        Me.FieldList = New System.Windows.Forms.CheckedListBox
        Me.ActiveFlag = New NORRARA.Visual.CheckBox
        Me.FilterCombo = New System.Windows.Forms.ComboBox
        Me.PendingFlag = New NORRARA.Visual.CheckBox
        Me.PrintFlag = New NORRARA.Visual.CheckBox
        Me.ArchivedFlag = New NORRARA.Visual.CheckBox
        Me.HiddenAmountFlag = New NORRARA.Visual.CheckBox
        Me.LockedFlag = New NORRARA.Visual.CheckBox
        Me.ReceiptFlag = New NORRARA.Visual.CheckBox
        Me.ShippedFlag = New NORRARA.Visual.CheckBox
        Me.PaidFlag = New NORRARA.Visual.CheckBox
        Me.CancelledFlag = New NORRARA.Visual.CheckBox
        Me.ConfirmedFlag = New NORRARA.Visual.CheckBox
        Me.StatusBox = New System.Windows.Forms.TextBox
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ForceFlag = New NORRARA.Visual.CheckBox
        Me.PartnerLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.NameBox = New System.Windows.Forms.TextBox
        Me.CodeBox = New NORRARA.Visual.TextBox
        Me.DocumentBox = New NORRARA.Visual.TextBox
        Me.HiddenAmountBox = New NORRARA.Visual.TextBox
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.SearchTab = New System.Windows.Forms.TabPage
        Me.MainGroup = New System.Windows.Forms.GroupBox
        Me.SecondaryCodeBox = New NORRARA.Visual.TextBox
        Me.SecondaryAmountLabel = New System.Windows.Forms.Label
        Me.SecondaryAmountBox = New NORRARA.Visual.TextBox
        Me.SecondaryNoteBox = New NORRARA.Visual.TextBox
        Me.ExtraAmountBox = New NORRARA.Visual.TextBox
        Me.ExtraAmountLabel = New System.Windows.Forms.Label
        Me.ExemptFlag = New NORRARA.Visual.CheckBox
        Me.GroupFlag = New NORRARA.Visual.CheckBox
        Me.GroupCombo = New System.Windows.Forms.ComboBox
        Me.ReferenceFlag = New NORRARA.Visual.CheckBox
        Me.DetailFlag = New NORRARA.Visual.CheckBox
        Me.NoteBox = New NORRARA.Visual.TextBox
        Me.ReferenceBox = New NORRARA.Visual.TextBox
        Me.ExemptionBox = New NORRARA.Visual.TextBox
        Me.NoteFlag = New NORRARA.Visual.CheckBox
        Me.SecondaryFlag = New NORRARA.Visual.CheckBox
        Me.SecondaryNoteFlag = New NORRARA.Visual.CheckBox
        Me.ObservationTab = New System.Windows.Forms.TabPage
        Me.ObservationBox = New System.Windows.Forms.TextBox
        Me.DetailsTab = New System.Windows.Forms.TabPage
        Me.DescriptionBox = New NORRARA.Visual.TextBox
        Me.DescriptionHint = New System.Windows.Forms.Label
        Me.ListTab = New System.Windows.Forms.TabPage
        Me.TagList = New System.Windows.Forms.CheckedListBox
        Me.TagHint = New System.Windows.Forms.Label
        Me.ToolbarGroup = New System.Windows.Forms.GroupBox
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.StatusIndicator = New NORRARA.Visual.InfoFlag
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.HelpLabel = New System.Windows.Forms.Label
        Me.DetailsLabel = New System.Windows.Forms.Label
        Me.DetailsLink = New NORRARA.Visual.LinkLabel
        Me.WarningLabel = New System.Windows.Forms.Label
        Me.ReferenceLink = New NORRARA.Visual.LinkLabel
        Me.NameLabel = New System.Windows.Forms.Label
        Me.FilterLabel = New System.Windows.Forms.Label
        Me.TypeCombo = New System.Windows.Forms.ComboBox
        Me.TypeLabel = New System.Windows.Forms.Label
        Me.HelpButton = New System.Windows.Forms.Button
        Me.MainTabs.SuspendLayout()
        Me.SearchTab.SuspendLayout()
        Me.MainGroup.SuspendLayout()
        Me.ObservationTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.ListTab.SuspendLayout()
        Me.ToolbarGroup.SuspendLayout()
        CType(Me.StatusIndicator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShowAllFlag
        '
        Me.ShowAllFlag.AutoSize = True
        Me.ShowAllFlag.Location = New System.Drawing.Point(9, 153)
        Me.ShowAllFlag.Name = StringResources.GetCachedString(1276161277)
        Me.ShowAllFlag.Size = New System.Drawing.Size(586, 17)
        Me.ShowAllFlag.TabIndex = 17
        Me.ShowAllFlag.Text = StringResources.GetCachedString(1276161229)
        Me.ToolTipHelper.SetToolTip(Me.ShowAllFlag, StringResources.GetCachedString(1276161089))
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(228, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 7
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'FieldList
        '
        Me.FieldList.ColumnWidth = 73
        Me.FieldList.Location = New System.Drawing.Point(105, 101)
        Me.FieldList.Margin = New System.Windows.Forms.Padding(1)
        Me.FieldList.MultiColumn = True
        Me.FieldList.Name = StringResources.GetCachedString(1276161504)
        Me.FieldList.Size = New System.Drawing.Size(503, 79)
        Me.FieldList.TabIndex = 14
        '
        'ActiveFlag
        '
        Me.ActiveFlag.AutoSize = True
        Me.ActiveFlag.Location = New System.Drawing.Point(363, 291)
        Me.ActiveFlag.Name = StringResources.GetCachedString(1276161516)
        Me.ActiveFlag.Size = New System.Drawing.Size(194, 17)
        Me.ActiveFlag.TabIndex = 28
        Me.ActiveFlag.Text = StringResources.GetCachedString(1276161484)
        '
        'FilterCombo
        '
        Me.FilterCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterCombo.Location = New System.Drawing.Point(105, 56)
        Me.FilterCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterCombo.Name = StringResources.GetCachedString(1276161333)
        Me.FilterCombo.Size = New System.Drawing.Size(157, 21)
        Me.FilterCombo.TabIndex = 6
        '
        'PendingFlag
        '
        Me.PendingFlag.AutoSize = True
        Me.PendingFlag.Location = New System.Drawing.Point(363, 275)
        Me.PendingFlag.Name = StringResources.GetCachedString(1276161288)
        Me.PendingFlag.Size = New System.Drawing.Size(229, 17)
        Me.PendingFlag.TabIndex = 27
        Me.PendingFlag.Text = StringResources.GetCachedString(1276161377)
        '
        'PrintFlag
        '
        Me.PrintFlag.AutoSize = True
        Me.PrintFlag.Location = New System.Drawing.Point(363, 260)
        Me.PrintFlag.Name = StringResources.GetCachedString(1276161361)
        Me.PrintFlag.Size = New System.Drawing.Size(163, 17)
        Me.PrintFlag.TabIndex = 26
        Me.PrintFlag.Text = StringResources.GetCachedString(1276160686)
        '
        'ArchivedFlag
        '
        Me.ArchivedFlag.AutoSize = True
        Me.ArchivedFlag.Location = New System.Drawing.Point(363, 245)
        Me.ArchivedFlag.Name = StringResources.GetCachedString(1276160652)
        Me.ArchivedFlag.Size = New System.Drawing.Size(159, 17)
        Me.ArchivedFlag.TabIndex = 25
        Me.ArchivedFlag.Text = StringResources.GetCachedString(1276160746)
        '
        'HiddenAmountFlag
        '
        Me.HiddenAmountFlag.AutoSize = True
        Me.HiddenAmountFlag.Location = New System.Drawing.Point(105, 221)
        Me.HiddenAmountFlag.Name = StringResources.GetCachedString(1276160713)
        Me.HiddenAmountFlag.Size = New System.Drawing.Size(142, 17)
        Me.HiddenAmountFlag.TabIndex = 21
        Me.HiddenAmountFlag.Text = StringResources.GetCachedString(1276160547)
        '
        'LockedFlag
        '
        Me.LockedFlag.AutoSize = True
        Me.LockedFlag.Location = New System.Drawing.Point(249, 203)
        Me.LockedFlag.Name = StringResources.GetCachedString(1276160514)
        Me.LockedFlag.Size = New System.Drawing.Size(95, 17)
        Me.LockedFlag.TabIndex = 18
        Me.LockedFlag.Text = StringResources.GetCachedString(1276160530)
        '
        'ReceiptFlag
        '
        Me.ReceiptFlag.AutoSize = True
        Me.ReceiptFlag.Location = New System.Drawing.Point(249, 185)
        Me.ReceiptFlag.Name = StringResources.GetCachedString(1276160615)
        Me.ReceiptFlag.Size = New System.Drawing.Size(94, 17)
        Me.ReceiptFlag.TabIndex = 17
        Me.ReceiptFlag.Text = StringResources.GetCachedString(1276160631)
        '
        'ShippedFlag
        '
        Me.ShippedFlag.AutoSize = True
        Me.ShippedFlag.Location = New System.Drawing.Point(105, 203)
        Me.ShippedFlag.Name = StringResources.GetCachedString(1276160584)
        Me.ShippedFlag.Size = New System.Drawing.Size(123, 17)
        Me.ShippedFlag.TabIndex = 16
        Me.ShippedFlag.Text = StringResources.GetCachedString(1276160605)
        '
        'PaidFlag
        '
        Me.PaidFlag.AutoSize = True
        Me.PaidFlag.Location = New System.Drawing.Point(105, 185)
        Me.PaidFlag.Name = StringResources.GetCachedString(1276160955)
        Me.PaidFlag.Size = New System.Drawing.Size(118, 17)
        Me.PaidFlag.TabIndex = 15
        Me.PaidFlag.Text = StringResources.GetCachedString(1276160911)
        '
        'CancelledFlag
        '
        Me.CancelledFlag.AutoSize = True
        Me.CancelledFlag.Location = New System.Drawing.Point(363, 203)
        Me.CancelledFlag.Name = StringResources.GetCachedString(1276160996)
        Me.CancelledFlag.Size = New System.Drawing.Size(211, 17)
        Me.CancelledFlag.TabIndex = 20
        Me.CancelledFlag.Text = StringResources.GetCachedString(1276161016)
        '
        'ConfirmedFlag
        '
        Me.ConfirmedFlag.AutoSize = True
        Me.ConfirmedFlag.Location = New System.Drawing.Point(363, 185)
        Me.ConfirmedFlag.Name = StringResources.GetCachedString(1276160804)
        Me.ConfirmedFlag.Size = New System.Drawing.Size(190, 17)
        Me.ConfirmedFlag.TabIndex = 19
        Me.ConfirmedFlag.Text = StringResources.GetCachedString(1276160825)
        '
        'StatusBox
        '
        Me.StatusBox.Location = New System.Drawing.Point(212, 79)
        Me.StatusBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusBox.MaxLength = 0
        Me.StatusBox.Name = StringResources.GetCachedString(1276160864)
        Me.StatusBox.ReadOnly = True
        Me.StatusBox.Size = New System.Drawing.Size(396, 20)
        Me.StatusBox.TabIndex = 12
        Me.StatusBox.TabStop = False
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(189, 78)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1276160880)
        Me.CodeLookupButton.TabIndex = 11
        Me.CodeLookupButton.TabStop = False
        '
        'ForceFlag
        '
        Me.ForceFlag.AutoSize = True
        Me.ForceFlag.Location = New System.Drawing.Point(267, 59)
        Me.ForceFlag.Name = StringResources.GetCachedString(1276160833)
        Me.ForceFlag.Size = New System.Drawing.Size(82, 17)
        Me.ForceFlag.TabIndex = 7
        Me.ForceFlag.Text = StringResources.GetCachedString(1276160848)
        '
        'PartnerLookupButton
        '
        Me.PartnerLookupButton.Location = New System.Drawing.Point(189, 11)
        Me.PartnerLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PartnerLookupButton.Name = StringResources.GetCachedString(1276160166)
        Me.PartnerLookupButton.TabIndex = 2
        Me.PartnerLookupButton.TabStop = False
        '
        'NameBox
        '
        Me.NameBox.Location = New System.Drawing.Point(105, 34)
        Me.NameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameBox.MaxLength = 80
        Me.NameBox.Name = StringResources.GetCachedString(1276819506)
        Me.NameBox.Size = New System.Drawing.Size(503, 20)
        Me.NameBox.TabIndex = 4
        '
        'CodeBox
        '
        Me.CodeBox.CaracterEspecialPermitir = ""
        Me.CodeBox.Location = New System.Drawing.Point(105, 12)
        Me.CodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeBox.MaxLength = 10
        Me.CodeBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeBox.TabIndex = 1
        Me.CodeBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'DocumentBox
        '
        Me.DocumentBox.CaracterEspecialPermitir = ""
        Me.DocumentBox.Location = New System.Drawing.Point(105, 79)
        Me.DocumentBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentBox.MaxLength = 12
        Me.DocumentBox.Name = StringResources.GetCachedString(1276160130)
        Me.DocumentBox.Size = New System.Drawing.Size(82, 20)
        Me.DocumentBox.TabIndex = 10
        Me.DocumentBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'HiddenAmountBox
        '
        Me.HiddenAmountBox.CaracterEspecialPermitir = ""
        Me.HiddenAmountBox.Location = New System.Drawing.Point(363, 221)
        Me.HiddenAmountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.HiddenAmountBox.MaxLength = 10
        Me.HiddenAmountBox.Name = StringResources.GetCachedString(1276160142)
        Me.HiddenAmountBox.Size = New System.Drawing.Size(82, 20)
        Me.HiddenAmountBox.TabIndex = 23
        Me.HiddenAmountBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.HiddenAmountBox.Visible = False
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabs.Controls.Add(Me.SearchTab)
        Me.MainTabs.Controls.Add(Me.ObservationTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.ListTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 15)
        Me.MainTabs.Location = New System.Drawing.Point(3, 296)
        Me.MainTabs.Name = StringResources.GetCachedString(1276160224)
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(613, 202)
        Me.MainTabs.TabIndex = 31
        '
        'SearchTab
        '
        Me.SearchTab.Controls.Add(Me.MainGroup)
        Me.SearchTab.Location = New System.Drawing.Point(4, 19)
        Me.SearchTab.Name = StringResources.GetCachedString(1276160244)
        Me.SearchTab.Size = New System.Drawing.Size(605, 179)
        Me.SearchTab.TabIndex = 0
        Me.SearchTab.Text = StringResources.GetCachedString(1276160214)
        '
        'MainGroup
        '
        Me.MainGroup.Controls.Add(Me.HelpButton)
        Me.MainGroup.Controls.Add(Me.SecondaryCodeBox)
        Me.MainGroup.Controls.Add(Me.SecondaryAmountLabel)
        Me.MainGroup.Controls.Add(Me.ShowAllFlag)
        Me.MainGroup.Controls.Add(Me.SecondaryAmountBox)
        Me.MainGroup.Controls.Add(Me.SecondaryNoteBox)
        Me.MainGroup.Controls.Add(Me.ExtraAmountBox)
        Me.MainGroup.Controls.Add(Me.ExtraAmountLabel)
        Me.MainGroup.Controls.Add(Me.ExemptFlag)
        Me.MainGroup.Controls.Add(Me.GroupFlag)
        Me.MainGroup.Controls.Add(Me.GroupCombo)
        Me.MainGroup.Controls.Add(Me.ReferenceFlag)
        Me.MainGroup.Controls.Add(Me.DetailFlag)
        Me.MainGroup.Controls.Add(Me.NoteBox)
        Me.MainGroup.Controls.Add(Me.ReferenceBox)
        Me.MainGroup.Controls.Add(Me.ExemptionBox)
        Me.MainGroup.Controls.Add(Me.NoteFlag)
        Me.MainGroup.Controls.Add(Me.SecondaryFlag)
        Me.MainGroup.Controls.Add(Me.SecondaryNoteFlag)
        Me.MainGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainGroup.Location = New System.Drawing.Point(0, 0)
        Me.MainGroup.Margin = New System.Windows.Forms.Padding(1)
        Me.MainGroup.Name = StringResources.GetCachedString(1276160037)
        Me.MainGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.MainGroup.Size = New System.Drawing.Size(605, 179)
        Me.MainGroup.TabIndex = 0
        Me.MainGroup.TabStop = False
        '
        'SecondaryCodeBox
        '
        Me.SecondaryCodeBox.CaracterEspecialPermitir = ""
        Me.SecondaryCodeBox.Location = New System.Drawing.Point(407, 105)
        Me.SecondaryCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryCodeBox.MaxLength = 10
        Me.SecondaryCodeBox.Name = StringResources.GetCachedString(1277087244)
        Me.SecondaryCodeBox.Size = New System.Drawing.Size(146, 20)
        Me.SecondaryCodeBox.TabIndex = 12
        Me.SecondaryCodeBox.TipoDados = CType(3, NORRARA.Visual.TiposDados)
        '
        'SecondaryAmountLabel
        '
        Me.SecondaryAmountLabel.AutoSize = True
        Me.SecondaryAmountLabel.Location = New System.Drawing.Point(300, 108)
        Me.SecondaryAmountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryAmountLabel.Name = StringResources.GetCachedString(1277087260)
        Me.SecondaryAmountLabel.Size = New System.Drawing.Size(106, 13)
        Me.SecondaryAmountLabel.TabIndex = 11
        Me.SecondaryAmountLabel.Text = StringResources.GetCachedString(1277087340)
        Me.SecondaryAmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondaryAmountBox
        '
        Me.SecondaryAmountBox.CaracterEspecialPermitir = ""
        Me.SecondaryAmountBox.Location = New System.Drawing.Point(407, 81)
        Me.SecondaryAmountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryAmountBox.MaxLength = 10
        Me.SecondaryAmountBox.Name = StringResources.GetCachedString(1277085279)
        Me.SecondaryAmountBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryAmountBox.TabIndex = 8
        Me.SecondaryAmountBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.SecondaryAmountBox.Visible = False
        '
        'SecondaryNoteBox
        '
        Me.SecondaryNoteBox.CaracterEspecialPermitir = ""
        Me.SecondaryNoteBox.Location = New System.Drawing.Point(407, 59)
        Me.SecondaryNoteBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondaryNoteBox.MaxLength = 10
        Me.SecondaryNoteBox.Name = StringResources.GetCachedString(1277103343)
        Me.SecondaryNoteBox.Size = New System.Drawing.Size(82, 20)
        Me.SecondaryNoteBox.TabIndex = 6
        Me.SecondaryNoteBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.SecondaryNoteBox.Visible = False
        '
        'ExtraAmountBox
        '
        Me.ExtraAmountBox.CaracterEspecialPermitir = ""
        Me.ExtraAmountBox.Location = New System.Drawing.Point(407, 127)
        Me.ExtraAmountBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExtraAmountBox.MaxLength = 10
        Me.ExtraAmountBox.Name = StringResources.GetCachedString(1277082536)
        Me.ExtraAmountBox.Size = New System.Drawing.Size(82, 20)
        Me.ExtraAmountBox.TabIndex = 16
        Me.ExtraAmountBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.ExtraAmountBox.Visible = False
        '
        'ExtraAmountLabel
        '
        Me.ExtraAmountLabel.AutoSize = True
        Me.ExtraAmountLabel.Location = New System.Drawing.Point(298, 130)
        Me.ExtraAmountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExtraAmountLabel.Name = StringResources.GetCachedString(1277082502)
        Me.ExtraAmountLabel.Size = New System.Drawing.Size(106, 13)
        Me.ExtraAmountLabel.TabIndex = 15
        Me.ExtraAmountLabel.Text = StringResources.GetCachedString(1277082524)
        Me.ExtraAmountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ExtraAmountLabel.Visible = False
        '
        'ExemptFlag
        '
        Me.ExemptFlag.AutoSize = True
        Me.ExemptFlag.Location = New System.Drawing.Point(9, 130)
        Me.ExemptFlag.Name = StringResources.GetCachedString(1276160055)
        Me.ExemptFlag.Size = New System.Drawing.Size(198, 17)
        Me.ExemptFlag.TabIndex = 13
        Me.ExemptFlag.Text = StringResources.GetCachedString(1276160005)
        '
        'GroupFlag
        '
        Me.GroupFlag.AutoSize = True
        Me.GroupFlag.Location = New System.Drawing.Point(9, 16)
        Me.GroupFlag.Name = StringResources.GetCachedString(1276160114)
        Me.GroupFlag.Size = New System.Drawing.Size(163, 17)
        Me.GroupFlag.TabIndex = 0
        Me.GroupFlag.Text = StringResources.GetCachedString(1276160068)
        '
        'GroupCombo
        '
        Me.GroupCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupCombo.Location = New System.Drawing.Point(213, 12)
        Me.GroupCombo.Name = StringResources.GetCachedString(1277082083)
        Me.GroupCombo.Size = New System.Drawing.Size(391, 21)
        Me.GroupCombo.TabIndex = 1
        Me.GroupCombo.Visible = False
        '
        'ReferenceFlag
        '
        Me.ReferenceFlag.AutoSize = True
        Me.ReferenceFlag.Location = New System.Drawing.Point(9, 108)
        Me.ReferenceFlag.Name = StringResources.GetCachedString(1276160421)
        Me.ReferenceFlag.Size = New System.Drawing.Size(193, 17)
        Me.ReferenceFlag.TabIndex = 9
        Me.ReferenceFlag.Text = StringResources.GetCachedString(1276160447)
        '
        'DetailFlag
        '
        Me.DetailFlag.AutoSize = True
        Me.DetailFlag.Location = New System.Drawing.Point(9, 39)
        Me.DetailFlag.Name = StringResources.GetCachedString(1276160486)
        Me.DetailFlag.Size = New System.Drawing.Size(199, 17)
        Me.DetailFlag.TabIndex = 2
        Me.DetailFlag.Text = StringResources.GetCachedString(1276160497)
        '
        'NoteBox
        '
        Me.NoteBox.CaracterEspecialPermitir = ""
        Me.NoteBox.Location = New System.Drawing.Point(407, 37)
        Me.NoteBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NoteBox.MaxLength = 10
        Me.NoteBox.Name = StringResources.GetCachedString(1276160479)
        Me.NoteBox.Size = New System.Drawing.Size(82, 20)
        Me.NoteBox.TabIndex = 4
        Me.NoteBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.NoteBox.Visible = False
        '
        'ReferenceBox
        '
        Me.ReferenceBox.CaracterEspecialPermitir = ""
        Me.ReferenceBox.Location = New System.Drawing.Point(213, 105)
        Me.ReferenceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceBox.MaxLength = 10
        Me.ReferenceBox.Name = StringResources.GetCachedString(1277085616)
        Me.ReferenceBox.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceBox.TabIndex = 10
        Me.ReferenceBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.ReferenceBox.Visible = False
        '
        'ExemptionBox
        '
        Me.ExemptionBox.CaracterEspecialPermitir = ""
        Me.ExemptionBox.Location = New System.Drawing.Point(213, 127)
        Me.ExemptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ExemptionBox.MaxLength = 10
        Me.ExemptionBox.Name = StringResources.GetCachedString(1277103247)
        Me.ExemptionBox.Size = New System.Drawing.Size(82, 20)
        Me.ExemptionBox.TabIndex = 14
        Me.ExemptionBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        Me.ExemptionBox.Visible = False
        '
        'NoteFlag
        '
        Me.NoteFlag.AutoSize = True
        Me.NoteFlag.Location = New System.Drawing.Point(213, 39)
        Me.NoteFlag.Name = StringResources.GetCachedString(1276160296)
        Me.NoteFlag.Size = New System.Drawing.Size(160, 17)
        Me.NoteFlag.TabIndex = 3
        Me.NoteFlag.Text = StringResources.GetCachedString(1276160313)
        Me.NoteFlag.Visible = False
        '
        'SecondaryFlag
        '
        Me.SecondaryFlag.AutoSize = True
        Me.SecondaryFlag.Location = New System.Drawing.Point(213, 84)
        Me.SecondaryFlag.Name = StringResources.GetCachedString(1276160286)
        Me.SecondaryFlag.Size = New System.Drawing.Size(195, 17)
        Me.SecondaryFlag.TabIndex = 7
        Me.SecondaryFlag.Text = StringResources.GetCachedString(1276160375)
        Me.SecondaryFlag.Visible = False
        '
        'SecondaryNoteFlag
        '
        Me.SecondaryNoteFlag.AutoSize = True
        Me.SecondaryNoteFlag.Location = New System.Drawing.Point(213, 62)
        Me.SecondaryNoteFlag.Name = StringResources.GetCachedString(1276160350)
        Me.SecondaryNoteFlag.Size = New System.Drawing.Size(168, 17)
        Me.SecondaryNoteFlag.TabIndex = 5
        Me.SecondaryNoteFlag.Text = StringResources.GetCachedString(1276163763)
        Me.SecondaryNoteFlag.Visible = False
        '
        'ObservationTab
        '
        Me.ObservationTab.Controls.Add(Me.ObservationBox)
        Me.ObservationTab.Location = New System.Drawing.Point(4, 19)
        Me.ObservationTab.Name = StringResources.GetCachedString(1276163729)
        Me.ObservationTab.Size = New System.Drawing.Size(605, 179)
        Me.ObservationTab.TabIndex = 1
        Me.ObservationTab.Text = StringResources.GetCachedString(1276672639)
        '
        'ObservationBox
        '
        Me.ObservationBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObservationBox.Location = New System.Drawing.Point(0, 0)
        Me.ObservationBox.MaxLength = 0
        Me.ObservationBox.Multiline = True
        Me.ObservationBox.Name = StringResources.GetCachedString(1276820269)
        Me.ObservationBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObservationBox.Size = New System.Drawing.Size(605, 179)
        Me.ObservationBox.TabIndex = 54
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.DescriptionBox)
        Me.DetailsTab.Controls.Add(Me.DescriptionHint)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 19)
        Me.DetailsTab.Name = StringResources.GetCachedString(1276163827)
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(605, 179)
        Me.DetailsTab.TabIndex = 2
        Me.DetailsTab.Text = StringResources.GetCachedString(1277084634)
        '
        'DescriptionBox
        '
        Me.DescriptionBox.CaracterEspecialPermitir = ""
        Me.DescriptionBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DescriptionBox.Location = New System.Drawing.Point(3, 60)
        Me.DescriptionBox.MaxLength = 1024
        Me.DescriptionBox.Multiline = True
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276163836)
        Me.DescriptionBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionBox.Size = New System.Drawing.Size(599, 116)
        Me.DescriptionBox.TabIndex = 55
        Me.DescriptionBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'DescriptionHint
        '
        Me.DescriptionHint.Dock = System.Windows.Forms.DockStyle.Top
        Me.DescriptionHint.Location = New System.Drawing.Point(3, 3)
        Me.DescriptionHint.Name = StringResources.GetCachedString(1276163785)
        Me.DescriptionHint.Size = New System.Drawing.Size(599, 57)
        Me.DescriptionHint.TabIndex = 57
        Me.DescriptionHint.Text = resources.GetString(StringResources.GetCachedString(1276163806))
        '
        'ListTab
        '
        Me.ListTab.Controls.Add(Me.TagList)
        Me.ListTab.Controls.Add(Me.TagHint)
        Me.ListTab.Location = New System.Drawing.Point(4, 19)
        Me.ListTab.Name = StringResources.GetCachedString(1276163632)
        Me.ListTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ListTab.Size = New System.Drawing.Size(605, 179)
        Me.ListTab.TabIndex = 3
        Me.ListTab.Text = StringResources.GetCachedString(1276650324)
        '
        'TagList
        '
        Me.TagList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TagList.Location = New System.Drawing.Point(3, 26)
        Me.TagList.Margin = New System.Windows.Forms.Padding(1)
        Me.TagList.Name = StringResources.GetCachedString(1276163584)
        Me.TagList.Size = New System.Drawing.Size(599, 150)
        Me.TagList.TabIndex = 15
        '
        'TagHint
        '
        Me.TagHint.Dock = System.Windows.Forms.DockStyle.Top
        Me.TagHint.Location = New System.Drawing.Point(3, 3)
        Me.TagHint.Name = StringResources.GetCachedString(1276163600)
        Me.TagHint.Size = New System.Drawing.Size(599, 23)
        Me.TagHint.TabIndex = 58
        Me.TagHint.Text = StringResources.GetCachedString(1276163684)
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Controls.Add(Me.MenuButton)
        Me.ToolbarGroup.Controls.Add(Me.CloseButton)
        Me.ToolbarGroup.Controls.Add(Me.SaveButton)
        Me.ToolbarGroup.Controls.Add(Me.NewButton)
        Me.ToolbarGroup.Controls.Add(Me.DeleteButton)
        Me.ToolbarGroup.Controls.Add(Me.FirstButton)
        Me.ToolbarGroup.Controls.Add(Me.PreviousButton)
        Me.ToolbarGroup.Controls.Add(Me.NextButton)
        Me.ToolbarGroup.Controls.Add(Me.LastButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintButton)
        Me.ToolbarGroup.Controls.Add(Me.PreviewButton)
        Me.ToolbarGroup.Controls.Add(Me.LockButton)
        Me.ToolbarGroup.Controls.Add(Me.StatusIndicator)
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolbarGroup.Location = New System.Drawing.Point(0, 497)
        Me.ToolbarGroup.Name = StringResources.GetCachedString(1276820286)
        Me.ToolbarGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarGroup.Size = New System.Drawing.Size(618, 42)
        Me.ToolbarGroup.TabIndex = 32
        Me.ToolbarGroup.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(553, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(427, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(364, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(490, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusIndicator
        '
        Me.StatusIndicator.Disabled = False
        Me.StatusIndicator.Location = New System.Drawing.Point(198, 12)
        Me.StatusIndicator.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusIndicator.Name = StringResources.GetCachedString(1276819657)
        Me.StatusIndicator.TabIndex = 45
        Me.StatusIndicator.TabStop = False
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(27, 60)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276164005)
        Me.CodeLabel.Size = New System.Drawing.Size(75, 13)
        Me.CodeLabel.TabIndex = 5
        Me.CodeLabel.Text = StringResources.GetCachedString(1276164024)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpLabel
        '
        Me.HelpLabel.AutoSize = True
        Me.HelpLabel.Location = New System.Drawing.Point(153, 245)
        Me.HelpLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLabel.Name = StringResources.GetCachedString(1276163980)
        Me.HelpLabel.Size = New System.Drawing.Size(211, 13)
        Me.HelpLabel.TabIndex = 24
        Me.HelpLabel.Text = StringResources.GetCachedString(1276164071)
        '
        'DetailsLabel
        '
        Me.DetailsLabel.AutoSize = True
        Me.DetailsLabel.Location = New System.Drawing.Point(242, 222)
        Me.DetailsLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailsLabel.Name = StringResources.GetCachedString(1276164052)
        Me.DetailsLabel.Size = New System.Drawing.Size(122, 13)
        Me.DetailsLabel.TabIndex = 22
        Me.DetailsLabel.Text = StringResources.GetCachedString(1276163886)
        Me.DetailsLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DetailsLabel.Visible = False
        '
        'DetailsLink
        '
        Me.DetailsLink.AutoSize = True
        Me.DetailsLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DetailsLink.Location = New System.Drawing.Point(51, 103)
        Me.DetailsLink.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailsLink.Name = StringResources.GetCachedString(1276939680)
        Me.DetailsLink.Size = New System.Drawing.Size(51, 13)
        Me.DetailsLink.TabIndex = 13
        Me.DetailsLink.Text = StringResources.GetCachedString(1276163854)
        Me.DetailsLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(352, 60)
        Me.WarningLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLabel.Name = StringResources.GetCachedString(1276163870)
        Me.WarningLabel.Size = New System.Drawing.Size(248, 13)
        Me.WarningLabel.TabIndex = 8
        Me.WarningLabel.Text = StringResources.GetCachedString(1276163950)
        Me.WarningLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceLink
        '
        Me.ReferenceLink.AutoSize = True
        Me.ReferenceLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReferenceLink.Location = New System.Drawing.Point(34, 82)
        Me.ReferenceLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLink.Name = StringResources.GetCachedString(1276163234)
        Me.ReferenceLink.Size = New System.Drawing.Size(68, 13)
        Me.ReferenceLink.TabIndex = 9
        Me.ReferenceLink.Text = StringResources.GetCachedString(1276163246)
        Me.ReferenceLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(47, 37)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1276819582)
        Me.NameLabel.Size = New System.Drawing.Size(55, 13)
        Me.NameLabel.TabIndex = 3
        Me.NameLabel.Text = StringResources.GetCachedString(1276819533)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(62, 15)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276819549)
        Me.FilterLabel.Size = New System.Drawing.Size(40, 13)
        Me.FilterLabel.TabIndex = 0
        Me.FilterLabel.Text = StringResources.GetCachedString(1276778758)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(105, 264)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276163203)
        Me.TypeCombo.Size = New System.Drawing.Size(238, 21)
        Me.TypeCombo.TabIndex = 30
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(29, 267)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276163212)
        Me.TypeLabel.Size = New System.Drawing.Size(73, 13)
        Me.TypeLabel.TabIndex = 29
        Me.TypeLabel.Text = StringResources.GetCachedString(1276163225)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpButton
        '
        Me.HelpButton.AutoSize = True
        Me.HelpButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpButton.Location = New System.Drawing.Point(557, 103)
        Me.HelpButton.Name = StringResources.GetCachedString(1276163308)
        Me.HelpButton.Size = New System.Drawing.Size(23, 23)
        Me.HelpButton.TabIndex = 18
        Me.HelpButton.TabStop = False
        Me.HelpButton.Text = StringResources.GetCachedString(1276653428)
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'RecordEditForm13
        '
        Me.ClientSize = New System.Drawing.Size(618, 539)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.FieldList)
        Me.Controls.Add(Me.ActiveFlag)
        Me.Controls.Add(Me.FilterCombo)
        Me.Controls.Add(Me.PendingFlag)
        Me.Controls.Add(Me.PrintFlag)
        Me.Controls.Add(Me.ArchivedFlag)
        Me.Controls.Add(Me.HiddenAmountFlag)
        Me.Controls.Add(Me.LockedFlag)
        Me.Controls.Add(Me.ReceiptFlag)
        Me.Controls.Add(Me.ShippedFlag)
        Me.Controls.Add(Me.PaidFlag)
        Me.Controls.Add(Me.CancelledFlag)
        Me.Controls.Add(Me.ConfirmedFlag)
        Me.Controls.Add(Me.StatusBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.ForceFlag)
        Me.Controls.Add(Me.PartnerLookupButton)
        Me.Controls.Add(Me.NameBox)
        Me.Controls.Add(Me.CodeBox)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.HiddenAmountBox)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.ToolbarGroup)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.HelpLabel)
        Me.Controls.Add(Me.DetailsLabel)
        Me.Controls.Add(Me.DetailsLink)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.ReferenceLink)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.FilterLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276163264)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276163106)
        Me.MainTabs.ResumeLayout(False)
        Me.SearchTab.ResumeLayout(False)
        Me.MainGroup.ResumeLayout(False)
        Me.MainGroup.PerformLayout()
        Me.ObservationTab.ResumeLayout(False)
        Me.ObservationTab.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.ListTab.ResumeLayout(False)
        Me.ToolbarGroup.ResumeLayout(False)
        Me.ToolbarGroup.PerformLayout()
        CType(Me.StatusIndicator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public ToolTipHelper As System.Windows.Forms.ToolTip
    Friend WithEvents FieldList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ActiveFlag As NORRARA.Visual.CheckBox
    Friend WithEvents FilterCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PendingFlag As NORRARA.Visual.CheckBox
    Friend WithEvents PrintFlag As NORRARA.Visual.CheckBox
    Friend WithEvents ArchivedFlag As NORRARA.Visual.CheckBox
    Friend WithEvents HiddenAmountFlag As NORRARA.Visual.CheckBox
    Friend WithEvents LockedFlag As NORRARA.Visual.CheckBox
    Friend WithEvents ReceiptFlag As NORRARA.Visual.CheckBox
    Friend WithEvents ShippedFlag As NORRARA.Visual.CheckBox
    Friend WithEvents PaidFlag As NORRARA.Visual.CheckBox
    Friend WithEvents CancelledFlag As NORRARA.Visual.CheckBox
    Friend WithEvents ConfirmedFlag As NORRARA.Visual.CheckBox
    Friend WithEvents StatusBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ForceFlag As NORRARA.Visual.CheckBox
    Friend WithEvents PartnerLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentBox As NORRARA.Visual.TextBox
    Friend WithEvents HiddenAmountBox As NORRARA.Visual.TextBox
    Friend WithEvents ExemptFlag As NORRARA.Visual.CheckBox
    Friend WithEvents GroupFlag As NORRARA.Visual.CheckBox
    Friend WithEvents GroupCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ReferenceFlag As NORRARA.Visual.CheckBox
    Friend WithEvents DetailFlag As NORRARA.Visual.CheckBox
    Friend WithEvents NoteFlag As NORRARA.Visual.CheckBox
    Friend WithEvents NoteBox As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceBox As NORRARA.Visual.TextBox
    Friend WithEvents ExemptionBox As NORRARA.Visual.TextBox
    Friend WithEvents MainGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SearchTab As System.Windows.Forms.TabPage
    Friend WithEvents ObservationBox As System.Windows.Forms.TextBox
    Friend WithEvents ObservationTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents MenuButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusIndicator As NORRARA.Visual.InfoFlag
    Friend WithEvents ToolbarGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsLink As NORRARA.Visual.LinkLabel
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraAmountBox As NORRARA.Visual.TextBox
    Friend WithEvents ExtraAmountLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryAmountBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryFlag As NORRARA.Visual.CheckBox
    Friend WithEvents SecondaryNoteBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryNoteFlag As NORRARA.Visual.CheckBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents DescriptionBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionHint As System.Windows.Forms.Label
    Friend WithEvents ShowAllFlag As NORRARA.Visual.CheckBox
    Friend WithEvents ListTab As System.Windows.Forms.TabPage
    Friend WithEvents TagList As System.Windows.Forms.CheckedListBox
    Friend WithEvents TagHint As System.Windows.Forms.Label
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryAmountLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button

End Class
