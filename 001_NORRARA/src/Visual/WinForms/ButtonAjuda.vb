' Help button bound to the F1 key of the form that contains it. The first Paint after the button
' sits on a form attaches a KeyDown handler to that form and sets mblnIsHandled so it is attached
' only once; the handler turns F1 into a click while the button is enabled and visible. If the
' handler fires for a form the button no longer belongs to, it detaches itself and clears the flag
' so a later Paint can attach to the current form.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class ButtonAjuda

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
                ' Any assigned text is discarded, so the button always shows no caption.
                MyBase.Text = String.Empty
            End Set
        End Property

        Private Sub ButtonAjuda_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Windows.Forms.Form).KeyDown, AddressOf ButtonAjuda_KeyDown
                mblnIsHandled = False
                Exit Sub
            End If
            If e.KeyCode = Keys.F1 Then
                e.Handled = True
                If Me.Enabled And Me.Visible Then PerformClick()
            End If

        End Sub

        '
        ' Summary:
        '     Gera um click
        Public Shadows Sub PerformClick()
            MyBase.OnClick(New System.EventArgs)
        End Sub

        Private mblnIsHandled As Boolean

        Private Sub ButtonAjuda_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

            If Not mblnIsHandled Then
                Dim objForm As Windows.Forms.Form = Me.FindForm
                If Not objForm Is Nothing Then AddHandler objForm.KeyDown, AddressOf ButtonAjuda_KeyDown : mblnIsHandled = True
            End If

        End Sub

    End Class
End Namespace
