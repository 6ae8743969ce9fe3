' A panel with a title label and an info label, whose text and colours are set through four
' properties. The colour setters paint the panel and the info label together, while the getters
' read the panel only. On each resize the title's maximum width is recomputed so its text wraps
' inside the panel.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    <System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.NotifyIcon))> _
    Public Class PainelInfo

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Writes both controls so the label does not keep its own colour over the panel's; reading
        ''' returns the panel's value.
        ''' </summary>
        Property InfoBackColor As Color
            Get
                Return PanelInfo.BackColor
            End Get
            Set(value As Color)
                LabelInfo.BackColor = value
                PanelInfo.BackColor = value
            End Set
        End Property

        Property InfoForeColor As Color
            Get
                Return PanelInfo.ForeColor
            End Get
            Set(value As Color)
                LabelInfo.ForeColor = value
                PanelInfo.ForeColor = value
            End Set
        End Property

        Property Info As String
            Get
                Return LabelInfo.Text
            End Get
            Set(value As String)
                LabelInfo.Text = value
            End Set
        End Property

        Property Titulo As String
            Get
                Return LabelTitulo.Text
            End Get
            Set(value As String)
                LabelTitulo.Text = value
            End Set
        End Property

        Private Sub PainelInfo_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
            Dim LabMaxWidth As Integer
            ' Caps the title's width so AutoSize wraps its text instead of widening past the
            ' panel. E.g. a panel client width of 164 less padding and margins of 3 on each side
            ' gives 152. Height 0 leaves the height unlimited.
            LabMaxWidth = PanelInfo.ClientSize.Width _
                - LabelTitulo.Margin.Left - LabelTitulo.Margin.Right _
                - PanelInfo.Padding.Left - PanelInfo.Padding.Right
            ' A panel narrower than its padding and margins would give a negative width, which is
            ' clamped to 0.
            If LabMaxWidth < 0 Then
                LabMaxWidth = 0
            End If
            LabelTitulo.MaximumSize = New System.Drawing.Size(LabMaxWidth, 0)
        End Sub

    End Class

End Namespace
