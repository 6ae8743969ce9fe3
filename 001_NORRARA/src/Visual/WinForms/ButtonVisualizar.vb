Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonVisualizar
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
            ' Ignores the value passed in; the caption stays "Re&l.".
            MyBase.Text = "Re&l."
        End Set
    End Property

    Private Sub TrataEventoKeyDownAlt_W(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+W clicks only while the button is enabled and visible and no other handler took it.
        ' A button no longer on this form drops its handler instead.
        If Me.FindForm IsNot sender Then
            RemoveTeclas(Me, EventArgs.Empty)
            Exit Sub
        End If
        If Not e.Handled AndAlso Me.Enabled AndAlso Me.Visible AndAlso e.KeyCode = Keys.W AndAlso e.Control Then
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
    Private _FormInstalado As System.Windows.Forms.Form
    ''' <summary>
    ''' Waits for a paint so FindForm can return the form. The flag prevents a second subscription.
    ''' </summary>
    Private Sub KeyPreview(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Not _Instalado Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm
            If frm IsNot Nothing Then
                AddHandler frm.KeyDown, AddressOf TrataEventoKeyDownAlt_W
                _FormInstalado = frm
                _Instalado = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the form's handler when the button is disposed or moved; the next paint hooks the new
    ''' form.
    ''' </summary>
    Private Sub RemoveTeclas(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Disposed, MyBase.ParentChanged
        If _FormInstalado IsNot Nothing Then
            RemoveHandler _FormInstalado.KeyDown, AddressOf TrataEventoKeyDownAlt_W
            _FormInstalado = Nothing
        End If
        _Instalado = False
    End Sub
#End Region

End Class
End Namespace
