' A split-button control for one attachment, whose menu items and main button only raise
' parameterless events that the host form handles. Whether an attachment exists has no field of
' its own: TemAnexo stores it in the button's display style and uses it to enable or disable the
' show and remove items. The main button then reads it back to choose which event to raise. The
' text and tooltip properties pass straight through to the button and menu items.
Namespace Visual.WinForms
<Security.SecuritySafeCritical()> <Drawing.ToolboxBitmap(GetType(Button))> _
Public NotInheritable Class Anexos
    Public Event ExibirAnexo()
    Public Event RemoverAnexo()
    Public Event SelecionarAnexo()

    Private _Texto As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Starts with no attachment, so the button shows text only and the show and remove items
        ' are disabled until the host sets TemAnexo to True.
        Me.TemAnexo = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Propriedades do controle"
    Private Property Texto() As String
        Get
            Return _Texto
        End Get
        Set(ByVal Value As String)
            _Texto = Value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return btnAnexos.Text
        End Get
        Set(ByVal Value As String)
            btnAnexos.Text = Value
        End Set
    End Property
    Public Property ToolTip() As String
        Get
            Return btnAnexos.ToolTipText
        End Get
        Set(ByVal Value As String)
            btnAnexos.ToolTipText = Value
        End Set
    End Property

    ''' <summary>
    ''' Anything else that changes btnAnexos.DisplayStyle also changes what this returns; only
    ''' ImageAndText counts as having an attachment.
    ''' </summary>
    Public Property TemAnexo() As Boolean
        Get
            Return btnAnexos.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End Get
        Set(ByVal Value As Boolean)
            ' Setting True shows the image and enables the remove and show items; False hides the
            ' image and disables both.
            If Value = True Then
                btnAnexos.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Else
                btnAnexos.DisplayStyle = ToolStripItemDisplayStyle.Text
            End If

            mnuRemoverAnexo.Enabled = Value
            mnuExibirAnexo.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The menu handlers pass no sender or arguments, so the host must track which attachment is
    ''' meant.
    ''' </summary>
    Private Sub mnuExibirAnexo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExibirAnexo.Click
        RaiseEvent ExibirAnexo()
    End Sub

    Private Sub mnuSelecionarAnexo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelecionarAnexo.Click
        RaiseEvent SelecionarAnexo()
    End Sub

    Private Sub mnuRemoverAnexo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoverAnexo.Click
        RaiseEvent RemoverAnexo()
    End Sub

    Public Sub OcultarMenuExibirAnexo(Optional ByVal Ocultar As Boolean = True)
        ' The comparison is evaluated first, so Ocultar = True sets Visible to False. sepA2 is
        ' shared with OcultarMenuRemoverAnexo, so whichever of the two runs last sets its
        ' visibility.
        mnuExibirAnexo.Visible = Ocultar = False
        sepA2.Visible = Ocultar = False
    End Sub
    Public Sub OcultarMenuRemoverAnexo(Optional ByVal Ocultar As Boolean = True)
        mnuRemoverAnexo.Visible = Ocultar = False
        sepA2.Visible = Ocultar = False
    End Sub
    Public Sub OcultarMenuSelecionarAnexo(Optional ByVal Ocultar As Boolean = True)
        mnuSelecionarAnexo.Visible = Ocultar = False
        sepA1.Visible = Ocultar = False
    End Sub
    Public Property TextoSelecionarAnexo() As String
        Get
            Return mnuSelecionarAnexo.Text
        End Get
        Set(ByVal Value As String)
            mnuSelecionarAnexo.Text = Value
        End Set
    End Property

    Public Property TextoExibirAnexo() As String
        Get
            Return mnuExibirAnexo.Text
        End Get
        Set(ByVal Value As String)
            mnuExibirAnexo.Text = Value
        End Set
    End Property

    Public Property TextoRemoverAnexo() As String
        Get
            Return mnuRemoverAnexo.Text
        End Get
        Set(ByVal Value As String)
            mnuRemoverAnexo.Text = Value
        End Set
    End Property
#End Region

    Private Sub btnAnexos_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnexos.ButtonClick
        ' Uses the display style as state: with an attachment the click raises ExibirAnexo,
        ' otherwise SelecionarAnexo, the same events the menu items raise.
        If TemAnexo = True Then
            RaiseEvent ExibirAnexo()
        Else
            RaiseEvent SelecionarAnexo()
        End If
    End Sub
End Class
End Namespace
