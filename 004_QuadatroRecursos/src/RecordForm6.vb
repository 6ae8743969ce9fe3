' Declares the designer half of a sealed Windows Forms form: public Saved and IsProcessing flags,
' a private initialization flag, and Friend WithEvents controls such as tabs, group boxes, text
' boxes, labels and buttons. The constructor builds the controls through InitializeComponent, and
' Dispose releases the component container only when disposing is true, then hands off to the base
' form.
Imports QUAVOTRA.Legado
Imports System.ComponentModel
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports QUAVOTRA

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class RecordForm6
    Inherits System.Windows.Forms.Form

#Region " Declaracoes Adicionais "

    Public Saved As Boolean
    Public IsProcessing As Boolean
    ''' <summary>
    ''' Explicitly starts as False, the same value a Boolean field gets by default.
    ''' </summary>
    Private _isInitialized As Boolean = False

#End Region

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal, not when disposing is False; the
        ' Nothing check covers a form with no component container.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Friend WithEvents ObservationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HistoryTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AccountSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AccountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BalanceLabel As System.Windows.Forms.Label
    Friend WithEvents FinancialGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents StateInfoFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FooterValueLabel As System.Windows.Forms.Label
    Friend WithEvents FooterDetailLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents FooterCountLabel As System.Windows.Forms.Label
    Friend WithEvents FooterHelpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents ClearButton2 As System.Windows.Forms.Button
    Friend WithEvents DeleteButton2 As System.Windows.Forms.Button
End Class
