Namespace Visual.WinForms
''' <summary>
''' Uma classe para apresentar uma barra de progresso
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class ProgressBar : Inherits Control
    Private Maximo As Integer = 100
    Private Minimo As Integer = 0
    Private Valor As Integer = 0

    ''' <summary>
    ''' Cria a instância
    ''' </summary>
    Public Sub New()
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ForeColor = System.Drawing.SystemColors.Highlight
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' Obtém/Define o valor máximo da escala da barra de progresso
    ''' </summary>
    ''' <value>Novo valor máximo</value>
    ''' <returns>Valor máximo</returns>
    ''' <remarks><para>Valor padrão: 
    ''' 100</para></remarks>
    Public Property Maximum() As Integer
        Get
            Return Maximo
        End Get
        Set(ByVal value As Integer)
            Maximo = value
            DebugPaint(True)
        End Set
    End Property

    ''' <summary>
    ''' Obtém/Define o valor mínimo da escala da barra de progresso
    ''' </summary>
    ''' <value>Novo valor mínimo</value>
    ''' <returns>Valor mínimo</returns>
    ''' <remarks><para>Valor padrão: 
    ''' 0</para></remarks>
    Public Property Minimum() As Integer
        Get
            Return Minimo
        End Get
        Set(ByVal value As Integer)
            Minimo = value
            DebugPaint(True)
        End Set
    End Property

    ''' <summary>
    ''' Obtém/Define o valor da barra de progresso
    ''' </summary>
    ''' <value>Novo valor da barra de progresso </value>
    ''' <returns>Valor da barra de progresso</returns>
    Public Property Value() As Integer
        Get
            Return Valor
        End Get
        Set(ByVal value As Integer)
            Dim oldValue As Integer = Valor
            Valor = value
            ' Only a decrease needs the old fill erased; an increase just paints a wider fill over
            ' it.
            DebugPaint(value < oldValue)
        End Set
    End Property

    ''' <summary>
    ''' Desenha a barra de progresso
    ''' </summary>
    Public Sub DoPaint()
        DebugPaint(True)
    End Sub

    Private Sub DebugPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Paint passes clear False because the background has already been painted for this pass.
        DebugPaint(False, e)
    End Sub
    Private Sub DebugPaint(ByVal clear As Boolean, Optional ByRef e As PaintEventArgs = Nothing)
        ' Any drawing error is discarded, so the setters and the Paint handler never throw from
        ' here.
        Try
            Dim mx As Integer = Me.Width - 1
            Dim my As Integer = Me.Height - 1
            ' Outside a Paint event, CreateGraphics draws at once instead of waiting for the next
            ' repaint.
            Dim g As Graphics = If(e Is Nothing, CreateGraphics(), e.Graphics)

            ' Minimum is not used. Long math avoids overflow and Max(...,1) avoids division by
            ' zero. For example, Valor 30 and Maximo 120 give rate 25.
            Dim rate As New Decimal((Valor * 100L) / (System.Math.Max(Maximo, 1)))
            ' Capped at the inner width, so values above Maximum stop at the border. With width
            ' 201, rate 25 gives posx 50.
            Dim posx As Integer = System.Math.Min(Convert.ToInt32(((mx * rate) / 100)), mx)
            ' The fill starts at 1,1 to stay inside the frame drawn at 0,0.
            Dim filledRect As New Rectangle(1, 1, posx, my - 1)
            Dim newRect As New Rectangle(0, 0, mx, my)

            Try
                If clear Then g.Clear(BackColor)

                Using fillBrush As New SolidBrush(ForeColor)
                    g.FillRectangle(fillBrush, filledRect)
                End Using
                Using framePen As New Pen(SystemColors.WindowFrame)
                    g.DrawRectangle(framePen, newRect)
                End Using
            Finally
                If e Is Nothing Then g.Dispose()
            End Try
        Catch e1 As Exception
        End Try
    End Sub

End Class

End Namespace
