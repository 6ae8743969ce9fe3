' Keeps objects by string key, with a Timer created for each key when its value is set.
' ClearTimeOut evicts entries whose timer shows more than TimeOut seconds, so reading values never
' expires anything by itself.
Imports System.Security


<Security.SecuritySafeCritical()> _
Public NotInheritable Class Cache
    Public Property TimeOut As Integer = 60

    Private Cache As New Dictionary(Of String, Timer)
    Private Values As New Dictionary(Of String, Object)

    Public Sub Clear()
        Values.Clear()
    End Sub

    Public Sub ClearTimeOut()
        ' Walking from the last index down means that removing a key does not shift the indexes
        ' still to be visited.
        For i As Integer = Cache.Count - 1 To 0 Step -1
            Dim Chave As String = Cache.Keys(i)

            If (Cache(Chave).ElapsedSeconds > Me.TimeOut) Then
                Cache.Remove(Chave)
                Values.Remove(Chave)
            End If
        Next
    End Sub

    Default Public Property Item(ByVal Chave As String) As Object
        Get
            Dim _chave As String = ChaveCache(Chave)

            If (Values.ContainsKey(_chave)) Then
                Return Values(_chave)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Object)
            Dim _chave As String = ChaveCache(Chave)

            Values(_chave) = value

            ' A new Timer replaces the old one, so setting the same key again restarts its age.
            Cache(_chave) = New Timer()
        End Set
    End Property

    Public Function HasCache(ByVal Chave As String) As Boolean
        ' A key stored with the value Nothing counts as having no cache.
        Return (Me.Item(Chave) IsNot Nothing)
    End Function

    Private Function ChaveCache(ByVal Chave As String) As String
        Return Chave
    End Function

End Class
