Imports NORRARA

Partial Public NotInheritable Class BackupSettings

    Partial Structure BackupSlot

        ''' <summary>Há caminho gravado neste ponto de backup.</summary>
        Public Function IsDefined() As Boolean
            Return Not String.IsNullOrWhiteSpace(Path)
        End Function

        ''' <summary>Caminho gravado e de tipo conhecido.</summary>
        Public Function IsValid() As Boolean
            Return IsDefined() AndAlso Kind <> PathKind.Nada
        End Function

        Public Function GetPath() As String
            Return If(Path, String.Empty).Trim()
        End Function

        ''' <summary>Conexão de base de dados guardada em XML no caminho.</summary>
        Public Function GetDatabase() As NORRARA.Dados.InfoDB
            Dim info As NORRARA.Dados.InfoDB = Nothing
            info.FromXml(GetPath())
            Return info
        End Function

    End Structure

    Partial Structure BackupRecord

        Private Const TagAtivo As String = "Ativo"
        Private Const TagDados As String = "Dados"

        Public Function HasData() As Boolean
            Return Not String.IsNullOrWhiteSpace(Data)
        End Function

        Public Sub FromText(ByVal texto As String)
            IsValid = Numeros.ValInt(XHtml.LerTagXml(TagAtivo, texto)) = 1
            Data = XHtml.LerTagXml(TagDados, texto)
        End Sub

        Public Function ToText() As String
            Return XHtml.GravarTagXml(TagAtivo, If(IsValid, "1", "0")) & XHtml.GravarTagXml(TagDados, If(Data, String.Empty))
        End Function

    End Structure

    Partial Structure FileStamp

        Public ReadOnly Property FilePath As String
            Get
                Return Content
            End Get
        End Property

        ''' <summary>Há arquivo de backup gravado a enviar.</summary>
        Public Function NeedsUpload() As Boolean
            Return Not String.IsNullOrWhiteSpace(Content) AndAlso IO.File.Exists(Content)
        End Function

    End Structure

End Class
