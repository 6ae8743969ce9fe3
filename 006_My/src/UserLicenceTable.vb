' Keeps an in-memory list of licence entries for one LicenceKind at a time and answers lookups on
' it. LoadEntries discards any previous list and fills a new one with fixed entries whose texts
' come from ResourceStrings. Every getter goes through FindIndex, which accepts either a numeric
' position or an entry name. LoadEntries has to run before the getters, because the list stays
' Nothing until then, while BuildCodeList does not touch the list at all.
Partial Public NotInheritable Class UserLicenceTable
    ''' <summary>
    ''' One row of the table. In trial mode only Description is filled, and the other fields keep
    ''' their defaults: Nothing for strings, False for Enabled and the zero value of each enum.
    ''' </summary>
    Private Structure LicenceEntry
        Dim Kind As LicenceKind
        Dim UserType As NORRARA.Licencas.Lorrania.TiposUsuarios
        Dim Name As String
        Dim Description As String
        Dim [Alias] As String
        Dim Key As String
        Dim Enabled As Boolean
        Dim Group As String
    End Structure
    ''' <summary>
    ''' Nothing after construction and replaced by each LoadEntries call. Its order follows
    ''' LoadEntries' Add calls, which is what numeric criteria index into.
    ''' </summary>
    Dim Lista As List(Of LicenceEntry)

    Public Sub New()
    End Sub
    Public Function GetEntryCount() As Integer
        ' Requires a prior LoadEntries, since Lista is Nothing until then.
        Return Lista.Count
    End Function
    ''' <summary>
    ''' Like every getter below, this indexes Lista with FindIndex's result. An unmatched name
    ''' yields -1, which the List(Of T) indexer rejects with an ArgumentOutOfRangeException rather
    ''' than returning a default.
    ''' </summary>
    Public Function GetLicenceKind(ByVal NomeCriterio As String) As LicenceKind
        Return Lista(FindIndex(NomeCriterio)).Kind
    End Function
    Public Function GetKindDescription(ByVal NomeCriterio As String) As String
        ' Maps the entry's kind to a display label. Arquivos takes its label from a resource, and
        ' any kind without a case gives an empty string.
        Select Case Lista(FindIndex(NomeCriterio)).Kind
            Case LicenceKind.Dicionarios
                Return "Dicionários"
            Case LicenceKind.Modulos
                Return "Módulos"
            Case LicenceKind.Cadastros
                Return "Cadastros"
            Case LicenceKind.MovimentacoesTerminar
                Return "Movimentações a Terminar"
            Case LicenceKind.Relatorios
                Return "Relatórios"
            Case LicenceKind.Monitores
                Return "Monitores"
            Case LicenceKind.Gerenciadores
                Return "Gerenciadores"
            Case LicenceKind.Consultas
                Return "Consultas"
            Case LicenceKind.Arquivos
                Return ResourceStrings.Lookup(735084358)
            Case Else
                Return String.Empty
        End Select
    End Function
    Public Function GetUserType(ByVal NomeCriterio As String) As NORRARA.Licencas.Lorrania.TiposUsuarios
        Return Lista(FindIndex(NomeCriterio)).UserType
    End Function
    Public Function GetName(ByVal NomeCriterio As String) As String
        Return Lista(FindIndex(NomeCriterio)).Name
    End Function
    Public Function GetDescription(ByVal NomeCriterio As String) As String
        Return Lista(FindIndex(NomeCriterio)).Description
    End Function
    Public Function GetAlias(ByVal NomeCriterio As String) As String
        Return Lista(FindIndex(NomeCriterio)).[Alias]
    End Function
    Public Function GetKey(ByVal NomeCriterio As String) As String
        Return Lista(FindIndex(NomeCriterio)).Key
    End Function
    Public Function GetGroup(ByVal NomeCriterio As String) As String
        Return Lista(FindIndex(NomeCriterio)).Group
    End Function
    Public Function IsEnabled(ByVal NomeCriterio As String) As Boolean
        Return Lista(FindIndex(NomeCriterio)).Enabled
    End Function
    ''' <summary>
    ''' Rebuilds the list for one kind and returns its entry count: 1 for Modulos, 2 for
    ''' Dicionarios, 2 for Cadastros, 4 for Relatorios, 2 for Arquivos and 0 for any other kind.
    ''' Trial controls only how much of each entry is filled, not how many entries are added.
    ''' </summary>
    Public Function LoadEntries(ByVal Funcao As LicenceKind, ByVal Trial As Boolean) As Integer
        If Not Lista Is Nothing Then
            Lista.Clear()
            Lista = Nothing
        End If
        Lista = New List(Of LicenceEntry)()
        ' FnPad is a structure, so assigning Nothing resets every field to its default and each
        ' Lista.Add stores a copy. Reusing the variable therefore cannot alter entries already
        ' added.
        Dim FnPad As LicenceEntry = Nothing
        Select Case Funcao
            Case LicenceKind.Modulos
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Modulos
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735084343)
                    FnPad.[Alias] = ResourceStrings.Lookup(735084318)
                    FnPad.Key = ResourceStrings.Lookup(735084294)
                    FnPad.Enabled = False
                End If
                ' Description is set outside the Trial check, so trial entries carry only this
                ' text.
                FnPad.Description = ResourceStrings.Lookup(735082643)
                Lista.Add(FnPad)
            Case LicenceKind.Dicionarios
                FnPad = Nothing
                If (Not Trial) Then
                    ' Only the Dicionarios entries set Group; entries of every other kind leave it
                    ' Nothing.
                    FnPad.Group = "Dicionários"
                    FnPad.Kind = LicenceKind.Dicionarios
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735082618)
                    FnPad.[Alias] = ResourceStrings.Lookup(735082604)
                    FnPad.Key = ResourceStrings.Lookup(735082590)
                    FnPad.Enabled = True
                End If
                FnPad.Description = ResourceStrings.Lookup(735082539)
                Lista.Add(FnPad)
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Group = "Dicionários"
                    FnPad.Kind = LicenceKind.Dicionarios
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735082523)
                    FnPad.[Alias] = ResourceStrings.Lookup(735082498)
                    FnPad.Key = ResourceStrings.Lookup(735082985)
                    FnPad.Enabled = True
                End If
                FnPad.Description = ResourceStrings.Lookup(735082809)
                Lista.Add(FnPad)
            Case LicenceKind.Cadastros
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Cadastros
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735082782)
                    FnPad.[Alias] = ResourceStrings.Lookup(735082766)
                    FnPad.Key = ResourceStrings.Lookup(735083262)
                    FnPad.Enabled = True
                End If
                ' This entry's Description uses the same resource as its Alias.
                FnPad.Description = ResourceStrings.Lookup(735082766)
                Lista.Add(FnPad)
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Cadastros
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735083195)
                    FnPad.[Alias] = ResourceStrings.Lookup(735083178)
                    FnPad.Key = ResourceStrings.Lookup(735083152)
                    FnPad.Enabled = True
                End If
                FnPad.Description = ResourceStrings.Lookup(735083059)
                Lista.Add(FnPad)
            Case LicenceKind.Relatorios
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Relatorios
                    ' The first two report entries require Administrador and the last two Usuario;
                    ' all four start disabled.
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Administrador
                    FnPad.Name = ResourceStrings.Lookup(735083042)
                    FnPad.[Alias] = ResourceStrings.Lookup(735083027)
                    FnPad.Key = ResourceStrings.Lookup(735083510)
                    FnPad.Enabled = False
                End If
                FnPad.Description = ResourceStrings.Lookup(735083452)
                Lista.Add(FnPad)
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Relatorios
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Administrador
                    FnPad.Name = ResourceStrings.Lookup(735083437)
                    FnPad.[Alias] = ResourceStrings.Lookup(735083422)
                    FnPad.Key = ResourceStrings.Lookup(735083402)
                    FnPad.Enabled = False
                End If
                FnPad.Description = ResourceStrings.Lookup(735083366)
                Lista.Add(FnPad)
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Relatorios
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735083353)
                    FnPad.[Alias] = ResourceStrings.Lookup(735083334)
                    FnPad.Key = ResourceStrings.Lookup(735083301)
                    FnPad.Enabled = False
                End If
                FnPad.Description = ResourceStrings.Lookup(735081670)
                Lista.Add(FnPad)
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Relatorios
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735077131)
                    ' Description repeats this entry's Alias resource, which is also one of the
                    ' two table names EnsureTables checks for.
                    FnPad.[Alias] = ResourceStrings.Lookup(735080020)
                    FnPad.Key = ResourceStrings.Lookup(735081648)
                    FnPad.Enabled = False
                End If
                FnPad.Description = ResourceStrings.Lookup(735080020)
                Lista.Add(FnPad)
            Case LicenceKind.Arquivos
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Arquivos
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735081607)
                    FnPad.[Alias] = ResourceStrings.Lookup(735081589)
                    ' Here Enabled is set before Key, unlike the other cases; the order does not
                    ' change the stored entry.
                    FnPad.Enabled = False
                    FnPad.Key = ResourceStrings.Lookup(735081568)
                End If
                FnPad.Description = ResourceStrings.Lookup(735081928)
                Lista.Add(FnPad)
                FnPad = Nothing
                If (Not Trial) Then
                    FnPad.Kind = LicenceKind.Arquivos
                    FnPad.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Usuario
                    FnPad.Name = ResourceStrings.Lookup(735081906)
                    FnPad.[Alias] = ResourceStrings.Lookup(735081886)
                    FnPad.Enabled = False
                    FnPad.Key = ResourceStrings.Lookup(735081867)
                End If
                FnPad.Description = ResourceStrings.Lookup(735082195)
                Lista.Add(FnPad)
            ' Every other kind, including MovimentacoesTerminar, Monitores, Gerenciadores and
            ' Consultas, leaves the list empty.
            Case Else
        End Select
        Return Lista.Count
    End Function
    ''' <summary>
    ''' Resolves a criterion to a list position. When So_Numeros returns the criterion unchanged, it
    ''' is taken as a position without checking it against Count; for example, "1" gives 1 after
    ''' Val. Otherwise names are compared case-insensitively under the invariant culture and the
    ''' first match wins. An empty list or an unmatched name gives -1.
    ''' </summary>
    Public Function FindIndex(ByVal NomeCriterio As String) As Integer
        If Lista.Count > 0 Then
            If NORRARA.Formatacao.So_Numeros(NomeCriterio, False) = NomeCriterio Then
                Return Val(NomeCriterio)
            Else

                For i As Integer = 0 To Lista.Count - 1
                    If Lista.Item(i).Name.Equals(NomeCriterio, StringComparison.InvariantCultureIgnoreCase) Then
                        Return i
                    End If
                Next
            End If
        End If
        Return -1
    End Function
    Public Function BuildCodeList() As String()
        ' Builds the numeric codes of six kinds in a fixed order: Relatorios, Cadastros,
        ' Dicionarios, Modulos, Arquivos, MovimentacoesTerminar. CStr on an enum gives its
        ' underlying number, so no step is empty and the looked-up separator is inserted before
        ' each later code.
        Dim Codigos1 As String = CStr(LicenceKind.Relatorios)
        Dim Codigos2 As String = Codigos1 & If(Codigos1 = String.Empty, String.Empty, ResourceStrings.Lookup(735077573)) & CStr(LicenceKind.Cadastros)
        Dim Codigos3 As String = Codigos2 & If(Codigos2 = String.Empty, String.Empty, ResourceStrings.Lookup(735077573)) & CStr(LicenceKind.Dicionarios)
        Dim Codigos4 As String = Codigos3 & If(Codigos3 = String.Empty, String.Empty, ResourceStrings.Lookup(735077573)) & CStr(LicenceKind.Modulos)
        Dim Codigos5 As String = Codigos4 & If(Codigos4 = String.Empty, String.Empty, ResourceStrings.Lookup(735077573)) & CStr(LicenceKind.Arquivos)
        ' The joined text is split on '#', so the array holds one code per kind when the looked-up
        ' separator is '#'. Lista is not read, so LoadEntries need not run first.
        Return (Codigos5 & If(Codigos5 = String.Empty, String.Empty, ResourceStrings.Lookup(735077573)) & CStr(LicenceKind.MovimentacoesTerminar)).Split("#"c)
    End Function
End Class
