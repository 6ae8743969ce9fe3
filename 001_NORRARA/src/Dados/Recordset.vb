Imports System.Data.Common
Imports System.Globalization

Namespace Dados

  ''' <summary>
  ''' All data lives in the Hashtable pr under string keys: "fieldindex-&lt;lowercased name&gt;",
  ''' "fieldname-&lt;i&gt;", "fieldtype-&lt;i&gt;", "fieldsize-&lt;i&gt;", "field-count",
  ''' "record-count", and "row-&lt;r&gt;-field-&lt;i&gt;" for cells. Example: row 2, column 3 is key
  ''' "row-2-field-3".
  ''' </summary>
  <System.Security.SecuritySafeCritical()> _
  Public NotInheritable Class Recordset
    Inherits IRecordset
    Implements IDisposable

#Region "Variáveis de Classe"

    ''' <summary>
    ''' Coleção do objeto que contém os valores do recordset.
    ''' </summary>
    ''' <remarks></remarks>
    Private pr As Hashtable = New Hashtable

    ''' <summary>
    ''' Variável que controla se o objeto já foi desalocado.
    ''' </summary>
    ''' <remarks></remarks>
    Private _disposed As Boolean

#End Region

#Region "Construtores"

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Runs the SQL, copies every row into memory, then closes the reader and disposes the command.
    ''' The connection must already be open; it is left open and is not disposed here.
    ''' </summary>
    Public Sub New(ByRef Conexao As System.Data.Common.DbConnection, _
                   ByVal Sql As String, _
                   Optional ByRef SqlPosProcessada As String = "", _
                   Optional ByVal parametrosSql As DbParameterCollection = Nothing, _
                   Optional ByVal transacao As DbTransaction = Nothing, _
                   Optional ByVal converterComandosTabelasMinusculas As Boolean = False, _
                   Optional ByVal CarregarEstrutura As Boolean = False, _
                   Optional ByVal ConverterSql As Boolean = True)
      MyBase.New()

      ' Executa o comando SQL.
      Dim dr As Data.Common.DbDataReader = Nothing
      Dim dcm As Data.Common.DbCommand = Conexao.CreateCommand
      ' The query timeout reuses the connection timeout in seconds; a value of 0 makes the command
      ' wait without limit.
      dcm.CommandTimeout = Conexao.ConnectionTimeout
      dcm.Transaction = transacao

      If ConverterSql Then
        If TypeOf (Conexao) Is System.Data.SqlClient.SqlConnection Then
          Sql = ConversorSqlServer.Converter(Sql)
        ElseIf TypeOf (Conexao) Is MySql.Data.MySqlClient.MySqlConnection Then
          Sql = ConversorMySql.Converter(Sql, converterComandosTabelasMinusculas)
        ElseIf TypeOf (Conexao) Is System.Data.SQLite.SQLiteConnection Then
          Sql = ConversorSqLite.Converter(Sql, converterComandosTabelasMinusculas)
        ElseIf TypeOf (Conexao) Is NORRARA.Dados.WebDbClient.WebDbConnection Then
        Else
          ' This branch takes any connection not matched above. A WebDbConnection hits the empty
          ' branch and runs its SQL unconverted.
          Sql = ConversorAccess.Converter(Sql)
        End If
      End If

      Sql = Sql.Trim

      ' The caller receives the converted, trimmed SQL through this ByRef argument before the
      ' command runs, so it is set even when execution then throws.
      SqlPosProcessada = Sql

      sSourceName = Sql
      dcm.CommandType = Data.CommandType.Text
      dcm.CommandText = Sql.Trim
      Dim i As Short
      Dim iColCount As Short

      ' Carrega os parametros.
      If parametrosSql IsNot Nothing Then
        For Each Parametro As DbParameter In parametrosSql
          Dim copia As DbParameter = dcm.CreateParameter
          copia.ParameterName = Parametro.ParameterName
          copia.DbType = Parametro.DbType
          copia.Direction = Parametro.Direction
          copia.Size = Parametro.Size
          copia.Value = Parametro.Value
          dcm.Parameters.Add(copia)
        Next
      End If


      ' SequentialAccess requires each row's columns to be read in ascending order, once each. The
      ' loop below calls GetValue(i) exactly once for i = 0, 1, 2 and so on.
      Try
      dr = dcm.ExecuteReader(Data.CommandBehavior.SequentialAccess)

      iColCount = dr.FieldCount
      Dim Headers(iColCount - 1) As IRecordset.TiposDadosDB

      Dim fieldCnt = 0
      ' Without CarregarEstrutura every column is dbUndefined with size 0, so no "0" is dropped
      ' for any column.
      If CarregarEstrutura Then
        ' Definir os tamanhos das colunas.
        Dim tamanhoColunas As Hashtable
        tamanhoColunas = LerTamanhoSchemaTable(dr.FieldCount, dr.GetSchemaTable)
        Dim Field As String
        Dim tamanho As Short
        Dim Tipo As IRecordset.TiposDadosDB
        For i = 0 To iColCount - 1
          Field = dr.GetName(i)
          ' Sizes beyond Short range are clamped. Example: a ColumnSize of 2147483647 becomes
          ' 32767.
          tamanho = CShort(Math.Min(Short.MaxValue, Val(tamanhoColunas(Field))))
          Tipo = SqlConverte.TypeParaTiposDadosDB(dr.GetFieldType(i), tamanho, False)
          ' Somente campos de texto mantêm o tamanho.
          If Tipo <> TiposDadosDB.dbText Then tamanho = 0


          SetField(Field, i, Tipo, tamanho)
          Headers(i) = Tipo
        Next
        tamanhoColunas = Nothing
      Else
        For i = 0 To iColCount - 1
          Dim column As String = dr.GetName(i)
          Dim fieldType As IRecordset.TiposDadosDB = IRecordset.TiposDadosDB.dbUndefined
          SetField(column, i, fieldType, 0)
          Headers(i) = fieldType
        Next
      End If

      ' Define os registros.
      fieldCnt = 0


      Dim IgnorarZero As Boolean
      If dr.HasRows Then
        While dr.Read()

          For i = 0 To iColCount - 1
            IgnorarZero = True

            ' Only text, memo and undefined columns keep a string "0". Other types drop it, and it
            ' reads back as String.Empty.
            Select Case FieldType(i)
              Case TiposDadosDB.dbText, TiposDadosDB.dbMemo, TiposDadosDB.dbUndefined

                ' Não ignora 0.
                IgnorarZero = False
            End Select

            SetValue(fieldCnt, i, dr.GetValue(i), Headers(i), IgnorarZero)
          Next
          ' fieldCnt is the row index passed to SetValue and ends as the record count.
          fieldCnt += 1
        End While
        ' Libera os tipos das colunas.
        Headers = Nothing
      End If

      ' Define as informações gerais.
      SetInfo(dr.FieldCount, fieldCnt)

      Finally
      If dr IsNot Nothing Then dr.Close()

      dr = Nothing
      dcm.Dispose()
      dcm = Nothing
      End Try

      MoveFirst()
    End Sub

    ''' <summary>
    ''' Construtor sobrecarregado.
    ''' </summary>
    ''' <param name="CamposValores">Campos e valores para gerar o novo Recordset.</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef CamposValores As CamposValores)
      MyBase.New()

      ' Define a sua sSourceName.
      sSourceName = "(Campos/Valores)"

      ' Builds a single row in which Valores(i) goes to the column named Campos(i). All columns
      ' are dbUndefined, so no value is dropped for being "0".
      Dim iColCount As Short = CamposValores.Campos.Count
      Dim Headers(iColCount - 1) As IRecordset.TiposDadosDB

      Dim i As Short, Linha As Integer

      ' Define os campos com valores vazios.
      For i = 0 To iColCount - 1
        Dim Campo As String = CamposValores.Campos(i)
        Dim tipoCampo As IRecordset.TiposDadosDB = IRecordset.TiposDadosDB.dbUndefined
        Me.SetField(Campo, i, tipoCampo, 0)
        Headers(i) = tipoCampo
      Next

      ' Define os registros.
      Linha = 0
      Dim IgnorarZero As Boolean
      For i = 0 To CamposValores.Valores.Count - 1

        IgnorarZero = True

        Select Case Me.FieldType(i)
          Case TiposDadosDB.dbText, TiposDadosDB.dbMemo, TiposDadosDB.dbUndefined

            ' Não ignora 0.
            IgnorarZero = False
        End Select

        Me.SetValue(Linha, i, CamposValores.Valores(i), Headers(i), IgnorarZero)
      Next

      ' The record count is always 1, even when Valores is empty; missing cells read back as
      ' String.Empty.
      Linha += 1
      Headers = Nothing

      ' Define as informações gerais.
      Me.SetInfo(CamposValores.Campos.Count, Linha)
      Me.MoveFirst()
    End Sub

