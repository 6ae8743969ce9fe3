<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarReportForm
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarReportForm))
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.EventList = New NORRARA.Visual.ListView()
        Me.Calendar = New NORRARA.Visual.SoftCalendarView()
        Me.ListViewRadio = New System.Windows.Forms.RadioButton()
        Me.TextViewBox = New System.Windows.Forms.TextBox()
        Me.CategoryGroup = New System.Windows.Forms.GroupBox()
        Me.CategoryCheckList = New System.Windows.Forms.CheckedListBox()
        Me.StatusGroup = New System.Windows.Forms.GroupBox()
        Me.StatusCheckList = New System.Windows.Forms.CheckedListBox()
        Me.TextViewRadio = New System.Windows.Forms.RadioButton()
        Me.CalendarViewRadio = New System.Windows.Forms.RadioButton()
        Me.LegendGroup = New System.Windows.Forms.GroupBox()
        Me.BlueLegendLabel = New System.Windows.Forms.Label()
        Me.BlueLegendSwatch = New System.Windows.Forms.Label()
        Me.BlueLegendLink = New NORRARA.Visual.LinkLabel()
        Me.GreenLegendSwatch = New System.Windows.Forms.Label()
        Me.GreenLegendLabel = New System.Windows.Forms.Label()
        Me.OrangeLegendSwatch = New System.Windows.Forms.Label()
        Me.RedLegendLabel = New System.Windows.Forms.Label()
        Me.RedLegendSwatch = New System.Windows.Forms.Label()
        Me.ButtonsPanel = New System.Windows.Forms.GroupBox()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.YearCombo = New System.Windows.Forms.ComboBox()
        Me.MonthCombo = New System.Windows.Forms.ComboBox()
        Me.UnitCombo = New System.Windows.Forms.ComboBox()
        Me.MonthLabel = New System.Windows.Forms.Label()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.CalendarPanel = New System.Windows.Forms.Panel()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.CategoryGroup.SuspendLayout()
        Me.StatusGroup.SuspendLayout()
        Me.LegendGroup.SuspendLayout()
        Me.ButtonsPanel.SuspendLayout()
        Me.CalendarPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(506, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 19
        Me.SaveButton.Visible = False
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfirmButton.AutoSize = True
        Me.ConfirmButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ConfirmButton.Location = New System.Drawing.Point(632, 12)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ConfirmButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ConfirmButton.Name = StringResources.GetCachedString(1276946358)
        Me.ConfirmButton.Size = New System.Drawing.Size(60, 24)
        Me.ConfirmButton.TabIndex = 3
        Me.ConfirmButton.Text = StringResources.GetCachedString(1276946317)
        Me.HelpToolTip.SetToolTip(Me.ConfirmButton, StringResources.GetCachedString(1276946402))
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.AutoSize = True
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.Location = New System.Drawing.Point(569, 12)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CancelButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CancelButton.Name = StringResources.GetCachedString(1276946371)
        Me.CancelButton.Size = New System.Drawing.Size(60, 24)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = StringResources.GetCachedString(1276946391)
        Me.HelpToolTip.SetToolTip(Me.CancelButton, StringResources.GetCachedString(1276946211))
        '
        'EventList
        '
        Me.EventList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EventList.Location = New System.Drawing.Point(0, 0)
        Me.EventList.Name = StringResources.GetCachedString(1276946238)
        Me.EventList.Size = New System.Drawing.Size(749, 310)
        Me.EventList.TabIndex = 0
        '
        'Calendar
        '
        Me.Calendar.AutoRedraw = True
        Me.Calendar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Calendar.CalendarMonth = 2
        Me.Calendar.CalendarYear = 2015
        Me.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Calendar.ForceNormalView = False
        Me.Calendar.Location = New System.Drawing.Point(0, 0)
        Me.Calendar.Name = StringResources.GetCachedString(1276946192)
        Me.Calendar.Obs = ""
        Me.Calendar.ShowBackGroundColumns = True
        Me.Calendar.Size = New System.Drawing.Size(749, 310)
        Me.Calendar.TabIndex = 12
        Me.Calendar.Visible = False
        '
        'ListViewRadio
        '
        Me.ListViewRadio.AutoSize = True
        Me.ListViewRadio.Location = New System.Drawing.Point(137, 74)
        Me.ListViewRadio.Name = StringResources.GetCachedString(1276946280)
        Me.ListViewRadio.Size = New System.Drawing.Size(57, 17)
        Me.ListViewRadio.TabIndex = 7
        Me.ListViewRadio.TabStop = True
        Me.ListViewRadio.Text = StringResources.GetCachedString(1276946246)
        Me.ListViewRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextViewBox
        '
        Me.TextViewBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextViewBox.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextViewBox.Location = New System.Drawing.Point(0, 0)
        Me.TextViewBox.MaxLength = 0
        Me.TextViewBox.Multiline = True
        Me.TextViewBox.Name = StringResources.GetCachedString(1276946257)
        Me.TextViewBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextViewBox.Size = New System.Drawing.Size(749, 310)
        Me.TextViewBox.TabIndex = 13
        Me.TextViewBox.Visible = False
        Me.TextViewBox.WordWrap = False
        '
        'CategoryGroup
        '
        Me.CategoryGroup.Controls.Add(Me.CategoryCheckList)
        Me.CategoryGroup.Location = New System.Drawing.Point(537, 12)
        Me.CategoryGroup.Name = StringResources.GetCachedString(1276943538)
        Me.CategoryGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.CategoryGroup.Size = New System.Drawing.Size(190, 130)
        Me.CategoryGroup.TabIndex = 12
        Me.CategoryGroup.TabStop = False
        Me.CategoryGroup.Text = StringResources.GetCachedString(1276941346)
        '
        'CategoryCheckList
        '
        Me.CategoryCheckList.Location = New System.Drawing.Point(6, 15)
        Me.CategoryCheckList.Name = StringResources.GetCachedString(1276943548)
        Me.CategoryCheckList.Size = New System.Drawing.Size(178, 109)
        Me.CategoryCheckList.TabIndex = 0
        '
        'StatusGroup
        '
        Me.StatusGroup.Controls.Add(Me.StatusCheckList)
        Me.StatusGroup.Location = New System.Drawing.Point(351, 12)
        Me.StatusGroup.Name = StringResources.GetCachedString(1276944206)
        Me.StatusGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.StatusGroup.Size = New System.Drawing.Size(181, 73)
        Me.StatusGroup.TabIndex = 10
        Me.StatusGroup.TabStop = False
        Me.StatusGroup.Text = StringResources.GetCachedString(1276821868)
        '
        'StatusCheckList
        '
        Me.StatusCheckList.Location = New System.Drawing.Point(6, 15)
        Me.StatusCheckList.Name = StringResources.GetCachedString(1276944220)
        Me.StatusCheckList.Size = New System.Drawing.Size(169, 49)
        Me.StatusCheckList.TabIndex = 0
        '
        'TextViewRadio
        '
        Me.TextViewRadio.AutoSize = True
        Me.TextViewRadio.Location = New System.Drawing.Point(200, 74)
        Me.TextViewRadio.Name = StringResources.GetCachedString(1276945572)
        Me.TextViewRadio.Size = New System.Drawing.Size(76, 17)
        Me.TextViewRadio.TabIndex = 8
        Me.TextViewRadio.TabStop = True
        Me.TextViewRadio.Text = StringResources.GetCachedString(1276945599)
        Me.TextViewRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CalendarViewRadio
        '
        Me.CalendarViewRadio.AutoSize = True
        Me.CalendarViewRadio.Checked = True
        Me.CalendarViewRadio.Location = New System.Drawing.Point(69, 74)
        Me.CalendarViewRadio.Name = StringResources.GetCachedString(1276945548)
        Me.CalendarViewRadio.Size = New System.Drawing.Size(62, 17)
        Me.CalendarViewRadio.TabIndex = 6
        Me.CalendarViewRadio.TabStop = True
        Me.CalendarViewRadio.Text = StringResources.GetCachedString(1276945636)
        Me.CalendarViewRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LegendGroup
        '
        Me.LegendGroup.Controls.Add(Me.BlueLegendLabel)
        Me.LegendGroup.Controls.Add(Me.BlueLegendSwatch)
        Me.LegendGroup.Controls.Add(Me.BlueLegendLink)
        Me.LegendGroup.Controls.Add(Me.GreenLegendSwatch)
        Me.LegendGroup.Controls.Add(Me.GreenLegendLabel)
        Me.LegendGroup.Controls.Add(Me.OrangeLegendSwatch)
        Me.LegendGroup.Controls.Add(Me.RedLegendLabel)
        Me.LegendGroup.Controls.Add(Me.RedLegendSwatch)
        Me.LegendGroup.Location = New System.Drawing.Point(351, 87)
        Me.LegendGroup.Name = StringResources.GetCachedString(1276945654)
        Me.LegendGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.LegendGroup.Size = New System.Drawing.Size(181, 55)
        Me.LegendGroup.TabIndex = 11
        Me.LegendGroup.TabStop = False
        Me.LegendGroup.Text = StringResources.GetCachedString(1276945607)
        '
        'BlueLegendLabel
        '
        Me.BlueLegendLabel.AutoSize = True
        Me.BlueLegendLabel.Location = New System.Drawing.Point(108, 33)
        Me.BlueLegendLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BlueLegendLabel.Name = StringResources.GetCachedString(1276945617)
        Me.BlueLegendLabel.Size = New System.Drawing.Size(71, 13)
        Me.BlueLegendLabel.TabIndex = 7
        Me.BlueLegendLabel.Text = StringResources.GetCachedString(1276945463)
        '
        'BlueLegendSwatch
        '
        Me.BlueLegendSwatch.BackColor = System.Drawing.Color.Blue
        Me.BlueLegendSwatch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BlueLegendSwatch.Location = New System.Drawing.Point(93, 33)
        Me.BlueLegendSwatch.Margin = New System.Windows.Forms.Padding(0)
        Me.BlueLegendSwatch.Name = StringResources.GetCachedString(1276945418)
        Me.BlueLegendSwatch.Size = New System.Drawing.Size(13, 13)
        Me.BlueLegendSwatch.TabIndex = 6
        '
        'BlueLegendLink
        '
        Me.BlueLegendLink.AutoSize = True
        Me.BlueLegendLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.BlueLegendLink.Location = New System.Drawing.Point(108, 18)
        Me.BlueLegendLink.Margin = New System.Windows.Forms.Padding(0)
        Me.BlueLegendLink.Name = StringResources.GetCachedString(1276945511)
        Me.BlueLegendLink.Size = New System.Drawing.Size(42, 13)
        Me.BlueLegendLink.TabIndex = 3
        Me.BlueLegendLink.Text = StringResources.GetCachedString(1276945473)
        '
        'GreenLegendSwatch
        '
        Me.GreenLegendSwatch.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.GreenLegendSwatch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GreenLegendSwatch.Location = New System.Drawing.Point(93, 18)
        Me.GreenLegendSwatch.Margin = New System.Windows.Forms.Padding(0)
        Me.GreenLegendSwatch.Name = StringResources.GetCachedString(1276945491)
        Me.GreenLegendSwatch.Size = New System.Drawing.Size(13, 13)
        Me.GreenLegendSwatch.TabIndex = 2
        '
        'GreenLegendLabel
        '
        Me.GreenLegendLabel.AutoSize = True
        Me.GreenLegendLabel.Location = New System.Drawing.Point(21, 33)
        Me.GreenLegendLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GreenLegendLabel.Name = StringResources.GetCachedString(1276945832)
        Me.GreenLegendLabel.Size = New System.Drawing.Size(53, 13)
        Me.GreenLegendLabel.TabIndex = 5
        Me.GreenLegendLabel.Text = StringResources.GetCachedString(1276945803)
        '
        'OrangeLegendSwatch
        '
        Me.OrangeLegendSwatch.BackColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.OrangeLegendSwatch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OrangeLegendSwatch.Location = New System.Drawing.Point(6, 33)
        Me.OrangeLegendSwatch.Margin = New System.Windows.Forms.Padding(0)
        Me.OrangeLegendSwatch.Name = StringResources.GetCachedString(1276945818)
        Me.OrangeLegendSwatch.Size = New System.Drawing.Size(13, 13)
        Me.OrangeLegendSwatch.TabIndex = 4
        '
        'RedLegendLabel
        '
        Me.RedLegendLabel.AutoSize = True
        Me.RedLegendLabel.Location = New System.Drawing.Point(21, 18)
        Me.RedLegendLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RedLegendLabel.Name = StringResources.GetCachedString(1276945904)
        Me.RedLegendLabel.Size = New System.Drawing.Size(51, 13)
        Me.RedLegendLabel.TabIndex = 1
        Me.RedLegendLabel.Text = StringResources.GetCachedString(1276945875)
        '
        'RedLegendSwatch
        '
        Me.RedLegendSwatch.BackColor = System.Drawing.Color.Red
        Me.RedLegendSwatch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RedLegendSwatch.Location = New System.Drawing.Point(6, 18)
        Me.RedLegendSwatch.Margin = New System.Windows.Forms.Padding(0)
        Me.RedLegendSwatch.Name = StringResources.GetCachedString(1276945698)
        Me.RedLegendSwatch.Size = New System.Drawing.Size(13, 13)
        Me.RedLegendSwatch.TabIndex = 0
        '
        'ButtonsPanel
        '
        Me.ButtonsPanel.Controls.Add(Me.PrintButton)
        Me.ButtonsPanel.Controls.Add(Me.PreviewButton)
        Me.ButtonsPanel.Controls.Add(Me.SaveButton)
        Me.ButtonsPanel.Controls.Add(Me.CloseButton)
        Me.ButtonsPanel.Controls.Add(Me.ConfirmButton)
        Me.ButtonsPanel.Controls.Add(Me.CancelButton)
        Me.ButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPanel.Location = New System.Drawing.Point(0, 464)
        Me.ButtonsPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonsPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonsPanel.Size = New System.Drawing.Size(760, 42)
        Me.ButtonsPanel.TabIndex = 14
        Me.ButtonsPanel.TabStop = False
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(6, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 0
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(695, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 4
        '
        'YearCombo
        '
        Me.YearCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.YearCombo.Location = New System.Drawing.Point(212, 50)
        Me.YearCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.YearCombo.Name = StringResources.GetCachedString(1276945720)
        Me.YearCombo.Size = New System.Drawing.Size(64, 21)
        Me.YearCombo.TabIndex = 4
        '
        'MonthCombo
        '
        Me.MonthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonthCombo.Location = New System.Drawing.Point(69, 50)
        Me.MonthCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.MonthCombo.Name = StringResources.GetCachedString(1276940600)
        Me.MonthCombo.Size = New System.Drawing.Size(141, 21)
        Me.MonthCombo.TabIndex = 3
        '
        'UnitCombo
        '
        Me.UnitCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UnitCombo.Location = New System.Drawing.Point(69, 27)
        Me.UnitCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.UnitCombo.Name = StringResources.GetCachedString(1276945669)
        Me.UnitCombo.Size = New System.Drawing.Size(268, 21)
        Me.UnitCombo.TabIndex = 1
        '
        'MonthLabel
        '
        Me.MonthLabel.AutoSize = True
        Me.MonthLabel.Location = New System.Drawing.Point(36, 76)
        Me.MonthLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MonthLabel.Name = StringResources.GetCachedString(1276945694)
        Me.MonthLabel.Size = New System.Drawing.Size(32, 13)
        Me.MonthLabel.TabIndex = 5
        Me.MonthLabel.Text = StringResources.GetCachedString(1276945768)
        Me.MonthLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276899598), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.MessageLabel.Location = New System.Drawing.Point(201, 291)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MessageLabel.Name = StringResources.GetCachedString(1276899613)
        Me.MessageLabel.Size = New System.Drawing.Size(358, 24)
        Me.MessageLabel.TabIndex = 13
        Me.MessageLabel.Text = StringResources.GetCachedString(1276945781)
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MessageLabel.Visible = False
        '
        'HelpLink
        '
        Me.HelpLink.AutoSize = True
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.HelpLink.Location = New System.Drawing.Point(6, 30)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = StringResources.GetCachedString(1276822488)
        Me.HelpLink.Size = New System.Drawing.Size(62, 13)
        Me.HelpLink.TabIndex = 0
        Me.HelpLink.Text = StringResources.GetCachedString(1276825204)
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(23, 53)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276945061)
        Me.PeriodLabel.Size = New System.Drawing.Size(45, 13)
        Me.PeriodLabel.TabIndex = 2
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276945082)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CalendarPanel
        '
        Me.CalendarPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalendarPanel.Controls.Add(Me.EventList)
        Me.CalendarPanel.Controls.Add(Me.TextViewBox)
        Me.CalendarPanel.Controls.Add(Me.Calendar)
        Me.CalendarPanel.Location = New System.Drawing.Point(6, 148)
        Me.CalendarPanel.Name = StringResources.GetCachedString(1276903093)
        Me.CalendarPanel.Size = New System.Drawing.Size(749, 310)
        Me.CalendarPanel.TabIndex = 35
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(69, 120)
        Me.CountLabel.Name = StringResources.GetCachedString(1276945028)
        Me.CountLabel.Size = New System.Drawing.Size(16, 13)
        Me.CountLabel.TabIndex = 9
        Me.CountLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'CalendarReportForm
        '
        Me.ClientSize = New System.Drawing.Size(760, 506)
        Me.Controls.Add(Me.CountLabel)
        Me.Controls.Add(Me.CalendarPanel)
        Me.Controls.Add(Me.ListViewRadio)
        Me.Controls.Add(Me.CategoryGroup)
        Me.Controls.Add(Me.StatusGroup)
        Me.Controls.Add(Me.TextViewRadio)
        Me.Controls.Add(Me.CalendarViewRadio)
        Me.Controls.Add(Me.LegendGroup)
        Me.Controls.Add(Me.ButtonsPanel)
        Me.Controls.Add(Me.YearCombo)
        Me.Controls.Add(Me.MonthCombo)
        Me.Controls.Add(Me.UnitCombo)
        Me.Controls.Add(Me.MonthLabel)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.HelpLink)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 7)
        Me.MinimumSize = New System.Drawing.Size(776, 545)
        Me.Name = StringResources.GetCachedString(1276945051)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276945133)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CategoryGroup.ResumeLayout(False)
        Me.StatusGroup.ResumeLayout(False)
        Me.LegendGroup.ResumeLayout(False)
        Me.LegendGroup.PerformLayout()
        Me.ButtonsPanel.ResumeLayout(False)
        Me.ButtonsPanel.PerformLayout()
        Me.CalendarPanel.ResumeLayout(False)
        Me.CalendarPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents EventList As NORRARA.Visual.ListView
    Friend WithEvents Calendar As NORRARA.Visual.SoftCalendarView
    Friend WithEvents ListViewRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TextViewBox As System.Windows.Forms.TextBox
    Friend WithEvents CategoryCheckList As System.Windows.Forms.CheckedListBox
    Friend WithEvents CategoryGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StatusCheckList As System.Windows.Forms.CheckedListBox
    Friend WithEvents StatusGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TextViewRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CalendarViewRadio As System.Windows.Forms.RadioButton
    Friend WithEvents BlueLegendLabel As System.Windows.Forms.Label
    Friend WithEvents BlueLegendSwatch As System.Windows.Forms.Label
    Friend WithEvents BlueLegendLink As NORRARA.Visual.LinkLabel
    Friend WithEvents GreenLegendSwatch As System.Windows.Forms.Label
    Friend WithEvents GreenLegendLabel As System.Windows.Forms.Label
    Friend WithEvents OrangeLegendSwatch As System.Windows.Forms.Label
    Friend WithEvents RedLegendLabel As System.Windows.Forms.Label
    Friend WithEvents RedLegendSwatch As System.Windows.Forms.Label
    Friend WithEvents LegendGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ButtonsPanel As System.Windows.Forms.GroupBox
    Friend WithEvents YearCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MonthCombo As System.Windows.Forms.ComboBox
    Friend WithEvents UnitCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MonthLabel As System.Windows.Forms.Label
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents CalendarPanel As System.Windows.Forms.Panel
    Friend WithEvents CountLabel As System.Windows.Forms.Label
End Class
