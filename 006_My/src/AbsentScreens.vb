' The screens below are opened by name (My.Forms) from MainForm's dispatch, the queries and the
' searches, and are in no file of the six parts: no class anywhere declares what their callers set
' (DocumentosCliente_CLIENTE, Configure, Vendedor, ADD_new), this program's other forms are no
' record card, and 004's record screens belong to that program. They are the client card
' (ChildForm), the document card (DocumentView), the users screen (UsersForm) and the seller detail
' (Vendedores_Detalhe). Each is a plain window that takes the code the caller hands it in its code
' box; the record screens themselves are not here. The two cards' other versions are their query
' screens, AuxiliaryQueryForm and brSalesAnalysis (see MainForm.SelectTreeNode).

''' <summary>A window showing a record code handed over by another screen.</summary>
Public Class RecordCodeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents CodeBox As System.Windows.Forms.TextBox

    Public Sub New()
        Me.CodeBox = New System.Windows.Forms.TextBox With {.Left = 12, .Top = 12, .Width = 200}
        Me.Controls.Add(Me.CodeBox)
        Me.ClientSize = New System.Drawing.Size(224, 48)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    ' The callers name the code box in several ways.
    Public ReadOnly Property txtCodigo As System.Windows.Forms.TextBox
        Get
            Return CodeBox
        End Get
    End Property
    Public ReadOnly Property CampoCodigo As System.Windows.Forms.TextBox
        Get
            Return CodeBox
        End Get
    End Property
    Public ReadOnly Property FilterBox As System.Windows.Forms.TextBox
        Get
            Return CodeBox
        End Get
    End Property
    Public ReadOnly Property DocumentosCliente_CLIENTE As System.Windows.Forms.TextBox
        Get
            Return CodeBox
        End Get
    End Property
End Class

''' <summary>Client card.</summary>
Public Class ChildForm
    Inherits RecordCodeForm
End Class

''' <summary>Document card.</summary>
Public Class DocumentView
    Inherits RecordCodeForm
End Class

''' <summary>Users screen.</summary>
Public Class UsersForm
    Inherits RecordCodeForm

    Public Sub Initialize(ByVal Force As Boolean)
    End Sub

    Public Sub Configure(ByVal ReadOnlyMode As Boolean)
        CodeBox.ReadOnly = ReadOnlyMode
    End Sub
End Class

''' <summary>Seller detail, opened from RecordSearchForm's menu.</summary>
Public Class Vendedores_Detalhe
    Inherits RecordCodeForm

    Public ADD_new As Boolean
    Public Consulta As String = String.Empty
    Public codigo As String = String.Empty
    Public Nome As String = String.Empty

    Public Property Vendedor As String
        Get
            Return CodeBox.Text
        End Get
        Set(value As String)
            CodeBox.Text = value
        End Set
    End Property

    Public Sub Initialize(ByVal Force As Boolean)
    End Sub
End Class
