' Records used across the program's groups and declared in no file of it, with the fields the
' code uses.

''' <summary>A user of the program as UserManager loads and saves it.</summary>
Public Structure RecordData
    Public Login As String
    Public FullName As String
    Public Department As String
    Public PasswordHash As String
    Public CompanyId As Integer
    Public AccessLevel As Integer
    Public Role As UserRole
    Public Permission01 As Boolean
    Public Permission02 As Boolean
    Public Permission03 As Boolean
    Public Permission04 As Boolean
    Public Permission05 As Boolean
    Public Permission06 As Boolean
    Public Permission07 As Boolean
    Public Permission08 As Boolean
    Public Permission09 As Boolean
    Public Permission10 As Boolean
    Public Permission11 As Boolean
    Public Permission12 As Boolean
    Public Permission13 As Boolean
    Public Notes As String
    Public SmtpServer As String
    Public EmailAddress As String
    Public EmailSender As String
    Public EmailPassword As String
    Public SmtpPort As Integer
    Public UsesEmail As Boolean
    Public Items As ItemFlags()
    Public Counters As Counter()
End Structure

''' <summary>Rights of a user on one item (code in Count).</summary>
Public Structure ItemFlags
    Public Count As Integer
    Public IsVisible As Boolean
    Public IsActive As Boolean
    Public IsLocked As Boolean
    Public IsDeleted As Boolean
End Structure

''' <summary>A group code of a user.</summary>
Public Structure Counter
    Public Value As Integer
End Structure
