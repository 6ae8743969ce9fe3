' Holds the settings of one database command parameter in its own fields so they can travel as
' INI-style text and later be rebuilt as a provider parameter. Serialize writes each property as a
' key under one section, storing enums and flags as numbers and byte arrays as Base64 with a
' binary marker. Deserialize reads the same keys back. ToSqlServerParameter, ToMySqlParameter and
' ToSqLiteParameter copy the stored properties into a new SqlClient, MySQL or SQLite parameter,
' changing the type only when the value is a byte array.
#If NETFX_CORE = False Then
Imports System.Security.Permissions
#End If

Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Namespace Dados.WebDbClient
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbParameter
    Inherits System.Data.Common.DbParameter


    ''' <summary>
    ''' Input direction and the Current row version are set here so that a parameter that never sets
    ''' them serializes these values, not the zero default of the fields.
    ''' </summary>
    Public Sub New()
        Me.Direction = ParameterDirection.Input
        Me.SourceVersion = DataRowVersion.Current
    End Sub

    Private _DbType As DbType
    Public Overrides Property DbType() As System.Data.DbType
        Get
            Return _DbType
        End Get
        Set(ByVal value As System.Data.DbType)
            _DbType = value
        End Set
    End Property

    Private _Direction As System.Data.ParameterDirection
    Public Overrides Property Direction() As System.Data.ParameterDirection
        Get
            Return _Direction
        End Get
        Set(ByVal value As System.Data.ParameterDirection)
            _Direction = value
        End Set
    End Property

    Private _IsNullable As Boolean
    Public Overrides Property IsNullable() As Boolean
        Get
            Return _IsNullable
        End Get
        Set(ByVal value As Boolean)
            _IsNullable = value
        End Set
    End Property

    Private _ParameterName As String
    Public Overrides Property ParameterName() As String
        Get
            Return _ParameterName
        End Get
        Set(ByVal value As String)
            _ParameterName = value
        End Set
    End Property

    Private _Size As Integer
    Public Overrides Property Size() As Integer
        Get
            Return _Size
        End Get
        Set(ByVal value As Integer)
            _Size = value
        End Set
    End Property

    Private _SourceColumn As String
    Public Overrides Property SourceColumn() As String
        Get
            Return _SourceColumn
        End Get
        Set(ByVal value As String)
            _SourceColumn = value
        End Set
    End Property

    Private _SourceColumnNullMapping As Boolean
    Public Overrides Property SourceColumnNullMapping() As Boolean
        Get
            Return _SourceColumnNullMapping
        End Get
        Set(ByVal value As Boolean)
            _SourceColumnNullMapping = value
        End Set
    End Property

    Private _SourceVersion As System.Data.DataRowVersion
    Public Overrides Property SourceVersion() As System.Data.DataRowVersion
        Get
            Return _SourceVersion
        End Get
        Set(ByVal value As System.Data.DataRowVersion)
            _SourceVersion = value
        End Set
    End Property

    Private _Value As Object
    Public Overrides Property Value() As Object
        Get
            Return _Value
        End Get
        Set(ByVal value As Object)
            _Value = value
        End Set
    End Property

    Public Overrides Sub ResetDbType()

    End Sub

    ''' <summary>
    ''' Enums pass through Val and are stored as numbers; for example, ParameterDirection.Input
    ''' becomes 1. Boolean flags are written as 1 or 0, and Deserialize reads only 1 as True.
    ''' </summary>
    Public Function Serialize() As String
        Dim ini As New ArquivosIni()

        ini(Constantes.SecaoWebDbParameter, Constantes.DbType) = Val(Me.DbType)
        ini(Constantes.SecaoWebDbParameter, Constantes.Direction) = Val(Me.Direction)
        ini(Constantes.SecaoWebDbParameter, Constantes.IsNullable) = If(Me.IsNullable, 1, 0)
        ini(Constantes.SecaoWebDbParameter, Constantes.ParameterName) = Me.ParameterName
        ini(Constantes.SecaoWebDbParameter, Constantes.Size) = Me.Size
        ini(Constantes.SecaoWebDbParameter, Constantes.SourceColumn) = Me.SourceColumn
        ini(Constantes.SecaoWebDbParameter, Constantes.SourceColumnNullMapping) = If(Me.SourceColumnNullMapping, 1, 0)
        ini(Constantes.SecaoWebDbParameter, Constantes.SourceVersion) = Val(Me.SourceVersion)
        ' A byte array's ToString gives only its type name, so the bytes are stored as Base64 with
        ' IsBinary set to -1. Deserialize treats any non-zero IsBinary as binary.
        If (Me.Value IsNot Nothing AndAlso TypeOf Me.Value Is Byte()) Then
            Dim excp As Exception = Nothing
            ini(Constantes.SecaoWebDbParameter, Constantes.Value) = Conversoes.ConverteParaBase64(Me.Value, excp)
            ini(Constantes.SecaoWebDbParameter, Constantes.IsBinary) = "-1"
            ' The conversion reports failure through excp instead of throwing. Both keys are
            ' already written when the message is rethrown here.
            If (excp IsNot Nothing) Then Throw New Exception(excp.Message)
        Else
            ' Other values are stored as text and Nothing as an empty string, so after Deserialize
            ' the value is a String, empty for Nothing, and not the original type.
            ini(Constantes.SecaoWebDbParameter, Constantes.Value) = If(Me.Value Is Nothing, String.Empty, Me.Value.ToString())
        End If

        Return ini.ToString()
    End Function

    ''' <summary>
    ''' Takes the INI text already split into lines, the form WebDbParameterCollection.Deserialize
    ''' passes, and throws with the message CarregarIni reports if loading fails. Val takes the
    ''' leading number of each text and gives 0 when there is none, so a flag becomes True only when
    ''' its stored text reads as 1.
    ''' </summary>
    Public Sub Deserialize(ByVal infoSerialized As String())
        Dim ini As New ArquivosIni()
        Dim erro As String = String.Empty
        If Not ini.CarregarIni(infoSerialized, erro, True) Then
            Throw New Exception(erro)
        End If

        Me.DbType = Val(ini(Constantes.SecaoWebDbParameter, Constantes.DbType))
        Me.Direction = Val(ini(Constantes.SecaoWebDbParameter, Constantes.Direction))
        Me.IsNullable = (Val(ini(Constantes.SecaoWebDbParameter, Constantes.IsNullable)) = 1)
        Me.ParameterName = ini(Constantes.SecaoWebDbParameter, Constantes.ParameterName)
        Me.Size = Val(ini(Constantes.SecaoWebDbParameter, Constantes.Size))
        Me.SourceColumn = ini(Constantes.SecaoWebDbParameter, Constantes.SourceColumn)
        Me.SourceColumnNullMapping = (Val(ini(Constantes.SecaoWebDbParameter, Constantes.SourceColumnNullMapping)) = 1)
        Me.SourceVersion = Val(ini(Constantes.SecaoWebDbParameter, Constantes.SourceVersion))
        ' Binary values are decoded from Base64 to a string and then to bytes. As in Serialize, a
        ' decoding error comes back through excp and is rethrown after Value has already been
        ' assigned.
        If (Val(ini(Constantes.SecaoWebDbParameter, Constantes.IsBinary)) <> 0) Then
            Dim excp As Exception = Nothing
            Dim valueBase64 As String = ini(Constantes.SecaoWebDbParameter, Constantes.Value)
            Me.Value = Conversoes.ConverteStringParaBytes(Conversoes.ConverteDeBase64(valueBase64, excp))
            If (excp IsNot Nothing) Then Throw New Exception(excp.Message)
        Else
            Me.Value = ini(Constantes.SecaoWebDbParameter, Constantes.Value)
        End If
    End Sub

    ''' <summary>
    ''' Copies every stored property onto a new SqlParameter. Because SqlDbType is set to Image
    ''' after DbType, a byte array is sent as Image whatever DbType was stored; any other value
    ''' keeps the copied DbType.
    ''' </summary>
    Public Function ToSqlServerParameter() As SqlClient.SqlParameter
        Dim param As New SqlParameter()
        param.DbType = Me.DbType
        If (TypeOf Me.Value Is Byte()) Then
            param.SqlDbType = Data.SqlDbType.Image
        End If
        param.Direction = Me.Direction
        param.IsNullable = Me.IsNullable
        param.ParameterName = Me.ParameterName
        param.Size = Me.Size
        param.SourceColumn = Me.SourceColumn
        param.SourceColumnNullMapping = Me.SourceColumnNullMapping
        param.SourceVersion = Me.SourceVersion
        param.Value = Me.Value

        Return param
    End Function

    ''' <summary>
    ''' Same copy for MySQL, where a byte array overrides the stored DbType with MySqlDbType.Blob.
    ''' </summary>
    Public Function ToMySqlParameter() As MySql.Data.MySqlClient.MySqlParameter
        Dim param As New MySqlParameter()
        param.DbType = Me.DbType
        If (TypeOf Me.Value Is Byte()) Then
            param.MySqlDbType = MySqlDbType.Blob
        End If
        param.Direction = Me.Direction
        param.IsNullable = Me.IsNullable
        param.ParameterName = Me.ParameterName
        param.Size = Me.Size
        param.SourceColumn = Me.SourceColumn
        param.SourceColumnNullMapping = Me.SourceColumnNullMapping
        param.SourceVersion = Me.SourceVersion
        param.Value = Me.Value

        Return param
    End Function

    ''' <summary>
    ''' Same copy for SQLite, where the byte-array override uses the generic DbType and sets it to
    ''' Object.
    ''' </summary>
    Public Function ToSqLiteParameter() As System.Data.SQLite.SQLiteParameter
        Dim param As New System.Data.SQLite.SQLiteParameter()
        param.DbType = Me.DbType
        If (TypeOf Me.Value Is Byte()) Then
            param.DbType = Data.DbType.Object
        End If
        param.Direction = Me.Direction
        param.IsNullable = Me.IsNullable
        param.ParameterName = Me.ParameterName
        param.Size = Me.Size
        param.SourceColumn = Me.SourceColumn
        param.SourceColumnNullMapping = Me.SourceColumnNullMapping
        param.SourceVersion = Me.SourceVersion
        param.Value = Me.Value

        Return param
    End Function

End Class
End Namespace
