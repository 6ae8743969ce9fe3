' Declares interfaces for objects that supply, refresh and reset state, plus two structures of
' public fields holding session settings and user details; nothing here implements behaviour, so
' all logic lives in implementers and callers.
#Region "Imports"

Imports NORRARA.Licencas.Lorrania

#End Region

Interface IStateSource

    Function GetState() As IStateInfo

End Interface

Interface IRefreshable

    Sub Refresh()

End Interface

Interface IStateInfo
    Function IsActive() As Boolean
    Function GetValue() As Object
    Sub Reset()
End Interface

Partial Public Structure SessionState

    Public Connection As ResellerLicense
    Public User As UserInfo
    Public Branch As LicenseStore
    Public PageSize As Integer
    Public PageIndex As Integer
    Public IsOpen As Boolean
    Public IsLocked As Boolean
    Public Title As String
    Public Footer As String
    Public Caption As String
    Public Separator As Char
    Public Prefix As Char
    Public Suffix As Char
    Public IsVisible As Boolean
    Public IsEnabled As Boolean

End Structure

''' <summary>
''' Being a structure, assigning a UserInfo copies every field, so edits to a copy leave the
''' original unchanged.
''' </summary>
Public Structure UserInfo

    Public Login As String
    Public Password As String
    Public FullName As String
    Public UserType As NORRARA.Licencas.Lorrania.TiposUsuarios

End Structure
