Imports System.Runtime.CompilerServices

''' <summary>As rotinas de texto de Texto (LeftStr, RightStr, SplitStr, JoinStr) como métodos de String.</summary>
Friend Module FormatacaoExtensoes

    <Extension()>
    Public Function LeftStr(Text As String, Length As Integer) As String
        Return Texto.LeftStr(Text, Length)
    End Function

    <Extension()>
    Public Function RightStr(Text As String, Length As Integer) As String
        Return Texto.RightStr(Text, Length)
    End Function

    <Extension()>
    Public Function SplitStr(Text As String, Separator As String, Optional Compare As StringComparison = StringComparison.CurrentCultureIgnoreCase) As String()
        Return Texto.SplitStr(Text, Separator, Compare)
    End Function

    <Extension()>
    Public Function JoinStr(Text() As String, Separator As String) As String
        Return Texto.JoinStr(Text, Separator)
    End Function

End Module
