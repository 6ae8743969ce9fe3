Namespace Visual
''' <summary>
''' Útil para cálculos de posição de controles na tela
''' </summary>
<Security.SecuritySafeCritical()>
Public NotInheritable Class Screen

    ''' <summary>
    ''' Largura de tela
    ''' </summary>
    Public Shared ReadOnly Property Width As Integer
        Get
            ' WorkingArea excludes the taskbar, and only the primary screen is measured.
            Return System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        End Get
    End Property

    Public Shared ReadOnly Property PrimaryScreen As System.Windows.Forms.Screen
        Get
            Return System.Windows.Forms.Screen.PrimaryScreen
        End Get
    End Property

    ''' <summary>
    ''' Altura da tela 
    ''' </summary>
    Public Shared ReadOnly Property Height As Integer
        Get
            Return System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        End Get
    End Property
    Public Shared Function CalculaPosicaoAbsoluta(ByRef control As System.Windows.Forms.Control) As System.Drawing.Point
        ' This is the screen position of the client-area origin; for a form that lies inside the
        ' border and title bar.
        Return control.PointToScreen(System.Drawing.Point.Empty)
    End Function
    Public Shared Function CalculaPosicaoAbsoluta(ByRef Form As System.Windows.Forms.Form) As System.Drawing.Point
        Return Form.PointToScreen(System.Drawing.Point.Empty)
    End Function

    Public Shared Function CalculaIcoDPI(ByVal Frm As Form, ByVal Pixels As Integer,
                                         Optional Tem24px As Boolean = False,
                                         Optional Tem64px As Boolean = False,
                                         Optional Tem128px As Boolean = False) As Integer
        ' Candidates stay in ascending order because CalculaPosDPI returns the first size at least
        ' as large as the scaled value. At 144 DPI, 16 scales to 24, so this returns 24 with
        ' Tem24px and 32 otherwise.
        Dim _l As New List(Of Integer) From {16}
        If Tem24px Then _l.Add(24)
        _l.Add(32)
        If Tem64px Then _l.Add(64)
        If Tem128px Then _l.Add(128)
        Return CalculaPosDPI(Frm, Pixels, _l.ToArray)
    End Function
    ''' <summary>
    ''' Calcula o DPI e define qual é a Pixels mais adequada para o DPI
    ''' </summary>
    ''' <param name="PixelsDisponiveis">Informe um array de tamanhos que possui 
    ''' disponível. Pode ser imagens, controles de tamanhos fixos, ou qualquer coisa
    ''' que se deseje que tenha tamanho possível. Prefira informar do menor para o maior</param>
    Public Shared Function CalculaPosDPI(ByVal Frm As Form, ByVal Pixels As Integer,
                                       Optional ByVal PixelsDisponiveis As Integer() = Nothing) As Integer
        ' Se o DPI é o padrão (96), retorna o mesmo valor
        If Frm.DeviceDpi = 96 Then Return Pixels
        ' At 96 DPI, Pixels comes back unchanged even if it is not among the sizes. CInt rounds
        ' half to even: 120 DPI and 18 pixels give 22.5, returned as 22.
        Dim _p = CInt((Frm.DeviceDpi / 96) * Pixels)
        ' Se não informou nenhum tamanho possível, retorna o mesmo tamanho multiplicado
        If PixelsDisponiveis Is Nothing OrElse PixelsDisponiveis.Length <= 0 Then
            Return _p
        Else
            ' Algum valor entre os tamanhos possíveis, retorna o primeiro que for maior ou igual PX
            For Each _i In PixelsDisponiveis
                ' The first size that fits in array order is returned, so an unsorted array may
                ' not give the smallest fit.
                If _i >= _p Then Return _i
            Next
            ' Se chegou aqui o PX calculado é maior que o maior valor possível, return MAX
            Return PixelsDisponiveis.Max
        End If
    End Function


End Class
End Namespace
