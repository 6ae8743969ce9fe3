Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonConsultar

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal Value As String)
                ' The caption is always "&Pesq." whatever is assigned.
                MyBase.Text = "&Pesq."
            End Set
        End Property

        Private Sub ButtonConsultar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

            ' e.Control is also true when Shift is held, so Ctrl+Shift+P matches too. The key is
            ' marked handled before the click is raised.
            If e.KeyCode = Keys.P And e.Control Then e.Handled = True : PerformClick()

        End Sub

        '
        ' Summary:
        '     Gera um click
        Public Shadows Sub PerformClick()
            MyBase.OnClick(New System.EventArgs)
        End Sub

        Private mblnIsHandled As Boolean

        Private Sub ButtonConsultar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

            ' Hooked on the first paint where a form is reachable; the flag stops the handler
            ' being added twice.
            If Not mblnIsHandled Then
                Dim objForm As Windows.Forms.Form = Me.FindForm
                If Not objForm Is Nothing Then AddHandler objForm.KeyDown, AddressOf ButtonConsultar_KeyDown : mblnIsHandled = True
            End If

        End Sub
    End Class
End Namespace
