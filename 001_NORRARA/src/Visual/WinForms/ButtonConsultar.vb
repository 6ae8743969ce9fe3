Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonConsultar

        Public Sub New()
            InitializeComponent()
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

            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Windows.Forms.Form).KeyDown, AddressOf ButtonConsultar_KeyDown
                mblnIsHandled = False
                Exit Sub
            End If
            ' e.Control is also true when Shift is held, so Ctrl+Shift+P matches too. Only while the
            ' button is enabled and visible is the key marked handled and the click raised.
            If e.KeyCode = Keys.P And e.Control And Me.Enabled And Me.Visible Then e.Handled = True : PerformClick()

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
