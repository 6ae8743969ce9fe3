' Parâmetros da aplicação lidos pelo 003 (NORRARA.Config.ParametrosAplicacao).
Public NotInheritable Class Config

    Public NotInheritable Class ParametrosAplicacao

        ''' <summary>Pasta dos arquivos temporários da aplicação: a pasta temporária do usuário.</summary>
        Public Shared ReadOnly Property AreaTemporariaAplicacao As String
            Get
                Return IO.Path.GetTempPath()
            End Get
        End Property

    End Class

End Class
