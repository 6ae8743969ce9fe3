' Wraps a drop-down menu button for attachments in a user control and turns clicks on BotaoMenu,
' MenuAdd, MenuExibir and MenuExc into the parameterless events SelecionarAnexo, ExibirAnexo and
' RemoverAnexo, leaving the real work to the host. Whether an attachment exists is held only in
' BotaoMenu's DisplayStyle through TemAnexo. That value also enables or disables MenuExibir and
' MenuExc and decides what a plain click on the button raises. Nothing here changes TemAnexo after
' construction, so the host sets it after adding or removing an attachment.
Namespace Visual
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.ToolBar)), System.Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class Anexos
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Always reports Nothing and is hidden from the designer, property grid, serialization and
    ''' IntelliSense; with no setter, it can't be assigned through an Anexos reference.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Public Overloads ReadOnly Property BackgroundImage As Drawing.Image
        Get
            Return Nothing
        End Get
    End Property


    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Public Overloads ReadOnly Property BackgroundImageLayout As ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
    End Property

    ''' <summary>
    ''' The constructor sets this to True through MyBase; without a setter here, auto-sizing can't
    ''' be switched off through an Anexos reference.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Editable(False)> _
     <System.ComponentModel.Browsable(False)> _
     <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Public Overloads ReadOnly Property AutoSize As Boolean
        Get
            Return MyBase.AutoSize
        End Get
    End Property

    <System.ComponentModel.DataAnnotations.Editable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Public Overloads ReadOnly Property AutoSizeMode As AutoSizeMode
        Get
            Return MyBase.AutoSizeMode
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the caption of BotaoMenu rather than the UserControl's own Text.
    ''' </summary>
    Public Overloads Property Text As String
        Get
            Return BotaoMenu.Text
        End Get
        Set(value As String)
            BotaoMenu.Text = value
        End Set
    End Property

    Public Overloads Property ToolTip As String
        Get
            Return BotaoMenu.ToolTipText
        End Get
        Set(value As String)
            BotaoMenu.ToolTipText = value
        End Set
    End Property

    ''' <summary>
    ''' No backing field: the value is read back from BotaoMenu.DisplayStyle, so ImageAndText means
    ''' true and any other style means false. Setting false leaves only the image and disables
    ''' MenuExc and MenuExibir, while MenuAdd stays enabled in both states.
    ''' </summary>
    Public Property TemAnexo As Boolean
        Get
            Return BotaoMenu.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End Get
        Set(value As Boolean)
            BotaoMenu.DisplayStyle = If(value, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            MenuExc.Enabled = value
            MenuExibir.Enabled = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Set through MyBase because the shadowed AutoSize and AutoSizeMode here are read-only.
        MyBase.AutoSize = True
        MyBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink

        BotaoMenu.Image = ResLib.RecImagem(40, 16)

        ' Starts with no attachment, so the caption is hidden and, of the menu items, only MenuAdd
        ' is enabled until the host sets TemAnexo to True.
        TemAnexo = False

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

    Event ExibirAnexo()
    Event RemoverAnexo()
    Event SelecionarAnexo()

    Private Sub MenuExibir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExibir.Click
        RaiseEvent ExibirAnexo()
    End Sub
    Private Sub MenuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAdd.Click
        RaiseEvent SelecionarAnexo()
    End Sub
    Private Sub MenuExc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExc.Click
        RaiseEvent RemoverAnexo()
    End Sub


    ''' <summary>
    ''' MenuExibir and MenuExc share ExcSeparadorToolStripSeparator, so the last call decides its
    ''' visibility: hiding MenuExibir and then calling OcultarMenuRemoverAnexo(False) shows the
    ''' separator again.
    ''' </summary>
    Public Sub OcultarMenuExibirAnexo(Optional ByVal Ocultar As Boolean = True)
        MenuExibir.Visible = Not Ocultar
        ExcSeparadorToolStripSeparator.Visible = Not Ocultar
    End Sub

    Public Sub OcultarMenuRemoverAnexo(Optional ByVal Ocultar As Boolean = True)
        MenuExc.Visible = Not Ocultar
        ExcSeparadorToolStripSeparator.Visible = Not Ocultar
    End Sub

    Public Sub OcultarMenuSelecionarAnexo(Optional ByVal Ocultar As Boolean = True)
        MenuAdd.Visible = Not Ocultar
        AddSeparadorToolStripSeparator.Visible = Not Ocultar
    End Sub

    Public Property TextoSelecionarAnexo As String
        Get
            Return MenuAdd.Text
        End Get
        Set(value As String)
            MenuAdd.Text = value
        End Set
    End Property

    Public Property TextoExibirAnexo As String
        Get
            Return MenuExibir.Text
        End Get
        Set(value As String)
            MenuExibir.Text = value
        End Set
    End Property

    Public Property TextoRemoverAnexo As String
        Get
            Return MenuExc.Text
        End Get
        Set(value As String)
            MenuExc.Text = value
        End Set
    End Property

    ''' <summary>
    ''' A click on the button part, not the drop-down, shows the attachment when TemAnexo is true
    ''' and otherwise asks for one to be selected, so one click opens an existing attachment or
    ''' starts adding a new one.
    ''' </summary>
    Private Sub ClickInicial(sender As Object, e As EventArgs) Handles BotaoMenu.ButtonClick
        If TemAnexo Then
            RaiseEvent ExibirAnexo()
        Else
            RaiseEvent SelecionarAnexo()
        End If
    End Sub
End Class
End Namespace
