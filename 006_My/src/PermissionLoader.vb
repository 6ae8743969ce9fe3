' Reads permission rules from the database held in mBD and decides whether an operation code is
' allowed under a rule. LoadRule fills one PermissionRecord by rule id, and LoadRules fills a
' list, optionally narrowed by a criterion and by IsPermitted. HasRestriction chains these steps:
' it loads a rule, reads an integer for the given code with TBLerCampoTabela, and passes both to
' IsPermitted. IsPermitted is shared and needs no database; it maps that integer to one block flag
' of the record and refuses only when that flag is set.
#Region " Imports "

Imports System
Imports NORRARA
Imports NORRARA.Geral

#End Region

Public NotInheritable Class PermissionLoader

#Region " Declarações "
    ''' <summary>
    ''' Set by the constructor and used by every instance method; the class has no parameterless
    ''' constructor, so it is always supplied at creation.
    ''' </summary>
    Private mBD As NORRARA.Dados.BaseDadosX = Nothing

    '==============================================================
    Public Sub New(ByRef pBD As NORRARA.Dados.BaseDadosX)
        mBD = pBD
    End Sub

    '==============================================================
    Public Structure PermissionRecord
        Dim RuleId As Integer
        Dim Label As String
        Dim MinValue As Double
        Dim MaxValue As Double
        Dim Steps As Int16
        Dim IsSingle As Boolean
        Dim Priority As Integer
        Dim IsActive As Boolean
        Dim BlockInsert As Boolean
        Dim BlockUpdate As Boolean
        Dim BlockDelete As Boolean
        Dim BlockExport As Boolean
        Dim BlockPrint As Boolean
        Dim BlockAll As Boolean
        Dim Order As Integer
        Dim StepValues As List(Of Double)
    End Structure

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Fills vDados with the rule whose id is vCodigo and returns the status mapped by
    ''' TestaRetorno, with any error text left in vMsgErro by TBExecutaSql.
    ''' </summary>
    Public Function LoadRule(ByVal vCodigo As Integer,
                             ByRef vDados As PermissionRecord, ByRef vMsgErro As String) As TiposRetornos
        Dim rsAux As NORRARA.Dados.Recordset = Nothing
        Dim iRet As TiposRetornos
        ' Set before the query, so RuleId keeps vCodigo even when the lookup fails.
        vDados.RuleId = vCodigo
        iRet = TestaRetorno(mBD.TBExecutaSql(ResourceStrings.Lookup(735108746) & vCodigo, rsAux, vMsgErro, False, String.Empty, False))

        If iRet = NORRARA.Geral.TiposRetornos.Sucesso Then
            vDados.Label = rsAux.ValueStr(ResourceStrings.Lookup(735062213))
            vDados.MinValue = rsAux.ValueDouble(ResourceStrings.Lookup(735108705), 9)
            vDados.MaxValue = rsAux.ValueDouble(ResourceStrings.Lookup(735108678), 9)

            vDados.Steps = rsAux.ValueInteger(ResourceStrings.Lookup(735108654))
            ' Flags are stored as integers; only 1 counts as true, so 0, 2 or a negative value all
            ' read as false.
            vDados.IsSingle = rsAux.ValueInteger(ResourceStrings.Lookup(735108641)) = 1
            vDados.Priority = rsAux.ValueInteger(ResourceStrings.Lookup(735108620))
            vDados.IsActive = rsAux.ValueInteger(ResourceStrings.Lookup(735109118)) = 1
            vDados.Order = rsAux.ValueInteger(ResourceStrings.Lookup(735109099))

            vDados.BlockInsert = rsAux.ValueInteger(ResourceStrings.Lookup(735109070)) = 1
            vDados.BlockUpdate = rsAux.ValueInteger(ResourceStrings.Lookup(735109048)) = 1
            vDados.BlockDelete = rsAux.ValueInteger(ResourceStrings.Lookup(735109026)) = 1
            vDados.BlockExport = rsAux.ValueInteger(ResourceStrings.Lookup(735109004)) = 1
            vDados.BlockPrint = rsAux.ValueInteger(ResourceStrings.Lookup(735108982)) = 1
            vDados.BlockAll = rsAux.ValueInteger(ResourceStrings.Lookup(735108960)) = 1

            vDados.StepValues = New List(Of Double)
            If vDados.IsSingle Then
            Else
                ' Step column names are built from a prefix, the index and a suffix; with Steps =
                ' 3 the columns for 1, 2 and 3 are read in that order. A Steps of 0 or less runs
                ' no iteration and leaves the list empty.
                For i As Int16 = 1 To vDados.Steps
                    vDados.StepValues.Add(rsAux.ValueDouble(ResourceStrings.Lookup(735108934) & i & ResourceStrings.Lookup(735108925), 9))
                Next
            End If
        Else
            ' On a non-success status every field except RuleId is reset, so no values from an
            ' earlier use of the same variable remain.
            vDados.Label = String.Empty
            vDados.MinValue = 0
            vDados.MaxValue = 0
            vDados.Order = 0
            vDados.Steps = 0
            vDados.IsSingle = False
            vDados.Priority = 0
            vDados.IsActive = False
            vDados.StepValues = New List(Of Double)
            vDados.BlockInsert = False
            vDados.BlockUpdate = False
            vDados.BlockDelete = False
            vDados.BlockExport = False
            vDados.BlockPrint = False
            vDados.BlockAll = False
        End If
        rsAux = Nothing

        Return iRet
    End Function

    '==============================================================
    Public Function LoadRules(ByVal vCodigo As Integer, ByVal vTodos As Integer, ByRef vListaDados As List(Of PermissionRecord), ByRef vMsgErro As String) As TiposRetornos
        Dim rsAux As NORRARA.Dados.Recordset = Nothing
        Dim Dados As PermissionRecord
        Dim iRet As TiposRetornos

        ' The list is replaced before the query runs, so on failure the caller gets an empty list
        ' rather than the one it passed in.
        vListaDados = New List(Of PermissionRecord)

        ' A criterion ending in vTodos is added only when vTodos is above 0; otherwise
        ' MontaCriteriosSql receives an empty string.
        iRet = TestaRetorno(mBD.TBExecutaSql(ResourceStrings.Lookup(735114119) &
                                             mBD.MontaCriteriosSql(If(vTodos > 0, ResourceStrings.Lookup(735108913) & vTodos, String.Empty), True), rsAux, vMsgErro, False, String.Empty, False))
        If iRet = NORRARA.Geral.TiposRetornos.Sucesso Then
            ' Read once before the loop because it depends only on vCodigo. Val turns a
            ' non-numeric or empty result into 0, which IsPermitted handles like any other value
            ' outside 1 to 5.
            Dim CodigoValor As Integer = Val(mBD.TBLerCampoTabela(ResourceStrings.Lookup(735055292), ResourceStrings.Lookup(735115710), ResourceStrings.Lookup(735108885) & vCodigo, False))
            Do While Not rsAux.EOF
                Dados = New PermissionRecord
                Dados.RuleId = rsAux.ValueInteger(ResourceStrings.Lookup(735078308))
                Dados.Label = rsAux.ValueStr(ResourceStrings.Lookup(735062213))
                Dados.MinValue = rsAux.ValueDouble(ResourceStrings.Lookup(735108705), 9)
                Dados.MaxValue = rsAux.ValueDouble(ResourceStrings.Lookup(735108678), 9)

                Dados.Order = rsAux.ValueInteger(ResourceStrings.Lookup(735109099))

                Dados.Steps = rsAux.ValueInteger(ResourceStrings.Lookup(735108654))
                Dados.IsSingle = rsAux.ValueInteger(ResourceStrings.Lookup(735108641)) = 1
                Dados.Priority = rsAux.ValueInteger(ResourceStrings.Lookup(735108620))
                Dados.IsActive = rsAux.ValueInteger(ResourceStrings.Lookup(735109118)) = 1

                Dados.BlockInsert = rsAux.ValueInteger(ResourceStrings.Lookup(735109070)) = 1
                Dados.BlockUpdate = rsAux.ValueInteger(ResourceStrings.Lookup(735109048)) = 1
                Dados.BlockDelete = rsAux.ValueInteger(ResourceStrings.Lookup(735109026)) = 1
                Dados.BlockExport = rsAux.ValueInteger(ResourceStrings.Lookup(735109004)) = 1
                Dados.BlockPrint = rsAux.ValueInteger(ResourceStrings.Lookup(735108982)) = 1
                Dados.BlockAll = rsAux.ValueInteger(ResourceStrings.Lookup(735108960)) = 1

                Dados.StepValues = New List(Of Double)
                If Dados.IsSingle Then
                Else
                    For i As Int16 = 1 To Dados.Steps
                        Dados.StepValues.Add(rsAux.ValueDouble(ResourceStrings.Lookup(735108934) & i & ResourceStrings.Lookup(735108925), 9))
                    Next
                End If

                ' With vCodigo of 0 or less every row is kept; otherwise a row is kept only when
                ' IsPermitted allows CodigoValor under it.
                If (vCodigo <= 0) OrElse PermissionLoader.IsPermitted(Dados, CodigoValor, vCodigo) Then
                    vListaDados.Add(Dados)
                End If

                rsAux.MoveNext()
            Loop
        End If

        rsAux = Nothing

        Return iRet
    End Function

    ''' <summary>
    ''' Loads the rule whose id is vCodigoValor and checks it with IsPermitted against the integer
    ''' read for vCodigo. Returns False when the rule cannot be loaded, otherwise the result of
    ''' IsPermitted, where True means allowed.
    ''' </summary>
    Public Function HasRestriction(vCodigo As Integer, vCodigoValor As Integer) As Boolean
        Dim dadosLimite As PermissionLoader.PermissionRecord = Nothing
        Dim codigoValor As Integer = vCodigoValor
        Dim msgErro As String = String.Empty

        If Me.LoadRule(codigoValor, dadosLimite, msgErro) = NORRARA.Geral.TiposRetornos.Sucesso Then
            Dim CodigoLimiteValor As Integer = Val(mBD.TBLerCampoTabela(ResourceStrings.Lookup(735055292), ResourceStrings.Lookup(735115710), ResourceStrings.Lookup(735108885) & vCodigo, False))
            Return PermissionLoader.IsPermitted(dadosLimite, CodigoLimiteValor, vCodigo)
        End If

        Return False
    End Function

    ''' <summary>
    ''' A record with RuleId 0 or less always allows. Otherwise the code picks one flag: 1 checks
    ''' BlockInsert, 2 BlockUpdate, 3 BlockDelete, 4 BlockExport, 5 BlockPrint, any other value
    ''' BlockAll. For example, code 2 with only BlockInsert set returns True, since only BlockUpdate
    ''' is tested for 2.
    ''' </summary>
    Public Shared Function IsPermitted(ByRef dadosLimite As PermissionLoader.PermissionRecord, ByVal vCodigoLimiteValor As Integer, ByVal vCodigoReferencia As Integer) As Boolean
        If dadosLimite.RuleId > 0 Then
            Dim ImpedeDifPrz As Boolean = False
            Dim ImpedeAntecipa As Boolean = False
            Dim ImpedeServico As Boolean = False
            Dim ImpedeBonifica As Boolean = False
            Dim ImpedeBandeira As Boolean = False
            Dim ImpedeProgramado As Boolean = False
            Select Case vCodigoLimiteValor
                Case 1
                    ImpedeDifPrz = True
                Case 2
                    ImpedeAntecipa = True
                Case 3
                    ImpedeServico = True
                Case 4
                    ImpedeBonifica = True
                Case 5
                    ImpedeBandeira = True
                Case Else
                    ImpedeProgramado = True
            End Select

            ' Exactly one Impede variable is true, so at most one of these tests can return False.
            If ImpedeProgramado AndAlso dadosLimite.BlockAll Then Return False
            If ImpedeDifPrz AndAlso dadosLimite.BlockInsert Then Return False
            If ImpedeAntecipa AndAlso dadosLimite.BlockUpdate Then Return False
            If ImpedeServico AndAlso dadosLimite.BlockDelete Then Return False
            If ImpedeBonifica AndAlso dadosLimite.BlockExport Then Return False
            If ImpedeBandeira AndAlso dadosLimite.BlockPrint Then Return False
        End If

        Return True
    End Function

#End Region
End Class
