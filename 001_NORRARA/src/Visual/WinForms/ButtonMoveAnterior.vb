Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonMoveAnterior
    Inherits System.Windows.Forms.Button
#Region "Sub New"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Me.iContainer1 IsNot Nothing Then
                Me.iContainer1.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' Always empty so only the image shows.
            MyBase.Text = String.Empty
        End Set
    End Property

    Private Sub TrataEventoKeyDownAlt_P(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            RemoveHandler DirectCast(sender, System.Windows.Forms.Form).KeyDown, AddressOf TrataEventoKeyDownAlt_P
            _Instalado = False
            Exit Sub
        End If
        ' Plain F6 with no modifier. It clicks only when the button is enabled and visible.
        If e.KeyCode = Keys.F6 AndAlso Me.Enabled AndAlso Me.Visible Then
            e.Handled = True
            PerformClick()
        End If
    End Sub
#End Region

#Region "PerformClick"
    Public Shadows Sub PerformClick()
        'Simula chamada de eventos CLICK deste objeto
        MyBase.OnClick(New System.EventArgs())
    End Sub
#End Region

#Region "Eventos"
    Private _Instalado As Boolean
    ''' <summary>
    ''' Waits for a paint so FindForm can return the form. The flag prevents a second subscription.
    ''' </summary>
    Private Sub KeyPreview(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Not _Instalado Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm
            If frm IsNot Nothing Then
                AddHandler frm.KeyDown, AddressOf TrataEventoKeyDownAlt_P
                _Instalado = True
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
