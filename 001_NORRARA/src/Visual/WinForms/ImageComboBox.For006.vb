' Added for 006_My (RepVendas): the item type its login screen puts in an ImageComboBox.
Namespace Visual.WinForms

    Partial Public Class ImageComboBox

        ''' <summary>An entry of the list: text, image, tag and key; Value is the text shown.</summary>
        <System.Security.SecuritySafeCritical()> _
        Public NotInheritable Class ImageComboBoxItem
            Public Property Text As String
            Public Property Image As System.Drawing.Image
            Public Property Tag As String
            Public Property Key As String

            Public Sub New(ByVal Text As String, ByVal Image As System.Drawing.Image, Optional ByVal Tag As String = "", Optional ByVal Key As String = "")
                Me.Text = Text
                Me.Image = Image
                Me.Tag = Tag
                Me.Key = Key
            End Sub

            Public ReadOnly Property Value As String
                Get
                    Return Text
                End Get
            End Property

            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class
    End Class
End Namespace
