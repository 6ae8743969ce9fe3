Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonImprimir
    Inherits System.Windows.Forms.Button
#Region "Sub New"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        PermiteImprimir(False)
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

    Public Sub PermiteImprimir(ByVal Permite As Boolean)
        Me.Enabled = Permite
    End Sub

#End Region

#Region "Eventos"

    Private Sub TrataEventoKeyDownAlt_I(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            RemoveHandler DirectCast(sender, System.Windows.Forms.Form).KeyDown, AddressOf TrataEventoKeyDownAlt_I
            _Instalado = False
            Exit Sub
        End If
        ' Ctrl+I. The key is marked handled even while printing is not permitted.
        If e.KeyCode = Keys.I And e.Control Then
            e.Handled = True

            If Me.Enabled And Me.Visible Then
                PerformClick()
            End If

        End If
    End Sub

#Region "PerformClick"
    Public Shadows Sub PerformClick()
        'Simula chamada de eventos CLICK deste objeto
        MyBase.OnClick(New System.EventArgs())
    End Sub
#End Region

    Private _Instalado As Boolean
    ''' <summary>
    ''' Waits for a paint so FindForm can return the form. The flag prevents a second subscription.
    ''' </summary>
    Private Sub InstallKeyPreview(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Not _Instalado Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm
            If frm IsNot Nothing Then
                'Grava o botão no Evento KeyDown do form
                AddHandler frm.KeyDown, AddressOf TrataEventoKeyDownAlt_I
                _Instalado = True
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
