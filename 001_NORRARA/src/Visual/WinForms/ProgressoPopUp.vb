Imports System.Runtime.CompilerServices
Imports System.Security.Permissions

Namespace Visual.WinForms
''' <summary>
''' Apresenta uma barra de progresso simples em um formulário popup flutuante
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class ProgressoPopUp

    ''' <summary>
    ''' Each instance owns one popup form, created and shown with the instance. After Finalizar, the
    ''' members that use it throw NullReferenceException.
    ''' </summary>
    Private oProgressoPopUp As New WaitForm

    ''' <summary>
    ''' Cria a instância
    ''' </summary>
    Public Sub New()
        With oProgressoPopUp
            ' PermitirFechar(False) is set before Show and reversed only in Finalizar, just before
            ' Close.
            .SetClosingAllowed(False)
            .Show()
            ' Base.DoEvents after each change lets the popup repaint while the caller keeps the UI
            ' thread busy with its own work.
            Base.DoEvents()
        End With
    End Sub

    ''' <summary>
    ''' Elimina a instância
    ''' </summary>
    Public Sub Finalizar()
        ' Calling again after a successful run does nothing, since the field is then Nothing.
        If Not oProgressoPopUp Is Nothing Then
            Try
                With oProgressoPopUp
                    .SetClosingAllowed(True)
                    .Close()
                    .Dispose()
                End With
                ' Errors from Close or Dispose are discarded and leave the field set, so a later
                ' Finalizar tries again.
                oProgressoPopUp = Nothing
            Catch
            End Try
            Base.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Obtém/Define o valor máximo da barra de progresso
    ''' </summary>
    ''' <value>Novo valor máximo</value>
    ''' <returns>Valor máximo</returns>
    ''' <remarks><para>Valor padrão: 
    ''' 0</para>
    '''<para>Não deve ser utilizada em conjunto com BarraProgresso1.Maximum, caso contrário ocorrem imprevisíveis</para></remarks>
    Public Property Max() As Integer
        Get
            Return oProgressoPopUp.DetailProgressBar.Maximum
        End Get
        Set(ByVal value As Integer)
            oProgressoPopUp.DetailProgressBar.Maximum = value
            Base.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Obtém/Define o valor mínimo da barra de progresso
    ''' </summary>
    ''' <value>Novo valor mínimo</value>
    ''' <returns>Valor mínimo</returns>
    ''' <remarks><para>Valor padrão: 
    ''' 0</para>
    '''<para>Não deve ser utilizada em conjunto com BarraProgresso1.Minimum, caso contrário ocorrem imprevisíveis</para></remarks>
    Public Property Min() As Integer
        Get
            Return oProgressoPopUp.DetailProgressBar.Minimum
        End Get
        Set(ByVal value As Integer)
            oProgressoPopUp.DetailProgressBar.Minimum = value
            Base.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Define o título da janela do popup
    ''' </summary>
    ''' <param name="Value">Novo título do popup</param>
    Public Sub Title(ByVal Value As String)
        oProgressoPopUp.Text = Value
        Base.DoEvents()
    End Sub

    ''' <summary>
    ''' Define o status
    ''' </summary>
    ''' <param name="Value">Novo status</param>
    Public Sub Status(ByVal Value As String)
        oProgressoPopUp.StatusLabel.Text = Value
        Base.DoEvents()
    End Sub

    ''' <summary>
    ''' Obtém/Define o valor da barra de progresso
    ''' </summary>
    ''' <value>Novo valor</value>
    ''' <returns>Valor da barra de progresso</returns>
    ''' <remarks>Não deve ser utilizada em conjunto com BarraProgresso1.Value, caso contrário ocorrem imprevisíveis</remarks>
    Public Property Value() As Integer
        Get
            Return oProgressoPopUp.DetailProgressBar.Value
        End Get
        Set(ByVal value As Integer)
            ' Clamped to Maximum only; a value below Minimum passes through unchanged.
            oProgressoPopUp.DetailProgressBar.Value = System.Math.Min(value, oProgressoPopUp.DetailProgressBar.Maximum)
            Base.DoEvents()
        End Set
    End Property


    ''' <summary>
    ''' Obtém/Define o valor da barra de progresso2
    ''' </summary>
    ''' <value>Novo valor</value>
    ''' <returns>Valor da barra de progresso2</returns>
    ''' <remarks><para>A barra de progresso2 está oculta por padrão. Utilize os métodos
    ''' ShowProgress2 e HideProgress2 para exibi-la ou esconde-la.</para></remarks>
    Public Property Value2() As Integer
        Get
            Return oProgressoPopUp.MainProgressBar.Value
        End Get
        Set(ByVal value As Integer)
            ' Same rule as Value: only Maximum bounds the second bar.
            oProgressoPopUp.MainProgressBar.Value = System.Math.Min(value, oProgressoPopUp.MainProgressBar.Maximum)
            Base.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Obtém/Define o valor máximo da barra de progresso2
    ''' </summary>
    ''' <value>Novo valor</value>
    ''' <returns>Valor máximo da barra de progresso2</returns>
    ''' <remarks><para>Valor padrão: 
    ''' 0</para>
    '''<para>Não deve ser utilizada em conjunto com BarraProgresso2.Maximum, caso contrário ocorrem imprevisíveis</para></remarks>
    Public Property Max2() As Integer
        Get
            Return oProgressoPopUp.MainProgressBar.Maximum
        End Get
        Set(ByVal value As Integer)
            oProgressoPopUp.MainProgressBar.Maximum = value
            Base.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Obtém/Define o valor mínimo da barra de progresso2
    ''' </summary>
    ''' <value>Novo valor</value>
    ''' <returns>Valor mínimo da barra de progresso2</returns>
    ''' <remarks><para>Valor padrão: 
    ''' 0</para>
    '''<para>Não deve ser utilizada em conjunto com BarraProgresso2.Minimum, caso contrário ocorrem imprevisíveis</para></remarks>
    Public Property Min2() As Integer
        Get
            Return oProgressoPopUp.MainProgressBar.Minimum
        End Get
        Set(ByVal value As Integer)
            oProgressoPopUp.MainProgressBar.Minimum = value
            ' Unlike Min, this setter also brings the popup in front of other windows.
            oProgressoPopUp.BringToFront()
            Base.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Método para apresentar a barra de progresso 2 do progresso
    ''' </summary>
    Public Sub ShowProgress2()
        oProgressoPopUp.MainProgressBar.Visible = True
        Base.DoEvents()
        ' The second bar starts hidden; showing it also raises the popup above other windows.
        oProgressoPopUp.BringToFront()
    End Sub

    ''' <summary>
    ''' Método para esconder a barra de progresso 2 do progresso
    ''' </summary>
    Public Sub HideProgress2()
        oProgressoPopUp.MainProgressBar.Visible = False
        Base.DoEvents()
    End Sub

    ''' <summary>
    ''' Obtém a Barra de progresso para uso específico pelo programador
    ''' </summary>
    ''' <returns>Barra de progresso primária</returns>
    ''' <remarks><para>Esta barra de progresso não deve ter a propriedade [Value] utilizada em 
    ''' conjunto com o método "Value" desta classe, caso contrário ocorrem imprevisíveis</para></remarks>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
     ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always), ComponentModel.Browsable(False)> _
    Public ReadOnly Property BarraProgresso1() As System.Windows.Forms.ProgressBar
        Get
            ' The live bar is returned. Setting its Value directly skips the clamp to Maximum that
            ' Value applies, and Max and Min write this same bar.
            Return oProgressoPopUp.DetailProgressBar
        End Get
    End Property

    ''' <summary>
    ''' Obtém a Barra de progresso 2 para uso específico pelo programador
    ''' </summary>
    ''' <returns>Barra de progresso secundária</returns>
    ''' <remarks><para>Esta barra de progresso não deve ter a propriedade [Value] utilizada em 
    ''' conjunto com o método "Value2" desta classe, caso contrário ocorrem imprevisíveis</para></remarks>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
     ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always)> _
    Public ReadOnly Property BarraProgresso2() As System.Windows.Forms.ProgressBar
        Get
            ' Same as BarraProgresso1 for the second bar, whose Value is otherwise clamped by
            ' Value2.
            Return oProgressoPopUp.MainProgressBar
        End Get
    End Property
End Class


End Namespace
