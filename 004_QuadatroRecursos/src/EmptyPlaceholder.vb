' Stores and reads server address records through a BaseDadosX handle supplied at construction;
' EmptyPlaceholder has no members. RecordRepository builds its key expressions by appending an
' integer id to cached strings from StringResources, and a record's Port serves as that id. Find
' and FindAll both run a query and pass each row to LoadFromRecordset, which fills a ServerAddress
' from it. Save checks the record before writing and, for new records, refuses a Port that already
' exists.
Imports NORRARA_Base = NORRARA
Imports NORRARA_Dados = NORRARA.Dados
Imports NORRARA_ObjetosComuns = NORRARA
Imports System.Security
Imports System.Security.Permissions


<SecuritySafeCritical()> _
Public NotInheritable Class EmptyPlaceholder
End Class


<SecuritySafeCritical()> _
Public NotInheritable Class RecordRepository
    ''' <summary>
    ''' Set only by the constructor and dereferenced by every method, so the constructor needs a
    ''' live handle.
    ''' </summary>
    Private database As NORRARA_Dados.BaseDadosX = Nothing
    Public Sub New(ByRef db As NORRARA_Dados.BaseDadosX)
        MyBase.New()

        Me.database = db
    End Sub

    Public Function Delete(ByVal id As Integer, ByRef errorMessage As String) As Boolean
        Return Me.database.TBApagaRegistro(StringResources.GetCachedString(1276645505), StringResources.GetCachedString(1277005263) & id, False, False, False, StringResources.GetCachedString(1276647978), String.Empty, errorMessage)
    End Function
    Public Function Exists(ByVal id As Integer) As Boolean
        Return Me.database.TBRegistroExiste(StringResources.GetCachedString(1276645505), StringResources.GetCachedString(1277005263) & id, False, StringResources.GetCachedString(1276682617))
    End Function
    Public Function Find(ByVal id As Integer, ByRef record As ServerAddress, ByRef errorMessage As String) As Boolean
        Dim R As NORRARA_Dados.Recordset = Nothing
        Me.database.TBExecutaSql(StringResources.GetCachedString(1275801545) & id, R, errorMessage, False, String.Empty, False)
        Return Me.LoadFromRecordset(id, R, record, errorMessage)
    End Function
    Private Function LoadFromRecordset(ByVal id As Integer, ByRef recordset As NORRARA_Dados.Recordset, ByRef record As ServerAddress, ByRef errorMessage As String) As Boolean
        record = Nothing
        ' The requested id becomes Port, so a loaded record always has Port equal to the id asked
        ' for, and Save later uses Port as the key.
        record.Port = id

        ' A missing recordset or a negative AbsolutePosition means there is no current row. The
        ' record then keeps its Port, gets empty Host and Path, and the result is False.
        ' errorMessage is never set here.
        If (Not recordset Is Nothing) AndAlso (recordset.AbsolutePosition >= 0) Then
            record.Host = recordset.ValueStr(StringResources.GetCachedString(1276650195))
            record.Path = recordset.ValueStr(StringResources.GetCachedString(1276644289))

            Return True

        Else
            record.Host = String.Empty
            record.Path = String.Empty

            Return False

        End If
    End Function
    Public Function Save(ByVal record As ServerAddress, ByVal isNew As Boolean, ByRef errorMessage As String) As Boolean
        ' Validar os parâmetros passados
        If record.Port <= 0 Then
            ' A Port of 0 or below, for example 0, is rejected before any database call.
            errorMessage = StringResources.GetCachedString(1275801398)
            Return False
        End If
        ' A Host of only spaces, such as "  ", trims to empty and is rejected. Path is not checked
        ' and may be empty.
        If Trim(record.Host) = String.Empty Then
            errorMessage = StringResources.GetCachedString(1275801360)
            Return False
        End If
        If isNew Then
            ' Only new records get the duplicate check. With isNew False, the write goes to the
            ' row keyed by the same Port.
            If Me.database.TBRegistroExiste(StringResources.GetCachedString(1276645505), StringResources.GetCachedString(1277005263) & record.Port, True, StringResources.GetCachedString(1276682617)) Then
                errorMessage = StringResources.GetCachedString(1275801457)
                Return False
            End If
        End If


        Dim fields As New NORRARA_Dados.CamposValores()

        fields.Adicionar(StringResources.GetCachedString(1276964611), record.Port)
        fields.Adicionar(StringResources.GetCachedString(1276650195), record.Host)
        fields.Adicionar(StringResources.GetCachedString(1276644289), record.Path)

        ' Cleared before the write so that a message left from an earlier call does not survive a
        ' successful save.
        errorMessage = String.Empty

        Return Me.database.TBGravaRegistro(StringResources.GetCachedString(1276645505), fields, StringResources.GetCachedString(1276644309) & record.Port, _
                                      False, False, StringResources.GetCachedString(1276340727), StringResources.GetCachedString(1276340703), False, isNew, errorMessage, String.Empty, String.Empty)
    End Function
    Public Function FindAll(ByVal orderByHost As Boolean, ByRef errorMessage As String) As ServerAddress()
        errorMessage = String.Empty
        Dim results As New List(Of ServerAddress)
        Dim R As NORRARA_Dados.Recordset = Nothing
        ' The cached field keys used for Host and Port are appended here to choose the sort order.
        ' Rows are read only when the call returns a count above zero.
        If Me.database.TBExecutaSql(StringResources.GetCachedString(1275800740) & If(orderByHost, StringResources.GetCachedString(1276650195), StringResources.GetCachedString(1276964611)), R, errorMessage, False, String.Empty, False) > 0 Then
            Do While (Not R.EOF)
                Dim t As ServerAddress
                t = Nothing
                errorMessage = String.Empty

                ' Each row's Port field is passed as the id. Rows that fail to load are left out
                ' of the result rather than stopping the loop.
                If Me.LoadFromRecordset(R.ValueInteger(StringResources.GetCachedString(1276964611)), R, t, errorMessage) = True Then
                    results.Add(t)
                End If
                R.MoveNext()
            Loop
        End If
        R = Nothing
        Return results.ToArray()
    End Function
End Class
