' Keeps an ordered list of parameters and turns it into INI text and back. Serialize writes a
' count and one key per item, each holding that item's own serialized text. Deserialize reads the
' count, splits each item's text on CR/LF and rebuilds the parameters in order. Add, Insert,
' Contains(Object) and SetParameter accept only WebDbParameter instances, since Serialize casts
' every item to that type. Name lookups ignore case and return the first match.
Namespace Dados.WebDbClient
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbParameterCollection
    Inherits System.Data.Common.DbParameterCollection

    ''' <summary>
    ''' The order of this list is the index used by every positional member and by the numbered Item
    ''' keys in Serialize.
    ''' </summary>
    Private _params As List(Of System.Data.Common.DbParameter)

    Public Sub New()
        _params = New List(Of System.Data.Common.DbParameter)()
    End Sub

    ''' <summary>
    ''' An empty collection gives an empty string, not a section with a count of 0. With two items,
    ''' Count is 2 and the keys Constantes.Item plus 0 and 1 hold each parameter's INI text.
    ''' </summary>
    Public Function Serialize() As String
        If (_params.Count <= 0) Then
            Return String.Empty
        End If

        Dim ini As New ArquivosIni()
        ini(Constantes.SecaoWebDbParameterCollection, Constantes.Count) = _params.Count
        For i As Integer = 0 To _params.Count - 1
            ' DirectCast throws InvalidCastException for any item that is not a WebDbParameter.
            ini(Constantes.SecaoWebDbParameterCollection, Constantes.Item & i) = DirectCast(_params(i), WebDbParameter).Serialize()
        Next

        Return ini.ToString()
    End Function

    ''' <summary>
    ''' Items are added after whatever the list already holds, because nothing is cleared first. If
    ''' the Count text has no leading number, Val gives 0 and the loop adds nothing.
    ''' </summary>
    Public Sub Deserialize(ByVal infoSerialized As String())
        Dim ini As New ArquivosIni()

        Dim erro As String = String.Empty
        If Not ini.CarregarIni(infoSerialized, erro, True) Then
            Throw New Exception(erro)
        End If

        For i As Integer = 0 To CInt(Val(ini(Constantes.SecaoWebDbParameterCollection, Constantes.Count))) - 1
            Dim param As New WebDbParameter()
            ' Each item's nested INI text is split on vbCrLf back into the line array that
            ' WebDbParameter.Deserialize expects.
            param.Deserialize(Split(ini(Constantes.SecaoWebDbParameterCollection, Constantes.Item & i), vbCrLf))
            _params.Add(param)
        Next
    End Sub

    Public Overrides ReadOnly Property Count() As Integer
        Get
            Return _params.Count
        End Get
    End Property

    Public Overrides ReadOnly Property IsFixedSize() As Boolean
        Get
            ' The answer comes from the list's own IList, so the collection reports being neither
            ' fixed-size nor read-only.
            Return DirectCast(_params, IList).IsFixedSize
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return DirectCast(_params, IList).IsReadOnly
        End Get
    End Property


    Public Overrides ReadOnly Property IsSynchronized() As Boolean
        Get
            Return DirectCast(_params, ICollection).IsSynchronized
        End Get
    End Property


    Public Overrides ReadOnly Property SyncRoot() As Object
        Get
            Return DirectCast(_params, ICollection).SyncRoot
        End Get
    End Property


    ''' <summary>
    ''' Each element is cast to DbParameter as the loop runs. An element that is not a parameter
    ''' throws partway through, after the earlier elements were added.
    ''' </summary>
    Public Overrides Sub AddRange(ByVal values As System.Array)
        For Each param As System.Data.Common.DbParameter In values
            _params.Add(param)
        Next
    End Sub


    Public Overrides Sub Clear()
        _params.Clear()
    End Sub


    Public Overrides Sub CopyTo(ByVal array As System.Array, ByVal index As Integer)
        ' Copies a snapshot array of the list into the target, starting at index.
        _params.ToArray().CopyTo(array, index)
    End Sub


    Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
        If Not (TypeOf value Is WebDbParameter) Then Throw New ArgumentException(Constantes.TDADP_Valor, Constantes.TDADP_WebDbParameter)
        _params.Insert(index, DirectCast(value, System.Data.Common.DbParameter))
    End Sub

    ''' <summary>
    ''' Removes the first item equal to value and does nothing if there is none. A value that is not
    ''' a DbParameter fails the DirectCast.
    ''' </summary>
    Public Overrides Sub Remove(ByVal value As Object)
        _params.Remove(DirectCast(value, System.Data.Common.DbParameter))
    End Sub


    ''' <summary>
    ''' A name that matches nothing is ignored instead of throwing.
    ''' </summary>
    Public Overrides Sub RemoveAt(ByVal parameterName As String)
        Dim index As Integer = Me.IndexOf(parameterName)
        If (index > -1) Then
            _params.RemoveAt(index)
        End If
    End Sub


    Public Overrides Sub RemoveAt(ByVal index As Integer)
        _params.RemoveAt(index)
    End Sub


    ''' <summary>
    ''' Replaces the first parameter whose name matches, ignoring case, or adds it at the end when
    ''' there is no match.
    ''' </summary>
    Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As System.Data.Common.DbParameter)
        If Not (TypeOf value Is WebDbParameter) Then Throw New ArgumentException(Constantes.TDADP_Valor, Constantes.TDADP_WebDbParameter)
        Dim index As Integer = Me.IndexOf(parameterName)
        If (index = -1) Then
            Me.Add(value)
        Else
            _params(index) = value
        End If
    End Sub

    Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As System.Data.Common.DbParameter)
        If Not (TypeOf value Is WebDbParameter) Then Throw New ArgumentException(Constantes.TDADP_Valor, Constantes.TDADP_WebDbParameter)
        _params(index) = value
    End Sub


    ''' <summary>
    ''' Items are always added at the end, so the returned index is the last position.
    ''' </summary>
    Public Overrides Function Add(ByVal value As Object) As Integer
        If Not (TypeOf value Is WebDbParameter) Then Throw New ArgumentException(Constantes.TDADP_Valor, Constantes.TDADP_WebDbParameter)
        _params.Add(DirectCast(value, System.Data.Common.DbParameter))
        Return _params.Count - 1
    End Function


    ''' <summary>
    ''' Goes through IndexOf, so the name match ignores case.
    ''' </summary>
    Public Overrides Function Contains(ByVal value As String) As Boolean
        Return Not (Me.IndexOf(value) = -1)
    End Function

    Public Overrides Function Contains(ByVal value As Object) As Boolean
        If Not (TypeOf value Is WebDbParameter) Then Throw New ArgumentException(Constantes.TDADP_Valor, Constantes.TDADP_WebDbParameter)
        Return _params.Contains(DirectCast(value, System.Data.Common.DbParameter))
    End Function


    Public Overrides Function GetEnumerator() As System.Collections.IEnumerator
        Return _params.GetEnumerator()
    End Function


    ''' <summary>
    ''' Compares with the invariant culture, ignoring case, and returns the first match, so with
    ''' duplicate names only the earliest one counts. parameterName must not be Nothing, because
    ''' Equals is called on it.
    ''' </summary>
    Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
        For i As Integer = 0 To _params.Count - 1
            If (parameterName.Equals(_params(i).ParameterName, StringComparison.InvariantCultureIgnoreCase)) Then
                Return i
            End If
        Next
        Return -1
    End Function

    Public Overrides Function IndexOf(ByVal value As Object) As Integer
        For i As Integer = 0 To _params.Count - 1
            ' Equals is called on value, so value must not be Nothing.
            If (value.Equals(_params(i))) Then
                Return i
            End If
        Next
        Return -1
    End Function


    ''' <summary>
    ''' Returns Nothing when no name matches, again ignoring case.
    ''' </summary>
    Protected Overrides Function GetParameter(ByVal parameterName As String) As System.Data.Common.DbParameter
        For Each param As System.Data.Common.DbParameter In _params
            If (parameterName.Equals(param.ParameterName, StringComparison.InvariantCultureIgnoreCase)) Then
                Return param
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' An index out of range throws from the list.
    ''' </summary>
    Protected Overrides Function GetParameter(ByVal index As Integer) As System.Data.Common.DbParameter
        Return _params(index)
    End Function

End Class
End Namespace