#End Region

#Region "Métodos de Acesso"

    ''' <summary>
    ''' Retorna o nome de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Posição da coluna (campo) a ter o nome retornado.</param>
    ''' <returns>Nome da coluna (campo).</returns>
    ''' <remarks></remarks>
    Default Public Overrides ReadOnly Property FieldName(ByVal FieldIndex As Short) As String
      Get
        Dim ret As Object
        ret = pr("fieldname-" & FieldIndex)
        If ret Is Nothing Then
          Throw New ArgumentOutOfRangeException("FieldIndex", "A posição '" & FieldIndex & "' não pôde ser encontrada.")
        Else
          Return ret.ToString
        End If
      End Get
    End Property

    ''' <summary>
    ''' Retorna o índice de uma coluna (campo) de acordo com o respectivo nome.
    ''' </summary>
    ''' <param name="FieldName">Nome da coluna (campo) a ter o índice retornado.</param>
    ''' <returns>Índice da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property FieldIndex(ByVal FieldName As String) As Short
      Get
        Dim r As Object
        ' SetField stores names lowercased, so lookup ignores case. If two columns share a name,
        ' the later one overwrote the key and wins. Unknown names give -1.
        r = pr("fieldindex-" & FieldName.ToLower)
        If r Is Nothing OrElse r.ToString.Length = 0 Then
          Return -1S
        Else
          Return Numeros.ValInt(r.ToString)
        End If
      End Get
    End Property

    ''' <summary>Whether the recordset has a column of that name (added for 004: PdfReportBuilder).</summary>
    Public Function FieldExists(ByVal FieldName As String) As Boolean
      Return FieldIndex(FieldName) >= 0
    End Function

    ''' <summary>The rows whose field equals the value (added for 004: ReportForm3), as ExtrairRecordset.</summary>
    Public Function SubSet(ByVal CampoTestar As String, ByVal ValorTestar As Object, Optional ByVal CampoRetornar As String = "") As Recordset
      Return ExtrairRecordset(CampoTestar, ValorTestar, CampoRetornar)
    End Function

    ''' <summary>
    ''' Retorna um array de bytes de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <returns>Array de bytes do campo.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ValueObject(ByVal FieldIndex As Short) As Byte()
      Dim v As Object
      v = Me.Value(FieldIndex)
      ' Skipped cells read as String.Empty, so they and any other non-byte value give an empty
      ' array, never Nothing.
      If v Is Nothing OrElse Not TypeOf v Is Byte() Then
        Return New Byte() {}
      Else
        Return CType(v, Byte())
      End If
    End Function

    ''' <summary>
    ''' Propriedade (Value) que possui o valor da coluna atual do Recordset.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo) a ter o valor retornado.</param>
    ''' <returns>Valor da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Value(ByVal FieldIndex As Short) As Object
      Get
        ' Verifica os limites da coluna atual.
        If iAbsolutePosition >= iRecordCount Then
          Throw New ArgumentOutOfRangeException("Value", _
                                                "Não há mais registros a ler.")
        ElseIf FieldIndex < 0 OrElse FieldIndex > iFieldCount - 1 Then
          Throw New ArgumentOutOfRangeException("FieldIndex", "A posição '" & FieldIndex & "' não pôde ser encontrada.")
        Else
          Dim v As Object
          ' A missing key means SetValue skipped the cell.
          v = pr("row-" & CStr(iAbsolutePosition) & "-field-" & FieldIndex)
          If v Is Nothing Then
            Return String.Empty
          Else
            Return v
          End If
        End If
      End Get
    End Property

    ''' <summary>
    ''' Retorna o tipo de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <returns>Tipo da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property FieldType(ByVal FieldIndex As Short) As IRecordset.TiposDadosDB
      Get
        Return CType(CShort(Val(pr("fieldtype-" & FieldIndex))), IRecordset.TiposDadosDB)
      End Get
    End Property

    ''' <summary>
    ''' Retorna o tamanho de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <returns>Tamanho da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property FieldSize(ByVal FieldIndex As Short) As Short
      Get
        Return CShort(Val(pr("fieldsize-" & FieldIndex)))
      End Get
    End Property

