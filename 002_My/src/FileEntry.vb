''' <summary>
''' Registro de um arquivo
''' </summary>
Public Structure FileEntry

    ''' <summary>
    ''' Caminho do arquivo
    ''' </summary>
    Public Path As String

    ''' <summary>
    ''' Indica se é válido
    ''' </summary>
    Public IsValid As Boolean

    ''' <summary>
    ''' Observação
    ''' </summary>
    Public Note As String

End Structure
