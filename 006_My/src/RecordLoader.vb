' Reads one database row by integer key into a LoadedRecord structure. Load creates a RecordLoader
' and passes an uninitialised structure ByRef to FillRecord. FillRecord runs the query, checks the
' outcome with TestaRetorno, and then either copies each column in or resets every field to a
' default. The read status comes back through a ByRef argument, and the caller must check it to
' tell real row data from defaults.
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports QUAVOTRA.Enderecos

<System.Security.SecuritySafeCritical> _
Public NotInheritable Class RecordLoader

    ''' <summary>
    ''' Vend and vError are ByRef, so the caller's own variables are written. The returned
    ''' TiposRetornos is the only sign of whether Vend holds row data.
    ''' </summary>
    Public Function FillRecord(ByVal k As Integer, ByRef Vend As LoadedRecord, ByRef vError As String) As TiposRetornos
        Dim Rec As Recordset = Nothing
        Dim Ret As TiposRetornos
        ' The key is set before the query so it stays in the structure on both branches, including
        ' failure.
        Vend.Id = k
        ' The query text is a looked-up prefix with k appended as digits; for example, k = 42
        ' appends "42". The raw execute result goes through TestaRetorno, and only
        ' TiposRetornos.OK leads to copying columns.
        Ret = TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735116176) & CStr(k), Rec, vError, False, String.Empty, False))
        If Ret = TiposRetornos.OK Then
            Vend.FirstText = Rec.ValueStr(ResourceStrings.Lookup(735077373))
            Vend.SecondText = Rec.ValueStr(ResourceStrings.Lookup(735116132))
            ' Only a stored 1 gives True, while 0 or any other integer gives False. IsMarked
            ' follows the same rule.
            Vend.IsFlagged = (Rec.ValueInteger(ResourceStrings.Lookup(735116112)) = 1)
            Vend.ThirdText = Rec.ValueStr(ResourceStrings.Lookup(735116101))
            Vend.FourthText = Rec.ValueStr(ResourceStrings.Lookup(735116088))
            Vend.FifthText = Rec.ValueStr(ResourceStrings.Lookup(735116079))
            Vend.SixthText = Rec.ValueStr(ResourceStrings.Lookup(735116067))
            Vend.SeventhText = Rec.ValueStr(ResourceStrings.Lookup(735116055))
            Vend.EighthText = Rec.ValueStr(ResourceStrings.Lookup(735116045))
            Vend.NinthText = Rec.ValueStr(ResourceStrings.Lookup(735116032))
            Vend.TenthText = Rec.ValueStr(ResourceStrings.Lookup(735114482))
            Vend.Date = Rec.ValueDate(ResourceStrings.Lookup(735114460))
            Vend.EleventhText = Rec.ValueStr(ResourceStrings.Lookup(735114440))
            Vend.TwelfthText = Rec.ValueStr(ResourceStrings.Lookup(735114428))
            Vend.CountOne = Rec.ValueInteger(ResourceStrings.Lookup(735062267))
            Vend.CountTwo = Rec.ValueInteger(ResourceStrings.Lookup(735083437))
            Vend.IsMarked = (Rec.ValueInteger(ResourceStrings.Lookup(735114400)) = 1)
            ' The Double that is read is converted with CDec to fit the Decimal fields of the
            ' structure.
            Vend.AmountOne = CDec(Rec.ValueDouble(ResourceStrings.Lookup(735114384), 9))
            Vend.AmountTwo = CDec(Rec.ValueDouble(ResourceStrings.Lookup(735114364), 9))
            Vend.AmountThree = CDec(Rec.ValueDouble(ResourceStrings.Lookup(735114344), 9))
            Vend.AmountFour = CDec(Rec.ValueDouble(ResourceStrings.Lookup(735114319), 9))
            ' A fresh address from LimpaEndereco is assigned before its parts are set, so any part
            ' not read here keeps what LimpaEndereco gives it.
            Vend.Address = LimpaEndereco()
            Vend.Address.Rua = Rec.ValueStr(ResourceStrings.Lookup(735069505))
            Vend.Address.Numero = Rec.ValueStr(ResourceStrings.Lookup(735069495))
            Vend.Address.Complemento = Rec.ValueStr(ResourceStrings.Lookup(735069480))
            Vend.Address.Bairro = Rec.ValueStr(ResourceStrings.Lookup(735069446))
            Vend.Address.Cidade = Rec.ValueStr(ResourceStrings.Lookup(735069931))
            Vend.Address.CEP = Rec.ValueStr(ResourceStrings.Lookup(735069871))
            Vend.Address.UF = Rec.ValueStr(ResourceStrings.Lookup(735069904))
        Else
            ' On any result other than OK, every field gets a default: empty strings, False or
            ' zero. Date is set to today's date rather than left empty.
            Vend.FirstText = String.Empty
            Vend.SecondText = String.Empty
            Vend.IsFlagged = False
            Vend.ThirdText = String.Empty
            Vend.FourthText = String.Empty
            Vend.FifthText = String.Empty
            Vend.SixthText = String.Empty
            Vend.SeventhText = String.Empty
            Vend.EighthText = String.Empty
            Vend.NinthText = String.Empty
            Vend.TenthText = String.Empty
            Vend.Date = Today()
            Vend.EleventhText = String.Empty
            Vend.TwelfthText = String.Empty
            Vend.CountOne = 0
            Vend.CountTwo = 0
            Vend.IsMarked = False
            Vend.AmountOne = 0D
            Vend.AmountTwo = 0D
            Vend.AmountThree = 0D
            Vend.AmountFour = 0D
            Vend.Address = LimpaEndereco()
        End If
        Rec = Nothing
        Return Ret
    End Function

    ''' <summary>
    ''' Returns whatever FillRecord left in the structure, which is the defaults when the read
    ''' failed; Retorno gets the read result.
    ''' </summary>
    Public Shared Function Load(ByVal k As Integer, ByRef Retorno As TiposRetornos, ByRef vError As String) As LoadedRecord
        Dim x As New RecordLoader()
        ' V starts with default field values, and FillRecord overwrites every field on both
        ' branches.
        Dim V As LoadedRecord
        Retorno = x.FillRecord(k, V, vError)
        Return V
    End Function

    ''' <summary>
    ''' This is a value type, so returning it from Load or assigning it copies its fields.
    ''' </summary>
    Public Structure LoadedRecord
        Public Id As Integer
        Public FirstText As String
        Public SecondText As String
        Public IsFlagged As Boolean
        Public ThirdText As String
        Public FourthText As String
        Public FifthText As String
        Public SixthText As String
        Public SeventhText As String
        Public EighthText As String
        Public NinthText As String
        Public TenthText As String
        ''' <summary>
        ''' The brackets let the field use the keyword Date as its name.
        ''' </summary>
        Public [Date] As DateTime
        Public EleventhText As String
        Public TwelfthText As String
        Public CountOne As Integer
        Public CountTwo As Integer
        Public IsMarked As Boolean
        Public AmountOne As Decimal
        Public AmountTwo As Decimal
        Public AmountThree As Decimal
        Public AmountFour As Decimal
        Public Address As DadosEndereco
    End Structure

End Class
