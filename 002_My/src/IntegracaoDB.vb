' Defines OptionalValue, an on/off flag paired with a text value that serializes to and from a
' small XML fragment. It also defines RecordRepository, which loads, lists, validates, saves and
' deletes StorageTarget rows through a BaseDados connection supplied by the caller. LoadAll gets
' the ids with one query and then calls Load for each id, so every record is read by its own
' query. Save checks required fields before allocating a new id, and LoadMailSettings only
' forwards to SettingsRepository.
Imports NORRARA
Imports NORRARA.Dados

Partial Public Structure OptionalValue
    Public Enabled As Boolean
    Public Value As String

    ''' <summary>
    ''' Both conditions are needed: an enabled option with a blank or whitespace-only value counts
    ''' as inactive.
    ''' </summary>
    Public Function IsActive() As Boolean
        Return Enabled AndAlso Not String.IsNullOrWhiteSpace(Value)
    End Function

    ''' <summary>
    ''' Wraps the flag tag and the value tag inside one outer tag, which is the same layout ReadXml
    ''' parses.
    ''' </summary>
    Public Function ToXml() As String
        Dim strDados As String = XHtml.GravarTagXml(StringTable.je(926522836), If(Enabled, StringTable.je(926521913), StringTable.je(926521889)), False) _
                           & XHtml.GravarTagXml(StringTable.je(926521905), Value, False)
        Return XHtml.GravarTagXml(StringTable.je(926521869), strDados, False)
    End Function

    Public Sub ReadXml(strSplit As String)
        Dim strChk As String = XHtml.LerTagXml(StringTable.je(926521869), strSplit, StringComparison.CurrentCultureIgnoreCase)
        ' The flag tag must read as the integer 1 for Enabled to be True; any other text reads as
        ' False.
        Enabled = Numeros.ValInt(XHtml.LerTagXml(StringTable.je(926522836), strChk, StringComparison.CurrentCultureIgnoreCase)) = 1
        Value = XHtml.LerTagXml(StringTable.je(926521905), strChk, StringComparison.CurrentCultureIgnoreCase)
    End Sub
End Structure

Public NotInheritable Class RecordRepository
    ''' <summary>
    ''' The caller supplies it; the repository never opens or closes it.
    ''' </summary>
    Dim DB As BaseDados = Nothing

    Public Sub New(ByRef dbMain As BaseDados)
        DB = dbMain
    End Sub

    Public Function DeleteRecord(iId As Integer, ByRef strErro As String) As Boolean
        ' Builds the delete condition by appending iId to a fixed table prefix; the result and
        ' error text come from TBApagaRegistro.
        Return DB.TBApagaRegistro(StringTable.je(926521017), StringTable.je(926521015) & iId, False, strErro, 0)
    End Function

    Public Function LoadAll(ByRef strErro As String) As StorageTarget()
        Dim lst As New List(Of StorageTarget)
        Dim rst As Recordset = Nothing
        ' A return above 0 is taken as rows found; otherwise the method returns an empty array.
        If DB.TBExecutaSql(StringTable.je(926520961), rst, strErro, "", Nothing, False) > 0 Then
            Do While Not rst.EOF
                Dim s As StorageTarget = Nothing
                ' Records whose Load fails are skipped, and strErro keeps the text from the last
                ' call that set it.
                If Load(rst.ValueInteger(StringTable.je(926522052)), s, strErro) Then
                    lst.Add(s)
                End If
                rst.MoveNext()
            Loop
        End If
        rst = Nothing
        Return lst.ToArray
    End Function

    Public Function RecordExists(iId As Integer) As Boolean
        Return DB.TBRegistroExiste(StringTable.je(926521017), StringTable.je(926521015) & iId, StringTable.je(926521082), "", True, 0)
    End Function

    Public Function Load(iId As Integer, ByRef s As StorageTarget, ByRef strErro As String) As Boolean
        ' s is reset and its Number set to iId before the query, so the caller gets that id back
        ' even when the row is missing.
        s = Nothing
        s.Number = iId
        Dim rst As Recordset = Nothing
        If DB.TBExecutaSql(StringTable.je(926521074) & iId, rst, strErro, "", Nothing, False) > 0 Then
            s.Label = rst.ValueStr(StringTable.je(926521128))
            s.Enabled = rst.ValueBoolean(StringTable.je(926521974))
            ' The stored integer is converted straight to ActivationChoice.
            s.Account = CType(rst.ValueInteger(StringTable.je(926521123)), ActivationChoice)
            s.Folder = rst.ValueStr(StringTable.je(926522151))
            s.JsonCredentials = rst.ValueStr(StringTable.je(926521150))
            s.IsSet = rst.ValueBoolean(StringTable.je(926521938))
            Return True
        Else
            ' On a miss every other field is cleared, with Account set to the enum's zero value,
            ' and False tells the caller no row was read.
            s.Label = String.Empty
            s.Enabled = False
            s.Account = Nothing
            s.Folder = String.Empty
            s.JsonCredentials = String.Empty
            s.IsSet = False

            Return False
        End If
    End Function

    Public Function Save(s As StorageTarget, ByRef strCampo As String, ByRef strErro As String) As Boolean
        ' Checks Label first, then Folder. strCampo names the failing column and strErro carries
        ' the message, both taken from the string table.
        If String.IsNullOrWhiteSpace(s.Label) Then
            strCampo = StringTable.je(926521128)
            strErro = StringTable.je(926521100)
            Return False
        End If

        If String.IsNullOrWhiteSpace(s.Folder) Then
            strCampo = StringTable.je(926522151)
            strErro = StringTable.je(926521192)
            Return False
        End If

        ' A Number of 0 or less marks a new record, which gets the next id from TBNovoId; if that
        ' result parses to 0 or less, the save stops before anything is written.
        Dim N As Boolean = s.Number <= 0
        If N Then
            s.Number = CInt(Val(DB.TBNovoId(StringTable.je(926521017), StringTable.je(926522052), "", True, False, False, "", "")))
            If s.Number <= 0 Then
                strCampo = StringTable.je(926522052)
                strErro = StringTable.je(926521163)
                Return False
            End If
        End If

        Dim campos As New CamposValores
        campos.Adicionar(StringTable.je(926522052), s.Number)
        campos.Adicionar(StringTable.je(926521128), Trim(s.Label))
        campos.Adicionar(StringTable.je(926521974), s.Enabled)
        campos.Adicionar(StringTable.je(926521123), CInt(s.Account))
        campos.Adicionar(StringTable.je(926522151), s.Folder)
        campos.Adicionar(StringTable.je(926521150), Trim(s.JsonCredentials))
        campos.Adicionar(StringTable.je(926521938), s.IsSet)

        ' N, which is True only when an id was just allocated above, is passed to TBGravaRegistro
        ' together with the condition on s.Number.
        Return DB.TBGravaRegistro(StringTable.je(926521017), campos, StringTable.je(926521015) & s.Number, N, strErro, "", "", "", False)
    End Function

    ''' <summary>
    ''' Forwards to a new SettingsRepository on the same connection.
    ''' </summary>
    Public Function LoadMailSettings() As SmtpSettings
        Return New SettingsRepository(DB).LoadMailConfig
    End Function
End Class
