Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonExcluir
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
            ' Ignores the value passed in; the caption stays "&Excluir".
            MyBase.Text = "&Excluir"
        End Set
    End Property
#End Region

    Private Sub TrataEventoKeyDownAlt_E(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            RemoveHandler DirectCast(sender, System.Windows.Forms.Form).KeyDown, AddressOf TrataEventoKeyDownAlt_E
            _Instalado = False
            Exit Sub
        End If
        ' Ctrl+E. The key is marked handled even when the button is disabled or hidden.
        If e.KeyCode = Keys.E And e.Control Then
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

#Region "Eventos"

    Private _Instalado As Boolean
    ''' <summary>
    ''' Waits for a paint so FindForm can return the form. The flag prevents a second subscription;
    ''' the handler drops itself once the button leaves that form.
    ''' </summary>
    Private Sub InstallKeyPreview(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Not _Instalado Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm
            If frm IsNot Nothing Then
                'Grava o botão no Evento KeyDown do form
                AddHandler frm.KeyDown, AddressOf TrataEventoKeyDownAlt_E
                _Instalado = True
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