#End Region

#Region "Métodos para Auxiliar Desenvolvimento"

    ''' <summary>
    ''' Define as informações sobre a coluna (campo).
    ''' </summary>
    ''' <param name="Name">Nome da coluna (campo).</param>
    ''' <param name="Index">Índice da coluna (campo).</param>
    ''' <param name="Type">Tipo da coluna (campo).</param>
    ''' <param name="Size">Tamanho da coluna (campo).</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetField(ByVal Name As String, ByVal Index As Short, ByVal Type As IRecordset.TiposDadosDB, ByVal Size As Short)
      pr("fieldindex-" & Name.ToLower) = Index
      pr("fieldname-" & CStr(Index)) = Name
      pr("fieldtype-" & CStr(Index)) = CInt(Type)
      pr("fieldsize-" & CStr(Index)) = Size
    End Sub

    ''' <summary>
    ''' Configura a quantidade de registros de campos, bem como a versão de marcações de tipos e tamanhos.
    ''' </summary>
    ''' <param name="FieldCount">Quantidade de colunas (campos).</param>
    ''' <param name="RecordCount">Quantidade de registros</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInfo(ByVal FieldCount As Short, ByVal RecordCount As Integer)
      iFieldCount = FieldCount
      iRecordCount = RecordCount
      pr("field-count") = FieldCount
      pr("record-count") = RecordCount
    End Sub

    ''' <summary>
    ''' Define o valor do campo para a linha específica.
    ''' </summary>
    ''' <param name="Row">Índice da linha.</param>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <param name="Value">Valor do campo.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetValue(ByVal Row As Integer, ByVal FieldIndex As Short, ByVal Value As Object, ByVal FieldType As IRecordset.TiposDadosDB, ByVal IgnoresZero As Boolean)
      Dim HasValue As Boolean
      HasValue = True

      ' With HasValue always True, each "HasValue Xor x" is just Not x. The cell is stored only
      ' when the value is not Nothing, not String.Empty and not DBNull, and, when IgnoresZero is
      ' set, not the string "0". A numeric 0 never equals the string "0", so only text zeros are
      ' dropped. A skipped cell gets no key, and Value then returns String.Empty for it.
      If (HasValue Xor (IgnoresZero AndAlso "0".Equals(Value))) AndAlso _
         (HasValue Xor (Value Is Nothing)) AndAlso (HasValue Xor String.Empty.Equals(Value)) AndAlso _
         (HasValue Xor IsDBNull(Value)) Then

        ' Verifica de usaremos uma Data.
        If HasValue = (FieldType = TiposDadosDB.dbDate) Then
          Dim sDataTemp As String
          sDataTemp = CType(Value, String)

          Dim retVal As Date
          ' Externalizado.
          Dim msGMTOffSet As String = String.Empty
          retVal = DataHora.CDateEx(sDataTemp, msGMTOffSet, False)

          ' Dates on or before 1/1/1753, the lowest SQL Server datetime, are not stored at all and
          ' read back as String.Empty. Stored dates become text in the current culture's short
          ' date pattern, so the time of day is lost.
          If retVal > #1/1/1753# Then
            pr("row-" & CStr(Row) & "-field-" & CStr(FieldIndex)) = retVal.ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
            Exit Sub
          End If
        Else
          If TypeOf Value Is Double Then
            Dim d As Double = DirectCast(Value, Double)
            ' Every Double at or below 1E-9, including zero and all negatives, is stored as
            ' Decimal; larger ones stay Double. A negative value below the Decimal range, about
            ' -7.9E28, makes CDec throw OverflowException.
            If d <= 0.000000001 Then
              Value = CDec(d)
            End If
          End If
          pr("row-" & CStr(Row) & "-field-" & CStr(FieldIndex)) = Value
        End If
      End If
    End Sub

    ''' <summary>
    ''' Retorna um DataTable com as principais informações do Recordset, para fins de uso em um DataGrid.
    ''' </summary>
    ''' <returns>DataTable objeto com dados do Recordset gerado.</returns>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Names of the record set's fields, in order (004's finance rules test whether a field exists).
    ''' </summary>
    Public Function GetFields() As String()
      Dim names(iFieldCount - 1) As String
      For i As Short = 0 To CShort(iFieldCount - 1)
        names(i) = FieldName(i)
      Next
      Return names
    End Function

    Public Function GetDataTable() As DataTable
      Dim rdt As DataTable
      rdt = New DataTable
      Dim c As DataColumn

      c = rdt.Columns.Add("ColumnName", GetType(String))
      c.Caption = "ColumnName"
      c.ReadOnly = True

      ' "Key" is True only for dbAutoIncrement columns.
      c = rdt.Columns.Add("Key", GetType(Boolean))
      c.Caption = "Key"
      c.ReadOnly = True

      c = rdt.Columns.Add("ColumnSize", GetType(Integer))
      c.Caption = "ColumnSize"
      c.ReadOnly = True

      c = rdt.Columns.Add("DataType", GetType(Type))
      c.Caption = "DataType"
      c.ReadOnly = True

      ' With no fields, c1 is -1 and the table has no rows.
      Dim c1 As Short = Me.FieldCount - 1
      For i As Short = 0 To c1
        rdt.Rows.Add( _
          Me.FieldName(i), _
          Me.FieldType(i) = TiposDadosDB.dbAutoIncrement, _
          Me.FieldSize(i), _
          SqlConverte.TiposDadosDBParaType(Me.FieldType(i)))
      Next

      Return rdt
    End Function


#End Region

#Region "Métodos Privados e Métodos Redefinidos"

    ''' <summary>
    ''' Retorna uma hashtable com as informações de comprimento dos campos.
    ''' </summary>
    ''' <param name="FieldCount">Quantidade de colunas (campos).</param>
    ''' <returns>Hashtable.</returns>
    ''' <remarks></remarks>
    Private Function LerTamanhoSchemaTable(ByVal FieldCount As Short, ByRef SchemaTable As DataTable) As Hashtable
      Dim r As Hashtable
      r = New Hashtable()

      If SchemaTable Is Nothing Then
        Return r
      End If

      Dim msr As Data.Common.DbDataReader
      msr = SchemaTable.CreateDataReader
      If msr Is Nothing Then
        SchemaTable = Nothing
        Return r
      End If

      ' Sem linhas, não há tamanhos a ler.
      If Not msr.HasRows Then
        msr.Close()
        msr = Nothing
        SchemaTable = Nothing
        Return r
      End If

      ' Ler os dados.
      Dim s As String
      While msr.Read
        ' GetOrdinal throws IndexOutOfRangeException if the schema table has no "ColumnName" or
        ' "ColumnSize" column. Keys keep the exact name casing, and a repeated name keeps the last
        ' size.
        s = msr.GetString(msr.GetOrdinal("ColumnName"))
        r(s) = Val(msr.GetValue(msr.GetOrdinal("ColumnSize")))
      End While

      msr.Close()
      msr = Nothing

      Return r
    End Function

    ''' <summary>
    ''' Redefine uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo) a ter o nome redefinido.</param>
    ''' <param name="NewName">Novo nome da coluna (campo).</param>
    ''' <remarks></remarks>
    Public Overrides Sub SetFieldName(ByVal FieldIndex As Short, ByVal NewName As String)
      ' Only the name entry changes. The "fieldindex-" key still holds the old lowercased name, so
      ' FieldIndex finds the column by its old name and returns -1 for the new one.
      pr("fieldname-" & CStr(FieldIndex)) = NewName
    End Sub

    ''' <summary>
    ''' Redefine o valor da coluna (campo) atual de acordo com o respectivo valor.
    ''' </summary>
    ''' <param name="FieldIndex">Índice do campo a ser redefinido.</param>
    ''' <param name="NewValue">Novo valor da coluna (campo).</param>
    ''' <remarks></remarks>
    Public Overrides Sub SetValue(ByVal FieldIndex As Short, ByVal NewValue As Object)
      ' Writes to the current row directly, with no bounds check and none of the skip rules.
      ' Nothing is stored as a key and reads back as String.Empty.
      pr("row-" & CStr(iAbsolutePosition) & "-field-" & CStr(FieldIndex)) = NewValue
    End Sub

#End Region

#Region "Métodos de Busca"


    ''' <summary>
    ''' Retorna um Recordset com uma ou mais colunas (campos), de acordo com o nome da coluna (campo) e o valor a ser testado.
    ''' </summary>
    ''' <param name="CampoTestar">Nome da coluna (campo) a ser testada.</param>
    ''' <param name="ValorTestar">Valor para a coluna (campo) que testar.</param>
    ''' <param name="CampoRetornar">Coluna (campo) a retornar, se houver.</param>
    ''' <returns>Recordset.</returns>
    ''' <remarks></remarks>
    Public Function ExtrairRecordset(ByVal CampoTestar As String, ByVal ValorTestar As Object, _
                     Optional ByVal CampoRetornar As String = "") As Recordset
      Dim rs As Recordset
      rs = New Recordset

      Dim iFc As Short ' Campo a testar.
      If CampoTestar = "$ALL" Then
        ' -99 and -98 can never be real indexes, and FieldIndex returns -1 for an unknown name.
        ' "$ALL" takes every row without testing.
        iFc = -99
      ElseIf CampoTestar = "#ALL" Then
        iFc = -98
      Else
        iFc = FieldIndex(CampoTestar)
      End If

      ' Campo a retornar.
      Dim iFcr As Short

      ' An empty CampoRetornar copies every column. Otherwise the named column becomes column 0 of
      ' a one-field result. An unknown name gives -1, and FieldName(-1) then throws
      ' ArgumentOutOfRangeException.
      iFcr = If(CampoRetornar.Length = 0, -99S, FieldIndex(CampoRetornar))

      Dim Row As Integer = 0

      If iFcr = -99 Then
        ' Coloca todos os campos.
        For i As Short = 0 To FieldCount - 1
          rs.SetField(Me.FieldName(i), i, Me.FieldType(i), Me.FieldSize(i))
        Next
      Else

        ' Coloca um campo primário.
        rs.SetField(Me.FieldName(iFcr), 0, Me.FieldType(iFcr), Me.FieldSize(iFcr))
      End If

      ' Preenche os campos.
      Dim Encontrado As Boolean
      ' Only a boxed Integer is compared as a number. Any other type, including Short, Long or
      ' Decimal, is compared through ToString against ValueStr. Example: 5 matches through
      ' ValueInteger, while 5L matches only if the stored text is "5".
      Dim l As Boolean = TypeOf ValorTestar Is Integer
      Dim iVt As Integer = If(l, DirectCast(ValorTestar, Integer), 0)

      ' Coloca os valores.
      Me.MoveFirst()
      While Not Me.EOF
        ' Verifica a expressão de testê, com o nome do campo capturado resultando em um
        ' ValorTestar igual ao valor procurado.

        If iFc <> -99S AndAlso _
           ((iFc = -98S AndAlso CBool(ValorTestar) = Me(Me.AbsolutePosition)) OrElse (iFc <> -98S AndAlso l AndAlso _
           iVt = Me.ValueInteger(iFc)) OrElse iFc <> -98S AndAlso (l = False) AndAlso _
           (ValorTestar.ToString = Me.ValueStr(iFc))) Then
          Encontrado = True
        Else
          ' CampoTestar é $ALL
          Encontrado = iFc = -99S
        End If


        ' Seleciona somente um valor.
        If Encontrado Then
          If iFcr = -99S Then
            ' Carrega todas as colunas (campos).
            For i1 As Short = 0 To FieldCount - 1
              ' Values pass through SetValue again, so the same skip rules apply and empty cells
              ' in the source stay empty in the result.
              rs.SetValue(Row, i1, Me.Value(i1), Nothing, False)
            Next
          Else
            rs.SetValue(Row, 0, Me.Value(iFcr), Nothing, False)
          End If
          Row += 1
        End If
        Me.MoveNext()
      End While

      ' The scan moves this recordset's own cursor, and it is always left on the first row, not
      ' where the caller had it.
      Me.MoveFirst()
      rs.SetInfo(If(iFcr = -99S, Me.FieldCount, 1S), Row)
      rs.MoveFirst()
      Return rs

    End Function

    ''' <summary>
    ''' Verifica se existe uma ou mais colunas (campos), de acordo com o nome da coluna (campo) e o valor a ser testado.
    ''' </summary>
    ''' <param name="CampoTestar">Nome da coluna (campo) a ser testada.</param>
    ''' <param name="ValorTestar">Valor para a coluna (campo) que testar.</param>
    ''' <returns>True, se existir.</returns>
    ''' <remarks></remarks>
    Public Function ExisteSubRecordset(ByVal CampoTestar As String, ByVal ValorTestar As Object) As Boolean
      Dim i As Short
      i = Me.FieldIndex(CampoTestar)

      Dim l As Boolean = TypeOf ValorTestar Is Integer
      Dim iVt As Integer = If(l, DirectCast(ValorTestar, Integer), 0)

      ' Percorre os registros.
      Me.MoveFirst()
      While Not Me.EOF
        ' Verifica a expressão de testê, com o nome do campo
        ' capturado resultando em um ValorTestar igual ao valor
        ' procurado.
        If l AndAlso iVt = Me.ValueInteger(i) OrElse Not l AndAlso _
            ValorTestar.ToString = Me.ValueStr(i) Then

          ' Encontrou um valor.
          Me.MoveFirst()
          ' The cursor is reset to the first row before returning, whether or not a match was
          ' found.
          Return True
        End If
        Me.MoveNext()
      End While
      Me.MoveFirst()
      Return False
    End Function

