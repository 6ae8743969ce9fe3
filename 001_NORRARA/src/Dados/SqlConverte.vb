' Converts between .NET types and the TiposDadosDB column kinds, turns the WHERE clause of an SQL
' statement into readable text, escapes apostrophes for SQL literals, and holds a catalog of
' tables and views with INI export and import. DescreveCriterios parses the SQL with SqlAnalisa
' and passes each WHERE parameter to ProcessaParametroWhere. That callback looks names up in the
' ITabelas catalog kept in mTabelas and falls back to a fixed list of known field names. ITabelas
' is filled by a subclass's MontaLista, or by AbreDeIni from text in the layout ExportaParaIni
' writes; Tabelas only forwards its constructor.
Namespace Dados
<Security.SecuritySafeCritical()> Public NotInheritable Class SqlConverte
    ''' <summary>
    ''' Catalog used by ProcessaParametroWhere; the callback receives only sender and args, so
    ''' DescreveCriterios stores the catalog here first. Because the field is shared by the
    ''' instance, one instance should not describe two statements at once.
    ''' </summary>
    Private mTabelas As ITabelas

    Public Shared Function TypeParaTiposDadosDB(ByVal SystemType As Type, ByVal Tamanho As Integer, Optional ByVal AutoIncrement As Boolean = False) As TiposDadosDB
        ' AutoIncrement wins over the type, so an Integer, String or any other type marked
        ' auto-increment gives dbAutoIncrement.
        If AutoIncrement Then
            Return TiposDadosDB.dbAutoIncrement
        End If

        ' Type.GetTypeCode gives Empty for Nothing and the underlying code for enums, so both land
        ' in Case Else along with Boolean, Int16, Int32 and Int64.
        Select Case System.Type.GetTypeCode(SystemType)
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return TiposDadosDB.dbDouble
            Case TypeCode.DateTime
                Return TiposDadosDB.dbDate
            Case TypeCode.Char, TypeCode.String
                ' Only lengths 1 to 254 give dbText. For example, String with 100 gives dbText,
                ' while 0, negative values or 255 give dbMemo.
                If Tamanho > 0 AndAlso Tamanho <= 254 Then
                    Return TiposDadosDB.dbText
                Else
                    Return TiposDadosDB.dbMemo
                End If
            Case TypeCode.SByte, TypeCode.Byte
                Return TiposDadosDB.dbByte
            ' Types without their own TypeCode, such as Guid or byte arrays, report Object here.
            Case TypeCode.Object
                Return TiposDadosDB.dbObject
            Case Else
                Return TiposDadosDB.dbInteger
        End Select
    End Function

    ''' <summary>
    ''' Not an exact inverse of TypeParaTiposDadosDB: Single and Decimal come back as Double, Char
    ''' as String, SByte as Byte, and Boolean or Long as Integer.
    ''' </summary>
    Public Shared Function TiposDadosDBParaType(ByVal TipoPadrao As TiposDadosDB) As Type
        Select Case TipoPadrao
            Case TiposDadosDB.dbAutoIncrement : Return GetType(Integer)
            Case TiposDadosDB.dbByte : Return GetType(Byte)
            Case TiposDadosDB.dbDate : Return GetType(Date)
            Case TiposDadosDB.dbDouble : Return GetType(Double)
            Case TiposDadosDB.dbMemo : Return GetType(String)
            Case TiposDadosDB.dbObject : Return GetType(Object)
            Case TiposDadosDB.dbText : Return GetType(String)
            Case Else : Return GetType(Integer)
        End Select
    End Function

    Public Function DescreveCriterios(ByVal Sql As String, ByRef listaTabelas As ITabelas, Optional ByVal IncluirNomeTabela As Boolean = False) As String
        mTabelas = listaTabelas

        ' Only the WHERE of the first statement returned by DesmontaSql is described; any further
        ' statements in Sql are ignored.
        Dim Where As String = SqlAnalisa.DesmontaSql(Sql)(0).Where
        Return SqlAnalisa.DescreveWhere(Where, IncluirNomeTabela, AddressOf ProcessaParametroWhere)
    End Function

    Private Sub ProcessaParametroWhere(ByVal sender As Object, ByVal e As SqlAnalisa.ProcessaParametroWhereArgs)
        ' A table name that is found replaces e.Tabela with its description. A field found with a
        ' description replaces name and type and returns, which skips the fixed list below.
        If e.Tabela IsNot Nothing AndAlso e.Tabela.Trim.Length > 0 Then
            Dim indexT As Integer = mTabelas.GetTabelaIndex(e.Tabela)
            If indexT >= 0 Then
                Dim t As InfoTabela = mTabelas(indexT)
                If t.Descricao IsNot Nothing AndAlso t.Descricao.Trim.Length > 0 Then
                    e.Tabela = t.Descricao.Trim
                End If

                For Each c As InfoCampo In t.Campos
                    ' A field that matches but has no description does not return, so it still
                    ' goes through the fixed list below with its original name.
                    If c.Nome.Equals(e.Campo, StringComparison.CurrentCultureIgnoreCase) Then
                        If c.Descricao IsNot Nothing AndAlso c.Descricao.Trim.Length > 0 Then
                            e.Campo = c.Descricao.Trim
                            e.Tipo = c.TipoDados
                            Return
                        End If
                    End If
                Next
            End If
        End If

        ' Reached when there is no table, an unknown table, an unknown field or a field without
        ' description. e.Campo must not be Nothing here. hotrafin and minutfin change only the
        ' label and keep whatever Tipo was already set.
        Select Case e.Campo.ToLower
            Case "hotrafin" : e.Campo = "Última Hora de Entrada"
            Case "minutfin" : e.Campo = "Último Minuto de Entrada"
            Case "datafin", "datain", "hoje", "dataoriencalvalido" : e.Campo = "Data" : e.Tipo = TiposDadosDB.dbDate
            Case "venctobase", "vencto", "diabase", "dia", "datarenov", "vencimento" : e.Campo = "Vencimento" : e.Tipo = TiposDadosDB.dbDate
            Case "ultimedif", "datalimite", "autorelatoultima", "segunfin" : e.Campo = "Data Limite" : e.Tipo = TiposDadosDB.dbDate
            Case "ultimerecar", "datalimitecarencia" : e.Campo = "Data Limite da Carência" : e.Tipo = TiposDadosDB.dbDate
            Case "ipusuario" : e.Campo = "Endereço IP" : e.Tipo = TiposDadosDB.dbText
            Case Else
                'Se não reconhecer o campo, manter a descrição genérica

        End Select

    End Sub

    ''' <summary>
    ''' Texto must not be Nothing. Trace for it's: the apostrophe is doubled to give it''s. Trace
    ''' for ''x'': the pairs are reduced to 'x', doubled to ''x'', and then the trailing and leading
    ''' apostrophes are stripped, which leaves x.
    ''' </summary>
    Public Shared Function ProcessaApostrofe(ByVal Texto As String) As String
        'Importante tratar o apóstrofe das seguintes maneiras:
        ' 1. Reduzir os apóstrofes repetidos a um só e depois duplicar cada apóstrofe
        While Texto.Contains("''")
            Texto = Texto.Replace("''", "'")
        End While
        Texto = Texto.Replace("'", "''")
        ' 2. Remover os apóstrofes do final
        While Texto.Length > 1 AndAlso Texto.EndsWith("'")
            ' The length test stops at one character, so a lone apostrophe survives both loops and
            ' is caught by the exception below. For example, '' becomes ' and then empty.
            Texto = Texto.Substring(0, Texto.Length - 1)
        End While
        ' 3. Remover os apóstrofes do início
        While Texto.Length > 1 AndAlso Texto.StartsWith("'")
            Texto = Texto.Substring(1, Texto.Length - 1)
        End While
        ' 4. Exceção: se restar somente um apóstrofe, retornar String.Empty
        If Texto.Equals("'") Then Texto = String.Empty
        '5. Retornar o texto processado
        Return Texto
    End Function

