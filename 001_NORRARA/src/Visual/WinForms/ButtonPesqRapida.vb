' A Button whose caption is always empty and whose Dispose also releases iContainer1; it adds no
' key or click handling of its own.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows

Namespace Visual.WinForms
<Security.SecuritySafeCritical()> _
Partial Public NotInheritable Class ButtonPesqRapida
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
            ' Any assigned text is discarded, so Text set in the designer or in code never shows.
            MyBase.Text = String.Empty
        End Set
    End Property


#End Region


End Class
End Namespace
