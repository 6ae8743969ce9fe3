' Declares the designer half of a Windows form: a button, public and private state fields, a
' constructor that calls InitializeComponent, and a Dispose override that releases the component
' container before the base form.
#Region " ... Referências ... "

Imports System.Data.OleDb
Imports NORRARA.DSGeral

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class AddressSearchForm
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer

    Friend WithEvents ActionButton As System.Windows.Forms.Button

#Region " ... Variáveis ... "

    Public ExtraCriteria As String
    Public ActiveCode As String = String.Empty
    Public Choices As Array = Nothing
    Private SelectedIndex As Integer = 0
    Private RequestedCode As String = String.Empty
    Private IsConfirmed As Boolean = False

    Dim BaseFilter As String = String.Empty
    Dim ErrorMessage As String = String.Empty

#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization, and only
        ' when the container exists.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are freed even without a
        ' container.
        MyBase.Dispose(disposing)
    End Sub

End Class
