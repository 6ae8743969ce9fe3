' Added for 006_My (RepVendas), whose company list lives in an INI file: reading and writing INI
' files in managed code. The Windows profile functions (kernel32 GetPrivateProfileString /
' WritePrivateProfileString) are not to be had under Mono; Arquivos.LerINI and the
' WritePrivateProfileString of ArquivosIni/ArquivosIniApi hand on to these.

''' <summary>Reads and writes "[Secao]" / "Chave=Valor" lines of a text INI file.</summary>
<System.Security.SecuritySafeCritical()>
Friend NotInheritable Class IniArquivo

    ''' <summary>Value of Chave in Secao (both compared without case), or "" when absent.</summary>
    Friend Shared Function Ler(ByVal Secao As String, ByVal Chave As String, ByVal Arquivo As String) As String
        If String.IsNullOrEmpty(Arquivo) OrElse Not IO.File.Exists(Arquivo) Then Return String.Empty
        Dim naSecao As Boolean = False
        For Each linha As String In IO.File.ReadAllLines(Arquivo, Text.Encoding.Default)
            Dim t As String = linha.Trim()
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                naSecao = String.Equals(t.Substring(1, t.Length - 2).Trim(), Secao, StringComparison.OrdinalIgnoreCase)
            ElseIf naSecao Then
                Dim i As Integer = t.IndexOf("="c)
                If i > 0 AndAlso String.Equals(t.Substring(0, i).Trim(), Chave, StringComparison.OrdinalIgnoreCase) Then
                    Return t.Substring(i + 1).Trim()
                End If
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Same contract as WritePrivateProfileString: writes Chave=Valor in Secao (adding section or
    ''' key as needed); Chave Nothing removes the section, Valor Nothing removes the key, all Nothing
    ''' does nothing. Returns 0 on failure, 1 otherwise.
    ''' </summary>
    Friend Shared Function Gravar(ByVal Secao As String, ByVal Chave As String, ByVal Valor As String, ByVal Arquivo As String) As Integer
        Try
            If String.IsNullOrEmpty(Arquivo) Then Return 0
            If Secao Is Nothing Then Return 1
            Dim linhas As New List(Of String)
            If IO.File.Exists(Arquivo) Then linhas.AddRange(IO.File.ReadAllLines(Arquivo, Text.Encoding.Default))
            Dim inicio As Integer = -1, fim As Integer = linhas.Count
            For i As Integer = 0 To linhas.Count - 1
                Dim t As String = linhas(i).Trim()
                If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                    If inicio >= 0 Then fim = i : Exit For
                    If String.Equals(t.Substring(1, t.Length - 2).Trim(), Secao, StringComparison.OrdinalIgnoreCase) Then inicio = i
                End If
            Next
            If Chave Is Nothing Then
                If inicio >= 0 Then linhas.RemoveRange(inicio, fim - inicio)
            Else
                If inicio < 0 Then
                    If Valor Is Nothing Then Return 1
                    linhas.Add("[" & Secao & "]")
                    linhas.Add(Chave & "=" & Valor)
                Else
                    Dim achou As Integer = -1
                    For i As Integer = inicio + 1 To fim - 1
                        Dim t As String = linhas(i).Trim()
                        Dim p As Integer = t.IndexOf("="c)
                        If p > 0 AndAlso String.Equals(t.Substring(0, p).Trim(), Chave, StringComparison.OrdinalIgnoreCase) Then achou = i : Exit For
                    Next
                    If Valor Is Nothing Then
                        If achou >= 0 Then linhas.RemoveAt(achou)
                    ElseIf achou >= 0 Then
                        linhas(achou) = Chave & "=" & Valor
                    Else
                        ' After the section's last non-blank line.
                        Dim pos As Integer = fim
                        Do While pos > inicio + 1 AndAlso linhas(pos - 1).Trim() = String.Empty
                            pos -= 1
                        Loop
                        linhas.Insert(pos, Chave & "=" & Valor)
                    End If
                End If
            End If
            Dim pasta As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(Arquivo))
            If Not IO.Directory.Exists(pasta) Then IO.Directory.CreateDirectory(pasta)
            IO.File.WriteAllLines(Arquivo, linhas, Text.Encoding.Default)
            Return 1
        Catch
            Return 0
        End Try
    End Function
End Class
