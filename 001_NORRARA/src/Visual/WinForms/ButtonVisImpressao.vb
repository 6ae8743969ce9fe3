Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonVisImpressao
    Inherits System.Windows.Forms.Button
#Region "Sub New"

    ''' <summary>
    ''' Starts disabled. Neither a click nor Ctrl+W acts until PermiteImprimir(True) is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        PermiteImprimir(False)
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

    Private Sub TrataEventoKeyDownAlt_W(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+W. Setting Handled does not stop other KeyDown subscribers on the form, such as
        ' ButtonVisualizar, which also listens for Ctrl+W.
        If e.KeyCode = Keys.W And e.Control Then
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
                AddHandler frm.KeyDown, AddressOf TrataEventoKeyDownAlt_W
                _Instalado = True
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
