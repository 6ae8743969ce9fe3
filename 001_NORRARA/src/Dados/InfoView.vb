' Holds a view's name, description and SQL text as public fields.
Namespace Dados
Partial Class ITabelas
    Public NotInheritable Class InfoView

        Public Descricao As String
        Public Nome As String
        Public Sql As String

        Public Sub New()
            'Instancia a classe
        End Sub

    End Class
End Class
End Namespace
