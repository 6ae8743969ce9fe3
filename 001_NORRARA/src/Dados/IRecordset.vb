#Region "Imports"

Imports System.Security

#End Region

Namespace Dados

    ''' <summary>
    ''' Classe base para a criação de objetos de acesso a dados. Classes de dados que herdem a IRecordset obriga implementar algumas rotinas:
    ''' <ul>
    ''' <li>FieldName: devolve o nome de um campos pelo seu índice;</li>
    ''' <li>FieldIndex: devolve o índice de um campos pelo seu nome;</li>
    ''' <li>Value: devolve o valor do campo a partir do seu índice;</li>
    ''' <li>SetFieldName(...): define o nome de um campo a partir de seu índice;</li>
    ''' <li>SetValue(...): define o valor de um campo pelo seu índice. Sempre deve ser definido para <b>S&oacute;</b> a rotina e <b>N&atilde;o as propriedades</b> AbsolutePosition e Value, ou daria problema de loop infinito, uma a referenciar outra;</li>
    ''' <li>FieldType: devolve o tipo de dados de um campo pelo seu índice;</li>
    ''' <li>FieldSize: devolve o tamanho de dados de um campo pelo seu índice;</li>
    ''' <li>ValueObject(...): devolve um objeto binário pela posição;</li>
    ''' <li>SetField(...): define o nome, tipo de dados de um determinado campo pelo seu índice;</li>
    ''' <li>SetInfo(...): define o número de campos e a quantidade de registos</li>
    ''' </ul>
    ''' </summary>
    <SecuritySafeCritical()> _
    Public MustInherit Class IRecordset

        ''' <summary>
        ''' The numeric values are saved as text under the Type&lt;n&gt; keys and tags and cast back
        ''' on load, so renumbering a member makes saved files load with the wrong types.
        ''' </summary>
        Public Enum TiposDadosDB As Short
            dbUndefined = 0
            dbByte = 1
            dbInteger = 4
            dbDouble = 7
            dbDate = 8
            dbText = 10
            dbObject = 11
            dbMemo = 12
            dbAutoIncrement = 13
            dbLong = dbInteger
            dbBoolean = dbInteger
            ' Names the table catalogues of 003 use for the same values.
            db_Long = dbInteger
            db_Date = dbDate
            db_Double = dbDouble
            db_String = dbText
            gdbLong = dbInteger
            gdbDate = dbDate
            gdbDouble = dbDouble
            gdbText = dbText
            dbBigint = dbInteger
            dbVarchar = dbText
            Int32 = dbInteger
            Int64 = dbInteger
            DateTime = dbDate
            [String] = dbText
            ' Names used by 006_My (RepVendas).
            tipBoolean = dbBoolean
            tipDate = dbDate
            tipDouble = dbDouble
            tipMoney = dbDouble
            tipNumeric = dbDouble
            tipTime = dbDate
            tipTimeStamp = dbDate
            dbBinary = dbObject
            dbDATETIME = dbDate
            dbNUMERIC = dbDouble
        End Enum

        Protected iFieldCount As Short = 0
        Protected iRecordCount As Integer = 0
        ''' <summary>
        ''' A position of -1 means before the first row (BOF) and RecordCount means past the last
        ''' (EOF). The AbsolutePosition setter keeps the value in the range -1 to RecordCount.
        ''' </summary>
        Protected iAbsolutePosition As Integer = -1
        Protected sSourceName As String = String.Empty

#Region "Métodos / Propriedades Abstratas"

        ''' <summary>
        ''' Devolve o nome do campo a partir do índice.
        ''' </summary>
        ''' <param name="FieldIndex">Índice do campo, entre 0 e FieldCount-1</param>
        ''' <returns>Nome do campo</returns>
        Public MustOverride ReadOnly Property FieldName(ByVal FieldIndex As Short) As String
        ''' <summary>
        ''' Devolve o índice do campo a partir do nome.
        ''' </summary>
        ''' <param name="FieldName">Nome do campo</param>
        ''' <returns>Índice do campo, entre 0 e FieldCount-1</returns>
        Public MustOverride ReadOnly Property FieldIndex(ByVal FieldName As String) As Short
        ''' <summary>
        ''' Devolve o valor dos dados na posição indicada.
        ''' <para>Para definir o conteúdo, deve-se usar a rotina SetValue(...)</para>
        ''' </summary>
        Public MustOverride ReadOnly Property Value(ByVal FieldIndex As Short) As Object
        ''' <summary>
        ''' Define o nome do campo a partir do seu índice.
        ''' </summary>
        Public MustOverride Sub SetFieldName(ByVal FieldIndex As Short, ByVal NewName As String)
        ''' <summary>
        ''' Define o valor de um campo a partir do seu índice. Deve ser escrito apenas a SetValue(...)
        ''' </summary>
        Public MustOverride Sub SetValue(ByVal FieldIndex As Short, ByVal NewValue As Object)
        ''' <summary>
        ''' Retornar um dos valores da enumeração TiposDadosDB
        ''' </summary>
        ''' <param name="FieldIndex">Índice do campo, entre 0 e FieldCount-1.</param>
        Public MustOverride ReadOnly Property FieldType(ByVal FieldIndex As Short) As TiposDadosDB
        ''' <summary>
        ''' Tamanho do campo. Apenas faz sentido retornar um valor / número de caracteres se o tipo de dados for dbText, caso contrário retornar 0.
        ''' <ul>
        ''' <li>Número Byte --> 1</li>
        ''' <li>Número Integer --> 4</li>
        ''' <li>Número Double --> 8</li>
        ''' <li>Data/Hora --> 8</li>
        ''' <li>Lógico --> 2</li>
        ''' <li>Texto --> Número de caracteres máximo</li>
        ''' <li>Memótexto --> 0, não aplicável</li>
        ''' <li>Objecto --> -1 está a ser utilizado para enviar MemoTexto</li>
        ''' </ul>
        ''' </summary>
        Public MustOverride ReadOnly Property FieldSize(ByVal FieldIndex As Short) As Short
        ''' <summary>
        ''' Deve devolver o objetos / binárias/os.
        ''' Só poderá ser chamado por aqui ou pela propriedade Value(nFieldIndex As Integer) As Object. Só está público aqui caso seja necessário ser chamado de fora.
        ''' </summary>
        Public MustOverride Function ValueObject(ByVal FieldIndex As Short) As Byte()
        ''' <summary>
        ''' Deve guardar um novo campo na coleção ou redefinir as informações indicadas por Index.
        ''' </summary>
        Protected MustOverride Sub SetField(ByVal Name As String, ByVal Index As Short, ByVal Type As TiposDadosDB, ByVal Size As Short)
        ''' <summary>
        ''' Deve definir o número de campos e registas contidos no RecordSet. Não elimina o que já esteja carregado, Quando redefinido um número superior de registos,
        ''' tem que alocar o espaço de memória indicado; quando o número de registos indicado é inferior, deve eliminar os registos (de valores).
        ''' </summary>
        Protected MustOverride Sub SetInfo(ByVal FieldCount As Short, ByVal RecordCount As Integer)
        ''' <summary>
        ''' IgnoresZero indica se a sub, encontrado um zero, não pode indicar se o campo é nulo ou com o valor zero.
        ''' Isto é, a coleção Fields deixou de ter a diferenciação entre um número nulo ou zero.
        ''' <para>A recíproca tem que estar correta;</para>
        ''' </summary>
        Protected MustOverride Sub SetValue(ByVal Row As Integer, ByVal FieldIndex As Short, ByVal Value As Object, ByVal FieldType As TiposDadosDB, ByVal IgnoresZero As Boolean)