#End Region

#Region "IDisposable"

    ''' <summary>
    ''' Libera os valores do Recordset.
    ''' </summary>
    ''' <param name="disposing">True, se chamado pelo método Dispose.</param>
    ''' <remarks></remarks>
    Protected Sub Dispose(ByVal disposing As Boolean)
      If Not _disposed Then
        ' After disposal pr is Nothing, so any later access to fields or values throws
        ' NullReferenceException. _disposed is set even when disposing is False, so later calls do
        ' nothing.
        If disposing AndAlso pr IsNot Nothing Then
          pr.Clear()
          pr = Nothing
        End If
      End If
      _disposed = True
    End Sub

    ''' <summary>
    ''' Libera os recursos utilizados pelo Recordset.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
    End Sub

#End Region

    ''' <summary>
    ''' Tabela de esquema dos campos carregados (ColumnName, ColumnOrdinal, ColumnSize, DataType), no formato de DbDataReader.GetSchemaTable.
    ''' </summary>
    Public ReadOnly Property DataTable As Data.DataTable
      Get
        Dim tabela As New Data.DataTable("SchemaTable")
        tabela.Columns.Add("ColumnName", GetType(String))
        tabela.Columns.Add("ColumnOrdinal", GetType(Integer))
        tabela.Columns.Add("ColumnSize", GetType(Integer))
        tabela.Columns.Add("DataType", GetType(Type))
        For i As Short = 0 To CShort(Me.FieldCount - 1)
          tabela.Rows.Add(Me.FieldName(i), CInt(i), CInt(Me.FieldSize(i)), SqlConverte.TiposDadosDBParaType(CType(Me.FieldType(i), TiposDadosDB)))
        Next
        Return tabela
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Representa uma implementação de Recordset que utiliza um arquivo INI Ascii para armazenagem de dados.
  ''' </summary>
  ''' <remarks></remarks>
  <System.Security.SecuritySafeCritical()> _
  Public NotInheritable Class RecordsetText
    Inherits IRecordset

