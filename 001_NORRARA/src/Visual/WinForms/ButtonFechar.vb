' Closes its form when clicked and lets Escape on that form trigger the same click. On the first
' paint that finds a parent form, InstallKeyPreview subscribes TrataEventoKeyDownEsc to the form's
' KeyDown, gives the button a Cancel DialogResult and clears the form's CancelButton; _Instalado
' keeps that to one subscription. Escape is ignored while focus is in a grid, command button,
' checked list, DataGridView or calendar view, so those controls keep the key.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonFechar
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

    ''' <summary>
    ''' Whatever text is assigned, the caption becomes "Ok"; the getter returns the base text
    ''' unchanged.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = "Ok"
        End Set
    End Property

    Private Sub TrataEventoKeyDownEsc(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' A button no longer on this form, for example disposed, drops its handler instead.
        If Me.FindForm IsNot sender Then
            ' Detaching and clearing _Instalado lets the next paint subscribe to whichever form
            ' now holds the button.
            RemoveHandler DirectCast(sender, System.Windows.Forms.Form).KeyDown, AddressOf TrataEventoKeyDownEsc
            _Instalado = False
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm

            ' A form with no focused control also gets no click, and Escape is never marked
            ' handled here.
            If frm.ActiveControl IsNot Nothing AndAlso Not TypeOf frm.ActiveControl Is Grid.FlexGrid AndAlso Not TypeOf frm.ActiveControl Is NORRARA.Visual.WinForms.CommandButton AndAlso Not TypeOf frm.ActiveControl Is NORRARA.Visual.CheckedListBox AndAlso Not TypeOf frm.ActiveControl Is System.Windows.Forms.DataGridView AndAlso Not TypeOf frm.ActiveControl Is SoftCalendarView Then
                'Simula chamada do clique nesse botão pelo click
                PerformClick()
            End If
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

    Private Sub Fechar(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        Dim frm As Windows.Forms.Form = Me.FindForm
        ' Both mouse clicks and PerformClick reach this handler; without a parent form there is
        ' nothing to close.
        If frm IsNot Nothing Then frm.Close()
    End Sub

    Private _Instalado As Boolean
    Private Sub InstallKeyPreview(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If Not _Instalado Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm
            If frm IsNot Nothing Then
                'Grava o botão no Evento KeyDown do form
                AddHandler frm.KeyDown, AddressOf TrataEventoKeyDownEsc

                ' With DialogResult Cancel, a modal form reports Cancel when this button closes
                ' it; clearing CancelButton leaves Escape to the filtered handler above instead of
                ' the form's built-in cancel processing.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                frm.CancelButton = Nothing
                _Instalado = True
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