#End Region


        ''' <summary>
        ''' The keys are row numbers and the values are the strings "1" or "0". Nothing in this
        ''' class removes entries, so marks stay in place after SetInfo or any of the load methods.
        ''' </summary>
        Protected bMarkedRows As New Hashtable

        ''' <summary>
        ''' Propriedade utilizada para, por exemplo, listagens internas. Assim, não se sobrecarrega as listagens com informação de outros objetos.
        ''' Exemplo:
        ''' <code>
        ''' .MarkRow = False
        ''' While .MoveNext ...
        ''' 	If Not .MarkRow Then
        ''' 		'Do Something
        ''' 	End If
        ''' End While
        ''' </code>
        ''' </summary>
        Default Public Property MarkRow(ByVal Row As Integer) As Boolean
            Get
                ' A row that was never marked reads as False, the same as a row explicitly set to
                ' False.
                If bMarkedRows Is Nothing OrElse bMarkedRows(Row) Is Nothing Then
                    Return False
                Else
                    ' Only the stored text "1" reads as True.
                    Return Numeros.ValInt(CStr(bMarkedRows(Row))) = 1
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Row is not checked against RecordCount, so any integer is accepted as a key.
                bMarkedRows(Row) = If(value, "1", "0")
            End Set
        End Property


#Region "Get com Nome do Campo / Object"

        ''' <summary>
        ''' Devolve o valor para o campo com o nome indicado em Value.
        ''' </summary>
        ''' <remarks>Só devolve o valor, nunca o tenta ajustar / limpar</remarks>
        Public ReadOnly Property Value(ByVal FieldName As String) As Object
            Get
                ' Get the index...
                If Me.FieldIndex(FieldName) = -1 Then Throw New ArgumentOutOfRangeException("O campo não existe: " & FieldName & ". O Value não poder ser lido.")
                ' Read value...
                Return Me.Value(Me.FieldIndex(FieldName))
            End Get
        End Property

        ''' <summary>
        ''' Altera o valor do campo com o nome indicado.
        ''' </summary>
        Public Sub SetValue(ByVal FieldName As String, ByVal NewValue As Object)
            ' Set the value...
            Me.SetValue(Me.FieldIndex(FieldName), NewValue)
        End Sub

#End Region

#Region "Get com Nome do Campo / String"

        ''' <summary>
        ''' Devolve o valor, em texto, do campo na posição indicada.
        ''' </summary>
        Public ReadOnly Property ValueStr(ByVal FieldIndex As Short) As String
            Get
                Return CStr(Me.Value(FieldIndex))
            End Get
        End Property

        ''' <summary>
        ''' Devolve o valor, em texto, do campo com o nome definido por FieldName.
        ''' </summary>
        Public ReadOnly Property ValueStr(ByVal FieldName As String) As String
            Get
                ' Unlike Value(String), an unknown name is not checked here, and the index from
                ' FieldIndex goes straight to Value(Short).
                Return CStr(Me.Value(Me.FieldIndex(FieldName)))
            End Get
        End Property

        ''' <summary>
        ''' Devole o tipo de dados do campo com o nome definido por FieldName.
        ''' </summary>
        Public ReadOnly Property FieldType(ByVal FieldName As String) As TiposDadosDB
            Get
                Return Me.FieldType(Me.FieldIndex(FieldName))
            End Get
        End Property

        ''' <summary>
        ''' Devolve o tamanho do campo com o nome definido por FieldName.
        ''' </summary>
        Public ReadOnly Property FieldSize(ByVal FieldName As String) As Short
            Get
                Return Me.FieldSize(Me.FieldIndex(FieldName))
            End Get
        End Property

#End Region

        ''' <summary>
        ''' O nome usado para identificar os dados. Pode ser um ficheiro, uma tablela, uma consulta, a query executada, dentre outros.
        ''' </summary>
        Public ReadOnly Property SourceName() As String
            Get
                Return Me.sSourceName
            End Get
        End Property

        ''' <summary>
        ''' Índice do registo atual, a contar do primeiro registo da RecordSet.
        ''' </summary>
        Public Property AbsolutePosition As Integer
            Get
                Return Me.iAbsolutePosition
            End Get
            Set(ByVal value As Integer)
                ' The value is clamped rather than rejected. For example, with 5 records, setting
                ' 9 stores 5 (EOF) and setting -3 stores -1 (BOF).
                If value < 0 Then
                    value = -1
                ElseIf value >= Me.iRecordCount Then
                    value = Me.iRecordCount
                End If
                Me.iAbsolutePosition = value
            End Set
        End Property


#Region "Get Value"

        ''' <summary>
        ''' Devolve o objeto binário do campo com o nome indicado.
        ''' </summary>
        Public Function ValueObject(ByVal FieldName As String) As Byte()
            Return Me.ValueObject(Me.FieldIndex(FieldName))
        End Function

        ''' <summary>
        ''' Converte o valor do campo em DataHora.
        ''' </summary>
        ''' <param name="FieldIndex">Índice do campo</param>
        Public Function ValueDate(ByVal FieldIndex As Short) As Date
            Return DataHora.CDateEx(CStr(Me.Value(FieldIndex)), String.Empty, False)
        End Function

        ''' <summary>
        ''' Converte o valor do campo, indicado por FieldName, em DataHora.
        ''' </summary>
        ''' <param name="FieldName">Nome do Campo (Field), nas configurações</param>
        Public Function ValueDate(ByVal FieldName As String) As Date
            Return Me.ValueDate(Me.FieldIndex(FieldName))
        End Function

        ''' <summary>
        ''' Devolve o valor do campo convertido em Long.
        ''' </summary>
        Public Function ValueLong(ByVal FieldIndex As Short) As Long
            Dim oTemp As Object = Me.Value(FieldIndex)
            If TypeOf oTemp Is Double Then
                ' CLng rounds to the nearest whole number, with halves going to the even one, so
                ' 2.5 gives 2 and 3.5 gives 4.
                Return CLng(CDbl(oTemp))
            ElseIf TypeOf oTemp Is Integer Then
                Return CInt(oTemp)
            Else
                Return Numeros.ValLong(CStr(oTemp))
            End If
        End Function

        ''' <summary>
        ''' Devolve o valor do campo convertido em Long.
        ''' </summary>
        Public Function ValueLong(ByVal FieldName As String) As Long
            Return Me.ValueLong(Me.FieldIndex(FieldName))
        End Function

        ''' <summary>
        ''' Converte o valor do campo em Double, arredondado a MaxDecimais casas decimais.
        ''' </summary>
        Public Function ValueDouble(ByVal FieldIndex As Short, Optional ByVal MaxDecimais As Integer = 9) As Double
            ' Se não houver valor, devolve 0
            If Me.Value(FieldIndex) Is Nothing Then Return 0

            If TypeOf Me.Value(FieldIndex) Is Double Then
                ' The Double goes through Decimal before rounding. A Double outside the Decimal
                ' range throws OverflowException here. Math.Round on Decimal accepts MaxDecimais
                ' only from 0 to 28. For example, 1.23456789012 with the default of 9 gives
                ' 1.234567890.
                Return CDbl(Math.Round(CDec(Me.Value(FieldIndex)), MaxDecimais))
            ElseIf TypeOf Me.Value(FieldIndex) Is Decimal Then
                Return CDbl(Math.Round(CDec(Me.Value(FieldIndex)), MaxDecimais))
            End If

            ' Devolve o valor arredondado
            Return Math.Round(Numeros.ValEx(CStr(Me.Value(FieldIndex)), Numeros.TiposNumerosValEx.ValExNumero), MaxDecimais)
        End Function

        ''' <summary>
        ''' Converte o valor do campo em Double, arredondado a MaxDecimais casas decimais.
        ''' </summary>
        Public Function ValueDouble(ByVal FieldName As String, Optional ByVal MaxDecimais As Integer = 9) As Double
            Return Me.ValueDouble(Me.FieldIndex(FieldName), MaxDecimais)
        End Function

        ''' <summary>
        ''' Converte o valor do campo em Integer.
        ''' </summary>
        Public Function ValueInteger(ByVal FieldIndex As Short) As Integer
            Return Numeros.ValInt(CStr(Me.Value(FieldIndex)))
        End Function

        ''' <summary>
        ''' Converte o valor do campo em Integer
        ''' </summary>
        ''' <param name="FieldName">Nome do Campo (Field), nas configurações</param>
        Public Function ValueInteger(ByVal FieldName As String) As Integer
            Return Me.ValueInteger(Me.FieldIndex(FieldName))
        End Function

        ''' <summary>
        ''' Converte o valor do campo em Boolean (added for 004): a booleana, o texto True ou um número diferente de zero.
        ''' </summary>
        Public Function ValueBoolean(ByVal FieldName As String) As Boolean
            Dim v As Object = Me.Value(Me.FieldIndex(FieldName))
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            Dim s As String = Trim(CStr(v))
            Return s.Equals(Boolean.TrueString, StringComparison.OrdinalIgnoreCase) OrElse Numeros.Val(s) <> 0
        End Function

