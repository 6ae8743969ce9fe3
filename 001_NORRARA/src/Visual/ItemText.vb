Namespace Visual

    ''' <summary>
    ''' Item de lista (ComboBox/ListBox) com o texto exibido, um dado associado (ItemData) e uma
    ''' marca livre (Tag).
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ItemText

        Public Sub New()
            Me.New(String.Empty, String.Empty, String.Empty)
        End Sub

        Public Sub New(ByVal Text As String, Optional ByVal ItemData As String = "", Optional ByVal Tag As String = "")
            Me.Text = Text
            Me.ItemData = ItemData
            Me.Tag = Tag
        End Sub

        Public Property Text As String
        Public Property ItemData As String
        Public Property Tag As String

        Public Overrides Function ToString() As String
            Return If(Me.Text, String.Empty)
        End Function

    End Class

End Namespace