#Region "Variáveis de Classe"

    ''' <summary>
    ''' Arquivo INI utilizado para salvar os campos do RecordsetText.
    ''' </summary>
    ''' <remarks></remarks>
    Private ini As ArquivosIni = Nothing

#End Region

#Region "Construtores"

    Public Sub New()
      ' Cria o objeto e também a base de dados.
      ini = New ArquivosIni
    End Sub

#End Region

#Region "Métodos de Acesso"

    ''' <summary>
    ''' Retorna o nome de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Posição da coluna (campo) a ter o nome retornado.</param>
    ''' <returns>Nome da coluna (campo).</returns>
    ''' <remarks></remarks>
    Default Public Overrides ReadOnly Property FieldName(ByVal FieldIndex As Short) As String
      Get
        Dim ret As String
        ret = ini("DataSet", "fieldname-" & FieldIndex)
        If ret Is Nothing Then
          Throw New ArgumentOutOfRangeException("FieldIndex", "A posição '" & FieldIndex & "' não pôde ser encontrada.")
        Else
          Return ret
        End If
      End Get
    End Property


    ''' <summary>
    ''' Retorna o índice de uma coluna (campo) de acordo com o respectivo nome.
    ''' </summary>
    ''' <param name="FieldName">Nome da coluna (campo) a ter o índice retornado.</param>
    ''' <returns>Índice da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property FieldIndex(ByVal FieldName As String) As Short
      Get
        Dim ret As String
        ret = ini("DataSet", "fieldindex-" & FieldName.ToLower)
        ' Names are stored lowercased, so lookup ignores case; unknown names give -1.
        If ret Is Nothing OrElse ret.Length = 0 Then
          Return -1S
        Else
          Return Numeros.ValInt(ret)
        End If
      End Get
    End Property

    ''' <summary>
    ''' Retorna um array de bytes de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <returns>Array de bytes do campo.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ValueObject(ByVal FieldIndex As Short) As Byte()
      ' Reads the binary store of the current row, not the text values that Value reads.
      Return ini.DadosObjeto(("row-" & CStr(iAbsolutePosition)), FieldIndex.ToString)
    End Function

    ''' <summary>
    ''' Propriedade (Value) que possui o valor da coluna atual do Recordset.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo) a ter o valor retornado.</param>
    ''' <returns>Valor da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Value(ByVal FieldIndex As Short) As Object
      Get
        ' Verifica os limites da coluna atual.
        If iAbsolutePosition >= iRecordCount Then
          Throw New ArgumentOutOfRangeException("Value", _
                                                "Não há mais registros a ler.")
        ElseIf FieldIndex < 0 OrElse FieldIndex > iFieldCount - 1 Then
          Throw New ArgumentOutOfRangeException("FieldIndex", "A posição '" & FieldIndex & "' não pôde ser encontrada.")
        Else
          Dim v As Object
          v = ini("row-" & CStr(iAbsolutePosition), FieldIndex.ToString)
          If v Is Nothing Then
            Return String.Empty
          Else
            Return v
          End If
        End If
      End Get
    End Property

    ''' <summary>
    ''' Retorna o tipo de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <returns>Tipo da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property FieldType(ByVal FieldIndex As Short) As IRecordset.TiposDadosDB
      Get
        Return CType(CShort(Numeros.Val(ini("DataSet", "fieldtype-" & FieldIndex))), IRecordset.TiposDadosDB)
      End Get
    End Property

    ''' <summary>
    ''' Retorna o tamanho de uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <returns>Tamanho da coluna (campo).</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property FieldSize(ByVal FieldIndex As Short) As Short
      Get
        Return CShort(Numeros.Val(ini("DataSet", "fieldsize-" & FieldIndex)))
      End Get
    End Property

