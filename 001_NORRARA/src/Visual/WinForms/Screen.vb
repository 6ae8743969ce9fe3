Namespace Visual.WinForms
''' <summary>
'''  Pode ser efetuada uma alteração para utilizar as propriedades da screen do Framework como um todo, deixando assim um menor numero de alterações na atualização da versão do Framework no projeto,
'''  Sendo assim podem ser feitas adaptações, como a que tinha feito em que retorna o Screen.PrimaryScreen.WorkingArea.Width e não apenas o Screen.PrimaryScreen.Bounds.Width
''' </summary>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class Screen
    ''' <summary>
    ''' Width and Height are the primary screen's working area, which excludes the taskbar, not its
    ''' full bounds.
    ''' </summary>
    Public Shared ReadOnly Property Width As Integer
        Get
            Return System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        End Get
    End Property

    Public Sub New()
    End Sub

    Public Shared ReadOnly Property PrimaryScreen() As System.Windows.Forms.Screen
        Get
            Return System.Windows.Forms.Screen.PrimaryScreen
        End Get
    End Property

    Public Shared ReadOnly Property Height As Integer
        Get
            Return System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        End Get
    End Property

    ''' <summary>
    ''' Calcula a Posição Absoluta do Controle
    ''' </summary>
    Public Shared Function CalculaPosicaoAbsoluta(ByRef control As System.Windows.Forms.Control) As Point
        ' Returns the screen position of the client area's top-left corner. For a form this lies
        ' inside the border and title bar, not at its Location.
        Return control.PointToScreen(Point.Empty)
    End Function

    ''' <summary>
    ''' Calcula a Posição Absoluta do Formulário
    ''' </summary>
    Public Shared Function CalculaPosicaoAbsoluta(ByRef Form As System.Windows.Forms.Form) As Point
        Return Form.PointToScreen(Point.Empty)
    End Function

    ''' <summary>
    ''' Retorna a Lista de Controles do Form
    ''' </summary>
    Public Shared Function RetornaListaControles(ByRef Form As System.Windows.Forms.Form, ByVal ControlesIgnorar As String(), ParamArray ByVal FiltrarPorTipos As Type()) As List(Of System.Windows.Forms.Control)

        Dim Lista As List(Of System.Windows.Forms.Control) = New List(Of System.Windows.Forms.Control)

        Screen.AdicionaListaControles(Lista, Form, ControlesIgnorar, FiltrarPorTipos)

        Return Lista

    End Function

    ''' <summary>
    ''' Retorna a Lista de Controles do Controle
    ''' </summary>
    Public Shared Function RetornaListaControles(ByRef Controle As System.Windows.Forms.Control, ByVal ControlesIgnorar As String(), ParamArray ByVal FiltrarPorTipos As Type()) As List(Of System.Windows.Forms.Control)

        Dim Lista As List(Of System.Windows.Forms.Control) = New List(Of System.Windows.Forms.Control)

        Screen.AdicionaListaControles(Lista, Controle, ControlesIgnorar, FiltrarPorTipos)

        Return Lista

    End Function

    ''' <summary>
    ''' Verifica se o Controle Existe no Formulário
    ''' </summary>
    Public Shared Function ControleExiste(ByRef Form As System.Windows.Forms.Form, ByVal NomeControle As String) As Boolean
        ' Checks every reachable control with no type filter. Names are compared ignoring case,
        ' unlike the ignore list.
        For Each Controle As System.Windows.Forms.Control In Screen.RetornaListaControles(Form, New String() {})
            If Controle.Name.Equals(NomeControle, StringComparison.InvariantCultureIgnoreCase) Then Return True
        Next
        Return False
    End Function

#Region "Métodos Privados"
    ''' <summary>
    ''' Percorre o Controle para retornar seus componentes
    ''' </summary>
    Private Shared Sub AdicionaListaControles(ByRef Lista As List(Of System.Windows.Forms.Control), ByRef Parent As System.Windows.Forms.Control, ByVal ControlesIgnorar As String(), ByVal FiltrarPorTipos As Type())
        ' Depth-first: a parent is listed before its children.
        For Each Controle As System.Windows.Forms.Control In Parent.Controls
            Dim FiltrarPorTiposEncontrado As Boolean = True
            ' An empty type list means no filter. The type must match exactly, so a subclass of a
            ' listed type is excluded.
            If FiltrarPorTipos.Count > 0 Then
                For Each Tipo As Type In FiltrarPorTipos
                    FiltrarPorTiposEncontrado = False
                    If Controle.GetType().Equals(Tipo) Then
                        FiltrarPorTiposEncontrado = True
                        Exit For
                    End If
                Next
            End If
            ' ControlesIgnorar must not be Nothing; pass an empty array instead. Names are matched
            ' case-sensitively. Ignored or filtered-out controls are still searched for children.
            If FiltrarPorTiposEncontrado AndAlso Not ControlesIgnorar.Contains(Controle.Name) Then Lista.Add(Controle)
            If Controle.HasChildren Then
                ' Only these containers and their subclasses are searched. Children of any other
                ' container, such as a UserControl, are never listed.
                If TypeOf Controle Is System.Windows.Forms.GroupBox OrElse TypeOf Controle Is System.Windows.Forms.Panel OrElse TypeOf Controle Is System.Windows.Forms.TabPage _
                OrElse TypeOf Controle Is System.Windows.Forms.TabControl OrElse TypeOf Controle Is System.Windows.Forms.PictureBox Then
                    Screen.AdicionaListaControles(Lista, Controle, ControlesIgnorar, FiltrarPorTipos)
                End If
            End If
        Next
    End Sub
#End Region

End Class
End Namespace
