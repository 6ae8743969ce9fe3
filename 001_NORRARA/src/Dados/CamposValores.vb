' Collects column names and their values in two lists kept in step by index, for building
' statements and comparing records. Adicionar appends one pair, ConverteArray builds an instance
' from two parallel arrays, and GetHashCode reduces the values to an MD5 digest, skipping any
' columns named in CamposIgnorar.
Imports System.Text

Namespace Dados
<Security.SecuritySafeCritical>
Public NotInheritable Class CamposValores
    Private _campos As New List(Of String)
    Private _valores As New List(Of Object)

    Public Sub Adicionar(Campo As String, Valor As Object)
        _campos.Add(Campo)
        ' Booleans are stored as the integers 1 or 0 rather than as Boolean values.
        If TypeOf (Valor) Is Boolean Then
            _valores.Add(If(CType(Valor, Boolean), 1, 0))

        Else
            _valores.Add(Valor)
        End If
    End Sub

    Public ReadOnly Property Campos As List(Of String)
        Get
            Return _campos
        End Get
    End Property
    Public ReadOnly Property Valores As List(Of Object)
        Get
            Return _valores
        End Get
    End Property

    Public Shared Function ConverteArray(arrayCampos As Array, arrayValores As Array) As CamposValores
        Dim ret As New CamposValores
        ' Pairs the entries by index; arrayValores must be at least as long as arrayCampos.
        For i As Integer = 0 To arrayCampos.Length - 1
            ret.Adicionar(CStr(arrayCampos.GetValue(i)), arrayValores.GetValue(i))
        Next
        Return ret
    End Function

    Public Function GetHashCode(Optional ByRef CamposIgnorar As String() = Nothing) As String
        Dim sb As New StringBuilder
        Dim ff As Integer = 0
        For Each v As Object In _valores
            Dim igen As Boolean = False
            ' ff tracks the position of v, so the matching column name can be checked against
            ' CamposIgnorar without regard to case.
            If CamposIgnorar IsNot Nothing Then igen = CamposIgnorar.Contains(_campos.Item(ff), StringComparer.InvariantCultureIgnoreCase)
            If igen = False Then
                If v Is Nothing Then
                    sb.Append("?"c)
                ElseIf TypeOf (v) Is Byte() Then
                    Dim dd As Byte() = CType(v, Byte())
                    If dd.Length > 0 Then
                        ' A byte array is summarized by its first byte, last byte and length, so
                        ' {5, 7, 9} adds 593 and an empty array adds 0000.
                        sb.Append(CStr(dd(0)) & CStr(dd(dd.Length - 1)) & CStr(dd.Length))
                    Else
                        sb.Append("0000")
                    End If

                Else
                    sb.Append(CStr(v))
                End If
            End If
            ff += 1
        Next

        Dim ret As String = Seguranca.Hash.HashMD5(sb.ToString, True, Nothing, String.Empty)
        sb = Nothing
        Return ret
    End Function

End Class
End Namespace
