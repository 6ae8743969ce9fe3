' Stand-in for the Windows kernel32 private-profile (INI file) functions, which don't exist under Mono:
' WritePrivateProfileString and GetPrivateProfileString, in managed code with the same rules
' (sections and keys match without case; a Nothing key deletes the section, a Nothing value deletes the key,
' a Nothing section only flushes). Files are read and written as Windows-1252 text.
Imports System.IO
Imports System.Text

Friend Module Kernel32

    Private ReadOnly Codificacao As Encoding = Encoding.GetEncoding(1252)

    Private Function NomeSecao(linha As String) As String
        Dim t = linha.Trim()
        If t.StartsWith("[") AndAlso t.EndsWith("]") Then Return t.Substring(1, t.Length - 2).Trim()
        Return Nothing
    End Function

    Public Function WritePrivateProfileString(lpAppName As String, lpKeyName As String, lpString As String, lpFileName As String) As Integer
        If lpAppName Is Nothing Then Return 1
        Try
            Dim linhas As New List(Of String)
            If File.Exists(lpFileName) Then linhas.AddRange(File.ReadAllLines(lpFileName, Codificacao))
            Dim inicio = -1, fim = linhas.Count
            For i = 0 To linhas.Count - 1
                Dim s = NomeSecao(linhas(i))
                If s Is Nothing Then Continue For
                If inicio >= 0 Then fim = i : Exit For
                If String.Equals(s, lpAppName, StringComparison.OrdinalIgnoreCase) Then inicio = i
            Next
            If inicio < 0 Then
                If lpKeyName Is Nothing OrElse lpString Is Nothing Then Return 1
                linhas.Add("[" & lpAppName & "]")
                linhas.Add(lpKeyName & "=" & lpString)
            ElseIf lpKeyName Is Nothing Then
                linhas.RemoveRange(inicio, fim - inicio)
            Else
                Dim achou = False
                For i = inicio + 1 To fim - 1
                    Dim p = linhas(i).IndexOf("="c)
                    If p > 0 AndAlso String.Equals(linhas(i).Substring(0, p).Trim(), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                        If lpString Is Nothing Then linhas.RemoveAt(i) Else linhas(i) = lpKeyName & "=" & lpString
                        achou = True
                        Exit For
                    End If
                Next
                If Not achou AndAlso lpString IsNot Nothing Then
                    Dim ultima = fim
                    While ultima > inicio + 1 AndAlso linhas(ultima - 1).Trim() = ""
                        ultima -= 1
                    End While
                    linhas.Insert(ultima, lpKeyName & "=" & lpString)
                End If
            End If
            File.WriteAllLines(lpFileName, linhas, Codificacao)
            Return 1
        Catch
            Return 0
        End Try
    End Function

    Public Function GetPrivateProfileString(lpAppName As String, lpKeyName As String, lpDefault As String, lpFileName As String) As String
        If Not File.Exists(lpFileName) Then Return lpDefault
        Dim naSecao = False
        For Each linha In File.ReadAllLines(lpFileName, Codificacao)
            Dim s = NomeSecao(linha)
            If s IsNot Nothing Then
                naSecao = String.Equals(s, lpAppName, StringComparison.OrdinalIgnoreCase)
            ElseIf naSecao Then
                Dim p = linha.IndexOf("="c)
                If p > 0 AndAlso String.Equals(linha.Substring(0, p).Trim(), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                    Return linha.Substring(p + 1).Trim()
                End If
            End If
        Next
        Return lpDefault
    End Function

End Module