#End Region

#Region "Métodos para Auxiliar Desenvolvimento"

    ''' <summary>
    ''' Define as informações sobre a coluna (campo).
    ''' </summary>
    ''' <param name="Name">Nome da coluna (campo).</param>
    ''' <param name="Index">Índice da coluna (campo).</param>
    ''' <param name="Type">Tipo da coluna (campo).</param>
    ''' <param name="Size">Tamanho da coluna (campo).</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetField(ByVal Name As String, ByVal Index As Short, ByVal Type As IRecordset.TiposDadosDB, ByVal Size As Short)
      ' Column metadata lives in section "DataSet". Cells live in section "row-<r>", keyed by the
      ' field index. Example: row 2, column 3 is key "3" in section "row-2".
      ini("DataSet", "fieldindex-" & Name.ToLower) = Index.ToString
      ini("DataSet", "fieldname-" & CStr(Index)) = Name
      ini("DataSet", "fieldtype-" & CStr(Index)) = CInt(Type).ToString
      ini("DataSet", "fieldsize-" & CStr(Index)) = Size.ToString
    End Sub


    ''' <summary>
    ''' Configura a quantidade de registros de campos, bem como a versão de marcações de tipos e tamanhos.
    ''' </summary>
    ''' <param name="FieldCount">Quantidade de colunas (campos).</param>
    ''' <param name="RecordCount">Quantidade de registros</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInfo(ByVal FieldCount As Short, ByVal RecordCount As Integer)
      iFieldCount = FieldCount
      iRecordCount = RecordCount
      ini("DataSet", "field-count") = FieldCount.ToString
      ini("DataSet", "record-count") = RecordCount.ToString
    End Sub


    ''' <summary>
    ''' Define o valor do campo para a linha específica.
    ''' </summary>
    ''' <param name="Row">Índice da linha.</param>
    ''' <param name="FieldIndex">Índice da coluna (campo).</param>
    ''' <param name="Value">Valor do campo.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetValue(ByVal Row As Integer, ByVal FieldIndex As Short, ByVal Value As Object, ByVal FieldType As IRecordset.TiposDadosDB, ByVal IgnoresZero As Boolean)
      Dim HasValue As Boolean
      HasValue = True

      ' Same skip rules as Recordset.SetValue for Nothing, String.Empty and an ignored "0". A
      ' Byte() goes to the binary store instead of the text values.
      If (HasValue Xor (IgnoresZero AndAlso "0".Equals(Value))) AndAlso _
         (HasValue Xor (Value Is Nothing)) AndAlso (HasValue Xor String.Empty.Equals(Value)) Then

        If HasValue = (TypeOf Value Is Byte()) Then
          ini.DadosObjeto(("row-" & CStr(Row)), FieldIndex.ToString) = CType(Value, Byte())
        Else
          ' Verifica de usaremos uma Data.
          If HasValue = (FieldType = TiposDadosDB.dbDate) Then
            Dim sDataTemp As String
            sDataTemp = CType(Value, String)

            Dim retVal As Date
            ' Externalizado.
            Dim msGMTOffSet As String = String.Empty
            retVal = DataHora.CDateEx(sDataTemp, msGMTOffSet, False)

            ' Same date rule as Recordset: a date on or before 1/1/1753 is not written.
            If retVal > #1/1/1753# Then
              ini("row-" & CStr(Row), FieldIndex.ToString) = retVal.ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
              Exit Sub
            End If
          Else
            ' Stored through CStr, so every value becomes text formatted by the current culture,
            ' and the original type is not kept.
            ini("row-" & CStr(Row), FieldIndex.ToString) = CStr(Value)
          End If
        End If
      End If
    End Sub

