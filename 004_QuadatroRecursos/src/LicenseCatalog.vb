Imports NORRARA

Partial Public NotInheritable Class LicenseCatalog

    ''' <summary>
    ''' Holds the entries in the order Load appended them. It stays Nothing until the first Load, so
    ''' every public member except Load and GetActiveCodes throws NullReferenceException if called
    ''' before it. Each Load replaces the whole list; entries are never edited after they are added.
    ''' </summary>
    Private _aplicacoes As List(Of LicenseItem)

    ''' <summary>
    ''' LicenseItem is a Structure, so the List indexer hands back a copy. An assignment like
    ''' _aplicacoes(i).IsAvailable = True does not compile; to change an entry, read the copy,
    ''' change it and store it back at the same position. Fields an entry never sets keep their type
    ''' defaults: Nothing for strings and arrays, False for flags and zero for the enum fields.
    ''' </summary>
    Private Structure LicenseItem
        ''' <summary>
        ''' Edition is read back unchanged by GetEdition. Most entries store a named EdicoesQuadatro
        ''' member. The Estoque and Imobilizado entries store a value cast from a plain integer,
        ''' which may or may not be a named member, so code that switches over the named members
        ''' should allow for a value it does not list.
        ''' </summary>
        Dim Edition As Licencas.Lorrania.EdicoesQuadatro
        ''' <summary>
        ''' Kind normally repeats the area passed to Load, so all entries of one catalog share it.
        ''' Under total True it keeps the ModuleKind zero value instead, and GetKind and
        ''' GetKindDescription report that zero value rather than the loaded area.
        ''' </summary>
        Dim Kind As ModuleKind
        ''' <summary>
        ''' In the entries Load builds, Audience is Comum, Mestre, Operador or Revenda. Under total
        ''' True it keeps the UserRole zero value, so audience checks on a total True catalog all
        ''' see that same value.
        ''' </summary>
        Dim Audience As UserRole
        ''' <summary>
        ''' Name is the only text FindIndex compares against, so it works as the entry's lookup key.
        ''' Load fills it only when total is False, which is why name lookups need a catalog built
        ''' that way.
        ''' </summary>
        Dim Name As String
        ''' <summary>
        ''' Title is the one field Load writes in both modes, so it is the only text a total True
        ''' catalog can hand back.
        ''' </summary>
        Dim Title As String
        ''' <summary>
        ''' HelpText and Details are filled from resources only inside the If Not total blocks.
        ''' Nothing in this class reads them except their own getters.
        ''' </summary>
        Dim HelpText As String
        Dim Details As String
        ''' <summary>
        ''' IsAvailable is only stored and returned. Nothing in this class filters, skips or
        ''' reorders entries by it, so an unavailable entry still takes a position and still counts
        ''' in ItemCount.
        ''' </summary>
        Dim IsAvailable As Boolean
        Dim IsSpecial As Boolean
        ''' <summary>
        ''' Restrictions is a Structure nested inside a Structure, so reading it through the list
        ''' indexer gives a copy of a copy. Only Load writes into it, and only through the local
        ''' builder before Add.
        ''' </summary>
        Dim Restrictions As UserRestrictionSets
        ''' <summary>
        ''' Group is assigned only in the Faturamento, Servicos and ICMS branches. Each Group
        ''' resource used there is shared by several entries, so entries with the same Group text
        ''' form clusters within one area.
        ''' </summary>
        Dim Group As String
    End Structure

    ''' <summary>
    ''' Each array holds the Config.RestricoesUsuarios values tied to one DialogMode. Nothing means
    ''' that mode has no restriction for the entry. GetRestrictions never falls back from a mode
    ''' array to DefaultRestrictions. The fields are typed as Array, so HasRestriction reads them
    ''' late-bound.
    ''' </summary>
    Private Structure UserRestrictionSets
        ''' <summary>
        ''' GetRestrictions returns DefaultRestrictions from its Case Else, that is, for any
        ''' DialogMode other than View, Edit, Delete and Export. Among the entries that carry any
        ''' restriction, most set only this array.
        ''' </summary>
        Dim DefaultRestrictions As Array
        ''' <summary>
        ''' ViewRestrictions is set by a few Faturamento entries and one ICMS entry. Each of them
        ''' also sets the Edit and Delete arrays with the same values, so in the built catalog these
        ''' three modes always answer alike for a given entry.
        ''' </summary>
        Dim ViewRestrictions As Array
        Dim EditRestrictions As Array
        Dim DeleteRestrictions As Array
        Dim ExportRestrictions As Array
    End Structure

    ''' <summary>
    ''' Gives the number of entries built by the last Load, the same number Load returned.
    ''' </summary>
    Public Function ItemCount() As Integer
        ' Callers can walk positions 0 to ItemCount - 1 and pass each one as a numeric string to
        ' the getters, because FindIndex takes numeric input as a position. That is the only way
        ' to read a total True catalog, whose Names are Nothing.
        Return _aplicacoes.Count
    End Function

    ''' <summary>
    ''' Every per-entry getter in this class works the same way: it resolves aplicacao through
    ''' FindIndex and indexes the list directly. An unknown name gives -1, and a numeric string past
    ''' the end gives a position that does not exist; in both cases List throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetEdition(aplicacao As String) As Licencas.Lorrania.EdicoesQuadatro
        ' Under total True this returns the EdicoesQuadatro zero value. For Estoque entries it
        ' returns the value cast from 6, and for Imobilizado entries the value cast from 5.
        Return _aplicacoes(FindIndex(aplicacao)).Edition
    End Function

    ''' <summary>
    ''' Returns the restriction array for one dialog mode of one entry, or Nothing when the entry
    ''' never set that array. Example: the first Faturamento entry gives {AlterarTributacao,
    ''' FaturamentoAvancado} for View. The second Faturamento entry sets only DefaultRestrictions,
    ''' so for View it gives Nothing rather than its default array.
    ''' </summary>
    Public Function GetRestrictions(aplicacao As String, enumeration As DialogMode) As Array

        ' resultado has no initial value. The Select below has a Case Else, so every path assigns
        ' it before the Return.
        Dim resultado As Array

        ' Case Is = is a plain equality test. Any DialogMode other than these four, including one
        ' added later, reads DefaultRestrictions.
        Select Case enumeration
            Case Is = DialogMode.View
                ' Only one branch runs per call, so FindIndex runs once. The structure copy
                ' carries the array reference, so the caller gets the same array object Load
                ' created, and writing to its elements changes what later calls for this entry
                ' see.
                resultado = _aplicacoes(FindIndex(aplicacao)).Restrictions.ViewRestrictions
            Case Is = DialogMode.Edit
                resultado = _aplicacoes(FindIndex(aplicacao)).Restrictions.EditRestrictions
            Case Is = DialogMode.Delete
                resultado = _aplicacoes(FindIndex(aplicacao)).Restrictions.DeleteRestrictions
            ' Load never fills ExportRestrictions, so for every entry it builds, this branch
            ' yields Nothing.
            Case Is = DialogMode.Export
                resultado = _aplicacoes(FindIndex(aplicacao)).Restrictions.ExportRestrictions
            Case Else
                ' Example: the first Administracao entry has only DefaultRestrictions
                ' {AcessoFinanceiro}. A mode that reaches this branch gets that one-element array,
                ' while View, Edit and Delete get Nothing for the same entry.
                resultado = _aplicacoes(FindIndex(aplicacao)).Restrictions.DefaultRestrictions

        End Select

        ' Callers must expect Nothing here. HasRestriction checks for it before it loops.
        Return resultado

    End Function

    ''' <summary>
    ''' Returns True only when uso appears in the entry's array for the given mode. A Nothing array
    ''' gives False. An empty array makes UBound return -1, so the loop body never runs. Duplicates
    ''' in the array make no difference, because the first hit returns.
    ''' </summary>
    Public Function HasRestriction(aplicacao As String, uso As Config.RestricoesUsuarios, enumeration As DialogMode) As Boolean

        ' A failed lookup is not turned into False. An unknown aplicacao makes GetRestrictions
        ' throw ArgumentOutOfRangeException before any comparison runs, so a False result always
        ' means the entry exists but lacks uso for that mode.
        Dim lista As Array = GetRestrictions(aplicacao, enumeration)

        ' Without this check, UBound on a Nothing array would throw. With it, the many entries
        ' that never set the array for this mode simply answer False.
        If lista IsNot Nothing Then
            ' Indexing a System.Array with () and comparing the element with = are both
            ' late-bound, so this file needs Option Strict Off. The Integer-to-String assignment
            ' in GetActiveCodes relies on that too.
            For i As Integer = 0 To UBound(lista, 1)
                ' The element comes back as an Object holding a RestricoesUsuarios value, and the
                ' late-bound = compares it with uso by value. Example: for the first Faturamento
                ' entry, View and AlterarTributacao match at i = 0, so the method returns True
                ' without checking i = 1.
                If lista(i) = uso Then
                    Return True
                End If
            Next
        End If

        ' Reached for a Nothing array, an empty array and an array without uso alike, so the
        ' result cannot tell these three cases apart.
        Return False

    End Function

    ''' <summary>
    ''' Load sets IsSpecial only on the Estoque entries and on two gated ICMS entries. Every other
    ''' entry, and every entry built with total True, reports False.
    ''' </summary>
    Public Function IsSpecial(aplicacao As String) As Boolean
        ' Example: with Estoque loaded and total False, position "0" gives True. The same position
        ' after an Administracao load gives False.
        Return _aplicacoes(FindIndex(aplicacao)).IsSpecial
    End Function

    Public Function GetKind(aplicacao As String) As ModuleKind

        ' Returns the Kind stored when Load ran. For any catalog built with total False, it equals
        ' the environment argument of that Load call.
        Return _aplicacoes(FindIndex(aplicacao)).Kind

    End Function

    ''' <summary>
    ''' Maps the entry's Kind to a cached resource text. Any Kind without a Case here returns
    ''' String.Empty. Financeiro, Recursos_Humanos and PIS_COFINS have texts here, but Load builds
    ''' no entries of those kinds.
    ''' </summary>
    Public Function GetKindDescription(aplicacao As String) As String

        ' The Select reads Kind from the entry, not from the area last passed to Load, although
        ' with total False the two agree. Example: any Contabilidade entry selects the
        ' Contabilidade case below.
        Select Case _aplicacoes(FindIndex(aplicacao)).Kind
            Case ModuleKind.Administracao : Return StringResources.GetCachedString(1276652735)
            Case ModuleKind.Cadastros : Return StringResources.GetCachedString(1276652694)
            Case ModuleKind.Faturamento : Return StringResources.GetCachedString(1276652773)
            Case ModuleKind.Servicos : Return StringResources.GetCachedString(1276652795)
            Case ModuleKind.Imobilizado : Return StringResources.GetCachedString(1276653149)
            Case ModuleKind.ICMS : Return StringResources.GetCachedString(1276652744)
            Case ModuleKind.Contabilidade : Return StringResources.GetCachedString(1276652579)
            Case ModuleKind.Portal : Return StringResources.GetCachedString(1276652607)
            Case ModuleKind.ISS : Return StringResources.GetCachedString(1276652557)
            Case ModuleKind.Financeiro : Return StringResources.GetCachedString(1276641681)
            Case ModuleKind.Recursos_Humanos : Return StringResources.GetCachedString(1276650271)
            Case ModuleKind.PIS_COFINS : Return StringResources.GetCachedString(1276652641)
            Case ModuleKind.Plano_Custeio : Return StringResources.GetCachedString(1276652657)
            Case ModuleKind.Estoque : Return StringResources.GetCachedString(1276653497)
            ' This branch also catches a Kind that Load left at its zero value under total True,
            ' unless that zero value equals one of the members listed above.
            Case Else : Return String.Empty
        End Select

    End Function

    Public Function GetAudience(aplicacao As String) As UserRole

        ' Example: after a Faturamento load, the last entry returns Mestre and every other
        ' Faturamento entry returns Comum.
        Return _aplicacoes(FindIndex(aplicacao)).Audience

    End Function

    Public Function GetName(aplicacao As String) As String
        ' A name lookup ignores case but this returns the stored text. Example: looking up "abc"
        ' against a stored Name "ABC" returns "ABC", not the caller's spelling.
        Return _aplicacoes(FindIndex(aplicacao)).Name
    End Function

    Public Function GetTitle(aplicacao As String) As String
        ' Title is the only getter that returns text from a total True catalog. There it must be
        ' called with numeric positions, because a name lookup needs Name to be filled.
        Return _aplicacoes(FindIndex(aplicacao)).Title
    End Function

    Public Function GetHelpText(aplicacao As String) As String
        ' Returns Nothing for a total True catalog, because HelpText is written only inside the If
        ' Not total blocks.
        Return _aplicacoes(FindIndex(aplicacao)).HelpText
    End Function

    Public Function GetDetails(aplicacao As String) As String
        ' Same rule as HelpText: Details is Nothing unless the catalog was built with total False.
        Return _aplicacoes(FindIndex(aplicacao)).Details
    End Function

    ''' <summary>
    ''' The group text comes back trimmed. Entries without a Group hold Nothing, and the Visual
    ''' Basic Trim function turns that into an empty string, so callers never see Nothing here.
    ''' Entries that share the same Group resource end up with the same group text.
    ''' </summary>
    Public Function GetGroup(aplicacao As String) As String
        Return Trim(_aplicacoes(FindIndex(aplicacao)).Group)
    End Function

    ''' <summary>
    ''' Entries that never assign IsAvailable keep False, exactly like the ones set to False
    ''' explicitly. With total True every entry reports False.
    ''' </summary>
    Public Function IsAvailable(aplicacao As String) As Boolean
        Return _aplicacoes(FindIndex(aplicacao)).IsAvailable
    End Function

    ''' <summary>
    ''' Rebuilds the catalog for one business area and returns its entry count. With total False
    ''' every field is filled. With total True only Title is filled, and all other fields keep their
    ''' defaults. Feature-flag checks run in both modes, so under the same session state both modes
    ''' give the same count and the same positions. An area without a Case below, such as
    ''' Financeiro, Recursos_Humanos or PIS_COFINS, leaves the list empty and returns 0.
    ''' </summary>
    Public Function Load(environment As ModuleKind, total As Boolean) As Integer

        ' The previous catalog is dropped entirely, so entries from an earlier area never mix with
        ' the new one.
        If _aplicacoes IsNot Nothing Then
            _aplicacoes.Clear()
            _aplicacoes = Nothing
        End If

        ' A new list is created on every call, even for an area with no Case. After such a call,
        ' ItemCount returns 0 instead of the previous catalog's count.
        _aplicacoes = New List(Of LicenseItem)

        ' builder is a value-type local. Add stores a copy of it, so reusing the variable for the
        ' next entry does not touch entries already in the list. Its nested Restrictions fields
        ' can be assigned directly only because it is a local and not a list element.
        Dim builder As LicenseItem = Nothing

        ' Exactly one Case runs. Within it, entries are appended in source order, and that order
        ' fixes the numeric positions FindIndex accepts. Moving, inserting or removing a block
        ' changes every later position in that area.
        Select Case environment

            ' Administracao has six fixed entries at positions 0 to 5, with no conditions.
            Case ModuleKind.Administracao

                ' Each entry starts from New LicenseItem so that every field is reset. Without the
                ' reset, Group, restrictions, IsAvailable and IsSpecial from the previous entry
                ' would carry into the next one. That matters most with total True, where only
                ' Title is written.
                builder = New LicenseItem
                ' Everything except Title is filled only when total is False.
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Administracao
                    builder.Audience = UserRole.Comum
                    ' Name and Title use the same resource for this entry, so GetName and GetTitle
                    ' return the same text for position 0.
                    builder.Name = StringResources.GetCachedString(1276645988)
                    builder.HelpText = StringResources.GetCachedString(1276652614)
                    builder.Details = StringResources.GetCachedString(1276652635)
                    builder.IsAvailable = True
                    ' This entry sets only DefaultRestrictions. Its View, Edit and Delete arrays
                    ' stay Nothing, so HasRestriction returns False for those modes.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                ' Title is assigned outside the If, so total True still yields one titled entry at
                ' every position.
                builder.Title = StringResources.GetCachedString(1276645988)
                _aplicacoes.Add(builder)

                ' Position 1. Unlike position 0, this entry sets no restriction at all, so
                ' HasRestriction returns False for every mode and every uso value.
                builder = New LicenseItem
                If Not total Then

                    ' Business edition. Among the Administracao entries, only the first uses
                    ' Fiscal and the last two use Corporativo.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Administracao
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645505)
                    builder.HelpText = StringResources.GetCachedString(1276652947)
                    builder.Details = StringResources.GetCachedString(1276653036)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645505)

                _aplicacoes.Add(builder)

                ' Position 2. It is one of the two Administracao entries restricted by
                ' AcessoFolha, the other being the last one.
                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Administracao
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645522)
                    builder.HelpText = StringResources.GetCachedString(1276653018)
                    builder.Details = StringResources.GetCachedString(1276652841)
                    builder.IsAvailable = True
                    ' AcessoFolha is a restriction only here, on the last Administracao entry and
                    ' on one Servicos entry, where it sits alongside AcessoFinanceiro. Example:
                    ' HasRestriction with AcessoFolha and Edit returns False here, because only
                    ' the default set holds it.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFolha}

                End If

                builder.Title = StringResources.GetCachedString(1276645522)

                _aplicacoes.Add(builder)

                ' Position 3. It has no restriction, like position 1.
                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Administracao
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645617)
                    builder.HelpText = StringResources.GetCachedString(1276652809)
                    builder.Details = StringResources.GetCachedString(1276652827)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645617)

                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    ' The last two Administracao entries use the Corporativo edition, so
                    ' GetEdition for positions 4 and 5 differs from every earlier position.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Administracao
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645571)
                    builder.HelpText = StringResources.GetCachedString(1276652882)
                    builder.Details = StringResources.GetCachedString(1276652207)
                    builder.IsAvailable = True

                End If

                ' Title and Name can come from different resources, as they do here, so GetTitle
                ' and GetName may return different texts for the same entry.
                builder.Title = StringResources.GetCachedString(1276652081)

                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Administracao
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645601)
                    builder.HelpText = StringResources.GetCachedString(1276652046)
                    builder.Details = StringResources.GetCachedString(1276652135)
                    builder.IsAvailable = True
                    ' The same single-value default set as position 2. Two entries can hold equal
                    ' restriction arrays, but each array is a separate object built by its own
                    ' literal.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFolha}

                End If

                builder.Title = StringResources.GetCachedString(1276645601)

                _aplicacoes.Add(builder)

            ' Cadastros has five fixed entries at positions 0 to 4.
            Case ModuleKind.Cadastros

                ' Cadastros has no gates, so its positions 0 to 4 never move and ItemCount for
                ' this area is always 5.
                builder = New LicenseItem
                If Not total Then

                    ' No Cadastros entry sets a restriction or a Group. GetRestrictions returns
                    ' Nothing for every mode, and GetGroup returns an empty string for each
                    ' position.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Cadastros
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276644162)
                    builder.HelpText = StringResources.GetCachedString(1276652126)
                    builder.Details = StringResources.GetCachedString(1276652457)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276644162)

                _aplicacoes.Add(builder)

                ' Position 1, the first Fiscal entry. The Cadastros editions alternate Business,
                ' Fiscal, Business, Fiscal, Business.
                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Cadastros
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643470)
                    builder.HelpText = StringResources.GetCachedString(1276651757)
                    builder.Details = StringResources.GetCachedString(1276651726)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276643470)

                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Cadastros
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643488)
                    builder.HelpText = StringResources.GetCachedString(1276651967)
                    builder.Details = StringResources.GetCachedString(1276651927)
                    ' IsAvailable is set to False explicitly here. The stored value is the same as
                    ' for the two later entries that never assign it.
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276643488)

                _aplicacoes.Add(builder)

                ' This entry and the next never assign IsAvailable, so they report False.
                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Cadastros
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276644173)
                    builder.HelpText = StringResources.GetCachedString(1276651784)
                    builder.Details = StringResources.GetCachedString(1276651875)

                End If

                builder.Title = StringResources.GetCachedString(1276644173)

                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Cadastros
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643515)
                    builder.HelpText = StringResources.GetCachedString(1276655327)
                    builder.Details = StringResources.GetCachedString(1276655155)

                End If

                builder.Title = StringResources.GetCachedString(1276655578)
                ' The last Cadastros entry, at position 4. Its Title and Name come from different
                ' resources, so lookups by name and displayed titles can differ here.
                _aplicacoes.Add(builder)

            ' Faturamento has 25 fixed entries plus up to three gated ones, so 25 to 28 in all.
            ' The gated entries sit in the middle of the list, which means the numeric position of
            ' every entry after them depends on the flags. Example: the entry built after the
            ' first gate is at position 11 without the gated entry and at position 12 with it.
            Case ModuleKind.Faturamento

                ' Position 0 never moves, because every gate in this area comes after it.
                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647070)
                    builder.HelpText = StringResources.GetCachedString(1276655398)
                    builder.Details = StringResources.GetCachedString(1276655421)
                    builder.IsAvailable = True
                    ' This entry restricts every mode except Export. Its View, Edit and Delete
                    ' arrays add AlterarTributacao to the default set.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}
                    ' Each mode gets its own array literal, so the View, Edit and Delete arrays
                    ' are separate objects even though they hold the same two values. Changing one
                    ' through GetRestrictions would not change the others.
                    builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AlterarTributacao, Config.RestricoesUsuarios.FaturamentoAvancado}
                    builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AlterarTributacao, Config.RestricoesUsuarios.FaturamentoAvancado}
                    builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AlterarTributacao, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                ' Name and Title share one resource on this entry, so GetName and GetTitle agree
                ' for position 0.
                builder.Title = StringResources.GetCachedString(1276647070)

                _aplicacoes.Add(builder)

                ' The next five entries never assign IsAvailable, so they report False while still
                ' carrying restrictions.
                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646983)
                    builder.HelpText = StringResources.GetCachedString(1276654652)
                    builder.Details = StringResources.GetCachedString(1276654691)
                    ' Only the default set is given. View, Edit and Delete return Nothing, so
                    ' HasRestriction reports no restriction in those modes, while a mode that
                    ' falls to Case Else finds FaturamentoAvancado.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276655053)
                _aplicacoes.Add(builder)

                ' Position 2. From position 1 to position 5 the entries use the Corporativo
                ' edition, except for the Fiscal entry at position 6.
                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647335)
                    builder.HelpText = StringResources.GetCachedString(1276654887)
                    builder.Details = StringResources.GetCachedString(1276654909)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276654244)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647358)
                    builder.HelpText = StringResources.GetCachedString(1276654270)
                    builder.Details = StringResources.GetCachedString(1276654230)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276647358)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647170)
                    builder.HelpText = StringResources.GetCachedString(1276654183)
                    builder.Details = StringResources.GetCachedString(1276654207)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276647170)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647418)
                    builder.HelpText = StringResources.GetCachedString(1276654523)
                    builder.Details = StringResources.GetCachedString(1276654480)
                    ' Explicit False. The stored value is the same as for the unassigned entries
                    ' before it, so IsAvailable cannot show whether a value was written.
                    builder.IsAvailable = False
                    ' This is the first Faturamento default set that holds AcessoFinanceiro. From
                    ' here on, most Faturamento default sets hold both AcessoFinanceiro and
                    ' FaturamentoAvancado, and a few hold FaturamentoAvancado alone.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276647418)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645901)
                    builder.HelpText = StringResources.GetCachedString(1276654544)
                    builder.Details = StringResources.GetCachedString(1276654378)
                    ' A Fiscal entry with IsAvailable True among Corporativo neighbours that
                    ' report False, so edition and availability vary independently in this
                    ' stretch.
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276645901)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647209)
                    builder.HelpText = StringResources.GetCachedString(1276654345)
                    builder.Details = StringResources.GetCachedString(1276654439)
                    builder.IsAvailable = False
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276653702)
                _aplicacoes.Add(builder)

                ' Position 8, the last position before the groups begin. Like position 0, it has
                ' mode-specific arrays that differ from its default set.
                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647365)
                    builder.HelpText = StringResources.GetCachedString(1276653720)
                    builder.Details = StringResources.GetCachedString(1276653811)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}
                    ' View, Edit and Delete add AcessoFinanceiro to the FaturamentoAvancado
                    ' default, like position 0 but with AcessoFinanceiro in place of
                    ' AlterarTributacao. Example: HasRestriction with AcessoFinanceiro gives True
                    ' for View and False for Export, because Export reads its own Nothing array.
                    builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                    builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                    builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276653688)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' First entry with a Group. Group is written before Edition here, but the
                    ' order of assignments inside a block has no effect, because the entry is
                    ' copied only at Add.
                    builder.Group = StringResources.GetCachedString(1276653646)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647384)
                    builder.HelpText = StringResources.GetCachedString(1276653659)
                    builder.Details = StringResources.GetCachedString(1276654001)
                    builder.IsAvailable = True
                End If

                builder.Title = StringResources.GetCachedString(1276653831)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' Same Group resource as the previous entry, so positions 9 and 10 return the
                    ' same GetGroup text.
                    builder.Group = StringResources.GetCachedString(1276653646)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647189)
                    builder.HelpText = StringResources.GetCachedString(1276653847)
                    builder.Details = StringResources.GetCachedString(1276653934)
                    builder.IsAvailable = True
                End If

                builder.Title = StringResources.GetCachedString(1276657190)
                _aplicacoes.Add(builder)

                ' The entry is added only when the commercial-module check passes and the stored
                ' field, read through Val, equals 1. Val gives 0 for blank or non-numeric text, so
                ' a missing setting hides the entry. Because of AndAlso, the field is not read
                ' when the first check fails.
                If AppSession.Session.FeatureFlags.Possui_ModuloComercial(False, True) AndAlso Val(AppSession.Session.FieldValues.Value(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276657206))) = 1 Then

                    ' When the gate passes, this entry joins the same Group as positions 9 and 10
                    ' and becomes position 11. That pushes the next fixed entry from 11 to 12.
                    builder = New LicenseItem

                    If Not total Then
                        builder.Group = StringResources.GetCachedString(1276653646)
                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.Faturamento
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276647273)
                        builder.HelpText = StringResources.GetCachedString(1276657170)
                        builder.Details = StringResources.GetCachedString(1276657270)
                        builder.IsAvailable = True
                    End If

                    builder.Title = StringResources.GetCachedString(1276657439)

                    _aplicacoes.Add(builder)
                End If

                ' First fixed entry after the first gate, at position 11 or 12. Every later
                ' Faturamento position, including the last, depends on this gate.
                builder = New LicenseItem

                If Not total Then
                    ' A second Group resource starts here. Later Faturamento entries switch
                    ' between this one and the first, so entries with the same Group are not
                    ' always next to each other.
                    builder.Group = StringResources.GetCachedString(1276657527)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647242)
                    builder.HelpText = StringResources.GetCachedString(1276657473)
                    builder.Details = StringResources.GetCachedString(1276657499)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If
                builder.Title = StringResources.GetCachedString(1276656712)
                _aplicacoes.Add(builder)

                ' Back in the first group. Example: GetGroup for this entry matches positions 9
                ' and 10, not the entry just before it.
                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276653646)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647262)
                    builder.HelpText = StringResources.GetCachedString(1276656735)
                    builder.Details = StringResources.GetCachedString(1276657072)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276656319)
                _aplicacoes.Add(builder)

                ' View, Edit and Delete use AcessoFinanceiro alone, while Default uses
                ' FaturamentoAvancado alone. The arrays are independent and do not combine.
                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276653646)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646573)
                    builder.HelpText = StringResources.GetCachedString(1276656269)
                    builder.Details = StringResources.GetCachedString(1276656359)
                    builder.IsAvailable = False
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}
                    builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                    builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                    builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276656547)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276657527)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646547)
                    builder.HelpText = StringResources.GetCachedString(1276656561)
                    builder.Details = StringResources.GetCachedString(1276656524)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276656476)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276657527)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646625)
                    builder.HelpText = StringResources.GetCachedString(1276655789)
                    builder.Details = StringResources.GetCachedString(1276655748)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276656103)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' No Group here. GetGroup returns an empty string for this entry and the next
                    ' one, and the entry after them rejoins the first group.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646650)
                    builder.HelpText = StringResources.GetCachedString(1276656116)
                    builder.Details = StringResources.GetCachedString(1276656091)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                End If

                builder.Title = StringResources.GetCachedString(1276646650)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646599)
                    builder.HelpText = StringResources.GetCachedString(1276659587)
                    builder.Details = StringResources.GetCachedString(1276659695)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                    ' AlterarTributacao appears in mode arrays only here and at position 0. These
                    ' View, Edit and Delete sets leave out FaturamentoAvancado, so HasRestriction
                    ' with FaturamentoAvancado gives False for View even though the default set
                    ' holds it.
                    builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.AlterarTributacao}
                    builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.AlterarTributacao}
                    builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.AlterarTributacao}
                End If

                builder.Title = StringResources.GetCachedString(1276646599)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276653646)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646610)
                    builder.HelpText = StringResources.GetCachedString(1276659546)
                    builder.Details = StringResources.GetCachedString(1276658869)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}
                    ' The default set and the mode sets share no value, the same split as the
                    ' earlier Corporativo entry with AcessoFinanceiro-only mode arrays. A caller
                    ' that checks only Default would miss AcessoFinanceiro.
                    builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                    builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                    builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                End If

                builder.Title = StringResources.GetCachedString(1276646610)
                _aplicacoes.Add(builder)

                ' This gate adds one entry and moves every later Faturamento entry down by one
                ' position.
                If AppSession.Session.FeatureFlags.VisualizarModulosEstoque() Then
                    ' When the gate passes, this entry lands right after the previous fixed entry.
                    ' Its restriction sets match that entry's split exactly: FaturamentoAvancado
                    ' by default, AcessoFinanceiro for View, Edit and Delete.
                    builder = New LicenseItem
                    If Not total Then
                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                        builder.Kind = ModuleKind.Faturamento
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276646420)
                        builder.HelpText = StringResources.GetCachedString(1276658698)
                        builder.Details = StringResources.GetCachedString(1276658716)
                        ' Explicit False, so when this gated entry is added it still reports
                        ' unavailable.
                        builder.IsAvailable = False
                        builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}
                        builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                        builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                        builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                    End If

                    builder.Title = StringResources.GetCachedString(1276646420)
                    _aplicacoes.Add(builder)
                End If

                builder = New LicenseItem

                If Not total Then
                    ' From here to the end of the area, every fixed entry uses the Corporativo
                    ' edition, and so does the gated entry near the end.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646400)
                    builder.HelpText = StringResources.GetCachedString(1276659188)
                    builder.Details = StringResources.GetCachedString(1276659151)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                End If

                builder.Title = StringResources.GetCachedString(1276658358)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' The only entry in this closing stretch with a Group. It uses the second
                    ' group resource, and its neighbours return an empty string from GetGroup.
                    builder.Group = StringResources.GetCachedString(1276657527)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646449)
                    builder.HelpText = StringResources.GetCachedString(1276658309)
                    builder.Details = StringResources.GetCachedString(1276658410)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                End If

                builder.Title = StringResources.GetCachedString(1276658591)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646435)
                    builder.HelpText = StringResources.GetCachedString(1276658674)
                    builder.Details = StringResources.GetCachedString(1276658637)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                End If

                builder.Title = StringResources.GetCachedString(1276646435)
                _aplicacoes.Add(builder)

                ' This entry and the next never assign IsAvailable, so they report False.
                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646946)
                    builder.HelpText = StringResources.GetCachedString(1276657917)
                    builder.Details = StringResources.GetCachedString(1276657883)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                End If

                builder.Title = StringResources.GetCachedString(1276658043)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647155)
                    builder.HelpText = StringResources.GetCachedString(1276657997)
                    builder.Details = StringResources.GetCachedString(1276661420)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}
                End If

                builder.Title = StringResources.GetCachedString(1276661261)
                _aplicacoes.Add(builder)

                ' AndAlso short-circuits, so IsIniFlagEnabled is not called when IsFeatureEnabled3
                ' returns False.
                If AccountingRules.IsFeatureEnabled3() AndAlso AccountingRules.IsIniFlagEnabled() Then
                    ' When both checks pass, this gate adds one Corporativo entry just before the
                    ' last, so it moves only the final Mestre entry.
                    builder = New LicenseItem

                    If Not total Then
                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.Faturamento
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276647108)
                        builder.HelpText = StringResources.GetCachedString(1276661345)
                        builder.Details = StringResources.GetCachedString(1276661314)
                        ' Explicit False, and only FaturamentoAvancado as the default restriction,
                        ' unlike the entries around it, which also carry AcessoFinanceiro.
                        builder.IsAvailable = False
                        builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.FaturamentoAvancado}

                    End If

                    builder.Title = StringResources.GetCachedString(1276661520)

                    _aplicacoes.Add(builder)
                End If

                ' This is the only Faturamento entry for the Mestre audience. It is always the
                ' last entry, at position 24 when no gate passes and 27 when all three do.
                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Faturamento
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276646965)
                    builder.HelpText = StringResources.GetCachedString(1276661609)
                    builder.Details = StringResources.GetCachedString(1276661588)
                    ' IsAvailable is never assigned, so the final entry reports False while still
                    ' carrying both default restrictions.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro, Config.RestricoesUsuarios.FaturamentoAvancado}

                End If

                builder.Title = StringResources.GetCachedString(1276660856)
                _aplicacoes.Add(builder)

            ' Servicos has 19 fixed entries plus one gated entry in the second slot. Every fixed
            ' entry except the first moves with that gate. Example: the entry built after the gate
            ' is at position 1 without it and at position 2 with it.
            Case ModuleKind.Servicos
                ' Position 0 is fixed. The gate below sits right after it, so it is the only
                ' Servicos position that never moves.
                builder = New LicenseItem
                If Not total Then
                    ' The first thirteen fixed Servicos entries and the gated one use Fiscal; the
                    ' last six fixed entries use Corporativo.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643818)
                    builder.HelpText = StringResources.GetCachedString(1276660816)
                    builder.Details = StringResources.GetCachedString(1276660829)
                    builder.IsAvailable = True
                    ' AcessoFinanceiro alone is the default restriction for nearly every Servicos
                    ' entry. No Servicos entry sets View, Edit or Delete arrays, so those modes
                    ' return Nothing throughout this area.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                End If

                builder.Title = StringResources.GetCachedString(1276643818)
                _aplicacoes.Add(builder)

                ' The flag is read again on every Load. If it changes between two calls, the same
                ' numeric string can point to a different Servicos entry after the second call.
                If AppSession.Session.FeatureFlags.VisualizarModulosCorporativos() Then
                    builder = New LicenseItem

                    If Not total Then
                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                        builder.Kind = ModuleKind.Servicos
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276643831)
                        builder.HelpText = StringResources.GetCachedString(1276661141)
                        builder.Details = StringResources.GetCachedString(1276661233)
                        builder.IsAvailable = True
                        builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                    End If

                    builder.Title = StringResources.GetCachedString(1276643831)
                    _aplicacoes.Add(builder)

                End If

                ' Position 1 without the gate and 2 with it, as the area comment describes. The
                ' last Servicos entry is likewise at 18 or 19.
                builder = New LicenseItem
                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643783)
                    builder.HelpText = StringResources.GetCachedString(1276660470)
                    builder.Details = StringResources.GetCachedString(1276660437)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                End If

                builder.Title = StringResources.GetCachedString(1276643783)

                _aplicacoes.Add(builder)

                ' The default set here holds two values. HasRestriction finds either of them,
                ' because it scans the whole array.
                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643792)
                    builder.HelpText = StringResources.GetCachedString(1276660702)
                    builder.Details = StringResources.GetCachedString(1276660531)
                    builder.IsAvailable = True
                    ' This is the only Servicos entry whose default set includes AcessoFolha as
                    ' well as AcessoFinanceiro.
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFolha, Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276643792)
                _aplicacoes.Add(builder)

                ' This entry and the next never assign IsAvailable, so they report False while
                ' still restricted.
                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646930)
                    builder.HelpText = StringResources.GetCachedString(1276659914)
                    builder.Details = StringResources.GetCachedString(1276659747)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276660152)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647012)
                    builder.HelpText = StringResources.GetCachedString(1276660109)
                    builder.Details = StringResources.GetCachedString(1276660204)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276663466)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' First Servicos entry with a Group. Two group resources alternate through the
                    ' middle of this area, and entries without a Group fall between them.
                    builder.Group = StringResources.GetCachedString(1276663487)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643613)
                    builder.HelpText = StringResources.GetCachedString(1276663446)
                    builder.Details = StringResources.GetCachedString(1276663535)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                End If

                builder.Title = StringResources.GetCachedString(1276643613)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276663487)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643595)
                    builder.HelpText = StringResources.GetCachedString(1276663711)
                    builder.Details = StringResources.GetCachedString(1276663797)
                    ' Explicit False on a grouped entry. It still carries the same
                    ' AcessoFinanceiro default as its neighbours, so restrictions and availability
                    ' are independent.
                    builder.IsAvailable = False
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276643595)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' The second Servicos group resource, shared with two later entries further
                    ' down the list.
                    builder.Group = StringResources.GetCachedString(1276663634)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643702)
                    builder.HelpText = StringResources.GetCachedString(1276662951)
                    builder.Details = StringResources.GetCachedString(1276662914)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276663217)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276663487)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643653)
                    builder.HelpText = StringResources.GetCachedString(1276663176)
                    builder.Details = StringResources.GetCachedString(1276663265)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276643653)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643678)
                    builder.HelpText = StringResources.GetCachedString(1276663121)
                    builder.Details = StringResources.GetCachedString(1276662443)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276643678)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276663634)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647086)
                    builder.HelpText = StringResources.GetCachedString(1276662310)
                    builder.Details = StringResources.GetCachedString(1276662335)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                End If

                builder.Title = StringResources.GetCachedString(1276662722)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276663487)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276647040)
                    builder.HelpText = StringResources.GetCachedString(1276662743)
                    builder.Details = StringResources.GetCachedString(1276662578)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}
                End If

                builder.Title = StringResources.GetCachedString(1276661979)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646528)
                    builder.HelpText = StringResources.GetCachedString(1276661810)
                    builder.Details = StringResources.GetCachedString(1276661775)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276646528)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    ' Corporativo edition from here to the end of the Servicos area.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643738)
                    builder.HelpText = StringResources.GetCachedString(1276662113)
                    builder.Details = StringResources.GetCachedString(1276662129)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276643738)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643712)
                    builder.HelpText = StringResources.GetCachedString(1276665549)
                    builder.Details = StringResources.GetCachedString(1276665386)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276665838)
                _aplicacoes.Add(builder)

                ' This entry sets neither IsAvailable nor any restriction. It reports False, and
                ' HasRestriction returns False for every mode.
                builder = New LicenseItem

                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276663634)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643617)
                    builder.HelpText = StringResources.GetCachedString(1276665795)
                    builder.Details = StringResources.GetCachedString(1276665633)

                End If

                builder.Title = StringResources.GetCachedString(1276643617)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643633)
                    builder.HelpText = StringResources.GetCachedString(1276665019)
                    builder.Details = StringResources.GetCachedString(1276664982)
                    builder.IsAvailable = True
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276643633)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Servicos
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643751)
                    builder.HelpText = StringResources.GetCachedString(1276665275)
                    ' This entry sets neither IsAvailable nor any restriction and has no Group, so
                    ' every getter except the text ones returns a default or the area Kind.
                    builder.Details = StringResources.GetCachedString(1276665240)

                End If

                builder.Title = StringResources.GetCachedString(1276664473)
                _aplicacoes.Add(builder)

                builder = New LicenseItem

                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Servicos
                    ' Mestre audience on the last Servicos entry, as in Faturamento. Its
                    ' IsAvailable stays False, while its default restriction matches the rest of
                    ' the area.
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276647314)
                    builder.HelpText = StringResources.GetCachedString(1276664563)
                    builder.Details = StringResources.GetCachedString(1276664525)
                    builder.Restrictions.DefaultRestrictions = {Config.RestricoesUsuarios.AcessoFinanceiro}

                End If

                builder.Title = StringResources.GetCachedString(1276647314)
                _aplicacoes.Add(builder)

            ' Estoque has ten fixed entries. All of them are IsSpecial and take their edition from
            ' the raw integer 6 through CType. CType does not check that the integer is a named
            ' member of EdicoesQuadatro. The last two entries report IsAvailable False.
            Case ModuleKind.Estoque

                ' Estoque has no gates, so positions 0 to 9 are fixed and ItemCount for this area
                ' is always 10.
                builder = New LicenseItem
                If Not total Then

                    ' The same cast is repeated in every Estoque block, so GetEdition returns one
                    ' value for all ten entries, whether or not EdicoesQuadatro names it.
                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646824)
                    builder.HelpText = StringResources.GetCachedString(1276664401)
                    builder.Details = StringResources.GetCachedString(1276664760)
                    builder.IsAvailable = True
                    ' Estoque entries carry no restrictions and no Group. Only Audience,
                    ' IsAvailable and the texts vary between them.
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276664785)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646485)
                    builder.HelpText = StringResources.GetCachedString(1276664616)
                    builder.Details = StringResources.GetCachedString(1276664579)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276664645)

                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    ' Operador audience starts here. Seven of the ten Estoque entries use it and
                    ' the other three use Comum.
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646789)
                    builder.HelpText = StringResources.GetCachedString(1276664663)
                    builder.Details = StringResources.GetCachedString(1276663978)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646789)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646811)
                    builder.HelpText = StringResources.GetCachedString(1276663808)
                    builder.Details = StringResources.GetCachedString(1276663837)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646811)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646888)
                    builder.HelpText = StringResources.GetCachedString(1276664257)
                    builder.Details = StringResources.GetCachedString(1276664287)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646888)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646850)
                    builder.HelpText = StringResources.GetCachedString(1276667546)
                    builder.Details = StringResources.GetCachedString(1276667633)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646850)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646869)
                    builder.HelpText = StringResources.GetCachedString(1276667396)
                    builder.Details = StringResources.GetCachedString(1276667489)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646869)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646698)
                    builder.HelpText = StringResources.GetCachedString(1276667867)
                    builder.Details = StringResources.GetCachedString(1276667696)
                    builder.IsAvailable = True
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646698)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646501)
                    builder.HelpText = StringResources.GetCachedString(1276667117)
                    builder.Details = StringResources.GetCachedString(1276667076)
                    ' The first of the two Estoque entries with IsAvailable False. IsSpecial stays
                    ' True, so IsSpecial alone does not mean the entry is available.
                    builder.IsAvailable = False
                    builder.IsSpecial = True

                End If

                builder.Title = StringResources.GetCachedString(1276646501)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(6, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Estoque
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646527)
                    builder.HelpText = StringResources.GetCachedString(1276666984)
                    builder.Details = StringResources.GetCachedString(1276666955)
                    builder.IsAvailable = False
                    builder.IsSpecial = True

                End If

                ' The last Estoque entry, at position 9. Its Title and Name come from different
                ' resources.
                builder.Title = StringResources.GetCachedString(1276667181)
                _aplicacoes.Add(builder)

            ' Imobilizado has eleven fixed entries, all with an edition cast from the raw integer
            ' 5. The Operador entries are the two that report IsAvailable False.
            Case ModuleKind.Imobilizado

                ' Imobilizado has no gates, so positions 0 to 10 are fixed and ItemCount is always
                ' 11.
                builder = New LicenseItem
                If Not total Then

                    ' All eleven Imobilizado entries share this cast value. None of them sets a
                    ' restriction, a Group or IsSpecial.
                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646656)
                    builder.HelpText = StringResources.GetCachedString(1276667142)
                    builder.Details = StringResources.GetCachedString(1276667234)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276666396)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645926)
                    builder.HelpText = StringResources.GetCachedString(1276666484)
                    builder.Details = StringResources.GetCachedString(1276666458)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645926)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Operador
                    builder.Name = StringResources.GetCachedString(1276646681)
                    builder.HelpText = StringResources.GetCachedString(1276666724)
                    builder.Details = StringResources.GetCachedString(1276666689)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276666109)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646775)
                    builder.HelpText = StringResources.GetCachedString(1276666074)
                    builder.Details = StringResources.GetCachedString(1276665898)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646775)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646727)
                    builder.HelpText = StringResources.GetCachedString(1276665875)
                    builder.Details = StringResources.GetCachedString(1276665966)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646727)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646742)
                    builder.HelpText = StringResources.GetCachedString(1276666284)
                    builder.Details = StringResources.GetCachedString(1276666251)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646742)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646052)
                    builder.HelpText = StringResources.GetCachedString(1276666366)
                    builder.Details = StringResources.GetCachedString(1276666324)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646052)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646071)
                    builder.HelpText = StringResources.GetCachedString(1276666122)
                    builder.Details = StringResources.GetCachedString(1276666226)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646071)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646021)
                    builder.HelpText = StringResources.GetCachedString(1276669876)
                    builder.Details = StringResources.GetCachedString(1276669837)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646021)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646129)
                    builder.HelpText = StringResources.GetCachedString(1276669140)
                    builder.Details = StringResources.GetCachedString(1276668978)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646129)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = CType(5, Licencas.Lorrania.EdicoesQuadatro)
                    builder.Kind = ModuleKind.Imobilizado
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646043)
                    builder.HelpText = StringResources.GetCachedString(1276668613)
                    builder.Details = StringResources.GetCachedString(1276668639)
                    builder.IsAvailable = True

                End If

                ' The last Imobilizado entry, at position 10.
                builder.Title = StringResources.GetCachedString(1276668832)
                _aplicacoes.Add(builder)

            ' ICMS has 19 fixed entries plus up to three gated ones. The first gated entry comes
            ' before all the fixed ones, so it shifts every fixed position by one. Example: the
            ' entry built after it is at position 0 without it and at position 1 with it.
            Case ModuleKind.ICMS
                ' CBool converts whatever CheckEditionAndLicense returns. Only a value that
                ' converts to True adds the entry.
                If CBool(AppHelpers.CheckEditionAndLicense()) Then
                    ' When present, this gated entry is position 0 and shifts all nineteen fixed
                    ' ICMS entries by one.
                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.ICMS
                        builder.Audience = UserRole.Operador
                        builder.Name = StringResources.GetCachedString(1276646179)
                        builder.HelpText = StringResources.GetCachedString(1276668859)
                        ' IsAvailable and IsSpecial are set before Details here. The order inside
                        ' the block does not matter, because the copy is taken only at Add.
                        builder.IsAvailable = False
                        builder.IsSpecial = True
                        builder.Details = StringResources.GetCachedString(1276668822)

                    End If

                    ' Title reuses the resource that the ninth Imobilizado entry uses for both
                    ' Name and Title, so GetTitle can return the same text in two areas.
                    builder.Title = StringResources.GetCachedString(1276646021)
                    _aplicacoes.Add(builder)

                End If

                ' The first fixed ICMS entry, at position 0 without the first gate and at 1 with
                ' it.
                builder = New LicenseItem
                If Not total Then
                    ' This is the only Group resource used in the ICMS area, so every grouped ICMS
                    ' entry returns the same GetGroup text.
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645940)
                    builder.HelpText = StringResources.GetCachedString(1276667962)
                    builder.Details = StringResources.GetCachedString(1276667926)
                    builder.IsAvailable = True

                End If

                ' This Title resource is also the first Portal entry's Title, so the two areas can
                ' show the same title.
                builder.Title = StringResources.GetCachedString(1276668208)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    ' Business edition for this entry and the next four. None of those five
                    ' carries a Group.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646251)
                    builder.HelpText = StringResources.GetCachedString(1276668170)
                    builder.Details = StringResources.GetCachedString(1276668271)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646251)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646269)
                    builder.HelpText = StringResources.GetCachedString(1276671705)
                    builder.Details = StringResources.GetCachedString(1276671547)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276671982)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646232)
                    builder.HelpText = StringResources.GetCachedString(1276671940)
                    builder.Details = StringResources.GetCachedString(1276671956)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646232)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645544)
                    builder.HelpText = StringResources.GetCachedString(1276671769)
                    builder.Details = StringResources.GetCachedString(1276671857)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276671412)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645918)
                    builder.HelpText = StringResources.GetCachedString(1276671372)
                    builder.Details = StringResources.GetCachedString(1276671457)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645918)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646001)
                    builder.HelpText = StringResources.GetCachedString(1276671343)
                    builder.Details = StringResources.GetCachedString(1276671314)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646001)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646015)
                    builder.HelpText = StringResources.GetCachedString(1276670486)
                    builder.Details = StringResources.GetCachedString(1276670577)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646015)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645968)
                    builder.HelpText = StringResources.GetCachedString(1276670780)
                    builder.Details = StringResources.GetCachedString(1276670816)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645968)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646312)
                    builder.HelpText = StringResources.GetCachedString(1276670096)
                    builder.Details = StringResources.GetCachedString(1276670196)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646312)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646325)
                    ' HelpText uses the same resource as this entry's Group, so GetHelpText and
                    ' GetGroup can return matching text, with GetGroup trimmed.
                    builder.HelpText = StringResources.GetCachedString(1276668124)
                    builder.Details = StringResources.GetCachedString(1276670366)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646325)
                _aplicacoes.Add(builder)

                ' This entry and the next are the only ICMS entries for the Mestre audience.
                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276646276)
                    builder.HelpText = StringResources.GetCachedString(1276670265)
                    builder.Details = StringResources.GetCachedString(1276670224)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646276)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276646294)
                    builder.HelpText = StringResources.GetCachedString(1276673707)
                    builder.Details = StringResources.GetCachedString(1276673716)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646294)
                _aplicacoes.Add(builder)

                ' Both entries are added together or not at all. The second one is IsSpecial and
                ' reports IsAvailable False. Together they shift every later ICMS entry by two
                ' positions.
                If CBool(AccountingRules.IsFeatureEnabled2()) Then
                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.ICMS
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276646155)
                        builder.HelpText = StringResources.GetCachedString(1276673740)
                        builder.Details = StringResources.GetCachedString(1276673568)
                        builder.IsAvailable = True

                    End If

                    builder.Title = StringResources.GetCachedString(1276646155)
                    _aplicacoes.Add(builder)

                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.ICMS
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276646167)
                        builder.HelpText = StringResources.GetCachedString(1276673969)
                        builder.Details = StringResources.GetCachedString(1276673930)
                        builder.IsAvailable = False
                        builder.IsSpecial = True

                    End If

                    builder.Title = StringResources.GetCachedString(1276646167)
                    _aplicacoes.Add(builder)

                End If

                builder = New LicenseItem
                If Not total Then

                    ' Fixed entries resume here. This one is at position 13, 14, 15 or 16,
                    ' depending on whether the single gated entry, the gated pair, both or neither
                    ' were added.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645981)
                    builder.HelpText = StringResources.GetCachedString(1276674043)
                    builder.Details = StringResources.GetCachedString(1276674009)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645981)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646371)
                    builder.HelpText = StringResources.GetCachedString(1276673198)
                    builder.Details = StringResources.GetCachedString(1276673163)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276673106)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646392)
                    builder.HelpText = StringResources.GetCachedString(1276673448)
                    builder.Details = StringResources.GetCachedString(1276673412)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276673354)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646202)
                    builder.HelpText = StringResources.GetCachedString(1276673365)
                    builder.Details = StringResources.GetCachedString(1276672689)
                    builder.IsAvailable = True
                    ' AcertoEstoque appears only on this entry. DefaultRestrictions stays Nothing,
                    ' so Export and any other mode outside View, Edit and Delete report no
                    ' restriction.
                    builder.Restrictions.ViewRestrictions = {Config.RestricoesUsuarios.AcertoEstoque}
                    builder.Restrictions.EditRestrictions = {Config.RestricoesUsuarios.AcertoEstoque}
                    builder.Restrictions.DeleteRestrictions = {Config.RestricoesUsuarios.AcertoEstoque}

                End If

                builder.Title = StringResources.GetCachedString(1276646202)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then
                    builder.Group = StringResources.GetCachedString(1276668124)
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646352)
                    builder.HelpText = StringResources.GetCachedString(1276672514)
                    builder.Details = StringResources.GetCachedString(1276672539)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646352)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.ICMS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276644289)
                    builder.HelpText = StringResources.GetCachedString(1276672639)
                    builder.Details = StringResources.GetCachedString(1276672589)
                    builder.IsAvailable = True

                End If

                ' The last ICMS entry, at position 18 when no gate passes and at 21 when all three
                ' gated entries are present.
                builder.Title = StringResources.GetCachedString(1276644289)
                _aplicacoes.Add(builder)


            ' ISS has seven fixed entries, mostly for the Mestre or Revenda audiences. Only the
            ' first one reports IsAvailable True.
            Case ModuleKind.ISS

                ' ISS has no gates, so positions 0 to 6 are fixed and ItemCount is always 7.
                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ISS
                    ' Mestre is the audience of five of the seven ISS entries. One uses Revenda
                    ' and one uses Comum.
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276645593)
                    builder.HelpText = StringResources.GetCachedString(1276672975)
                    builder.Details = StringResources.GetCachedString(1276672805)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645593)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.ISS
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276645491)
                    builder.HelpText = StringResources.GetCachedString(1276672874)
                    builder.Details = StringResources.GetCachedString(1276672893)
                    ' Explicit False. Every ISS entry after the first sets False the same way.
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276672033)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ISS
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276645416)
                    builder.HelpText = StringResources.GetCachedString(1276672052)
                    builder.Details = StringResources.GetCachedString(1276672027)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276672436)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ISS
                    builder.Audience = UserRole.Revenda
                    builder.Name = StringResources.GetCachedString(1276645433)
                    builder.HelpText = StringResources.GetCachedString(1276672398)
                    builder.Details = StringResources.GetCachedString(1276672485)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276645433)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ISS
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276645400)
                    builder.HelpText = StringResources.GetCachedString(1276672291)
                    builder.Details = StringResources.GetCachedString(1276672318)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276672331)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ISS
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645447)
                    builder.HelpText = StringResources.GetCachedString(1276672349)
                    builder.Details = StringResources.GetCachedString(1276675771)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276645447)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.ISS
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276645390)
                    builder.HelpText = StringResources.GetCachedString(1276675641)
                    builder.Details = StringResources.GetCachedString(1276675595)
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276645390)
                _aplicacoes.Add(builder)
            ' Contabilidade has six fixed entries, all of them available.
            Case ModuleKind.Contabilidade
                ' Contabilidade has no gates, so positions 0 to 5 are fixed and ItemCount is
                ' always 6.
                builder = New LicenseItem
                If Not total Then

                    ' No Contabilidade entry sets restrictions or a Group. GetRestrictions returns
                    ' Nothing for every mode and GetGroup returns an empty string.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Contabilidade
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646098)
                    builder.HelpText = StringResources.GetCachedString(1276675649)
                    builder.Details = StringResources.GetCachedString(1276675678)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276676087)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Contabilidade
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276646083)
                    builder.HelpText = StringResources.GetCachedString(1276676040)
                    builder.Details = StringResources.GetCachedString(1276676059)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276646083)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Contabilidade
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645463)
                    builder.HelpText = StringResources.GetCachedString(1276675864)
                    builder.Details = StringResources.GetCachedString(1276675953)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645463)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Contabilidade
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645798)
                    builder.HelpText = StringResources.GetCachedString(1276675323)
                    builder.Details = StringResources.GetCachedString(1276675280)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645798)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Contabilidade
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645809)
                    builder.HelpText = StringResources.GetCachedString(1276675426)
                    builder.Details = StringResources.GetCachedString(1276675451)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276645809)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    ' The only Corporativo entry in this area, at position 5, the last one.
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Contabilidade
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276645762)
                    builder.HelpText = StringResources.GetCachedString(1276675056)
                    builder.Details = StringResources.GetCachedString(1276675026)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276674198)
                _aplicacoes.Add(builder)

            ' Plano_Custeio has one fixed entry plus up to four gated ones. The fixed entry's
            ' position depends on the first two gates. It is 0 when neither passes, 1 when only
            ' the Custeio gate passes, 2 when only the Corporativos gate passes, and 3 when both
            ' pass. The Estoque-gated entry comes after it, so that gate never moves the fixed
            ' entry.
            Case ModuleKind.Plano_Custeio
                ' First gated entry. When VisualizarModulosCusteio passes it takes position 0, and
                ' every entry after it moves down by one.
                If AppSession.Session.FeatureFlags.VisualizarModulosCusteio() Then
                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.Plano_Custeio
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276643437)
                        builder.HelpText = StringResources.GetCachedString(1276674284)
                        ' Explicit False, and no restriction or Group, like every Plano_Custeio
                        ' entry.
                        builder.IsAvailable = False
                        builder.Details = StringResources.GetCachedString(1276674250)

                    End If

                    builder.Title = StringResources.GetCachedString(1276674329)
                    _aplicacoes.Add(builder)
                End If


                ' Both entries under this gate are added together and never assign IsAvailable, so
                ' both report False.
                If AppSession.Session.FeatureFlags.VisualizarModulosCorporativos() Then
                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.Plano_Custeio
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276643335)
                        builder.HelpText = StringResources.GetCachedString(1276674413)
                        builder.Details = StringResources.GetCachedString(1276674378)
                    End If

                    builder.Title = StringResources.GetCachedString(1276677817)
                    _aplicacoes.Add(builder)

                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                        builder.Kind = ModuleKind.Plano_Custeio
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276643352)
                        builder.HelpText = StringResources.GetCachedString(1276677773)
                        builder.Details = StringResources.GetCachedString(1276677866)
                    End If

                    builder.Title = StringResources.GetCachedString(1276677695)
                    _aplicacoes.Add(builder)
                End If


                ' This fixed entry never assigns IsAvailable, so it reports False.
                builder = New LicenseItem
                If Not total Then
                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                    builder.Kind = ModuleKind.Plano_Custeio
                    ' Mestre audience with the Fiscal edition, unlike the Corporativo gated
                    ' entries before it. Its IsAvailable stays False.
                    builder.Audience = UserRole.Mestre
                    builder.Name = StringResources.GetCachedString(1276643416)
                    builder.HelpText = StringResources.GetCachedString(1276677651)
                    builder.Details = StringResources.GetCachedString(1276677735)
                End If

                builder.Title = StringResources.GetCachedString(1276643416)
                _aplicacoes.Add(builder)

                ' This gate's entry always comes after the fixed one, so its position is the fixed
                ' entry's position plus one: 1, 2, 3 or 4.
                If AppSession.Session.FeatureFlags.VisualizarModulosEstoque() Then
                    builder = New LicenseItem
                    If Not total Then

                        builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Fiscal
                        builder.Kind = ModuleKind.Plano_Custeio
                        builder.Audience = UserRole.Comum
                        builder.Name = StringResources.GetCachedString(1276643403)
                        builder.HelpText = StringResources.GetCachedString(1276678140)
                        builder.IsAvailable = False
                        builder.Details = StringResources.GetCachedString(1276678099)
                    End If

                    builder.Title = StringResources.GetCachedString(1276677359)
                    ' With all three gates passing, the area has five entries at positions 0 to 4.
                    ' With none, it has only the fixed entry.
                    _aplicacoes.Add(builder)
                End If

            ' Portal has five fixed entries. The first three never assign IsAvailable and the
            ' fourth sets it to False, so only the last one reports True.
            Case ModuleKind.Portal
                ' Portal has no gates, so positions 0 to 4 are fixed and ItemCount is always 5.
                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Portal
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643547)
                    builder.HelpText = StringResources.GetCachedString(1276677365)
                    builder.Details = StringResources.GetCachedString(1276677343)

                End If

                builder.Title = StringResources.GetCachedString(1276668208)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Corporativo
                    builder.Kind = ModuleKind.Portal
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643535)
                    builder.HelpText = StringResources.GetCachedString(1276677126)
                    builder.Details = StringResources.GetCachedString(1276677144)

                End If

                builder.Title = StringResources.GetCachedString(1276643535)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Portal
                    ' Revenda audience. In this class only this entry and one ISS entry use it.
                    builder.Audience = UserRole.Revenda
                    builder.Name = StringResources.GetCachedString(1276643378)
                    builder.HelpText = StringResources.GetCachedString(1276677559)
                    builder.Details = StringResources.GetCachedString(1276677512)

                End If

                builder.Title = StringResources.GetCachedString(1276676998)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Portal
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643575)
                    builder.HelpText = StringResources.GetCachedString(1276677018)
                    builder.Details = StringResources.GetCachedString(1276677105)
                    ' Explicit False. The stored value matches the three unassigned entries before
                    ' it.
                    builder.IsAvailable = False

                End If

                builder.Title = StringResources.GetCachedString(1276677069)
                _aplicacoes.Add(builder)

                builder = New LicenseItem
                If Not total Then

                    builder.Edition = Licencas.Lorrania.EdicoesQuadatro.Business
                    builder.Kind = ModuleKind.Portal
                    builder.Audience = UserRole.Comum
                    builder.Name = StringResources.GetCachedString(1276643559)
                    builder.HelpText = StringResources.GetCachedString(1276676900)
                    builder.Details = StringResources.GetCachedString(1276676916)
                    builder.IsAvailable = True

                End If

                builder.Title = StringResources.GetCachedString(1276643559)
                _aplicacoes.Add(builder)


        End Select

        ' The count for areas without a Case is 0.
        Return _aplicacoes.Count

    End Function

    ''' <summary>
    ''' Returns the list position for aplicacao, or -1. An empty list always gives -1, even for
    ''' numeric input. When NORRARA.Formatacao.So_Numeros returns aplicacao unchanged, the value is
    ''' taken as a position counted from 0 in Load's order. That position is returned without a
    ''' range check and is never matched against Name. Other values are matched against Name,
    ''' ignoring case under the invariant culture. The first match wins if names repeat.
    ''' </summary>
    Public Function FindIndex(aplicacao As String) As Integer
        ' The Count test comes first, so an empty catalog never reaches So_Numeros or the name
        ' loop and goes straight to -1.
        If _aplicacoes.Count > 0 Then

            ' The value counts as a position only when So_Numeros returns exactly the input. Any
            ' difference sends it to the name search below. Example: if "12" comes back as "12",
            ' FindIndex returns 12 without checking the list length.
            If NORRARA.Formatacao.So_Numeros(aplicacao, False) = aplicacao Then

                ' Val returns a Double, and CInt throws OverflowException outside the Integer
                ' range. "3" gives 3, while a string like "99999999999" that reaches this line
                ' throws.
                Return CInt(Val(aplicacao))

            End If

            ' Item counts from 0 and is also the value returned when a Name matches, so the result
            ' is the list position, the same number the numeric path accepts.
            Dim Item As Integer = 0

            ' The scan goes through the entries in Load order and stops at the first match, so a
            ' lookup costs at most one comparison per entry.
            While Item <= _aplicacoes.Count - 1
                ' With total True every Name is Nothing, and calling Equals on it throws
                ' NullReferenceException. Name lookups therefore need a catalog built with total
                ' False. Example: "abc" matches a Name of "ABC".
                If _aplicacoes(Item).Name.Equals(aplicacao, StringComparison.InvariantCultureIgnoreCase) Then
                    ' Returns on the first match. A later entry with the same Name can never be
                    ' found by name, only by its numeric position.
                    Return Item
                End If
                Item += 1

            End While

        End If

        ' -1 makes every getter that indexes with it throw ArgumentOutOfRangeException. A caller
        ' that only wants to test for an entry must compare FindIndex with -1 itself.
        Return -1

    End Function


    ''' <summary>
    ''' Lists the area codes active for this installation as strings. The list does not use
    ''' _aplicacoes, so it works before Load. The order is fixed, and each optional code is inserted
    ''' at its own place. Example: with none of the four flags set, the codes are 15, 5, 1, 6, 2, 7.
    ''' With all four set, they are 15, 5, 1, 3, 8, 6, 2, 4, 10, 7.
    ''' </summary>
    Public Function GetActiveCodes() As String()

        ' The Integer 15 is converted implicitly to the text "15". Each later step appends the
        ' separator resource and then a code, which & also turns into text.
        Dim restricao As String = 15

        ' restricao already holds "15", so the test against String.Empty is False and the
        ' separator is added before each code. Example: after this line the text is "15", the
        ' separator, then "5".
        restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 5

        ' Codes 15, 5 and 1 are always present and always first, in that order.
        restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 1

        ' When Possui_ModuloEstoque passes, 3 goes right after 1 and before the code for the
        ' commercial check.
        If AppSession.Session.FeatureFlags.Possui_ModuloEstoque(False, False) Then
            restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 3
        End If

        ' Possui_ModuloComercial is called here with different arguments than in Load, so the two
        ' checks need not agree.
        If AppSession.Session.FeatureFlags.Possui_ModuloComercial(False, False) Then
            ' 8 follows 3 when both checks pass, and follows 1 directly when only this one does.
            ' Example: commercial alone gives 15, 5, 1, 8, 6, 2, 7.
            restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 8
        End If

        ' 6 and 2 are always present, after the two optional module codes and before the two
        ' optional view codes.
        restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 6

        restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 2

        ' 4 follows 2 when VisualizarModulosLucroReal passes.
        If AppSession.Session.FeatureFlags.VisualizarModulosLucroReal() Then
            restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 4
        End If

        ' 10 comes after 4, or directly after 2 when the previous flag fails. Example: Portal
        ' alone gives 15, 5, 1, 6, 2, 10, 7.
        If AppSession.Session.FeatureFlags.VisualizarModulosPortal() Then
            restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 10
        End If

        ' 7 is always appended last, so when Split finds the separator, the returned array always
        ' ends with "7".
        restricao &= If(restricao = String.Empty, String.Empty, StringResources.GetCachedString(1276649005)) & 7

        ' The Split character must be the same as the separator resource appended above. If they
        ' differ, the result is a single element holding the whole joined string.
        Return restricao.Split("#"c)

    End Function

End Class
