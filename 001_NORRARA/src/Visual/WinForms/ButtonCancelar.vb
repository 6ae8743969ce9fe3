' Cancel button that closes its form and is bound to Escape. On the first Paint after it is placed
' on a form it attaches a KeyDown handler there, sets its DialogResult to Cancel and registers
' itself as the form's CancelButton; mblnIsHandled keeps this from repeating. A click, by mouse,
' Escape or PerformClick, closes the containing form.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonCancelar

        Private mblnIsHandled As Boolean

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
                ' Whatever text is assigned, the caption is forced to '&Sair', which gives it an
                ' Alt+S mnemonic.
                MyBase.Text = "&Sair"
            End Set
        End Property

        Private Sub ButtonCancelar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

            ' A button no longer on this form, for example disposed, drops its handler instead.
            If Me.FindForm IsNot sender Then
                RemoveHandler DirectCast(sender, Windows.Forms.Form).KeyDown, AddressOf ButtonCancelar_KeyDown
                mblnIsHandled = False
                Exit Sub
            End If
            ' Escape clicks only while the button is enabled and visible; the key is not marked
            ' handled here.
            If e.KeyCode = Keys.Escape AndAlso Me.Enabled AndAlso Me.Visible Then PerformClick()

        End Sub

        '
        ' Summary:
        '     Gera um click
        Public Shadows Sub PerformClick()
            MyBase.OnClick(New System.EventArgs)
        End Sub

        Private Sub ButtonCancelar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

            If Not mblnIsHandled Then
                Dim objForm As Windows.Forms.Form = Me.FindForm
                If Not objForm Is Nothing Then
                    AddHandler objForm.KeyDown, AddressOf ButtonCancelar_KeyDown
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    objForm.CancelButton = Me
                    mblnIsHandled = True
                End If
            End If

        End Sub

        Private Sub ButtonCancelar_Click(ByVal senter As Object, ByVal e As System.EventArgs) Handles MyBase.Click

            Dim formPai As Form = Me.FindForm
            ' A button not placed on any form has nothing to close, so the click does nothing.
            If formPai IsNot Nothing Then formPai.Close()

        End Sub

    End Class
End Namespace
