' Describes one table's schema as lists of fields, indexes and foreign keys, and looks them up by
' name ignoring case. All lookups go through RetornaNumeroIndice or RetornaNumeroCampo, which
' return the list position or -1. The other helpers turn that into a value, Nothing or False, and
' compare a given definition with the stored one. Shared builders parse delimited string arrays
' into field and index lists.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Dados
Partial Class ITabelas

    ''' <summary>
    ''' Esta Classe tem a finalidade básica de atribuir uma nova estrutura de definição de tabela com os
    ''' atributos necessários: a Tabela, o Campo e o Índice
    ''' </summary>
    Public NotInheritable Class InfoTabela

        Public Descricao As String
        Public Nome As String
        Public TabelaOculta As Boolean

        ''' <summary>
        ''' These lists are created with the object, so they start empty rather than Nothing.
        ''' </summary>
        Public Campos As New List(Of InfoCampo)
        Public Indices As New List(Of InfoIndice)
        Public ChavesEstrangeiras As New List(Of InfoChaveEstrangeira)

        Public Function RetornaNumeroIndice(NomeIndice As String) As Integer
            Dim idx As Integer = 0
            For Each inx As InfoIndice In Me.Indices
                ' This is a linear scan where the first match wins, so a later duplicate name is
                ' never found. NomeIndice must not be Nothing because Equals is called on it.
                If NomeIndice.Equals(inx.Nome, StringComparison.CurrentCultureIgnoreCase) Then
                    Return idx
                End If
                idx += 1
            Next
            Return -1
        End Function

        Public Function RetornaIndice(NomeIndice As String) As InfoIndice
            Dim x As Integer = Me.RetornaNumeroIndice(NomeIndice)
            ' InfoIndice is a structure, so Nothing here yields a default value with Nome and
            ' Campos Nothing and Primario False, not a null reference.
            If x = -1 Then Return Nothing
            Return Me.Indices(x)
        End Function

        Public Function IndiceExiste(NomeIndice As String) As Boolean
            Return (Me.RetornaNumeroIndice(NomeIndice) <> -1)
        End Function

        Public Function ComparaIndice(ByRef EstruturaComparar As InfoIndice) As Boolean
            Dim x As Integer = Me.RetornaNumeroIndice(EstruturaComparar.Nome)
            If x = -1 Then Return False

            Dim Ide As InfoIndice = Me.Indices(x)

            If EstruturaComparar.Primario <> Ide.Primario Then Return False
            ' Campos is compared as a whole string, ignoring case only, so "a,b" and "b,a" are
            ' different indexes.
            If Not EstruturaComparar.Campos.Equals(Ide.Campos, StringComparison.CurrentCultureIgnoreCase) Then Return False

            Return True
        End Function

        Public Function RetornaNumeroCampo(NomeCampo As String) As Integer
            Dim idx As Integer = 0
            For Each inx As InfoCampo In Me.Campos
                If NomeCampo.Equals(inx.Nome, StringComparison.CurrentCultureIgnoreCase) Then
                    Return idx
                End If
                idx += 1
            Next
            Return -1
        End Function

        Public Function RetornaCampo(NomeCampo As String) As InfoCampo
            Dim x As Integer = Me.RetornaNumeroCampo(NomeCampo)
            If x = -1 Then Return Nothing
            Return Me.Campos(x)
        End Function

        Public Function CampoExiste(NomeCampo As String) As Boolean
            Return (Me.RetornaNumeroCampo(NomeCampo) <> -1)
        End Function

        Public Function ComparaCampo(ByRef EstruturaComparar As InfoCampo, TipoBanco As NORRARA.Dados.TiposDB) As Boolean
            Dim x As Integer = Me.RetornaNumeroCampo(EstruturaComparar.Nome)
            If x = -1 Then Return False

            Dim Ide As InfoCampo = Me.Campos(x)

            ' In SQLite a requested text field matches a stored memo field whatever its size; the
            ' reverse case gets no such allowance.
            If TipoBanco = TiposDB.SqLite AndAlso
               EstruturaComparar.TipoDados = TiposDadosDB.dbText AndAlso
               Ide.TipoDados = TiposDadosDB.dbMemo Then
                Return True
            End If

            If EstruturaComparar.TipoDados <> Ide.TipoDados Then Return False
            ' Size matters only for text fields: two dbText fields of 50 and 100 differ, while two
            ' fields of another type match whatever their sizes.
            If EstruturaComparar.TipoDados = TiposDadosDB.dbText Then
                If EstruturaComparar.Tamanho <> Ide.Tamanho Then Return False
            End If

            Return True
        End Function

        Public Shared Function CamposPorArray(ByRef Campos() As String) As List(Of InfoCampo)

            Dim result As New List(Of InfoCampo)

            For Each cp As String In Campos

                ' Each entry is "name,type,size,alias" and is lowercased first. The ReDim pads
                ' short entries with Nothing and drops anything past the fourth part. For example,
                ' "Nome,10,50" gives name "nome", type 10, size 50 and alias "nome".
                Dim Partes() As String = cp.ToLower.Split(","c)
                ReDim Preserve Partes(3)

                result.Add(InfoCampo.Criar(Partes(0),
                                           CType(Numeros.Val(Partes(1)), TiposDadosDB),
                                           CInt(Numeros.Val(Partes(2))),
                           If(Partes(3) Is Nothing OrElse Partes(3).Trim.Length = 0,
                              Partes(0),
                              Partes(3))))

            Next

            Return result

        End Function

        Public Shared Function IndicesPorArray(ByRef Indices() As String) As List(Of InfoIndice)

            Dim result As New List(Of InfoIndice)

            For Each cp As String In Indices

                ' Semicolons separate the parts so that the field list can hold commas. For
                ' example, "PK;codigo,loja;P" gives name "pk", fields "codigo,loja" and primary
                ' True; the ToUpper undoes the earlier lowercasing.
                Dim Partes() As String = cp.ToLower.Split(";"c)
                ReDim Preserve Partes(3)

                ' A missing third part becomes an empty string, so the index is not primary.
                result.Add(InfoIndice.Criar(Partes(0), Partes(1), If(Partes(2), String.Empty).Trim.ToUpper.Equals("P")))

            Next

            Return result

        End Function

        ''' <summary>
        ''' Retorna uma string contendo apenas os nomes dos campos separados por vírgula
        ''' </summary>
        Public Function ListarCampos() As String

            Dim result As String = String.Empty

            For Each c As InfoCampo In Me.Campos
                ' Names are joined with a bare comma in list order, for example "codigo,nome"; no
                ' fields give an empty string.
                result &= If(result.Length = 0, String.Empty, ",") & c.Nome
            Next

            Return result

        End Function

        ''' <summary>
        ''' Monta um Array de string apenas com os nomes dos campos
        ''' </summary>
        Public Function ListarCamposNomes() As String()

            Dim result As New List(Of String)

            For Each c As InfoCampo In Me.Campos
                ' The array keeps the same order as Campos.
                result.Add(c.Nome)
            Next

            Return result.ToArray

        End Function

    End Class
End Class
End Namespace