#End Region

#Region "Métodos Privados e Métodos Redefinidos"

    ''' <summary>
    ''' Redefine o valor da coluna (campo) atual de acordo com o respectivo valor.
    ''' </summary>
    ''' <param name="FieldIndex">Índice do campo a ser redefinido.</param>
    ''' <param name="NewValue">Novo valor da coluna (campo).</param>
    ''' <remarks></remarks>
    Public Overrides Sub SetValue(ByVal FieldIndex As Short, ByVal NewValue As Object)
      ' Writes to the current row with CStr, with no bounds check and none of the skip rules.
      ini("row-" & CStr(iAbsolutePosition), FieldIndex.ToString) = CStr(NewValue)
    End Sub


    ''' <summary>
    ''' Redefine uma coluna (campo) de acordo com o respectivo índice.
    ''' </summary>
    ''' <param name="FieldIndex">Índice da coluna (campo) a ter o nome redefinido.</param>
    ''' <param name="NewName">Novo nome da coluna (campo).</param>
    ''' <remarks></remarks>
    Public Overrides Sub SetFieldName(ByVal FieldIndex As Short, ByVal NewName As String)
      ' As in Recordset, the old "fieldindex-" key stays, so lookup by the new name gives -1.
      ini("DataSet", "fieldname-" & CStr(FieldIndex)) = NewName
    End Sub


#End Region

  End Class
End Namespace