End Class

''' <summary>
''' Catálogo de tabelas e views. As estruturas InfoTabela, InfoCampo, InfoIndice, InfoView e InfoChaveEstrangeira
''' estão aninhadas aqui (arquivos Info*.vb).
''' </summary>
<Security.SecuritySafeCritical()> Partial Public MustInherit Class ITabelas
    ''' <summary>
    ''' Written as Versao by ExportaParaIni and replaced by AbreDeIni. Subclasses may set it to mark
    ''' the catalog's version.
    ''' </summary>
    Protected VersaoCoreTabelas As Long = 0
    ''' <summary>
    ''' Protected so that MontaLista overrides can add InfoTabela entries. Positions in this list
    ''' are the indexes used by GetTabelaIndex, the default property and the INI section names.
    ''' </summary>
    Protected listaTabelas As List(Of InfoTabela)
    Protected listaViews As List(Of InfoView)
    Private mTipoBanco As TiposDB = TiposDB.Access
    ''' <summary>
    ''' Kept only for the CarLike property; nothing in this class uses it.
    ''' </summary>
    Private mCarLike As String = String.Empty
    ''' <summary>
    ''' Passed to DataHora.CDataDB by CDataDB.
    ''' </summary>
    Private mCarData As String = String.Empty

    Public Sub New(ByVal TipoBaseDados As TiposDB, ByVal CarLike As String, ByVal CarData As String, Optional ByVal MontarLista As Boolean = True)
        mTipoBanco = TipoBaseDados : mCarLike = CarLike : mCarData = CarData
        ' The lists are created before MontaLista runs, because the override fills them.
        listaTabelas = New List(Of InfoTabela)
        listaViews = New List(Of InfoView)
        ' MontaLista runs during the base constructor, before the derived constructor's body.
        ' Overrides therefore cannot rely on fields that the derived constructor sets. Passing
        ' False defers filling until Atualizar is called.
        If MontarLista Then MontaLista()
    End Sub

    Public ReadOnly Property TipoBanco() As TiposDB
        Get
            Return mTipoBanco
        End Get
    End Property

    Public ReadOnly Property CarLike() As String
        Get
            Return mCarLike
        End Get
    End Property

    Public ReadOnly Property CarData() As String
        Get
            Return mCarData
        End Get
    End Property

    Public ReadOnly Property TotalTabelas() As Integer
        Get
            Return listaTabelas.Count
        End Get
    End Property

    Public ReadOnly Property TotalViews() As Integer
        Get
            Return listaViews.Count
        End Get
    End Property

    ''' <summary>
    ''' Empty in the base class, so a catalog is empty unless a subclass override adds entries or
    ''' AbreDeIni loads them.
    ''' </summary>
    Protected Overridable Sub MontaLista()
    End Sub

    ''' <summary>
    ''' Builds the lists again from MontaLista (added for 004: its maintenance window refreshes the
    ''' list before creating the tables).
    ''' </summary>
    Public Sub Atualizar()
        ' The same list objects are cleared, not replaced, so indexes obtained before the call may
        ' point to different entries afterwards.
        listaTabelas.Clear()
        listaViews.Clear()
        MontaLista()
    End Sub

    Public Function DescreveCampo(ByVal NomeTabela As String, ByVal NomeCampo As String) As String
        ' The search continues past a matching table whose fields do not match. Whenever a
        ' description is missing, the caller's own NomeCampo is returned as it was passed, casing
        ' included.
        For Each t As InfoTabela In listaTabelas
            If NomeTabela.Equals(t.Nome, StringComparison.CurrentCultureIgnoreCase) Then
                For Each c As InfoCampo In t.Campos
                    If NomeCampo.Equals(c.Nome, StringComparison.CurrentCultureIgnoreCase) Then
                        If c.Descricao.Length > 0 Then
                            Return c.Descricao
                        Else
                            Return NomeCampo
                        End If
                    End If
                Next
            End If
        Next t
        'Não encontrou a tabela ou o campo, então retornar o nome do campo
        Return NomeCampo
    End Function

    Public Function GetTabelaIndex(ByVal NomeTabela As String) As Integer
        For iX As Integer = 0 To listaTabelas.Count - 1
            ' Comparison ignores case using the current culture, and the first match wins when
            ' names repeat.
            If NomeTabela.Equals(listaTabelas(iX).Nome, StringComparison.CurrentCultureIgnoreCase) Then Return iX
        Next
        'Não encontrou, retornar erro
        Return -1
    End Function

    ''' <summary>
    ''' Index must be in range; -1 from GetTabelaIndex makes the List indexer throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Tabela(ByVal Index As Integer) As InfoTabela
        Get
            Return listaTabelas(Index)
        End Get
    End Property

    Public Function DescreveTabela(ByVal NomeTabela As String) As String
        ' The name must be in the catalog, because an unknown name passes -1 to the overload
        ' below, which then throws.
        Return DescreveTabela(GetTabelaIndex(NomeTabela))
    End Function

    Public Function DescreveTabela(ByVal Index As Integer) As String
        ' An empty description falls back to the table name.
        Dim Descricao As String = listaTabelas(Index).Descricao
        If Descricao.Length > 0 Then
            Return Descricao
        Else
            Return listaTabelas(Index).Nome
        End If
    End Function

    Public Function GetViewIndex(ByVal NomeView As String) As Integer
        For iX As Integer = 0 To listaViews.Count - 1
            If NomeView.Equals(listaViews(iX).Nome, StringComparison.CurrentCultureIgnoreCase) Then Return iX
        Next
        'Não encontrou, retornar erro
        Return -1
    End Function

    Public ReadOnly Property View(ByVal Index As Integer) As InfoView
        Get
            Return listaViews(Index)
        End Get
    End Property

    Public Function DescreveView(ByVal Index As Integer) As String
        Dim Descricao As String = listaViews(Index).Descricao
        If Descricao.Length > 0 Then
            Return Descricao
        Else
            Return listaViews(Index).Nome
        End If
    End Function

    Protected Friend Function CDataDB(Optional ByVal ValorData As String = Nothing) As String
        ' A blank or whitespace value becomes a fixed default date literal, formatted with the
        ' current culture's ToString before being converted for TipoBanco with CarData.
        If String.IsNullOrWhiteSpace(ValorData) Then ValorData = #1/1/1753#.ToString
        Return DataHora.CDataDB(ValorData, TipoBanco, True, CarData)
    End Function

    Public Shared Function PermiteAtualizarTabela(ByVal VersaoCoreTabelas As Long, ByVal VersaoAtualTabela As Long) As Boolean
        ' The complement of PrecisaAtualizarTabela. With core 5, a table at version 5 gives True
        ' here and False there, while a table at version 6 gives False here and True there.
        If VersaoAtualTabela <= VersaoCoreTabelas Then Return True
        Return False
    End Function

    Public Shared Function PrecisaAtualizarTabela(ByVal VersaoCoreTabelas As Long, ByVal VersaoAtualTabela As Long) As Boolean
        If VersaoAtualTabela > VersaoCoreTabelas Then Return True
        Return False
    End Function

#Region " INI "
    Public Function ExportaParaIni() As String
        Dim iniFile As New ArquivosIni
        ' The Comum section marks the text as a catalog; AbreDeIni rejects any text whose
        ' Descricao is not CoreTabelas.
        iniFile("Comum", "Descricao") = "CoreTabelas"
        iniFile("Comum", "Versao") = VersaoCoreTabelas.ToString
        iniFile("Comum", "TotalTabelas") = TotalTabelas.ToString
        iniFile("Comum", "TotalViews") = TotalViews.ToString

        Dim t As InfoTabela, ct As String
        For iX As Integer = 0 To listaTabelas.Count - 1
            t = listaTabelas(iX)
            ' Sections and keys are numbered by list position, for example Tabela0 with Campo0Nome
            ' and Campo0Tipo. AbreDeIni reads them back in the same order using the Total counts,
            ' so the counts must match the numbered entries.
            ct = "Tabela" + CStr(iX)
            iniFile(ct, "Nome") = t.Nome
            iniFile(ct, "Descricao") = t.Descricao
            ' Booleans are written as 1 or 0, and AbreDeIni reads only 1 as True.
            iniFile(ct, "TabelaOculta") = If(t.TabelaOculta, 1, 0).ToString
            iniFile(ct, "TotalCampos") = t.Campos.Count.ToString
            For iY As Integer = 0 To t.Campos.Count - 1
                iniFile(ct, "Campo" & iY & "Nome") = t.Campos(iY).Nome
                ' The field description is stored under the key Texto, not Descricao, and
                ' AbreDeIni reads the same key.
                iniFile(ct, "Campo" & iY & "Texto") = t.Campos(iY).Descricao
                iniFile(ct, "Campo" & iY & "Tamanho") = t.Campos(iY).Tamanho.ToString
                ' The enum is stored as its integer value and cast back to TiposDadosDB on import,
                ' so the enum values must stay stable for old files to load correctly.
                iniFile(ct, "Campo" & iY & "Tipo") = CInt(t.Campos(iY).TipoDados).ToString
            Next
            iniFile(ct, "TotalIndices") = t.Indices.Count.ToString
            For iY As Integer = 0 To t.Indices.Count - 1
                iniFile(ct, "Indice" & iY & "Nome") = t.Indices(iY).Nome
                iniFile(ct, "Indice" & iY & "Campos") = t.Indices(iY).Campos
                iniFile(ct, "Indice" & iY & "Primario") = If(t.Indices(iY).Primario, 1, 0).ToString
            Next
            iniFile(ct, "TotalChaves") = t.ChavesEstrangeiras.Count.ToString
            For iY As Integer = 0 To t.ChavesEstrangeiras.Count - 1
                iniFile(ct, "Chave" & iY & "CampoLocal") = t.ChavesEstrangeiras(iY).Campo
                iniFile(ct, "Chave" & iY & "TabelaEstrangeira") = t.ChavesEstrangeiras(iY).TabelaEstrangeira
                iniFile(ct, "Chave" & iY & "CampoEstrangeiro") = t.ChavesEstrangeiras(iY).CampoEstrangeiro
                iniFile(ct, "Chave" & iY & "Obrigatorio") = If(t.ChavesEstrangeiras(iY).Obrigatorio, 1, 0).ToString
            Next
            t = Nothing
        Next

        Dim v As InfoView, cv As String
        For iX As Integer = 0 To listaViews.Count - 1
            v = listaViews(iX)
            cv = "View" + CStr(iX)
            iniFile(cv, "Nome") = v.Nome
            iniFile(cv, "Descricao") = v.Descricao
            iniFile(cv, "Sql") = v.Sql
            v = Nothing
        Next

        Return iniFile.ToString
    End Function

    Public Function AbreDeIni(ByVal text() As String, Optional ByRef errorsReturn As String = "") As Boolean
        ' False is returned for missing or empty text, for text that CarregarIni rejects, and for
        ' text without the CoreTabelas marker. In all three cases the current lists are left
        ' untouched.
        If text Is Nothing OrElse text.Length = 0 Then Return False

        Dim iniFile As New ArquivosIni
        If iniFile.CarregarIni(text, errorsReturn, True) = False Then
            iniFile = Nothing
            Return False
        End If

        'Verificar se a Descrição do INI é "CoreTabelas"
        If iniFile("Comum", "Descricao").Equals("CoreTabelas", StringComparison.CurrentCultureIgnoreCase) = False Then
            iniFile = Nothing
            ' Only this failure sets errorsReturn here; the load failure above leaves it to
            ' CarregarIni.
            errorsReturn = "Não é um Arquivo com a" + vbNewLine + "Descrição de Tabelas"
            Return False
        End If

        'Inicializar as listas anteriores
        If listaTabelas IsNot Nothing Then listaTabelas.Clear() : listaTabelas = Nothing
        listaTabelas = New List(Of InfoTabela)
        If listaViews IsNot Nothing Then listaViews.Clear() : listaViews = Nothing
        listaViews = New List(Of InfoView)

        'Ler versão
        VersaoCoreTabelas = Numeros.ValBigInt(iniFile("Comum", "Versao"))
        ' The counts decide how many numbered sections are read. A count of 0 or less reads no
        ' entries.
        Dim iXT As Integer = CInt(Numeros.Val(iniFile("Comum", "TotalTabelas")))
        Dim iXV As Integer = CInt(Numeros.Val(iniFile("Comum", "TotalViews")))

        'Processar cada Tabela
        For iX As Integer = 0 To iXT - 1
            Dim ct As String = "Tabela" + CStr(iX)
            Dim t As New InfoTabela
            t.Nome = iniFile(ct, "Nome")
            t.Descricao = iniFile(ct, "Descricao")
            ' Only a value that parses to exactly 1 gives True; 0, blanks and any other number
            ' give False.
            t.TabelaOculta = Numeros.Val(iniFile(ct, "TabelaOculta")) = 1.0
            Dim itC As Integer = CInt(Numeros.Val(iniFile(ct, "TotalCampos")))
            t.Campos = New List(Of InfoCampo)
            For iY As Integer = 0 To itC - 1
                ' Values are read in the order Nome, Tipo, Tamanho, Texto, matching the keys
                ' written by ExportaParaIni.
                t.Campos.Add(InfoCampo.Criar(iniFile(ct, "Campo" & iY & "Nome"), CType(Numeros.Val(iniFile(ct, "Campo" & iY & "Tipo")), TiposDadosDB), CInt(Numeros.Val(iniFile(ct, "Campo" & iY & "Tamanho"))), iniFile(ct, "Campo" & iY & "Texto")))
            Next
            Dim itI As Integer = CInt(Numeros.Val(iniFile(ct, "TotalIndices")))
            t.Indices = New List(Of InfoIndice)
            For iY As Integer = 0 To itI - 1
                t.Indices.Add(InfoIndice.Criar(iniFile(ct, "Indice" & iY & "Nome"), iniFile(ct, "Indice" & iY & "Campos"), Numeros.Val(iniFile(ct, "Indice" & iY & "Primario")) = 1.0))
            Next
            Dim itCh As Integer = CInt(Numeros.Val(iniFile(ct, "TotalChaves")))
            t.ChavesEstrangeiras = New List(Of InfoChaveEstrangeira)
            For iY As Integer = 0 To itCh - 1
                t.ChavesEstrangeiras.Add(InfoChaveEstrangeira.Criar(iniFile(ct, "Chave" & iY & "CampoLocal"), iniFile(ct, "Chave" & iY & "TabelaEstrangeira"), iniFile(ct, "Chave" & iY & "CampoEstrangeiro"), Numeros.Val(iniFile(ct, "Chave" & iY & "Obrigatorio")) = 1.0))
            Next
            listaTabelas.Add(t)
        Next

        'Processar cada View
        For iX As Integer = 0 To iXV - 1
            Dim cv As String = "View" + CStr(iX)
            Dim v As New InfoView
            v.Nome = iniFile(cv, "Nome")
            v.Descricao = iniFile(cv, "Descricao")
            v.Sql = iniFile(cv, "Sql")
            listaViews.Add(v)
        Next

        'Retornar sucesso
        Return True
    End Function
#End Region

End Class

''' <summary>
''' Nome usado pelos catálogos mais antigos; é o mesmo ITabelas.
''' </summary>
<Security.SecuritySafeCritical()> Public MustInherit Class Tabelas
    Inherits ITabelas

    Public Sub New(ByVal TipoBaseDados As TiposDB, ByVal CarLike As String, ByVal CarData As String, Optional ByVal MontarLista As Boolean = True)
        ' Forwards every argument unchanged, so MontaLista behaves exactly as it does for
        ' ITabelas.
        MyBase.New(TipoBaseDados, CarLike, CarData, MontarLista)
    End Sub
End Class
End Namespace
