Imports System.IO

''' <summary>
''' Divide um arquivo grande em blocos para o envio à nuvem e descreve os blocos em CSV para a
''' remontagem.
''' </summary>
Public NotInheritable Class BlocosArquivo

    ''' <summary>
    ''' Arquivos maiores que isto vão em blocos deste tamanho.
    ''' </summary>
    Public Shared TamanhoBloco As Long = 50L * 1024L * 1024L

    Public Structure Bloco
        Public Indice As Integer
        Public Inicio As Long
        Public Tamanho As Long
        Public Nome As String
    End Structure

    Private ReadOnly _arquivo As String
    Private ReadOnly _tamanho As Long
    Private ReadOnly _abertos As New List(Of Stream)

    Public Sub New(ByVal arquivo As String)
        _arquivo = arquivo
        _tamanho = New FileInfo(arquivo).Length
    End Sub

    Public Function Tamanho() As Long
        Return _tamanho
    End Function

    ''' <summary>True quando o arquivo vai em mais de um bloco.</summary>
    Public Function Blocos() As Boolean
        Return _tamanho > TamanhoBloco
    End Function

    Public Function Gerar(ByVal destino As String) As Bloco()
        Dim lst As New List(Of Bloco)
        Dim inicio As Long = 0
        Dim i As Integer = 0
        Do While inicio < _tamanho
            lst.Add(New Bloco With {.Indice = i, .Inicio = inicio, .Tamanho = Math.Min(TamanhoBloco, _tamanho - inicio), .Nome = destino & "_" & i})
            inicio += TamanhoBloco
            i += 1
        Loop
        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' Descrição em CSV dos blocos (nome;início;tamanho); a final acrescenta a linha de conclusão.
    ''' </summary>
    Public Function Gerar(ByVal destino As String, ByVal blocos As Bloco(), ByVal final As Boolean) As String
        Dim sb As New Text.StringBuilder
        sb.AppendLine("arquivo;blocos;tamanho")
        sb.AppendLine(destino & ";" & blocos.Length & ";" & _tamanho)
        sb.AppendLine("bloco;inicio;tamanho")
        For Each b As Bloco In blocos
            sb.AppendLine(b.Indice & ";" & b.Inicio & ";" & b.Tamanho)
        Next
        If final Then sb.AppendLine("final;" & Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Return sb.ToString()
    End Function

    Public Function Ler() As Stream
        Dim ms As New MemoryStream(File.ReadAllBytes(_arquivo))
        _abertos.Add(ms)
        Return ms
    End Function

    Public Function Ler(ByVal b As Bloco) As Stream
        Dim buf(CInt(b.Tamanho) - 1) As Byte
        Using fs As New FileStream(_arquivo, FileMode.Open, FileAccess.Read, FileShare.Read)
            fs.Position = b.Inicio
            Dim lidos As Integer = 0
            Do While lidos < buf.Length
                Dim n As Integer = fs.Read(buf, lidos, buf.Length - lidos)
                If n <= 0 Then Exit Do
                lidos += n
            Loop
        End Using
        Dim ms As New MemoryStream(buf)
        _abertos.Add(ms)
        Return ms
    End Function

    Public Sub Fechar()
        For Each s As Stream In _abertos
            s.Dispose()
        Next
        _abertos.Clear()
    End Sub

End Class
