' Collects SQL text instead of running it and sends it all at once on Commit. The queued commands
' are joined into one script and run through a single WebDbCommand on the transaction's
' connection. Rollback only empties the queue, so nothing queued is executed.
#If NETFX_CORE = False Then
Imports System.Security.Permissions
#End If
Imports System.Text


Namespace Dados.WebDbClient
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbTransaction
    Inherits Global.System.Data.Common.DbTransaction

    ''' <summary>
    ''' Declared Friend so other types in the assembly can queue SQL text here. Commit and Rollback
    ''' both empty it.
    ''' </summary>
    Friend _commands As New Generic.List(Of String)
    Private _isolationLevel As System.Data.IsolationLevel = System.Data.IsolationLevel.Unspecified
    Private _connection As WebDbConnection = Nothing

    Friend Sub New(ByRef connection As WebDbConnection, ByVal isolationLevel As System.Data.IsolationLevel)
        _connection = connection
        _isolationLevel = Data.IsolationLevel.Unspecified
    End Sub

    Public Overrides ReadOnly Property IsolationLevel() As System.Data.IsolationLevel
        Get
            Return _isolationLevel
        End Get
    End Property

    Protected Overrides ReadOnly Property DbConnection() As Global.System.Data.Common.DbConnection
        Get
            Return _connection
        End Get
    End Property


    ''' <summary>
    ''' Needs an open connection and at least one queued command, so a second Commit after a
    ''' successful one throws. When there are several commands, each one not already ending in
    ''' Constantes.VbCrLf gets that text plus a line break. The queue is cleared only after
    ''' ExecuteNonQuery returns, so a failed run leaves it intact.
    ''' </summary>
    Public Overrides Sub Commit()
        If _connection Is Nothing OrElse _
           _connection.State <> Data.ConnectionState.Open Then Throw New InvalidOperationException(Constantes.ConexaoNaoAberta)
        If _commands Is Nothing OrElse _
           _commands.Count <= 0 Then Throw New InvalidOperationException(Constantes.TransacaoJaFinalizadaCommitada)

        Dim sql As New StringBuilder()
        Dim count As Integer = _commands.Count
        For Each cmd As String In _commands
            sql.Append(cmd)
            If (count > 1) AndAlso (Not cmd.EndsWith(Constantes.VbCrLf)) Then sql.AppendLine(Constantes.VbCrLf)
        Next

        Dim command As New WebDbCommand()
        command.CommandText = sql.ToString()
        command.Connection = _connection
        command.ExecuteNonQuery()
        _commands.Clear()
    End Sub

    Public Overrides Sub Rollback()
        _commands.Clear()
    End Sub

End Class
End Namespace