#End Region

#Region "Get com índice Integer"

        ' Os índices chegam como Integer na maior parte das chamadas; estas sobrecargas repassam para as de Short,
        ' para que Integer não fique entre Short e String na escolha da sobrecarga.

        Public ReadOnly Property Value(ByVal FieldIndex As Integer) As Object
            Get
                Return Me.Value(CShort(FieldIndex))
            End Get
        End Property

        Public ReadOnly Property ValueStr(ByVal FieldIndex As Integer) As String
            Get
                Return Me.ValueStr(CShort(FieldIndex))
            End Get
        End Property

        Public ReadOnly Property FieldType(ByVal FieldIndex As Integer) As TiposDadosDB
            Get
                Return Me.FieldType(CShort(FieldIndex))
            End Get
        End Property

        Public ReadOnly Property FieldSize(ByVal FieldIndex As Integer) As Short
            Get
                Return Me.FieldSize(CShort(FieldIndex))
            End Get
        End Property

        Public Function ValueObject(ByVal FieldIndex As Integer) As Byte()
            Return Me.ValueObject(CShort(FieldIndex))
        End Function

        Public Function ValueDate(ByVal FieldIndex As Integer) As Date
            Return Me.ValueDate(CShort(FieldIndex))
        End Function

        Public Function ValueLong(ByVal FieldIndex As Integer) As Long
            Return Me.ValueLong(CShort(FieldIndex))
        End Function

        Public Function ValueDouble(ByVal FieldIndex As Integer, Optional ByVal MaxDecimais As Integer = 9) As Double
            Return Me.ValueDouble(CShort(FieldIndex), MaxDecimais)
        End Function

        Public Function ValueInteger(ByVal FieldIndex As Integer) As Integer
            Return Me.ValueInteger(CShort(FieldIndex))
        End Function

#End Region

#Region "Movimentação"

        ''' <summary>
        ''' Devolve o número de colunas que estão carregadas. Alocadas na memória não conta.
        ''' </summary>
        ''' <value>
        ''' Apenas para leitura
        ''' </value>
        Public ReadOnly Property FieldCount() As Short
            Get
                Return Me.iFieldCount
            End Get
        End Property

        ''' <summary>
        ''' Número de registos carregados. Não conta com registos alocados na memória, apenas com os válidos, isto é, com informação de facto.
        ''' </summary>
        ''' <value>
        ''' Apenas para leitura. Para redefnir, chamar o SetInfo(...)
        ''' </value>
        Public ReadOnly Property RecordCount() As Integer
            Get
                Return Me.iRecordCount
            End Get
        End Property

        ''' <summary>
        ''' Move a posição absoluta para o primeiro registo, se estiver pelo menos um.
        ''' </summary>
        Public Function MoveFirst() As Boolean
            If Me.iRecordCount > 0 Then
                Me.AbsolutePosition = 0
                Return True
            Else
                Me.AbsolutePosition = -1
                Return False
            End If
        End Function

        ''' <summary>
        ''' Move a posição absoluta para o último registo, se estiver pelo menos um.
        ''' </summary>
        Public Function MoveLast() As Boolean
            If Me.iRecordCount > 0 Then
                Me.AbsolutePosition = Me.iRecordCount - 1
                Return True
            Else
                Me.AbsolutePosition = -1
                Return False
            End If
        End Function

        ''' <summary>
        ''' Move a posição absoluta para o registo anterior, se não estiver no primeiro.
        ''' </summary>
        Public Function MovePrevious() As Boolean
            If Me.iRecordCount < 0 Then
                Me.AbsolutePosition = -1
                Return False
            ElseIf Me.AbsolutePosition > 0 Then
                ' From row 0 this goes to -1 (BOF) and returns False. Further calls stay at -1.
                Me.AbsolutePosition = Me.AbsolutePosition - 1
                Return True
            Else
                Me.AbsolutePosition = -1
                Return False
            End If
        End Function

        ''' <summary>
        ''' Se não estiver no último registo, move para o seguinte.
        ''' </summary>
        Public Function MoveNext() As Boolean
            ' From the last row this moves to RecordCount and returns False. From -1 it moves to
            ' row 0, so "While .MoveNext" run from BOF visits every row. For example, with 3 rows
            ' it returns True at 0, 1 and 2, then False at 3.
            If Me.iRecordCount < 0 Then
                Me.AbsolutePosition = Me.iRecordCount
                Return False
            ElseIf Me.AbsolutePosition < Me.iRecordCount - 1 Then
                Me.AbsolutePosition = Me.AbsolutePosition + 1
                Return True
            Else
                Me.AbsolutePosition = Me.iRecordCount
                Return False
            End If
        End Function

