' Manages user accounts in a database reached through a BaseDadosX instance given to the
' constructor. It can validate and save a user with its item flags and counters, load them back,
' delete them, change a password, and answer whether a login may use a restriction. SQL filters
' are built by joining looked-up text fragments with the login, which first passes through
' SqlText. The logging flag chosen at construction goes to most database calls, so one instance
' either logs its changes or does not.
Imports NORRARA.Dados
Imports NORRARA.Seguranca
Imports NORRARA.Seguranca.Hash
Imports Quadatro.Recursos.Config

<System.Security.SecuritySafeCritical>
Public NotInheritable Class UserManager

    ''' <summary>
    ''' Shared by every method; none of them checks it for Nothing, so the constructor must get a
    ''' live database.
    ''' </summary>
    Private database As BaseDadosX = Nothing
    ''' <summary>
    ''' Passed as the logging arguments of the main deletes, saves and reads; the related-table
    ''' deletes pass False instead.
    ''' </summary>
    Private logChanges As Boolean = False

    ''' <summary>
    ''' Only stores the reference and the flag; nothing is opened or checked here.
    ''' </summary>
    Public Sub New(ByRef db As BaseDadosX, Optional log As Boolean = False)
        database = db
        logChanges = log
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Nothing comes back as Nothing, so the callers' concatenation treats it as
    ''' empty text.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the result of the main delete only; the two related deletes run only when it
    ''' succeeds, and their results are not checked.
    ''' </summary>
    Public Function DeleteUser(login As String, ByRef message As String) As Boolean
        Dim deleted As Boolean

        deleted = database.TBApagaRegistro(StringResources.Lookup(1276645593), StringResources.Lookup(1276951563) + SqlText(login) + StringResources.Lookup(1276645316), logChanges, logChanges, False, StringResources.Lookup(1276647978),
        String.Empty, message)
        ' If the main row is not removed, the related rows are left alone, so a failed delete
        ' changes nothing else.
        If deleted Then
            database.TBApagaRegistro(StringResources.Lookup(1276951573), StringResources.Lookup(1276951658) + SqlText(login) + StringResources.Lookup(1276645316), False, False, True, StringResources.Lookup(1276647978),
            String.Empty, message)
            database.TBApagaRegistro(StringResources.Lookup(1276951674), StringResources.Lookup(1276951658) + SqlText(login) + StringResources.Lookup(1276645316), False, False, True, StringResources.Lookup(1276647978),
            String.Empty, message)
        End If

        Return deleted
    End Function

    ''' <summary>
    ''' Uses the same table and login filter as DeleteUser, IsAllowed and LogMovement, so all of
    ''' them agree on which login names an existing user.
    ''' </summary>
    Public Function UserExists(login As String) As Boolean
        Return database.TBRegistroExiste(StringResources.Lookup(1276645593), StringResources.Lookup(1276951563) + SqlText(login) + StringResources.Lookup(1276645316), True, StringResources.Lookup(1276682617))
    End Function

    ''' <summary>
    ''' Returns True only when the update touches exactly one row; an unknown login (0 rows) or a
    ''' filter matching several rows both give False.
    ''' </summary>
    Public Function ChangePassword(login As String, newPassword As String, ByRef message As String) As Boolean
        Dim password As String = Trim(newPassword)
        Dim result As Boolean = False
        ' The four-character minimum applies only when the database reports a web context;
        ' elsewhere a short or even blank password goes on to the update.
        If database.Info.IsWeb AndAlso Trim(newPassword).Length < 4 Then
            message = StringResources.Lookup(1276951627)
            result = False
            Return result
        End If

        Dim affected As Integer

        ' A blank password after trimming skips hashing, so the update is built with empty text in
        ' its place.
        If password.Length > 0 Then
            ' The salt comes from the lowercased login, a fixed text and the password length, so
            ' "Ana" with "abcd" and "ana" with "wxyz" get the same salt, while "abcde" gets
            ' another. Because + binds tighter than &, the length is appended after the login and
            ' the fixed text are joined.
            Dim salt As String = HashSHA2(login.ToLower + StringResources.Lookup(1276686134) & Len(password), True)
            ' The stored form is the SHA-2 hash of password, fixed text and salt, wrapped between
            ' two fixed fragments.
            password = StringResources.Lookup(1276686118) + HashSHA2(password + StringResources.Lookup(1276686179) + salt, True) + StringResources.Lookup(1276686126)
        End If

        ' Reset before the call so that, if the call does not set it, the check below sees zero
        ' and reports failure.
        affected = 0

        database.TBExecutaSql(StringResources.Lookup(1276951944) + password + StringResources.Lookup(1276650455) +
             SqlText(login) + StringResources.Lookup(1276645316), False, affected, False, String.Empty, message)

        result = affected = 1

        Return result
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns False, with field naming the input
    ''' to fix and message giving the reason; nothing is written until every check passes.
    ''' </summary>
    Public Function SaveUser(user As RecordData, ByRef field As String, ByRef message As String) As Boolean
        Dim login As String

        If String.IsNullOrWhiteSpace(user.Login) Then
            field = StringResources.Lookup(1276949017)
            message = StringResources.Lookup(1276952046)
            Return False
        End If

        If String.IsNullOrWhiteSpace(user.FullName) Then
            field = StringResources.Lookup(1276649654)
            message = StringResources.Lookup(1276952011)
            Return False
        End If

        ' Reserved-name checks use the trimmed, lowercased login, so "  Name " is tested as
        ' "name".
        login = Trim(user.Login).ToLower

        Dim reserved As Boolean = False
        ' Six whole names are refused outright; any other login is refused if it contains one of
        ' three fixed fragments.
        If (login = StringResources.Lookup(1276951847)) OrElse (login = StringResources.Lookup(1276685996)) OrElse (login = StringResources.Lookup(1276951856)) OrElse (login = StringResources.Lookup(1276951811)) OrElse (login = StringResources.Lookup(1276951821)) OrElse (login = StringResources.Lookup(1276645988)) Then
            reserved = True
        Else

            reserved = login.Contains(StringResources.Lookup(1276685976)) OrElse login.Contains(StringResources.Lookup(1276686015)) OrElse login.Contains(StringResources.Lookup(1276685966))
        End If

        If reserved Then
            field = StringResources.Lookup(1276949017)
            message = StringResources.Lookup(1276951839)
            Return False
        End If

        ' A CompanyId of zero or less skips both company checks, so a user can be saved with no
        ' company.
        If (user.CompanyId > 0) Then

            ' Fails when no company row matches the id.
            If (Not database.TBRegistroExiste(StringResources.Lookup(1276790512), StringResources.Lookup(1276644309) & CStr(user.CompanyId), True, StringResources.Lookup(1276682617))) Then
                field = StringResources.Lookup(1276949093)
                message = StringResources.Lookup(1276941237)
                Return False
            End If

            ' Fails when a row already matches this company id together with the login.
            If database.TBRegistroExiste(StringResources.Lookup(1276644517), StringResources.Lookup(1276682519) + CStr(user.CompanyId) + StringResources.Lookup(1276951903) +
                                   SqlText(user.Login) + StringResources.Lookup(1276645316), True, StringResources.Lookup(1276682617)) Then
                field = StringResources.Lookup(1276949093)
                message = StringResources.Lookup(1276951219)
                Return False
            End If
        End If

        ' The four e-mail checks share one field and message, so the caller cannot tell which one
        ' failed; the address must also contain a fixed fragment.
        If (user.UsesEmail) Then
            If String.IsNullOrWhiteSpace(user.SmtpServer) Then
                field = StringResources.Lookup(1276949115)
                message = StringResources.Lookup(1276951294)
                Return False
            End If

            If String.IsNullOrWhiteSpace(user.EmailAddress) Then
                field = StringResources.Lookup(1276949115)
                message = StringResources.Lookup(1276951294)
                Return False
            End If

            If String.IsNullOrWhiteSpace(user.EmailPassword) Then
                field = StringResources.Lookup(1276949115)
                message = StringResources.Lookup(1276951294)
                Return False
            End If

            If (Not user.EmailAddress.Contains(StringResources.Lookup(1276676439))) Then
                field = StringResources.Lookup(1276949115)
                message = StringResources.Lookup(1276951294)
                Return False
            End If

        End If

        Dim saved As Boolean

        Dim encryptedPassword As String
        ' The e-mail password is encrypted whether or not UsesEmail is set; LoadUser reverses it
        ' with DeCriptoGenerico.
        encryptedPassword = New Cripto().CriptoGenerico(user.EmailPassword)

        ' Column names and values are paired by position, 26 of each, so adding or moving a field
        ' means editing both arrays at the same index. The password hash is not written here; only
        ' ChangePassword sets it.
        saved = database.TBGravaRegistro(StringResources.Lookup(1276644517),
           New String() {StringResources.Lookup(1276950367), StringResources.Lookup(1276686330), StringResources.Lookup(1276682548), StringResources.Lookup(1276904624),
           StringResources.Lookup(1276951138), StringResources.Lookup(1276951164), StringResources.Lookup(1276951134), StringResources.Lookup(1276951482),
           StringResources.Lookup(1276951446), StringResources.Lookup(1276951549), StringResources.Lookup(1276644496), StringResources.Lookup(1276645214),
           StringResources.Lookup(1276644303), StringResources.Lookup(1276683020), StringResources.Lookup(1276951502), StringResources.Lookup(1276951336),
           StringResources.Lookup(1276951300), StringResources.Lookup(1276951401), StringResources.Lookup(1276951375), StringResources.Lookup(1276642624),
           StringResources.Lookup(1276642640), StringResources.Lookup(1276641959), StringResources.Lookup(1276641972), StringResources.Lookup(1276641950),
           StringResources.Lookup(1276641925), StringResources.Lookup(1276950699)},
           New Object() {user.Permission13, user.Notes,
           user.CompanyId, user.Permission12,
           user.Permission04, user.Permission06, user.Permission01, user.Permission02,
           user.Permission03, user.AccessLevel, user.Login, user.FullName, user.Department,
           CInt(user.Role), user.Permission08, user.Permission07, user.Permission09, user.Permission10,
           user.Permission11, user.SmtpServer, user.EmailAddress, encryptedPassword, user.SmtpPort, user.UsesEmail, user.EmailSender, user.Permission05},
           StringResources.Lookup(1276644532) & SqlText(user.Login) & StringResources.Lookup(1276645316),
           logChanges,
           logChanges, StringResources.Lookup(1276648086), StringResources.Lookup(1276648177), True, False, False, String.Empty, message)


        ' Child rows are touched only after the main row is saved. Each child store is cleared for
        ' the login and then rewritten from the in-memory arrays, so entries removed from Items or
        ' Counters disappear from the database.
        If (saved) Then

            database.TBApagaRegistro(StringResources.Lookup(1276951573), StringResources.Lookup(1276951658) &
                              SqlText(user.Login) + StringResources.Lookup(1276645316), False, False, True, StringResources.Lookup(1276647978),
                              String.Empty, message)

            ' The row filter joins the login with item.Count, so Count must be unique per user or
            ' later items overwrite earlier ones with the same Count.
            For Each item As ItemFlags In user.Items
                database.TBGravaRegistro(StringResources.Lookup(1276682437),
                   New String() {StringResources.Lookup(1276682307), StringResources.Lookup(1276682353),
                   StringResources.Lookup(1276682316), StringResources.Lookup(1276682334), StringResources.Lookup(1276650374), StringResources.Lookup(1276648123)},
                   New Object() {item.IsActive, item.IsVisible,
                   item.IsLocked, item.IsDeleted, user.Login, item.Count},
                   StringResources.Lookup(1276650384) &
                     SqlText(user.Login) + StringResources.Lookup(1276682338) &
                     CStr(item.Count), False, logChanges, StringResources.Lookup(1276648086),
                   StringResources.Lookup(1276648177), True, False, False, String.Empty, message)
            Next

            database.TBApagaRegistro(StringResources.Lookup(1276951674), StringResources.Lookup(1276951658) &
                              SqlText(user.Login) + StringResources.Lookup(1276645316), False, False, True, StringResources.Lookup(1276647978),
                              String.Empty, message)

            ' Each counter row holds only the login and its value and is keyed by both, so
            ' duplicate values in Counters end up as one row.
            For Each counter As Counter In user.Counters
                database.TBGravaRegistro(StringResources.Lookup(1276786218),
                   New String() {StringResources.Lookup(1276650374), StringResources.Lookup(1276950673)},
                   New Object() {user.Login, counter.Value},
                   StringResources.Lookup(1276650384) &
                     SqlText(user.Login) + StringResources.Lookup(1276950753) &
                     CStr(counter.Value), False, logChanges, StringResources.Lookup(1276648086),
                   StringResources.Lookup(1276648177), True, False, False, String.Empty, message)
            Next
        End If
        ' Reflects only the main row save; failures in the child deletes and writes are not
        ' reported.
        Return saved
    End Function

    ''' <summary>
    ''' Records a movement of the given type against the user row found by the login filter, passing
    ''' the login as the key value.
    ''' </summary>
    Public Sub LogMovement(ByRef login As String, movement As TiposMov)
        database.TBMovimenta(StringResources.Lookup(1276645593),
                      StringResources.Lookup(1276951563) + SqlText(login) + StringResources.Lookup(1276645316),
                      StringResources.Lookup(1276949017), login, movement, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' The user is replaced with a default record before any query, so even on a False return the
    ''' caller gets a fresh object with empty text, zero ids, a common role and empty arrays.
    ''' </summary>
    Public Function LoadUser(login As String, ByRef user As RecordData, ByRef message As String) As Boolean

        user = New RecordData() _
        With {
        .Login = login,
        .FullName = String.Empty,
        .Department = String.Empty,
        .PasswordHash = String.Empty,
        .CompanyId = 0, .AccessLevel = 0, .Role = UserRole.Comum,
        .Permission01 = False, .Permission02 = False, .Permission03 = False,
        .Permission04 = False, .Permission05 = False, .Permission06 = False, .Permission07 = False, .Permission08 = False,
        .Permission09 = False, .Permission10 = False, .Permission11 = False, .Permission12 = False, .Permission13 = False,
        .Notes = String.Empty, .SmtpServer = False, .EmailAddress = False, .EmailSender = False, .EmailPassword = String.Empty, .SmtpPort = 0,
        .UsesEmail = False,
        .Items = New ItemFlags() {},
        .Counters = New Counter() {}}
        Dim records As Recordset = Nothing
        ' False is returned only when the main row query yields no rows; missing item or counter
        ' rows leave the empty arrays and still return True.
        If database.TBExecutaSql(StringResources.Lookup(1276650580) + SqlText(login) + StringResources.Lookup(1276645316), records, message, logChanges, String.Empty, False) > 0 Then

            user.FullName = records.ValueStr(StringResources.Lookup(1276645214))
            user.Department = records.ValueStr(StringResources.Lookup(1276644303))
            user.PasswordHash = records.ValueStr(StringResources.Lookup(1276950776))
            ' Read as text and converted with CInt, so the stored value must be numeric text or
            ' the conversion throws.
            user.CompanyId = CInt(records.ValueStr(StringResources.Lookup(1276682548)))
            user.AccessLevel = records.ValueInteger(StringResources.Lookup(1276951549))
            user.Role = records.ValueInteger(StringResources.Lookup(1276683020))
            user.Permission01 = records.ValueBoolean(StringResources.Lookup(1276951134))
            user.Permission02 = records.ValueBoolean(StringResources.Lookup(1276951482))
            user.Permission03 = records.ValueBoolean(StringResources.Lookup(1276951446))
            user.Permission04 = records.ValueBoolean(StringResources.Lookup(1276951138))
            user.Permission05 = records.ValueBoolean(StringResources.Lookup(1276950699))
            user.Permission06 = records.ValueBoolean(StringResources.Lookup(1276951164))
            user.Permission07 = records.ValueBoolean(StringResources.Lookup(1276951336))
            user.Permission08 = records.ValueBoolean(StringResources.Lookup(1276951502))
            user.Permission09 = records.ValueBoolean(StringResources.Lookup(1276951300))
            user.Permission10 = records.ValueBoolean(StringResources.Lookup(1276951401))
            user.Permission11 = records.ValueBoolean(StringResources.Lookup(1276951375))
            user.Permission12 = records.ValueBoolean(StringResources.Lookup(1276950724))
            user.Permission13 = records.ValueBoolean(StringResources.Lookup(1276950367))
            user.Notes = records.ValueStr(StringResources.Lookup(1276686330))
            user.SmtpServer = records.ValueStr(StringResources.Lookup(1276642624))
            user.EmailAddress = records.ValueStr(StringResources.Lookup(1276642640))
            user.EmailSender = records.ValueStr(StringResources.Lookup(1276641925))
            ' Decrypts the value SaveUser encrypted with CriptoGenerico.
            user.EmailPassword = New Cripto().DeCriptoGenerico(records.ValueStr(StringResources.Lookup(1276641959)))
            user.SmtpPort = records.ValueInteger(StringResources.Lookup(1276641972))
            user.UsesEmail = records.ValueBoolean(StringResources.Lookup(1276641950))
        Else
            Return False
        End If

        records = Nothing
        ' Item rows are read in the order the query returns them and collected in a list, then
        ' turned into an array.
        If database.TBExecutaSql(StringResources.Lookup(1276950737) + SqlText(login) + StringResources.Lookup(1276950629), records, message, logChanges, String.Empty, False) > 0 Then

            Dim items As New List(Of ItemFlags)

            Do Until records.EOF
                items.Add(New ItemFlags() _
                With {
                .Count = records.ValueInteger(StringResources.Lookup(1276648123)),
                .IsVisible = records.ValueBoolean(StringResources.Lookup(1276650799)),
                .IsActive = records.ValueBoolean(StringResources.Lookup(1276650809)),
                .IsLocked = records.ValueBoolean(StringResources.Lookup(1276650762)),
                .IsDeleted = records.ValueBoolean(StringResources.Lookup(1276650772))
                })
                ' Without this step EOF never becomes true and the loop never ends.
                records.MoveNext()
            Loop

            user.Items = items.ToArray
            items = Nothing
        End If

        records = Nothing
        ' Counter rows are gathered the same way; each row gives only its value.
        If database.TBExecutaSql(StringResources.Lookup(1276950652) + SqlText(login) + StringResources.Lookup(1276950967), records, message, logChanges, String.Empty, False) > 0 Then

            Dim counters As New List(Of Counter)

            Do Until records.EOF
                counters.Add(New Counter() With {.Value = records.ValueInteger(StringResources.Lookup(1276650839))})
                records.MoveNext()
            Loop

            user.Counters = counters.ToArray
            counters = Nothing
        End If

        records = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Answers True in two cases before any restriction lookup: the login has no user row, or its
    ''' stored level counts as privileged. Otherwise the login is allowed unless a row exists for it
    ''' with this restriction code.
    ''' </summary>
    Public Function IsAllowed(restriction As RestricoesUsuarios, login As String) As Boolean
        Dim allowed As Boolean

        If Not database.TBRegistroExiste(StringResources.Lookup(1276645593), StringResources.Lookup(1276951563) +
                               SqlText(login) + StringResources.Lookup(1276645316), logChanges, StringResources.Lookup(1276682617)) Then
            Return True
        End If

        ' The field read from the user row is passed straight to IsPrivilegedLevel, so it must
        ' convert to a UserRole value.
        If IsPrivilegedLevel(database.TBLerCampoTabela(StringResources.Lookup(1276650883), StringResources.Lookup(1276645593),
         StringResources.Lookup(1276951563) + SqlText(login) + StringResources.Lookup(1276645316), logChanges)) Then
            Return True
        End If

        ' Existence of a matching row means denial, so allowed is its negation; with no such row
        ' the restriction is open.
        allowed = Not database.TBRegistroExiste(StringResources.Lookup(1276951674), StringResources.Lookup(1276951658) +
                             SqlText(login) + StringResources.Lookup(1276950930) + CStr(restriction), logChanges, StringResources.Lookup(1276682617))

        Return allowed
    End Function

    ''' <summary>
    ''' True for exactly four roles: Widget, Feiticeira, Maga and Dba; every other role gives False.
    ''' </summary>
    Public Shared Function IsStaffLevel(role As UserRole) As Boolean

        Select Case role
            Case UserRole.Widget, UserRole.Feiticeira, UserRole.Maga,
                UserRole.Dba
                Return True
            Case Else
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Adds Mestre to the four staff roles, so five roles count as privileged and skip restriction
    ''' checks in IsAllowed.
    ''' </summary>
    Public Shared Function IsPrivilegedLevel(role As UserRole) As Boolean
        If IsStaffLevel(role) Then
            Return True
        End If

        Select Case role
            Case UserRole.Mestre
                Return True
            Case Else
                Return False
        End Select
    End Function

End Class
