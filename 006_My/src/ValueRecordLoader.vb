' Reads value records from the database returned by AppRuntime.GetDatabase, either one row by id
' and key or every row for a key. Both methods put vSigla into the query text with each apostrophe
' doubled, return the status mapped by TestaRetorno and pass back error text through vMsgErro.
#Region " Imports "

Imports System
Imports NORRARA
Imports NORRARA.Geral

#End Region

Public NotInheritable Class ValueRecordLoader

#Region " Declarações "

    '==============================================================
    Public Structure ValueRecord
        Dim RecordId As Integer
        Dim Key As String
        Dim Amount As Decimal
        Dim Name As String
        Dim Category As String
        Dim Notes As String
    End Structure

#End Region

#Region " Métodos Públicos "

    Public Function LoadValue(ByVal vCodigo As Integer, ByVal vSigla As String,
                              ByRef vDados As ValueRecord, ByRef vMsgErro As String) As TiposRetornos
        Dim rsAux As NORRARA.Dados.Recordset = Nothing
        Dim iRet As TiposRetornos
        ' RecordId and Key are set before the query, so they keep the arguments on failure while
        ' the other fields are reset to 0 or empty.
        vDados.RecordId = vCodigo
        vDados.Key = vSigla

        ' Doubling each apostrophe keeps one inside vSigla from ending the quoted text; for
        ' example a'b becomes a''b.
        iRet = TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735115661) & vCodigo & ResourceStrings.Lookup(735115970) & Replace(vSigla, "'", "''") & ResourceStrings.Lookup(735076448), rsAux, vMsgErro, False, String.Empty, False))
        If iRet = NORRARA.Geral.TiposRetornos.Sucesso Then
            vDados.Amount = rsAux.ValueDouble(ResourceStrings.Lookup(735115722), 9)
            vDados.Name = rsAux.ValueStr(ResourceStrings.Lookup(735115933))
            vDados.Category = rsAux.ValueStr(ResourceStrings.Lookup(735115912))
            vDados.Notes = rsAux.ValueStr(ResourceStrings.Lookup(735115894))
        Else
            vDados.Amount = 0
            vDados.Name = String.Empty
            vDados.Category = String.Empty
            vDados.Notes = String.Empty
        End If
        rsAux = Nothing

        Return iRet
    End Function

    '==============================================================
    Public Function LoadValues(ByVal vSigla As String,
                               ByRef vListaDados As List(Of ValueRecord),
                               ByRef vMsgErro As String) As TiposRetornos
        Dim rsAux As NORRARA.Dados.Recordset = Nothing
        Dim Dados As ValueRecord
        Dim iRet As TiposRetornos

        ' The list is replaced first, so a failed query leaves the caller with an empty list.
        vListaDados = New List(Of ValueRecord)

        iRet = TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735115880) & Replace(vSigla, "'", "''") & ResourceStrings.Lookup(735076448), rsAux, vMsgErro, False, String.Empty, False))
        If iRet = NORRARA.Geral.TiposRetornos.Sucesso Then
            Do While Not rsAux.EOF
                Dados = New ValueRecord
                ' Key is copied from vSigla, not read from the row.
                Dados.Key = vSigla
                Dados.RecordId = rsAux.ValueInteger(ResourceStrings.Lookup(735116193))
                Dados.Amount = rsAux.ValueDouble(ResourceStrings.Lookup(735115722), 9)
                Dados.Name = rsAux.ValueStr(ResourceStrings.Lookup(735115933))
                Dados.Category = rsAux.ValueStr(ResourceStrings.Lookup(735115912))
                Dados.Notes = rsAux.ValueStr(ResourceStrings.Lookup(735115894))
                vListaDados.Add(Dados)
                rsAux.MoveNext()
            Loop
        End If
        rsAux = Nothing

        Return iRet
    End Function

#End Region
End Class