#End Region

        ''' <summary>
        ''' Propriedade apenas para leitura, que indica se a posição absoluta é -1, então no início da lista.
        ''' </summary>
        Public ReadOnly Property BOF() As Boolean
            Get
                Return Me.AbsolutePosition < 0
            End Get
        End Property

        ''' <summary>
        ''' Propriedade apenas para leitura, que indica se a posição absoluta >= Quantidade de Dados.
        ''' A exceção é se não houver nenhum registo e a posição for -1, pois se for EoF não há registos.
        ''' </summary>
        Public ReadOnly Property EOF() As Boolean
            Get
                ' With no records, position -1 counts as EOF as well as BOF, so a loop on Not EOF
                ' does not run. With 3 records, position -1 is BOF only, and positions 3 and above
                ' are EOF.
                Return (Me.AbsolutePosition < 0 AndAlso Me.iRecordCount = 0) OrElse Not (Me.AbsolutePosition < Me.iRecordCount)
            End Get
        End Property

        ''' <summary>
        ''' Devolve uma lista com os nomes dos campos comuns, isto é, que são iguais a uma outra dados lidos.
        ''' </summary>
        ''' <param name="TestRecordset">Recordset com os campos a comparar</param>
        Public Function GetFieldNamesExists(ByVal TestRecordset As IRecordset) As String()
            Dim oValores As New List(Of String)
            For i As Short = 0 To Me.FieldCount - 1
                ' Names are kept in this recordset's order. Matching follows
                ' TestRecordset.FieldIndex, and any negative result counts as absent.
                If TestRecordset.FieldIndex(Me.FieldName(i)) >= 0 Then
                    oValores.Add(Me.FieldName(i))
                End If
            Next
            Return oValores.ToArray
        End Function

        ''' <summary>
        ''' Devolve os valores para uma lista com os nomes dos campos comuns, isto é, que são iguais a uma outra dados lidos.
        ''' </summary>
        ''' <param name="TestRecordset">Recordset com os campos a comparar</param>
        Public Function GetAbsolutePositionValuesExists(ByVal TestRecordset As IRecordset) As Object()
            Dim oValores As New List(Of Object)
            For i As Short = 0 To Me.FieldCount - 1
                If TestRecordset.FieldIndex(Me.FieldName(i)) >= 0 Then
                    ' The values come from the current row, in the same order as
                    ' GetFieldNamesExists, so both arrays pair up by index.
                    oValores.Add(Me.Value(i))
                End If
            Next
            Return oValores.ToArray
        End Function

        ''' <summary>
        ''' Devolve um array com todos os campos da lista
        ''' </summary>
        Public Function GetFieldNames() As String()
            ' With FieldCount 0 this is an empty array, since New String(-1) {} has no elements.
            Dim sValores As String() = New String(Me.FieldCount - 1) {}
            For i As Short = 0 To Me.FieldCount - 1
                sValores(i) = Me.FieldName(i)
            Next
            Return sValores
        End Function

        ''' <summary>
        ''' Devolve um array com os valores em AbsolutePosition dos campos indicados
        ''' </summary>
        ''' <param name="Fields">Se só quiser alguns, inserir o array com os nome. Se não indicar nada, nome de argumento ou define Fields =  Nothing (null), serão devolvidos todos</param>
        Public Function GetFieldValues(Optional ByVal Fields As String() = Nothing) As Object()
            Dim nIndex As Short
            Dim oValores As New List(Of Object)
            Dim oFields As String()

            ' Without Fields, every value is returned in column order. With Fields, the values
            ' follow the given order, repeated names give repeated values, and an unknown name
            ' throws ArgumentOutOfRangeException through Value(String).
            If Fields Is Nothing Then
                For nIndex = 0 To Me.FieldCount - 1
                    oValores.Add(Me.Value(nIndex))
                Next
            Else
                oFields = Fields
                For Each Campo As String In oFields
                    oValores.Add(Me.Value(Campo))
                Next
            End If
            Return oValores.ToArray
        End Function

        ''' <summary>Nomes dos campos (chamado assim por 002).</summary>
        Public Function GetFields() As String()
            Return GetFieldNames()
        End Function

        ''' <summary>Valores dos campos indicados (todos com Nothing); chamado assim por 002.</summary>
        Public Function GetValues(ByVal Fields As String(), ByVal AbsolutePosition As Boolean) As Object()
            Return If(AbsolutePosition, GetAbsolutePositionValues(), GetFieldValues(Fields))
        End Function

        ''' <summary>Definição da tabela dada (nome, e os campos, tipos e tamanhos deste recordset).</summary>
        Public Function GetTableInfo(ByVal NomeTabela As String) As ITabelas.InfoTabela
            Dim t As New ITabelas.InfoTabela With {.Nome = NomeTabela, .Descricao = NomeTabela}
            For i As Short = 0 To Me.FieldCount - 1
                t.Campos.Add(ITabelas.InfoCampo.Criar(Me.FieldName(i), CType(CInt(Me.FieldType(i)), Dados.TiposDadosDB), Me.FieldSize(i)))
            Next
            Return t
        End Function

        ''' <summary>
        ''' Devolve um array com os valores em AbsolutePosition
        ''' </summary>
        Public Function GetAbsolutePositionValues() As Object()
            Dim oValores As Object() = New Object(Me.FieldCount - 1) {}
            For i As Short = 0 To Me.FieldCount - 1
                oValores(i) = Me.Value(i)
            Next
            Return oValores
        End Function

        ''' <summary>
        ''' Devolve uma lista com os valores para um determinado campo, sem os valores repetidos.
        ''' <para>A ordenação não é alterada.</para>
        ''' </summary>
        ''' <remarks>
        ''' http://www.csharp-examples.net/linq-distinct-remove-duplicates/
        ''' </remarks>
        Public Function GetDistinctValues(ByVal FieldName As String) As System.Collections.IEnumerable
            Dim nAbsolutePosition As Integer
            Dim nRecordCount As Integer
            Dim oLista As List(Of Object)
            Dim nFieldIndex As Short

            ' An empty recordset returns Nothing rather than an empty sequence, so callers must
            ' test for Nothing before enumerating.
            If Me.iRecordCount <= 0 Then
                Return Nothing
            End If

            ' Guarda a posição absoluta atual
            nAbsolutePosition = AbsolutePosition
            oLista = New List(Of Object)
            ' Busca o FieldIndex, para ser mais rápido
            nFieldIndex = Me.FieldIndex(FieldName)

            ' Each row is read by moving AbsolutePosition, because Value(Short) reads the current
            ' row. The position saved above is restored after the loop.
            For nRecordCount = 0 To Me.iRecordCount - 1
                Me.AbsolutePosition = nRecordCount
                oLista.Add(Me.Value(nFieldIndex))
            Next

            ' Restitui a posição absoluta
            AbsolutePosition = nAbsolutePosition

            ' Havendo dados entra, sem eles devolves Nothing
            If oLista.Count <= 0 Then Return Nothing

            ' Elimina os duplicados e devolve o resultado
            Return (From value In oLista Select value).Distinct()

        End Function

        ''' <summary>
        ''' Indica se existe alguma linha igual ao argumento indicado em FieldName. Por insensibilidade na case.
        ''' </summary>
        ''' <param name="ValueToSeek">Valor a procurar</param>
        Public Function Find(ByVal FieldName As String, ByVal ValueToSeek As Object) As Boolean
            Dim nFieldIndex As Short
            Dim nAbsoluteRecorder As Integer
            Dim eFieldType As TiposDadosDB

            ' Os dois não são nulos
            If ValueToSeek Is Nothing OrElse (FieldName Is Nothing OrElse FieldName.Trim.Length = 0) Then Return False

            ' The index is not checked for -1 before use.
            nFieldIndex = Me.FieldIndex(FieldName)
            ' Guarda a AbsolutePosition
            nAbsoluteRecorder = Me.AbsolutePosition
            eFieldType = Me.FieldType(nFieldIndex)

            ' The search starts at the current AbsolutePosition, not at the first row, so rows
            ' before it are never examined; call MoveFirst before Find to cover the whole list. On
            ' a match it returns True and leaves the position on the matching row. Only when
            ' nothing matches is the saved position put back.
            Select Case eFieldType
                Case TiposDadosDB.dbDate
                    Dim dProcura As Date

                    ' Ajusta o valor
                    If TypeOf ValueToSeek Is Date Then
                        dProcura = CDate(ValueToSeek)
                    Else
                        dProcura = DataHora.CDateEx(CStr(ValueToSeek), String.Empty, False)
                    End If

                    Do While Not Me.EOF
                        ' The comparison is exact, so the time part must match as well as the
                        ' date.
                        If dProcura = Me.ValueDate(nFieldIndex) Then Return True
                        Me.MoveNext()
                    Loop
                Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger, TiposDadosDB.dbAutoIncrement
                    ' Both sides are reduced through integer parsing before comparing.
                    Dim nProcura As Integer = Numeros.ValInt(CStr(ValueToSeek))
                    Do While Not Me.EOF
                        If nProcura = Me.ValueInteger(nFieldIndex) Then Return True
                        Me.MoveNext()
                    Loop
                Case TiposDadosDB.dbDouble
                    Dim nProcura As Double = Numeros.Val(CStr(ValueToSeek))
                    Do While Not Me.EOF
                        ' This is an exact Double comparison against the stored value rounded to 9
                        ' decimals. The sought value is not rounded.
                        If nProcura = Me.ValueDouble(nFieldIndex) Then Return True
                        Me.MoveNext()
                    Loop
                Case Else
                    Dim sProcura As String = ValueToSeek.ToString.Trim
                    Do While Not Me.EOF
                        ' Text is compared trimmed and case-insensitively in the current culture.
                        ' This branch also handles dbObject and dbUndefined fields.
                        If sProcura.Equals(Convert.ToString(Me.Value(nFieldIndex)).Trim, StringComparison.CurrentCultureIgnoreCase) Then
                            Return True
                        End If
                        Me.MoveNext()
                    Loop
            End Select

            ' Restitui o valor da AbsolutePosition
            Me.AbsolutePosition = nAbsoluteRecorder
            Return False
        End Function


        ''' <summary>
        ''' Copia o estrutura para se poder criar uma fonte de dados. Pode ser feito apenas uma lista de objetos. Recomenda-se quando é para pequenas listas, ou de objetos.
        ''' <para>Se a lista de objetos for complexa, utilizar outras rotinas.</para>
        ''' </summary>
        ''' <param name="SourceName">Nome à Recordset</param>
        ''' <param name="Fields">Nome de colunas</param>
        ''' <param name="Types">Tipos de dados de cada coluna</param>
        ''' <param name="Values">Coleção de colunas (1a Passagem) e valores (2a Passagem). Com o número de linhas = .Count e a coleção em .Item(x) o número de colunas carregadas</param>
        Public Function CreateRecordset(ByVal SourceName As String, ByRef Fields As List(Of String), ByRef Types As List(Of TiposDadosDB), ByRef Values As List(Of List(Of String))) As Boolean
            Dim nIndexColuna As Short
            Dim nIndexLinha As Integer
            Dim nNumeroLinhas As Integer
            Dim nNumeroColunas As Short
            Dim oTypes As TiposDadosDB()
            Dim eTipoDados As TiposDadosDB
            Dim sValor As String
            Dim bTipoNaoNumerico As Boolean
            Dim bPrecisaValidarDados As Boolean

            ' These checks return False before anything is changed. Types may be Nothing, and then
            ' every column is dbUndefined.
            If Fields Is Nothing OrElse Fields.Count <= 0 OrElse Values Is Nothing Then Return False

            Dim oIni As New ArquivosIni

            ' Guarda o nome
            Me.sSourceName = SourceName

            ' Especifica os tamanhos
            nNumeroLinhas = Values.Count
            ' CShort throws OverflowException for more than 32767 fields.
            nNumeroColunas = CShort(Fields.Count)
            ' SetInfo runs before SetField and SetValue so the columns and rows they address
            ' exist.
            Me.SetInfo(nNumeroColunas, nNumeroLinhas)

            ' Inicializa o ARRAY dos Tipos de Dados
            oTypes = New TiposDadosDB(nNumeroColunas - 1) {}

            ' Lança as Colunas
            For nIndexColuna = 0 To nNumeroColunas - 1
                eTipoDados = TiposDadosDB.dbUndefined
                If Not Types Is Nothing Then
                    ' Types needs at least as many entries as Fields, otherwise Item throws
                    ' ArgumentOutOfRangeException.
                    eTipoDados = Types.Item(nIndexColuna)
                End If

                Me.SetField(Fields(nIndexColuna), nIndexColuna, eTipoDados, 0)

                ' Guarda o tipo para não ter de o estar sempre a obter
                oTypes(nIndexColuna) = eTipoDados
            Next

            ' Lança os Valores
            For nIndexLinha = 0 To nNumeroLinhas - 1
                sValor = CStr(nIndexLinha)
                For nIndexColuna = 0 To Me.FieldCount - 1
                    ' Each inner list needs at least FieldCount strings. Empty strings are
                    ' skipped, so those cells keep whatever SetInfo left in them.
                    sValor = Values.Item(nIndexLinha).Item(nIndexColuna)
                    If sValor.Length > 0 Then
                        bPrecisaValidarDados = True
                        ' IgnoresZero is True for every type except dbText and dbMemo, including
                        ' dbDate and dbUndefined.
                        eTipoDados = Me.FieldType(nIndexColuna)
                        ' Indica se é texto
                        bTipoNaoNumerico = (eTipoDados = TiposDadosDB.dbText OrElse eTipoDados = TiposDadosDB.dbMemo)

                        ' Lança o valor
                        Me.SetValue(nIndexLinha, nIndexColuna, sValor, oTypes(nIndexColuna), Not bTipoNaoNumerico)
                    End If
                Next
            Next

            ' Liberta recursos
            oTypes = Nothing
            oIni = Nothing

            ' Fica na posição inicial
            If nNumeroLinhas > 0 Then Me.AbsolutePosition = 0
            ' With zero rows AbsolutePosition is left where it was before the call.
            Return True
        End Function

#Region "XML / INI"

        ''' <summary>
        ''' Carrega a Recordset a partir de um texto no formato IniFile.
        ''' </summary>
        ''' <param name="text">Linhas do texto no formato IniFile</param>
        ''' <param name="errorsReturn">Informação de erros, devolvido para consulta humana.</param>
        Public Function OpenFromIni(ByVal text As String(), Optional ByRef errorsReturn As String = "") As Boolean
            Dim oIni As ArquivosIni
            Dim nIndexColuna As Short
            Dim nIndexLinhas As Integer
            Dim nNumeroLinhas As Integer
            Dim nNumeroColunas As Short
            Dim oTypes As TiposDadosDB()
            Dim eTipoDados As TiposDadosDB
            Dim sValor As String
            Dim sSection As String
            Dim oValor() As Byte
            Dim bTipoNaoNumerico As Boolean
            Dim bPrecisaValidarDados As Boolean

            ' Se não contém nada
            If text Is Nothing OrElse text.Count = 0 Then Return False

            ' Inicializa a leitura
            oIni = New ArquivosIni

            ' Carrega o ficheiro
            If oIni.CarregarIni(text, errorsReturn, True) = False Then
                ' When CarregarIni fails, nothing in the recordset has been changed yet, and
                ' errorsReturn carries its message.
                oIni = Nothing
                Return False
            End If

            ' Se essa secção nao existir ou o indicativo principal for diferente de CSVFile
            If Not oIni("File", "MainFrom").Equals("CSVFile", StringComparison.CurrentCultureIgnoreCase) Then
                ' The File/MainFrom key must be CSVFile, compared case-insensitively. This is the
                ' same literal ExportToIni writes.
                oIni = Nothing
                errorsReturn = "A estrutura não corresponde a uma Lista com um .MainForm válido."
                Return False
            End If

            ' Guarda o nome
            Me.sSourceName = oIni("ListName", "SourceName")

            ' Obtém o número de linhas e colunas carregadas
            nNumeroLinhas = Numeros.ValInt(oIni("ListName", "RecordCount"))
            ' CShort throws OverflowException if FieldCount in the file is above 32767.
            nNumeroColunas = CShort(Numeros.ValInt(oIni("ListName", "FieldCount")))

            ' Especifica os tamanhos
            Me.SetInfo(nNumeroColunas, nNumeroLinhas)

            ' Inicializa o ARRAY dos Tipos de Dados
            oTypes = New TiposDadosDB(nNumeroColunas - 1) {}

            ' Lança as Colunas
            For nIndexColuna = 0 To nNumeroColunas - 1
                ' CType does not check the enum range, so an unknown type number is stored as is.
                eTipoDados = CType(CShort(Numeros.ValInt(oIni("ListName", "Type" & CStr(nIndexColuna)))), TiposDadosDB)
                Me.SetField(oIni("ListName", "Field" & CStr(nIndexColuna)), nIndexColuna, eTipoDados, CShort(Numeros.ValInt(oIni("ListName", "Size" & CStr(nIndexColuna)))))

                ' Guarda o tipo para não ter de o estar sempre a obter
                oTypes(nIndexColuna) = eTipoDados
            Next

            ' Lança os Valores
            For nIndexLinhas = 0 To nNumeroLinhas - 1
                sSection = "Record" & CStr(nIndexLinhas)
                For nIndexColuna = 0 To Me.FieldCount - 1
                    ' Record sections are Record0 to Record(RecordCount-1), keyed by field name,
                    ' so the names read from Field<n> must match the keys in each record.
                    sValor = oIni(sSection, Me.FieldName(nIndexColuna))

                    ' Caso o tipo dos dados associado converte para Byte
                    If Me.FieldType(nIndexColuna) = TiposDadosDB.dbObject Then
                        ' dbObject values are stored as Base64 text and turned into bytes before
                        ' SetValue.
                        oValor = Conversoes.ConverteStringParaBytes(Conversoes.ConverteDeBase64(sValor, Nothing, Nothing), Nothing, Nothing)
                        Me.SetValue(nIndexLinhas, nIndexColuna, oValor, oTypes(nIndexColuna), True)
                        oValor = Nothing
                    Else
                        ' Indica se o valor precisa ser validade
                        bPrecisaValidarDados = True
                        eTipoDados = Me.FieldType(nIndexColuna)
                        ' Indica se é texto
                        bTipoNaoNumerico = (eTipoDados = TiposDadosDB.dbText OrElse eTipoDados = TiposDadosDB.dbMemo)

                        ' Lança o valor
                        Me.SetValue(nIndexLinhas, nIndexColuna, sValor, oTypes(nIndexColuna), Not bTipoNaoNumerico)
                    End If

                    oIni(sSection, Me.FieldName(nIndexColuna)) = String.Empty
                    sValor = Nothing
                Next
            Next

            ' Liberta recursos
            oTypes = Nothing

            ' Fica na posição inicial
            Me.MoveFirst()

            oIni.Dispose()
            oIni = Nothing

            Return True

        End Function

        ''' <summary>
        ''' Carrega a Recordset a partir de um texto no formato XML.
        ''' </summary>
        ''' <param name="xml">Texto no formato XML</param>
        ''' <param name="errorsReturn">Informação de erros, devolvido para consulta humana.</param>
        Public Function OpenFromXml(ByVal xml As String, Optional ByRef errorsReturn As String = "", Optional ByVal tagSearchMode As StringComparison = StringComparison.CurrentCultureIgnoreCase) As Boolean
            Dim nIndexColuna As Short
            Dim nIndexLinhas As Integer
            Dim nNumeroLinhas As Integer
            Dim nNumeroColunas As Short
            Dim oTypes As TiposDadosDB()
            Dim eTipoDados As TiposDadosDB
            Dim sValor As String
            Dim sSection As String
            Dim oValor() As Byte
            Dim bTipoNaoNumerico As Boolean
            Dim bPrecisaValidarDados As Boolean
            Dim sText As String

            ' Se não contém nada
            If xml Is Nothing OrElse xml.Length = 0 Then Return False

            ' Se não tiver Principal
            If Not xml.Contains(XHtml.GravarTagXml("MainFrom", "CSVFile")) OrElse Not xml.Contains("<ListName") Then
                errorsReturn = "A estrutura não corresponde a uma Lista com um XmlFile válido."
                Return False
            End If

            ' Pré-Carrega os valores
            sText = XHtml.LerTagXml("ListName", xml, tagSearchMode)
            ' Guarda o nome
            Me.sSourceName = XHtml.LerTagXml("SourceName", sText, tagSearchMode)

            ' Obtém o número de linhas e colunas carregadas
            nNumeroLinhas = Numeros.ValInt(XHtml.LerTagXml("RecordCount", sText, tagSearchMode))
            ' FieldCount is parsed with Numeros.Val, unlike RecordCount, and CShort rounds any
            ' fraction and throws OverflowException above 32767.
            nNumeroColunas = CShort(Numeros.Val(XHtml.LerTagXml("FieldCount", sText, tagSearchMode)))

            ' Especifica os tamanhos
            Me.SetInfo(nNumeroColunas, nNumeroLinhas)

            ' Inicializa o ARRAY dos Tipos de Dados
            oTypes = New TiposDadosDB(nNumeroColunas - 1) {}

            ' Lança as Colunas
            For nIndexColuna = 0 To nNumeroColunas - 1
                eTipoDados = CType(CShort(Numeros.ValInt(XHtml.LerTagXml("Type" & CStr(nIndexColuna), sText, tagSearchMode))), TiposDadosDB)
                Me.SetField(XHtml.LerTagXml("Field" & CStr(nIndexColuna), sText, tagSearchMode), nIndexColuna, eTipoDados, CShort(Numeros.ValInt(XHtml.LerTagXml("Size" & CStr(nIndexColuna), sText, tagSearchMode))))

                ' Guarda o tipo para não ter de o estar sempre a obter
                oTypes(nIndexColuna) = eTipoDados
            Next

            ' Lança os Valores
            For nIndexLinhas = 0 To nNumeroLinhas - 1
                sSection = XHtml.LerTagXml("Record" & CStr(nIndexLinhas), xml, tagSearchMode)
                For nIndexColuna = 0 To Me.FieldCount - 1
                    ' In XML, cell values are tagged by column index ("0", "1", ...). In INI they
                    ' are keyed by field name.
                    sValor = XHtml.LerTagXml(nIndexColuna.ToString, sSection, tagSearchMode)

                    ' Caso o tipo dos dados associado converte para Byte
                    If Me.FieldType(nIndexColuna) = TiposDadosDB.dbObject Then
                        ' Object columns are read as Base64, matching ConverteParaBase64 in
                        ' ExportToXml.
                        oValor = Conversoes.ConverteStringParaBytes(Conversoes.ConverteDeBase64(sValor, Nothing, Nothing), Nothing, Nothing)
                        Me.SetValue(nIndexLinhas, nIndexColuna, oValor, oTypes(nIndexColuna), True)
                    Else
                        ' Indica se o valor precisa ser validade
                        bPrecisaValidarDados = True
                        eTipoDados = Me.FieldType(nIndexColuna)
                        ' Indica se é texto
                        bTipoNaoNumerico = (eTipoDados = TiposDadosDB.dbText OrElse eTipoDados = TiposDadosDB.dbMemo)

                        ' Lança o valor
                        Me.SetValue(nIndexLinhas, nIndexColuna, sValor, oTypes(nIndexColuna), Not bTipoNaoNumerico)
                    End If

                Next
            Next

            ' Liberta recursos
            oTypes = Nothing

            ' Fica na posição inicial
            Me.MoveFirst()

            Return True
        End Function

        ''' <summary>
        ''' Retorna a informação da Recordset num formato IniFile
        ''' </summary>
        Public Function ExportToIni(Optional ByVal SourceName As String = "", Optional ByRef WriteTo As IO.StreamWriter = Nothing, Optional ByVal LargeData As Boolean = False) As String
            Dim oIni As New ArquivosIni
            Dim nIndexColuna As Short
            Dim sSection As String
            Dim sValor As String
            Dim oValor As Object
            Dim bAddValor As Boolean

            ' Informação Básica do File
            oIni("File", "MainFrom") = "CSVFile"

            ' Resfesca o nome
            If SourceName.Length = 0 Then SourceName = Me.sSourceName
            oIni("ListName", "SourceName") = SourceName

            ' Guarda a info com o número de colunas e linhas
            oIni("ListName", "RecordCount") = Me.RecordCount.ToString
            oIni("ListName", "FieldCount") = Me.FieldCount.ToString

            ' Serializa o nome e o tipo de dados de cada coluna
            For nIndexColuna = 0 To Me.FieldCount - 1
                ' The Offset<lowercased name> keys hold each column's index. OpenFromIni does not
                ' read them.
                oIni("ListName", "Offset" & Me.FieldName(nIndexColuna).ToLower) = nIndexColuna.ToString
                oIni("ListName", "Field" & CStr(nIndexColuna)) = Me.FieldName(nIndexColuna)
                oIni("ListName", "Type" & CStr(nIndexColuna)) = CInt(Me.FieldType(nIndexColuna)).ToString
                oIni("ListName", "Size" & CStr(nIndexColuna)) = CInt(Me.FieldSize(nIndexColuna)).ToString
            Next

            ' Serializa os dados
            If Me.RecordCount > 0 Then
                ' The walk moves AbsolutePosition through every row, so the caller's position is
                ' saved here and restored afterwards.
                Dim nOriginalPosition As Integer = Me.AbsolutePosition
                Me.AbsolutePosition = 0
                Do While Not Me.EOF
                    sSection = "Record" & CStr(Me.AbsolutePosition)

                    For nIndexColuna = 0 To Me.FieldCount - 1
                        ' É um objeto?
                        If Me.FieldType(nIndexColuna) = TiposDadosDB.dbObject Then
                            oValor = Me.Value(nIndexColuna)
                            If Not oValor Is Nothing AndAlso TypeOf oValor Is Byte() Then
                                ' Only Byte() values are written for object columns, and any other
                                ' object leaves the key absent.
                                oIni.DadosObjeto(sSection, Me.FieldName(nIndexColuna)) = CType(oValor, Byte())
                            End If
                        Else
                            sValor = Validacoes.NaoNulo(Me.Value(nIndexColuna), String.Empty, False).ToString
                            If sValor.Length > 0 Then
                                bAddValor = True
                                Select Case Me.FieldType(nIndexColuna)
                                    Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger, TiposDadosDB.dbDouble, TiposDadosDB.dbAutoIncrement
                                        ' Numbers that parse to zero are left out along with empty
                                        ' ones, so the saved text keeps no difference between zero
                                        ' and empty. The loaders pass IgnoresZero as True for
                                        ' every column that is not text or memo, which matches
                                        ' this.
                                        If Numeros.ValEx(sValor, Numeros.TiposNumerosValEx.ValExNumero) = 0 Then bAddValor = False

                                    Case TiposDadosDB.dbDate
                                        Dim dValor As Date : dValor = DataHora.CDateEx(sValor, String.Empty, False)
                                        ' Dates on or before 1/1/1753 are left out of the file.
                                        If dValor <= #1/1/1753# Then bAddValor = False Else sValor = dValor.ToString("dd-MM-yyyy HH:mm:ss")

                                End Select
                                If bAddValor Then oIni(sSection, Me.FieldName(nIndexColuna)) = sValor
                            End If
                        End If
                    Next
                    Me.MoveNext()
                Loop
                Me.AbsolutePosition = nOriginalPosition
            End If
            ' With no WriteTo the INI text is returned. Otherwise it is written to the given
            ' stream, LargeData is passed through, and Nothing is returned.
            If WriteTo Is Nothing Then
                ' Retorna o seu conteúdo
                Return oIni.ToString
            Else
                ' Grava o conteúdo no StreamWriter indicado
                oIni.WriteToString(WriteTo, LargeData)
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Retorna a informação da Recordset num formato XML
        ''' </summary>
        Public Function ExportToXml() As String
            Dim sb As New Text.StringBuilder("<File>")
            Dim nIndexColuna As Short
            Dim sSection As String
            Dim sValor As String
            Dim oValor As Object
            Dim bAddValor As Boolean

            ' Informação Básica do File
            sb.Append("<ListName>")
            sb.Append(XHtml.GravarTagXml("SourceName", Me.SourceName))
            ' OpenFromXml searches for this exact tag text to accept the input.
            sb.Append(XHtml.GravarTagXml("MainFrom", "CSVFile"))

            ' Guarda a info com o número de colunas e linhas
            sb.Append(XHtml.GravarTagXml("RecordCount", Me.RecordCount.ToString))
            sb.Append(XHtml.GravarTagXml("FieldCount", Me.FieldCount.ToString))

            ' Serializa o nome e o tipo de dados de cada coluna
            For nIndexColuna = 0 To Me.FieldCount - 1
                ' The Offset tags hold each column's index, and OpenFromXml does not read them.
                sb.Append(XHtml.GravarTagXml("Offset" & Me.FieldName(nIndexColuna).ToLower, nIndexColuna.ToString))
                sb.Append(XHtml.GravarTagXml("Field" & CStr(nIndexColuna), Me.FieldName(nIndexColuna)))
                sb.Append(XHtml.GravarTagXml("Type" & CStr(nIndexColuna), CInt(Me.FieldType(nIndexColuna)).ToString))
                sb.Append(XHtml.GravarTagXml("Size" & CStr(nIndexColuna), CInt(Me.FieldSize(nIndexColuna)).ToString))
            Next

            sb.Append("</ListName>")
            sb.Append("<Records>")

            ' Serializa os dados
            If Me.RecordCount > 0 Then
                ' The caller's position is saved and restored around the walk over all rows.
                Dim nOriginalPosition As Integer = Me.AbsolutePosition
                Me.AbsolutePosition = 0
                Do While Not Me.EOF
                    sSection = "Record" & CStr(Me.AbsolutePosition)
                    sb.Append("<" & sSection & ">")

                    For nIndexColuna = 0 To Me.FieldCount - 1
                        ' É um objeto?
                        If Me.FieldType(nIndexColuna) = TiposDadosDB.dbObject Then
                            oValor = Me.Value(nIndexColuna)
                            If Not oValor Is Nothing AndAlso TypeOf oValor Is Byte() Then
                                ' The bytes are written as Base64 under the column index tag,
                                ' which OpenFromXml decodes back.
                                sb.Append(XHtml.GravarTagXml(nIndexColuna.ToString, Conversoes.ConverteParaBase64(CType(oValor, Byte()), Nothing)))
                            End If
                        Else
                            sValor = Validacoes.NaoNulo(Me.Value(nIndexColuna), String.Empty, False).ToString
                            If sValor.Length > 0 Then
                                bAddValor = True
                                Select Case Me.FieldType(nIndexColuna)
                                    Case TiposDadosDB.dbByte, TiposDadosDB.dbInteger, TiposDadosDB.dbDouble, TiposDadosDB.dbAutoIncrement
                                        If Numeros.ValEx(sValor, Numeros.TiposNumerosValEx.ValExNumero) = 0 Then bAddValor = False

                                    Case TiposDadosDB.dbDate
                                        Dim dValor As Date : dValor = DataHora.CDateEx(sValor, String.Empty, False)
                                        If dValor <= #1/1/1753# Then bAddValor = False Else sValor = dValor.ToString("dd-MM-yyyy HH:mm:ss")

                                End Select
                                ' The tag name is the column index, not the field name, and
                                ' OpenFromXml reads it back the same way. Values go through
                                ' XHtml.HtmlParaTexto before writing, and dates are written in the
                                ' dd-MM-yyyy HH:mm:ss text built just above.
                                If bAddValor Then sb.Append(XHtml.GravarTagXml(nIndexColuna.ToString, XHtml.HtmlParaTexto(sValor, True)))
                            End If
                        End If
                    Next

                    sb.Append("</" & sSection & ">")
                    Me.MoveNext()
                Loop
                Me.AbsolutePosition = nOriginalPosition
            End If
            sb.Append("</Records>")
            sb.Append("</File>")
            Return sb.ToString
        End Function

#End Region

    End Class

End Namespace
