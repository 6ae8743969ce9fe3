''' <summary>Extensões (sem o ponto) de formatos de arquivo de imagem.</summary>
Friend NotInheritable Class Formatos
    Private Sub New()
    End Sub

    Friend NotInheritable Class Imagem
        Private Sub New()
        End Sub

        Public Const Pjg As String = "gif"
        Public Const Icone As String = "ico"
    End Class
End Class
