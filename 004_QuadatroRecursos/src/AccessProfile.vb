Imports NORRARA.Dados

Partial Public NotInheritable Class AccessProfile

    ''' <summary>
    ''' Shared database handle for every query and write in this class; when it is Nothing or not
    ''' connected, Reload leaves all caches empty.
    ''' </summary>
    Private _database As BaseDadosX = Nothing
    Private _moduleName As String = String.Empty

    ''' <summary>
    ''' Starts as the level given to the constructor; Reload replaces it from the profile record
    ''' only while it is still Nenhum.
    ''' </summary>
    Private _accessLevel As UserRole = UserRole.Nenhum
    ''' <summary>
    ''' Single profile record from the first query in Reload; ReadValue returns empty strings
    ''' whenever it is Nothing or has no rows.
    ''' </summary>
    Private _profileRow As Recordset = Nothing
    ''' <summary>
    ''' Setting cache keyed by lowercased section, a separator, and lowercased name; GetSetting and
    ''' SetSetting must build keys the same way as Reload.
    ''' </summary>
    Private _settings As Hashtable = Nothing

    Structure EntryRecord
        Dim Label As String
        Dim Key As String
        Dim Value As String
        Dim Detail As String
        Dim Scope As String
    End Structure

    Structure PermissionRecord
        Dim ItemId As Integer
        Dim CanView As Boolean
        Dim CanInsert As Boolean
        Dim CanEdit As Boolean
        Dim CanDelete As Boolean
    End Structure

    ''' <summary>
    ''' Reload sets these arrays to zero-length arrays rather than Nothing, so the Length checks in
    ''' CheckPermission and IsGranted are safe after construction.
    ''' </summary>
    Private _permissions() As PermissionRecord
    Private _grantedItems() As Integer

    Private _entries() As EntryRecord
    Private _rowCount As Integer

    ''' <summary>
    ''' The settings table is created before Reload because Reload clears it. Every query runs at
    ''' construction, so the object is fully loaded on return.
    ''' </summary>
    Public Sub New(ByRef database As BaseDadosX, ByVal moduleName As String, Optional ByVal accessLevel As UserRole = UserRole.Nenhum)
        _database = database
        _moduleName = moduleName
        _accessLevel = accessLevel
        _settings = New Hashtable
        Reload()
    End Sub

    ''' <summary>
    ''' Resets every cache first, so a failed or disconnected load leaves empty state rather than
    ''' stale data. The profile query must run first: the other loads only happen when it returns
    ''' rows, and ReadValue for the access level depends on _profileRow already being set.
    ''' </summary>
    Public Sub Reload()
        _profileRow = Nothing
        _settings.Clear()
        ReDim _permissions(-1)
        ReDim _grantedItems(-1)
        ReDim _entries(-1)
        _rowCount = 0
        If (Not _database Is Nothing) AndAlso _database.DBConectado Then
            If _database.TBExecutaSql(StringResources.GetCachedString(1276650580) & _moduleName & StringResources.GetCachedString(1276645316), _profileRow) > 0 Then
                If _accessLevel = UserRole.Nenhum Then
                    ' Val parses only the leading digits, so a missing or non-numeric field gives
                    ' 0.
                    _accessLevel = CInt(Val(ReadValue(StringResources.GetCachedString(1276650883))))
                End If
                Dim rs As Recordset = Nothing
                If _database.TBExecutaSql(StringResources.GetCachedString(1276650897) & _moduleName & StringResources.GetCachedString(1276645316), rs) > 0 Then
                    While (Not rs.EOF)
                        ' Keys are lowercased here so lookups are case-insensitive; a repeated
                        ' section and name overwrites the earlier value, keeping the last row
                        ' read.
                        Dim s As String = (rs.ValueStr(StringResources.GetCachedString(1276651519)) & StringResources.GetCachedString(1276649005) & rs.ValueStr(StringResources.GetCachedString(1276651467))).ToLower
                        _settings(s) = rs.ValueStr(StringResources.GetCachedString(1276651479))
                        rs.MoveNext()
                    End While
                End If
                rs = Nothing
                If _database.TBExecutaSql(StringResources.GetCachedString(1276651004) & _moduleName & StringResources.GetCachedString(1276645316), rs) > 0 Then
                    Dim items As New List(Of PermissionRecord)
                    While Not rs.EOF
                        items.Add(New PermissionRecord() With {.ItemId = rs.ValueInteger(StringResources.GetCachedString(1276648123)), .CanView = rs.ValueBoolean(StringResources.GetCachedString(1276650799)), .CanInsert = rs.ValueBoolean(StringResources.GetCachedString(1276650809)), .CanEdit = rs.ValueBoolean(StringResources.GetCachedString(1276650762)), .CanDelete = rs.ValueBoolean(StringResources.GetCachedString(1276650772))})
                        rs.MoveNext()
                    End While
                    _permissions = items.ToArray
                    items = Nothing
                End If
                rs = Nothing
                If _database.TBExecutaSql(StringResources.GetCachedString(1276650852) & _moduleName & StringResources.GetCachedString(1276645316), rs) > 0 Then
                    Dim items As New List(Of Integer)
                    While Not rs.EOF
                        items.Add(rs.ValueInteger(StringResources.GetCachedString(1276650839)))
                        rs.MoveNext()
                    End While
                    _grantedItems = items.ToArray
                    items = Nothing
                End If
                rs = Nothing
                ' The closing fragment of this query differs from the other loads. Key and Scope
                ' are lowercased to match the lowered arguments FindEntry compares against.
                If _database.TBExecutaSql(StringResources.GetCachedString(1276650151) & _moduleName & StringResources.GetCachedString(1276650129), rs) > 0 Then
                    Dim items As New List(Of EntryRecord)
                    While Not rs.EOF
                        items.Add(New EntryRecord() With {.Key = rs.ValueStr(StringResources.GetCachedString(1276650217)).ToLower, .Scope = rs.ValueStr(StringResources.GetCachedString(1276650229)).ToLower(), .Value = rs.ValueStr(StringResources.GetCachedString(1276650182)), .Label = rs.ValueStr(StringResources.GetCachedString(1276650195)), .Detail = rs.ValueStr(StringResources.GetCachedString(1276650019))})
                        rs.MoveNext()
                    End While
                    _entries = items.ToArray
                    items = Nothing
                End If
                rs = Nothing
                If _database.TBExecutaSql(StringResources.GetCachedString(1276650031) & _moduleName & StringResources.GetCachedString(1276645316), rs) > 0 Then
                    ' Only the first row of the result is read, as a single count.
                    _rowCount = rs.ValueInteger(StringResources.GetCachedString(1276645988))
                End If
                rs = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the field from the cached profile record, or an empty string when no profile was
    ''' loaded.
    ''' </summary>
    Public Function ReadValue(ByVal fieldName As String) As String
        If Not _profileRow Is Nothing AndAlso _profileRow.RecordCount > 0 Then
            Return _profileRow.ValueStr(fieldName)
        End If
        Return String.Empty
    End Function

    Public Function ReadInt(ByVal fieldName As String) As Integer
        ' Val stops at the first non-numeric character, so "12abc" gives 12 and "" or "abc" give
        ' 0.
        Return CInt(Val(Me.ReadValue(fieldName)))
    End Function

    Public Function ReadBool(ByVal fieldName As String) As Boolean
        ' Any nonzero number counts as true; for example, "2" gives True, while "0", "" and
        ' non-numeric text give False.
        Return Me.ReadInt(fieldName) <> 0
    End Function

    ''' <summary>
    ''' The stored value is trimmed before any optional lowercasing. A missing key returns an empty
    ''' string, the same result as a stored blank.
    ''' </summary>
    Public Function GetSetting(ByVal section As String, ByVal name As String, ByVal lowerCase As Boolean) As String
        Dim key As String = section.ToLower & StringResources.GetCachedString(1276649005) & name.ToLower
        If _settings.ContainsKey(key) Then
            Return If(lowerCase, Trim(CStr(_settings(key))).ToLower, Trim(CStr(_settings(key))))
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns the cached array itself, so callers see it in the order produced by Reload or the
    ''' last SaveEntry.
    ''' </summary>
    Public Function GetEntries() As EntryRecord()
        Return _entries
    End Function

    ''' <summary>
    ''' Full-access levels skip the table entirely. Otherwise, the first record whose ItemId matches
    ''' decides the result and later duplicates are ignored. An item with no record, or a mode
    ''' outside the four handled cases, yields False.
    ''' </summary>
    Public Function CheckPermission(ByVal itemId As Integer, ByVal mode As DialogMode, ByVal notify As Boolean) As Boolean
        If Me.IsFullAccess Then
            Return True
        End If
        'BUSCA A PERMISSAO PARA A TRANSACAO CITADA
        If _permissions.Length <= 0 Then
            Return False
        Else
            For Each permission As PermissionRecord In _permissions
                If Not (permission.ItemId <> itemId) Then
                    Dim flag As Boolean
                    If (CInt(mode) = 0) AndAlso permission.CanView Then
                        flag = True
                    ElseIf (mode = DialogMode.Campo_Alterar) AndAlso permission.CanInsert Then
                        flag = True
                    ElseIf (mode = DialogMode.Campo_Apagar) AndAlso permission.CanEdit Then
                        flag = True
                    ElseIf (mode = DialogMode.Transacao_Executar) Then
                        flag = permission.CanDelete
                    Else
                        flag = False
                    End If
                    Return flag
                End If
            Next
            Return False
        End If
    End Function

    ''' <summary>
    ''' An empty grant list returns False without searching.
    ''' </summary>
    Public Function IsGranted(ByVal itemId As Integer) As Boolean
        Return (_grantedItems.Length > 0) AndAlso _grantedItems.Contains(itemId)
    End Function

    ''' <summary>
    ''' Before comparison, recognised true and false spellings are normalised to fixed stored
    ''' values, and Nothing becomes an empty string. When the normalised value already equals the
    ''' cached one, it returns True without touching the database.
    ''' </summary>
    Public Function SetSetting(ByVal section As String, ByVal name As String, ByVal value As String, ByVal updateCache As Boolean, ByVal lowerCase As Boolean) As Boolean
        Select Case value
            Case Nothing
                value = String.Empty
            Case Boolean.TrueString, StringResources.GetCachedString(1276650705), StringResources.GetCachedString(1276650716)
                value = StringResources.GetCachedString(1276651315)
            Case Boolean.FalseString, StringResources.GetCachedString(1276650539), StringResources.GetCachedString(1276650551)
                value = StringResources.GetCachedString(1276648305)
        End Select
        If lowerCase Then
            value = (Trim(value).ToLower)
        End If
        ' The lowerCase flag is applied to both sides of the comparison, but without it the
        ' incoming value is compared untrimmed against a trimmed cached value.
        If GetSetting(section, name, lowerCase) = value Then
            Return True
        Else
            Dim flag As Boolean = Me._database.TBGravaRegistro(StringResources.GetCachedString(1276650421), New String() {StringResources.GetCachedString(1276650374), StringResources.GetCachedString(1276651519), StringResources.GetCachedString(1276651467), StringResources.GetCachedString(1276651479)}, New String() {Me._moduleName, section, name, value}, _
                StringResources.GetCachedString(1276650384) & Me._moduleName & StringResources.GetCachedString(1276650464) & section & StringResources.GetCachedString(1276650598) & name & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False)
            ' The cache is updated only when the write succeeded and the caller asked for it. When
            ' updateCache is False, GetSetting keeps returning the old value until the next
            ' Reload.
            If flag AndAlso updateCache Then
                Dim s As String = (section.ToLower & StringResources.GetCachedString(1276649005) & name.ToLower)
                _settings(s) = value
            End If
            Return flag
        End If
    End Function

    'Grava watermark do login efetuado
    Public Sub WriteAccessLog(ByRef connection As BaseDados, ByVal userName As String)
        ' Records the machine address against the module through the connection passed in, not
        ' this object's own database.
        Dim ip As String = NORRARA.Rede.HttpTCP.PegaIP()
        connection.TBExecutaSql(StringResources.GetCachedString(1276650484) & ip & StringResources.GetCachedString(1276650455) & Me._moduleName & StringResources.GetCachedString(1276645316))
        If (Not String.IsNullOrWhiteSpace(userName)) Then
            userName &= StringResources.GetCachedString(1276644595) & userName
        End If
        'loga o login real
        AccessControl.WriteLogEntry(connection, StringResources.GetCachedString(1276650281) & userName, StringResources.GetCachedString(1276650293) & Me._moduleName & StringResources.GetCachedString(1276650244) & ip, 2, 2)

        'atualiza login logado neste objeto
        If Not Me._profileRow Is Nothing AndAlso Me._profileRow.RecordCount > 0 Then
            Me._profileRow.SetValue(StringResources.GetCachedString(1276650262), ip)
        End If
    End Sub

    Public Sub LogEvent(ByVal action As String, ByVal description As String, ByVal logType As TiposLog, ByVal detail As String)
        ' Delegates to the shared log writer using this object's connection and module name.
        AccessControl.WriteLogEntry(Me._database.Conexao, Me._moduleName, action, description, logType, detail)
    End Sub

    ''' <summary>
    ''' Returns the index of the first entry matching the trimmed, lowercased key, or -1 when none
    ''' matches. An empty scope matches entries in any scope.
    ''' </summary>
    Private Function FindEntry(ByVal scope As String, ByVal key As String) As Integer
        scope = scope.Trim.ToLower
        key = key.Trim.ToLower
        If ((Not Me._entries Is Nothing) AndAlso (Me._entries.Length > 0)) Then
            For i As Integer = 0 To Me._entries.Length - 1
                If ((scope.Length = 0) OrElse (Me._entries(i).Scope = scope)) AndAlso (Me._entries(i).Key = key) Then
                    Return i
                End If
            Next
        End If
        Return -1
    End Function

    Public Sub ClearEntries()
        ' The cached entries are emptied only when the database delete reports success, so a
        ' failed delete leaves the cache intact.
        If Me._database.TBApagaRegistro(StringResources.GetCachedString(1276650271), StringResources.GetCachedString(1276650384) & Me._moduleName & StringResources.GetCachedString(1276645316), False, False, True, StringResources.GetCachedString(1276647978)) Then
            ReDim Me._entries(-1)
        End If
    End Sub

    ''' <summary>
    ''' Scope and key are normalised first so the stored record, the cache and later FindEntry
    ''' lookups all use the same lowercase form.
    ''' </summary>
    Public Sub SaveEntry(ByVal scope As String, ByVal key As String, ByVal value As String, ByVal label As String, ByVal detail As String)
        scope = scope.Trim.ToLower
        key = key.Trim.ToLower
        If Me._database.TBGravaRegistro(StringResources.GetCachedString(1276650271), New String() {StringResources.GetCachedString(1276650374), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276651519), StringResources.GetCachedString(1276650367), StringResources.GetCachedString(1276650312), StringResources.GetCachedString(1276650324)}, New String() {Me._moduleName, label, key, value, detail, scope}, _
            StringResources.GetCachedString(1276650384) & Me._moduleName & StringResources.GetCachedString(1276650464) & Replace(key, StringResources.GetCachedString(1276649633), String.Empty) & StringResources.GetCachedString(1276645316), False, False, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False) Then
            Dim entry As EntryRecord
            entry.Scope = scope
            entry.Key = key
            entry.Label = label
            entry.Value = value
            entry.Detail = detail
            ' An existing entry with the same scope and key is replaced in place; otherwise the
            ' new entry is appended after the copy to a list.
            Dim index As Integer = Me.FindEntry(scope, key)
            If index >= 0 Then
                Me._entries(index) = entry
            End If
            Dim items As List(Of EntryRecord) = Me._entries.ToList
            If index < 0 Then
                items.Add(entry)
            End If
            ' The cache is re-sorted by Value after every save, so GetEntries order can change
            ' even when the entry was replaced in place.
            Me._entries = (From item As EntryRecord In items Order By item.Value Select item).ToArray
        End If
    End Sub

    ''' <summary>
    ''' The search passes an empty scope, so only the first cached entry with this key, in any
    ''' scope, is removed even if several scopes share it. The cache changes only after a successful
    ''' delete.
    ''' </summary>
    Public Sub RemoveEntry(ByVal key As String)
        If Me._database.TBApagaRegistro(StringResources.GetCachedString(1276650271), StringResources.GetCachedString(1276650384) & Me._moduleName & StringResources.GetCachedString(1276650464) & Replace(key, StringResources.GetCachedString(1276649633), String.Empty) & StringResources.GetCachedString(1276645316), False, False, False, StringResources.GetCachedString(1276647978)) Then
            Dim index As Integer = Me.FindEntry(String.Empty, key)
            If index >= 0 Then
                Dim items As List(Of EntryRecord) = Me._entries.ToList
                items.RemoveAt(index)
                Me._entries = items.ToArray
            End If
        End If
    End Sub

    Public Function GetModuleName() As String
        Return Me._moduleName
    End Function

    ''' <summary>
    ''' Prefers the name stored in the profile record. When that is empty, it falls back to the enum
    ''' name of the current level, and returns an empty string when the level is Nenhum.
    ''' </summary>
    Public Function GetAccessLevelName() As String
        Dim s As String = Me.ReadValue(StringResources.GetCachedString(1276649654))
        If (s.Length = 0) AndAlso (Me._accessLevel <> UserRole.Nenhum) Then
            s = Me._accessLevel.ToString
        End If
        Return s
    End Function

    Public Function GetAccessLevel() As UserRole
        Return Me._accessLevel
    End Function

    Public Function GetStoredUser() As String
        Return Me.ReadValue(StringResources.GetCachedString(1276650262))
    End Function

    ''' <summary>
    ''' Both access checks rely on the current level, which Reload may have replaced from the
    ''' profile record.
    ''' </summary>
    Public Function IsFullAccess() As Boolean
        Return UserManager.IsPrivilegedLevel(Me.GetAccessLevel())
    End Function

    Public Function IsReadOnly() As Boolean
        Return UserManager.IsStaffLevel(Me.GetAccessLevel())
    End Function

    ''' <summary>
    ''' Holds the count read during the last Reload; it is 0 when that query returned nothing or the
    ''' profile was not loaded.
    ''' </summary>
    Public Function GetRowCount() As Integer
        Return Me._rowCount
    End Function
End Class
