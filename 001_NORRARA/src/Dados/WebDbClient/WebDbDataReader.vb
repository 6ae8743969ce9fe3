Namespace Dados.WebDbClient
''' <summary>
''' DataReader específico do WebDb
''' </summary>
''' <remarks></remarks>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class WebDbDataReader
Inherits System.Data.Common.DbDataReader

    ''' <summary>
    ''' Holds every row, all loaded in the constructor. Close sets it to Nothing, and FieldCount,
    ''' HasRows, IsClosed and RecordsAffected then report zero, no rows or closed.
    ''' </summary>
    Private pRecordset As Recordset = Nothing
    ''' <summary>
    ''' Http carries the whole result as text with records separated by ChrW(254). IsXml selects the
    ''' XML loader; otherwise the text is split into INI lines, dropping empty pieces.
    ''' </summary>
    Friend Sub New(ByVal Http As String, ByVal IsXml As Boolean)
        pRecordset = New Recordset()
        If IsXml Then
            pRecordset.OpenFromXml(Http, ChrW(254), StringComparison.CurrentCultureIgnoreCase)
        Else
            pRecordset.OpenFromIni(Http.Split(New String() {ChrW(254)}, StringSplitOptions.RemoveEmptyEntries), "")
        End If
        ' Starting at -1 leaves the cursor before the first row, so the first Read, through
        ' MoveNext, is what moves onto row 0.
        pRecordset.AbsolutePosition = -1
    End Sub

    ''' <summary>
    ''' Only one flat result set is produced, so the nesting depth is always zero.
    ''' </summary>
    Public Overrides ReadOnly Property Depth() As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property FieldCount() As Integer
        Get
            If pRecordset Is Nothing Then
                Return 0
            Else
                Return pRecordset.FieldCount
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property HasRows() As Boolean
        Get
            Return pRecordset IsNot Nothing AndAlso pRecordset.RecordCount > 0
        End Get
    End Property

    ''' <summary>
    ''' The reader counts as closed only when the recordset is gone or has no fields; a result with
    ''' columns but zero rows stays open.
    ''' </summary>
    Public Overrides ReadOnly Property IsClosed() As Boolean
        Get
            Return pRecordset Is Nothing OrElse pRecordset.FieldCount <= 0
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return pRecordset.Value(name)
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
        Get
            Return pRecordset.Value(ordinal)
        End Get
    End Property

    ''' <summary>
    ''' Reports the number of rows loaded, not a count returned by an update statement.
    ''' </summary>
    Public Overrides ReadOnly Property RecordsAffected() As Integer
        Get
            If pRecordset Is Nothing Then
                Return 0
            Else
                Return pRecordset.RecordCount
            End If
        End Get
    End Property

    Public Overrides Sub Close()
        pRecordset = Nothing
    End Sub

    ''' <summary>
    ''' Any nonzero integer value reads as True. If the conversion throws, Return Nothing gives the
    ''' Boolean default, False.
    ''' </summary>
    Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
        Try
            Return pRecordset.ValueInteger(ordinal) <> 0
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The Integer narrows to Byte inside the Try, so a failed read or an out-of-range value yields
    ''' 0 rather than an exception.
    ''' </summary>
    Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
        Try
            Return pRecordset.ValueInteger(ordinal)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Raw bytes come straight from dbObject fields; any other type is converted from its text.
    ''' With a null buffer the full length is returned. Example: 10 bytes, dataOffset 8, length 5
    ''' gives Total = Min(5, Max(0, 2)) = 2, copying bytes 8 and 9. An offset past the end copies
    ''' nothing.
    ''' </summary>
    Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
        Dim I As Integer
        Dim BinData() As Byte
        If pRecordset.FieldType(ordinal) = IRecordset.TiposDadosDB.dbObject Then
            BinData = pRecordset.ValueObject(ordinal)
        Else
            BinData = Conversoes.ConverteStringParaBytes(pRecordset.Value(ordinal).ToString)
        End If

        If buffer Is Nothing Then Return BinData.Length
        Dim Total As Integer = Math.Min(length, Math.Max(0, BinData.Length - CInt(dataOffset)))
        For I = 0 To Total - 1
            buffer(bufferOffset + I) = BinData(CInt(dataOffset) + I)
        Next
        Return Total
    End Function

    ''' <summary>
    ''' Returns the first character of the value's text; for an empty string, Return Nothing gives
    ''' Chr(0).
    ''' </summary>
    Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
        Dim Result() As Char = CStr(pRecordset.Value(ordinal)).ToCharArray
        If Result IsNot Nothing AndAlso Result.Count > 0 Then
            Return Result(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Applies the same sizing and clamping as GetBytes, but to the characters of the value's text.
    ''' </summary>
    Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
        Dim Result() As Char = CStr(pRecordset.Value(ordinal)).ToCharArray
        Dim i As Integer
        If buffer Is Nothing Then Return Result.Length
        Dim Total As Integer = Math.Min(length, Math.Max(0, Result.Length - CInt(dataOffset)))
        For i = 0 To Total - 1
            buffer(bufferOffset + i) = Result(CInt(dataOffset) + i)
        Next
        Return Total
    End Function

    Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
        Return SqlConverte.TiposDadosDBParaType(pRecordset.FieldType(ordinal)).Name
    End Function

    Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
        Return pRecordset.ValueDate(ordinal)
    End Function

    ''' <summary>
    ''' GetDecimal and GetFloat both read through ValueDouble, so their precision is limited to a
    ''' Double.
    ''' </summary>
    Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
        Return pRecordset.ValueDouble(ordinal)
    End Function

    Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
        Return pRecordset.ValueDouble(ordinal)
    End Function

    Public Overrides Function GetEnumerator() As System.Collections.IEnumerator
        Return Nothing
    End Function

    Public Overrides Function GetFieldType(ByVal ordinal As Integer) As System.Type
        Return SqlConverte.TiposDadosDBParaType(pRecordset.FieldType(ordinal))
    End Function

    Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
        Return pRecordset.ValueDouble(ordinal)
    End Function

    Public Overrides Function GetGuid(ByVal ordinal As Integer) As System.Guid
        Return New Guid(pRecordset.Value(ordinal).ToString)
    End Function

    ''' <summary>
    ''' GetInt16 and GetInt64 both read through ValueInteger and then widen or narrow its result.
    ''' </summary>
    Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
        Return pRecordset.ValueInteger(ordinal)
    End Function

    Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
        Return pRecordset.ValueInteger(ordinal)
    End Function

    Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
        Return pRecordset.ValueInteger(ordinal)
    End Function

    Public Overrides Function GetName(ByVal ordinal As Integer) As String
        Return pRecordset.FieldName(ordinal)
    End Function

    Public Overrides Function GetOrdinal(ByVal name As String) As Integer
        Return pRecordset.FieldIndex(name)
    End Function

    Public Overrides Function GetSchemaTable() As Data.DataTable
        Return pRecordset.DataTable
    End Function

    Public Overrides Function GetString(ByVal ordinal As Integer) As String
        Return CStr(pRecordset.Value(ordinal))
    End Function

    Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
        Return pRecordset.Value(ordinal)
    End Function

    ''' <summary>
    ''' Copies at most Min(array length, FieldCount) values. Example: 3 slots and 5 fields copy
    ''' fields 0 to 2 and return 3. A null array returns the field count.
    ''' </summary>
    Public Overrides Function GetValues(ByVal values() As Object) As Integer
        If values Is Nothing Then Return pRecordset.FieldCount
        Dim Total As Integer = Math.Min(values.Length, pRecordset.FieldCount)
        Dim i As Int16
        For i = 0 To Total - 1
            values(i) = pRecordset.Value(i)
        Next
        Return Total
    End Function

    ''' <summary>
    ''' Always False; an empty field comes back as whatever Value returns for it.
    ''' </summary>
    Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only one result set exists, so there is never a next one.
    ''' </summary>
    Public Overrides Function NextResult() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' MoveNext's result alone decides when the rows run out.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        Return pRecordset.MoveNext
    End Function
End Class
End Namespace
