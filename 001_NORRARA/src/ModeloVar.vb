' Fills a text template by replacing placeholders marked with delimiters, square brackets by
' default. Each Var call edits one StringBuilder in place.
Imports System.Text

<Security.SecuritySafeCritical()> _
Public NotInheritable Class ModeloVar

    Private _modelo As StringBuilder

    Private _iniVar As String = "["
    Private _fimVar As String = "]"

    Sub New(Modelo As String, Optional IniVar As String = "[", Optional FimVar As String = "]")
        _modelo = New StringBuilder(Modelo)
        _iniVar = IniVar
        _fimVar = FimVar
    End Sub

    ''' <summary>
    ''' Adds missing delimiters, so Var("TOTAL", "10") and Var("[TOTAL]", "10") both replace every
    ''' [TOTAL] with 10.
    ''' </summary>
    Sub Var(Nome As String, Valor As String)
        If Not Nome.StartsWith(_iniVar) Then Nome = _iniVar & Nome
        If Not Nome.EndsWith(_fimVar) Then Nome = Nome & _fimVar

        _modelo = _modelo.Replace(Nome, Valor)
    End Sub

    Public Overrides Function ToString() As String
        Return _modelo.ToString
    End Function

    ''' <summary>
    ''' Returns the live builder, so edits made to it change later output.
    ''' </summary>
    Public Function ToStringBuilder() As StringBuilder
        Return _modelo
    End Function

End Class
