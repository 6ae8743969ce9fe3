' Builds, prices, validates, saves, loads, deletes and lists sales quotes kept in the application
' database. SaveQuote first runs a fixed chain of header checks and then the item checks in
' ValidateQuote. It then settles on a code no existing quote uses, writes the header row and
' rewrites every item row, deleting the whole quote if any item write fails. CalculateQuotePrices
' is the shared pricing step: BuildItem, and through it LoadQuote, plus SaveQuote all call it to
' turn product prices, client prices, the state rate, the first permission rule and the account
' balance into prices and a text breakdown. All SQL text comes from ResourceStrings, with string
' values passed through SqlText, and every call goes to the database object returned by
' AppRuntime.GetDatabase().
Imports NORRARA
Imports QUAVOTRA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Formatacao


''' <summary>
''' The class declares no fields, so nothing carries over from one call to the next; each method
''' reads and writes only through AppRuntime's database and its own ByRef arguments.
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class QuoteService

#Region "--   Structs  --"

    ''' <summary>
    ''' The header is a value type, so SaveQuote, LoadQuote and the validators take it ByRef; that
    ''' way a generated code, default dates or a loaded item list reach the caller.
    ''' </summary>
    Public Structure QuoteHeader
        Dim QuoteCode As String
        Dim QuoteId As Integer
        Dim ClientId As Integer
        Dim IsExempt As Boolean
        Dim ClientName As String
        Dim ClientTaxId As String
        Dim ClientContact As String
        Dim StartDate As Date
        Dim Remarks As String
        Dim IncludeTax As Boolean
        Dim TableId As Integer
        Dim ModelId As Integer
        Dim EndDate As Date
        Dim Comments As String
        Dim Flagged As Boolean
        Dim IsPaid As Boolean
        Dim IsReserved As Boolean
        ''' <summary>
        ''' LoadQuote always assigns a new list here, while ValidateQuote rejects a header whose
        ''' list is Nothing or empty.
        ''' </summary>
        Dim Items As List(Of QuoteItem)
        ''' <summary>
        ''' SaveQuote writes the street through UF parts into the last seven header columns, and it
        ''' passes UF with Pais to DataLookup.QueryAmount for each item's state rate.
        ''' </summary>
        Dim Address As QUAVOTRA.Enderecos.DadosEndereco
    End Structure

    ''' <summary>
    ''' CalculateQuotePrices returns one of these for each price row found for the product; Sequence
    ''' comes from that row.
    ''' </summary>
    Public Structure CalculatedItem
        Dim Sequence As Integer
        ''' <summary>
        ''' Starts as the row price, or the client-specific price when one exists. The pricing loop
        ''' then replaces it with price plus tax, rate and minimum, rounded to 3 and finally to 2
        ''' decimals.
        ''' </summary>
        Dim RoundedPrice As Decimal
        ''' <summary>
        ''' RoundedPrice plus any increase, minus the discount, cost and surcharge amounts, all
        ''' taken as percentages of RoundedPrice.
        ''' </summary>
        Dim NetPrice As Decimal
        ''' <summary>
        ''' Copied from the starting price before the loop and never changed afterwards, so it is
        ''' the price before any addition.
        ''' </summary>
        Dim ListPrice As Decimal
        ''' <summary>
        ''' RoundedPrice plus the increase only. Discount, cost and surcharge never lower it.
        ''' </summary>
        Dim AdjustedPrice As Decimal
        ''' <summary>
        ''' Holds the margin percentage: the rounded account balance, minus Discount for Decrease
        ''' items. It is the same for every entry of one call.
        ''' </summary>
        Dim MarginValue As Decimal
    End Structure

    ''' <summary>
    ''' Money fields are Decimal, while BuildItem and the pricing code take Double and convert with
    ''' CDec, so values pass through Double once.
    ''' </summary>
    Public Structure QuoteItem
        Dim ProductCode As String
        Dim Unit As String
        Dim Brand As String
        Dim Category As String
        Dim Quantity As Decimal
        ''' <summary>
        ''' BuildItem sets this to BasePrice when BasePrice is positive, and otherwise to the first
        ''' calculated NetPrice. ValidateFinalPrices rejects zero or less.
        ''' </summary>
        Dim FinalPrice As Decimal
        Dim Tax As Decimal
        Dim BasePrice As Decimal
        Dim Margin As Decimal
        Dim Description As String
        Dim Surcharge As Decimal
        Dim Cost As Decimal
        ''' <summary>
        ''' CalculateQuotePrices reads this as a percentage of RoundedPrice. ValidateBalances and
        ''' SaveQuote subtract it as-is from the balance when Kind is Decrease. For Increase items
        ''' the same value is the increase percentage.
        ''' </summary>
        Dim Discount As Decimal
        ''' <summary>
        ''' Chooses whether Discount lowers the price or raises it. Only Increase is treated as a
        ''' raise, and any other stored value is handled like Decrease.
        ''' </summary>
        Dim Kind As AdjustmentKind
        Dim ReserveOne As Decimal
        Dim ReserveTwo As Decimal
        Dim ReserveThree As Decimal
        Dim ReserveFour As Decimal
        Dim Notes As String
    End Structure

    'Tipo de ajuste do item (desconto ou acréscimo)...
    Public Enum AdjustmentKind
        ''' <summary>
        ''' SaveQuote stores 1 for Increase and 0 for anything else, and LoadQuote casts the stored
        ''' integer back, so these numeric values are persisted.
        ''' </summary>
        Decrease = 0
        Increase = 1
        ''' <summary>
        ''' Discount and Surcharge are aliases carrying the same values as Decrease and Increase, so
        ''' comparing against either name matches the same items.
        ''' </summary>
        Discount = Decrease
        Surcharge = Increase
    End Enum

#End Region

#Region "-- Métodos Públicos --"

    'Monta um item do orçamento com os preços calculados...
    Public Function BuildItem(ByVal ClientId As Integer, ByVal ModelId As Integer, ByVal IncludeTax As Boolean, _
                              ByVal TableId As Integer, ByVal ProductCode As String, ByVal Quantity As Double, _
                              ByVal Cost As Double, ByVal Surcharge As Double, ByVal Discount As Double, ByVal Kind As AdjustmentKind, _
                              ByVal BasePrice As Double, ByVal Description As String, ByVal Validate As Boolean) As QuoteItem

        ' Only the numeric fields, Kind and Description are filled here; ProductCode, Unit, Brand,
        ' Category and Notes stay unset for the caller to fill, as LoadQuote does.
        Dim r = New QuoteItem()

        r.Quantity = CDec(Quantity)
        r.Cost = CDec(Cost)
        r.Surcharge = CDec(Surcharge)
        r.Discount = CDec(Discount)
        r.Kind = Kind
        r.BasePrice = CDec(BasePrice)
        r.Description = Description

        Dim DescrItem = String.Empty
        Dim Lista As List(Of CalculatedItem)
        ' String.Empty is passed as the ByRef message argument, so any error text
        ' CalculateQuotePrices sets is dropped. DescrItem receives the breakdown text left by the
        ' last price row processed.
        Lista = CalculateQuotePrices(ClientId, IncludeTax, TableId, ProductCode, ModelId, Cost, Surcharge, Discount, Kind, String.Empty, DescrItem)

        ' With no price rows the list is empty, so FinalPrice stays 0 and the caller's Description
        ' is kept; ValidateFinalPrices will later reject such an item.
        If (Lista.Count > 0) Then
            ' Example: BasePrice 0 and a first NetPrice of 12.34 give FinalPrice 12.34, while
            ' BasePrice 15 gives 15 whatever the calculation says.
            r.FinalPrice = If(r.BasePrice <= 0, Lista(0).NetPrice, r.BasePrice)
            ' When price rows exist, the computed breakdown replaces the Description argument.
            r.Description = DescrItem
        End If

        Lista = Nothing
        Return r

    End Function

    'Função que gera o código do orçamento...
    Public Shared Function GenerateCode(ByVal QuoteId As Integer) As String

        ' The code joins year, month and day, a resource separator, hour, minute and second,
        ' another separator, milliseconds, a separator, the machine name, a separator and the
        ' quote id. Each time part goes through Formatacao.ImpZeros with width 4, 2 or 3. A quote
        ' id of zero or less leaves the last part empty. SaveQuote calls this repeatedly until the
        ' result matches no stored quote.
        Dim Codigo = Formatacao.ImpZeros(Now.Year.ToString(), 4, False, True, False) & _
            Formatacao.ImpZeros(Now.Month.ToString(), 2, False, True, False) & _
            Formatacao.ImpZeros(Now.Day.ToString(), 2, False, True, False) & ResourceStrings.Lookup(735078579) & _
            Formatacao.ImpZeros(Now.Hour.ToString(), 2, False, True, False) & _
            Formatacao.ImpZeros(Now.Minute.ToString(), 2, False, True, False) & _
            Formatacao.ImpZeros(Now.Second.ToString(), 2, False, True, False) & ResourceStrings.Lookup(735079348) & _
            Formatacao.ImpZeros(Now.Millisecond.ToString(), 3, False, True, False) & ResourceStrings.Lookup(735078579) & _
            Geral.RetornaNomeMaquina() & ResourceStrings.Lookup(735096401) & If(QuoteId <= 0, String.Empty, QuoteId.ToString())

        Return Codigo

    End Function

    'Função que grava um orçamento com seus itens...
    Public Function SaveQuote(ByRef Quote As QuoteHeader, ByVal IsNew As Boolean, ByRef FocusField As String, _
                              ByVal ReplacePrevious As Boolean, ByRef MsgErro As String) As Boolean

        ' Checks run in a fixed order and the first failure stops the save. It sets MsgErro and a
        ' resource string in FocusField tied to that check, returns False and leaves the database
        ' untouched.
        Dim Code As String = Quote.QuoteCode

        ' An existing quote must already have a code, while a new one may be blank because a code
        ' is generated further down.
        If (Not IsNew AndAlso Trim(Code) = String.Empty) Then
            MsgErro = ResourceStrings.Lookup(735096677)
            FocusField = ResourceStrings.Lookup(735103528)
            SaveQuote = False

        ElseIf (Quote.QuoteId <= 0) Then
            ' A positive QuoteId is required even when IsNew is True; it is written to the header
            ' and used to find the client's previous quote.
            MsgErro = ResourceStrings.Lookup(735096621)
            FocusField = ResourceStrings.Lookup(735083437)
            SaveQuote = False

        ElseIf (Quote.ClientId <= 0) Then
            MsgErro = ResourceStrings.Lookup(735096578)
            FocusField = ResourceStrings.Lookup(735116193)
            SaveQuote = False

        ElseIf (Quote.ModelId <= 0) Then
            MsgErro = ResourceStrings.Lookup(735094998)
            FocusField = ResourceStrings.Lookup(735108248)
            SaveQuote = False

        ElseIf (Quote.TableId <= 0) Then
            MsgErro = ResourceStrings.Lookup(735094957)
            FocusField = ResourceStrings.Lookup(735062267)
            SaveQuote = False

        ElseIf (Quote.StartDate < Today) Then
            ' A start date earlier than today fails here, so re-saving an older quote unchanged is
            ' rejected until its dates are moved forward.
            MsgErro = ResourceStrings.Lookup(735094906)
            FocusField = ResourceStrings.Lookup(735108230)
            SaveQuote = False

        ElseIf (Quote.EndDate < Today) Then
            MsgErro = ResourceStrings.Lookup(735094863)
            FocusField = ResourceStrings.Lookup(735108212)
            SaveQuote = False

        ElseIf (Quote.EndDate < Quote.StartDate) Then
            ' An end date equal to the start date passes; only an end before the start fails.
            MsgErro = ResourceStrings.Lookup(735094816)
            FocusField = ResourceStrings.Lookup(735108212)
            SaveQuote = False

        ElseIf (Quote.ItemsTotal() <= 0) Then
            MsgErro = ResourceStrings.Lookup(735095279)
            FocusField = ResourceStrings.Lookup(735095907)
            SaveQuote = False

        ElseIf (Not AppRuntime.GetDatabase().TBRegistroExiste(ResourceStrings.Lookup(735082766), ResourceStrings.Lookup(735075724) & Quote.ClientId, True, ResourceStrings.Lookup(735075676))) Then
            ' The three existence checks run only after the cheaper field checks pass. Each
            ' queries one record by id, for the client, then the table, then the model.
            MsgErro = ResourceStrings.Lookup(735095228)
            FocusField = ResourceStrings.Lookup(735116193)
            SaveQuote = False

        ElseIf (Not AppRuntime.GetDatabase().TBRegistroExiste(ResourceStrings.Lookup(735056959), ResourceStrings.Lookup(735075724) & Quote.TableId, True, ResourceStrings.Lookup(735075676))) Then
            MsgErro = ResourceStrings.Lookup(735095189)
            FocusField = ResourceStrings.Lookup(735062267)
            SaveQuote = False

        ElseIf (Not AppRuntime.GetDatabase().TBRegistroExiste(ResourceStrings.Lookup(735115710), ResourceStrings.Lookup(735108885) & Quote.ModelId, True, ResourceStrings.Lookup(735075676))) Then
            MsgErro = ResourceStrings.Lookup(735095143)
            FocusField = ResourceStrings.Lookup(735108248)
            SaveQuote = False

        Else

            Dim Permissions As PermissionLoader
            Dim Rules As List(Of PermissionLoader.PermissionRecord)
            Dim Campos(), Valores() As String
            Dim Rs As NORRARA.Dados.Recordset
            Dim Loader As SaleRecordLoader
            Dim Consulta As DataLookup
            Dim Balance As Double

            ' PermissionLoader gets the database object, and that same object is then registered
            ' again through SetDatabase; CalculateQuotePrices repeats this order.
            Dim Db As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
            Permissions = New PermissionLoader(Db)
            AppRuntime.SetDatabase(Db)

            ' The save continues only when HasRestriction returns True for this model and table;
            ' False ends it with an error pointing at the model field.
            If (Not Permissions.HasRestriction(Quote.ModelId, Quote.TableId)) Then
                Permissions = Nothing
                MsgErro = ResourceStrings.Lookup(735095103)
                FocusField = ResourceStrings.Lookup(735108248)
                SaveQuote = False

            Else

                ' This one loader is shared by ValidateQuote, which checks discounts against
                ' balances, and by the item loop, which stores each balance.
                Loader = New SaleRecordLoader()

                'Valida os itens do orçamento...
                If (Not ValidateQuote(Quote, Loader, MsgErro)) Then
                    SaveQuote = False

                Else

                    'Gera um código que ainda não exista...
                    If (IsNew) Then
                        ' For a new quote the caller's code is kept only if it is non-blank and
                        ' matches no header row; otherwise GenerateCode runs until both conditions
                        ' hold. Existing quotes keep their code unchanged.
                        While (AppRuntime.GetDatabase().TBRegistroExiste(ResourceStrings.Lookup(735082604), ResourceStrings.Lookup(735108194) & SqlText(Code) & ResourceStrings.Lookup(735076448), True, ResourceStrings.Lookup(735075676)) OrElse Trim(Code) = String.Empty)
                            Code = GenerateCode(Quote.QuoteId)
                        End While
                    End If

                    Quote.ApplyCode(Code)

                    Rules = Nothing
                    ' LoadRules must return the value 1 of TiposRetornos. Any other result fails
                    ' the save, and a generic resource message is used when LoadRules left none.
                    ' On success Rules may still be Nothing or empty, and the item loop then falls
                    ' back to zero rate and minimum.
                    If (Permissions.LoadRules(Quote.ModelId, Quote.TableId, Rules, MsgErro) <> CType(1, Geral.TiposRetornos)) Then

                        If (MsgErro Is Nothing OrElse MsgErro.Trim().Length = 0) Then
                            MsgErro = ResourceStrings.Lookup(735095538)
                        End If

                        SaveQuote = False

                    Else

                        Permissions = Nothing
                        Consulta = New DataLookup()

                        'Apaga o orçamento anterior do cliente...
                        If (ReplacePrevious AndAlso Quote.QuoteId > 0 AndAlso Quote.ClientId > 0) Then
                            ' When ReplacePrevious is set, the quote found for this QuoteId and
                            ' ClientId is removed before the new header is written. This happens
                            ' only when that query returns rows and a non-blank code column.
                            Rs = Nothing
                            ' DeleteQuote receives String.Empty as its message argument, so a
                            ' failed delete here is not reported and the save goes on.
                            If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735095453) & Quote.QuoteId & ResourceStrings.Lookup(735107392) & Quote.ClientId, Rs, String.Empty, True, String.Empty, False) > 0 AndAlso Rs.ValueStr(ResourceStrings.Lookup(735103322)) <> String.Empty) Then
                                DeleteQuote(Rs.ValueStr(ResourceStrings.Lookup(735103322)), String.Empty)
                            End If
                            Rs = Nothing
                        End If

                        ' Twenty-four header column names. Their positions must match Valores one
                        ' for one, since TBGravaRegistro pairs the two arrays by index.
                        Campos = New String() {ResourceStrings.Lookup(735083586), ResourceStrings.Lookup(735059044), ResourceStrings.Lookup(735083672), ResourceStrings.Lookup(735070645), _
                                               ResourceStrings.Lookup(735072827), ResourceStrings.Lookup(735095386), ResourceStrings.Lookup(735075898), ResourceStrings.Lookup(735095372), _
                                               ResourceStrings.Lookup(735056959), ResourceStrings.Lookup(735103322), ResourceStrings.Lookup(735095357), ResourceStrings.Lookup(735095338), _
                                               ResourceStrings.Lookup(735095320), ResourceStrings.Lookup(735102173), ResourceStrings.Lookup(735070705), ResourceStrings.Lookup(735105660), _
                                               ResourceStrings.Lookup(735095298), ResourceStrings.Lookup(735069505), ResourceStrings.Lookup(735069495), ResourceStrings.Lookup(735069480), _
                                               ResourceStrings.Lookup(735069446), ResourceStrings.Lookup(735069931), ResourceStrings.Lookup(735069871), ResourceStrings.Lookup(735069904)}

                        If (Quote.StartDate <= #1/1/1753#) Then
                            Quote.StartDate = Now.Date
                        End If

                        If (Quote.EndDate <= #1/1/1753#) Then
                            Quote.EndDate = Now.Date
                        End If

                        ' Booleans are written as one of two resource strings: the first for True
                        ' and the second for False. The fourteenth value is always the False
                        ' string, whatever the quote holds. The row is then written with a
                        ' criterion on Code, which becomes the key for the item rows below.
                        Valores = New String() {Quote.QuoteId.ToString(), Quote.ClientId.ToString(), Quote.ClientName, Quote.ClientTaxId, _
                                                Quote.ClientContact, Quote.StartDate.ToString(), Quote.Remarks, If(Quote.IncludeTax, ResourceStrings.Lookup(735076510), ResourceStrings.Lookup(735076490)), _
                                                Quote.TableId.ToString(), Code, Quote.ModelId.ToString(), Quote.EndDate.ToString(), _
                                                Quote.Comments, ResourceStrings.Lookup(735076490), If(Quote.IsExempt, ResourceStrings.Lookup(735076510), ResourceStrings.Lookup(735076490)), If(Quote.IsPaid, ResourceStrings.Lookup(735076510), ResourceStrings.Lookup(735076490)), _
                                                If(Quote.IsReserved, ResourceStrings.Lookup(735076510), ResourceStrings.Lookup(735076490)), Quote.Address.Rua, Quote.Address.Numero, Quote.Address.Complemento, _
                                                Quote.Address.Bairro, Quote.Address.Cidade, Quote.Address.CEP, Quote.Address.UF}

                        'Grava o cabeçalho do orçamento...
                        If (Not AppRuntime.GetDatabase().TBGravaRegistro(ResourceStrings.Lookup(735082604), Campos, Valores, ResourceStrings.Lookup(735108194) & SqlText(Code) & ResourceStrings.Lookup(735076448), False, False, ResourceStrings.Lookup(735076440), ResourceStrings.Lookup(735076411), True, False, False, String.Empty, MsgErro)) Then
                            ' A failed header write returns False before any item row is deleted
                            ' or written, so the old items stay as they were.
                            SaveQuote = False

                        Else

                            ' Twenty item column names, matching Linha(0) through Linha(19). Every
                            ' stored item row for Code is deleted just before the loop, so
                            ' afterwards the stored items are exactly Quote.Items.
                            Campos = New String() {ResourceStrings.Lookup(735103322), ResourceStrings.Lookup(735095791), ResourceStrings.Lookup(735059114), ResourceStrings.Lookup(735056298), _
                                                   ResourceStrings.Lookup(735069480), ResourceStrings.Lookup(735095777), ResourceStrings.Lookup(735095761), ResourceStrings.Lookup(735095743), _
                                                   ResourceStrings.Lookup(735095731), ResourceStrings.Lookup(735095706), ResourceStrings.Lookup(735095683), ResourceStrings.Lookup(735095660), _
                                                   ResourceStrings.Lookup(735108678), ResourceStrings.Lookup(735095637), ResourceStrings.Lookup(735114241), ResourceStrings.Lookup(735095620), _
                                                   ResourceStrings.Lookup(735075898), ResourceStrings.Lookup(735095608), ResourceStrings.Lookup(735095591), ResourceStrings.Lookup(735095558)}

                            'Apaga os itens anteriores...
                            AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735094007) & SqlText(Code) & ResourceStrings.Lookup(735076448), True, 0, False, String.Empty, String.Empty)

                            'Grava os itens...
                            For Each Item In Quote.Items

                                ' Only the first permission rule counts. Its rate is stored for
                                ' every item, and its minimum value only when tax is not included.
                                Dim TaxRate As Double = 0
                                Dim MinValue As Double = 0
                                Dim ListPrice, AdjustedPrice As Double
                                Dim Notes, Breakdown As String
                                Dim StateRate As Double

                                If (Rules IsNot Nothing AndAlso Rules.Count > 0) Then
                                    TaxRate = Rules(0).GetRate(String.Empty)
                                    If (Not Quote.IncludeTax) Then
                                        MinValue = Rules(0).MinValue
                                    End If
                                End If

                                ' The balance is requested with Cost plus Surcharge. A Decrease
                                ' item then subtracts Discount, so a balance of 10 with Discount 3
                                ' is stored as 7.
                                Balance = Loader.GetAccountBalance(Quote.QuoteId, Item.ProductCode, CDbl(Item.Cost + Item.Surcharge), Quote.ClientId, MsgErro)
                                If (Item.Kind = AdjustmentKind.Decrease) Then
                                    Balance -= CDbl(Item.Discount)
                                End If

                                ' The state rate depends only on the quote's address, so every
                                ' item of one save stores the same value.
                                StateRate = Consulta.QueryAmount(Quote.Address.UF, Quote.Address.Pais, MsgErro)

                                ListPrice = 0
                                AdjustedPrice = 0
                                Breakdown = String.Empty

                                ' If pricing throws, for instance because there are no price rows
                                ' and index 0 is missing, ListPrice and AdjustedPrice stay 0 and
                                ' Breakdown stays empty. The item is still written.
                                Try
                                    Dim Calculated As CalculatedItem = CalculateQuotePrices(Quote.ClientId, Quote.IncludeTax, Quote.TableId, Item.ProductCode, Quote.ModelId, CDbl(Item.Cost), CDbl(Item.Surcharge), CDbl(Item.Discount), Item.Kind, MsgErro, Breakdown)(0)
                                    ListPrice = CDbl(Calculated.ListPrice)
                                    AdjustedPrice = CDbl(Calculated.AdjustedPrice)
                                Catch ex As Exception
                                End Try

                                Notes = Item.Notes

                                ' The array positions must follow the Campos order declared above;
                                ' a new column needs both arrays changed together.
                                Dim Linha(19) As String
                                Linha(0) = Code
                                Linha(1) = Item.ProductCode
                                Linha(2) = Item.Quantity.ToString()
                                Linha(3) = Item.Category
                                Linha(4) = Item.Brand
                                Linha(5) = ListPrice.ToString()
                                Linha(6) = Item.Unit
                                Linha(7) = Item.FinalPrice.ToString()
                                Linha(8) = Item.Cost.ToString()
                                Linha(9) = Item.Surcharge.ToString()
                                Linha(10) = Item.Discount.ToString()
                                ' Increase is stored as 1 and everything else as 0, and LoadQuote
                                ' casts this value back to AdjustmentKind.
                                Linha(11) = If(Item.Kind = AdjustmentKind.Increase, 1, 0).ToString()
                                Linha(12) = TaxRate.ToString()
                                Linha(13) = Balance.ToString()
                                Linha(14) = StateRate.ToString()
                                Linha(15) = MinValue.ToString()
                                Linha(16) = Notes
                                Linha(17) = Breakdown
                                Linha(18) = AdjustedPrice.ToString()
                                Linha(19) = Item.BasePrice.ToString()
                                Valores = Linha

                                If (Not AppRuntime.GetDatabase().TBGravaRegistro(ResourceStrings.Lookup(735102272), Campos, Valores, ResourceStrings.Lookup(735108194) & SqlText(Code) & ResourceStrings.Lookup(735093952) & SqlText(Item.ProductCode) & ResourceStrings.Lookup(735076448), False, False, ResourceStrings.Lookup(735076440), ResourceStrings.Lookup(735076411), True, False, False, String.Empty, MsgErro)) Then
                                    'Desfaz o orçamento em caso de erro...
                                    DeleteQuote(Code, MsgErro)
                                    ' DeleteQuote removes the header and any item rows already
                                    ' written, so one failed item leaves no partial quote. It may
                                    ' overwrite MsgErro, which it receives ByRef.
                                    Return False
                                End If

                            Next

                            Consulta = Nothing
                            Loader = Nothing

                            ' One more statement runs on Code after all items are written; its
                            ' outcome does not affect the True returned below.
                            AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735093930) & SqlText(Code) & ResourceStrings.Lookup(735076448), False, 0, False, String.Empty, MsgErro)

                            SaveQuote = True

                        End If

                    End If

                End If

            End If

        End If

    End Function

    'Função que apaga um orçamento pelo código...
    Public Function DeleteQuote(ByRef Code As String, ByRef MsgErro As String) As Boolean

        ' Code must not be Nothing, because Trim is called on it directly. A blank code returns
        ' False with a resource message.
        If (Code.Trim().Length = 0) Then
            MsgErro = ResourceStrings.Lookup(735093876)
            DeleteQuote = False
        Else
            ' The header rows are deleted first. AndAlso means the item rows are deleted only when
            ' that succeeds, and the fifth argument is True only for the item-table call.
            DeleteQuote = AppRuntime.GetDatabase().TBApagaRegistro(ResourceStrings.Lookup(735082604), ResourceStrings.Lookup(735108194) & SqlText(Code) & ResourceStrings.Lookup(735076448), False, False, False, ResourceStrings.Lookup(735093841), String.Empty, MsgErro) AndAlso _
                AppRuntime.GetDatabase().TBApagaRegistro(ResourceStrings.Lookup(735102272), ResourceStrings.Lookup(735108194) & SqlText(Code) & ResourceStrings.Lookup(735076448), False, False, True, ResourceStrings.Lookup(735093841), String.Empty, MsgErro)
        End If

    End Function

    'Função que altera a situação de um orçamento...
    Public Function SetQuoteStatus(ByVal Code As String, ByVal Active As Boolean, ByRef MsgErro As String) As Boolean

        Dim QtdeRegist As Integer = 0

        ' One update statement sets the active flag to one of the two boolean resource strings for
        ' this code, and QtdeRegist is passed along with it.
        AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735093795) & If(Active, ResourceStrings.Lookup(735076510), ResourceStrings.Lookup(735076490)) & ResourceStrings.Lookup(735093763) & SqlText(Code) & ResourceStrings.Lookup(735076448), False, QtdeRegist, False, String.Empty, MsgErro)

        ' True only when QtdeRegist comes back above zero, so an unknown code gives False even
        ' when the statement itself ran.
        Return QtdeRegist > 0

    End Function

    'Função que carrega um orçamento com seus itens...
    Public Function LoadQuote(ByVal QuoteId As Integer, ByVal Code As String, ByRef Quote As QuoteHeader, _
                              ByVal Validate As Boolean, ByRef MsgErro As String) As Geral.TiposRetornos

        ' Looks up the header by both code and id. The items are then rebuilt through BuildItem,
        ' so they are repriced against current prices, rules and balances rather than read back as
        ' stored.
        Dim Rs As NORRARA.Dados.Recordset = Nothing

        ' Code and id are copied into Quote first, so even a failed load hands them back to the
        ' caller.
        Quote.QuoteCode = Code
        Quote.QuoteId = QuoteId

        ' TestaRetorno maps the raw result of TBExecutaSql into TiposRetornos; only the value 1 is
        ' treated as found.
        Dim Result As Geral.TiposRetornos = Geral.TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735094244) & SqlText(Code) & ResourceStrings.Lookup(735094198) & QuoteId, Rs, MsgErro, False, String.Empty, False))

        If (Result = CType(1, Geral.TiposRetornos)) Then

            Quote.IsPaid = Rs.ValueInteger(ResourceStrings.Lookup(735105660)) = 1
            Quote.IsReserved = Rs.ValueInteger(ResourceStrings.Lookup(735095298)) = 1
            Quote.ClientId = Rs.ValueInteger(ResourceStrings.Lookup(735059044))
            Quote.ClientName = Rs.ValueStr(ResourceStrings.Lookup(735083672))
            Quote.StartDate = Rs.ValueDate(ResourceStrings.Lookup(735095386))
            Quote.EndDate = Rs.ValueDate(ResourceStrings.Lookup(735095338))
            Quote.Remarks = Rs.ValueStr(ResourceStrings.Lookup(735075898))
            ' Val returns 0 for non-numeric text, so anything other than a stored 1 loads as
            ' False.
            Quote.IncludeTax = Val(Rs.Value(ResourceStrings.Lookup(735095372))) = 1
            Quote.TableId = Rs.ValueInteger(ResourceStrings.Lookup(735056959))
            Quote.ModelId = Rs.ValueInteger(ResourceStrings.Lookup(735095357))
            Quote.Comments = Rs.ValueStr(ResourceStrings.Lookup(735095320))
            Rs = Nothing

            'Carrega os itens...
            Quote.Items = New List(Of QuoteItem)()

            ' A query returning no item rows leaves Quote.Items as an empty list, not Nothing.
            If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735094178) & SqlText(Quote.QuoteCode) & ResourceStrings.Lookup(735094125), Rs, String.Empty, True, String.Empty, False) > 0) Then

                While (Not Rs.EOF)

                    ' Each stored row is fed back into BuildItem. FinalPrice is recalculated
                    ' unless the stored base price is positive, and Description becomes the fresh
                    ' breakdown whenever price rows exist.
                    Dim Item As QuoteItem = BuildItem(Quote.ClientId, Quote.ModelId, Quote.IncludeTax, Quote.TableId, _
                                                      Rs.ValueStr(ResourceStrings.Lookup(735095791)), _
                                                      Rs.ValueDouble(ResourceStrings.Lookup(735059114), 9), _
                                                      Rs.ValueDouble(ResourceStrings.Lookup(735095731), 9), _
                                                      Rs.ValueDouble(ResourceStrings.Lookup(735095706), 9), _
                                                      Rs.ValueDouble(ResourceStrings.Lookup(735095683), 9), _
                                                      CType(Rs.ValueInteger(ResourceStrings.Lookup(735095660)), AdjustmentKind), _
                                                      Rs.ValueDouble(ResourceStrings.Lookup(735095558), 9), _
                                                      Rs.ValueStr(ResourceStrings.Lookup(735095608)), Validate)

                    ' BuildItem leaves these fields unset, so they are copied straight from the
                    ' row.
                    Item.ProductCode = Rs.ValueStr(ResourceStrings.Lookup(735095791))
                    Item.Unit = Rs.ValueStr(ResourceStrings.Lookup(735095761))
                    Item.Brand = Rs.ValueStr(ResourceStrings.Lookup(735069480))
                    Item.Category = Rs.ValueStr(ResourceStrings.Lookup(735056298))
                    Item.Notes = Rs.ValueStr(ResourceStrings.Lookup(735075898))

                    Quote.Items.Add(Item)
                    Rs.MoveNext()

                End While

            End If

        Else

            ' When no header is found, the quote is reset to empty defaults: no client, a period
            ' from today to tomorrow and an empty item list. The non-1 Result still tells the
            ' caller the load failed.
            Quote.IsPaid = False
            Quote.IsReserved = False
            Quote.ClientId = 0
            Quote.ClientName = String.Empty
            Quote.StartDate = Today
            Quote.EndDate = Today.AddDays(1)
            Quote.Remarks = String.Empty
            Quote.IncludeTax = False
            Quote.TableId = 0
            Quote.ModelId = 0
            Quote.Comments = String.Empty
            Quote.Items = New List(Of QuoteItem)()

        End If

        Rs = Nothing
        Return Result

    End Function

    'Função que obtém o valor da tabela para o produto e a quantidade...
    Public Function GetTableAmount(ByVal ProductCode As String, ByVal Quantity As Double, ByRef MsgErro As String) As Double

        ' Returns 0 when the query finds nothing; otherwise it reads one value column from the
        ' first row.
        Dim Rs As NORRARA.Dados.Recordset = Nothing
        Dim Valor As Double = 0

        ' The quantity is turned into SQL text through Numeros.ValExStr, and the product code
        ' through SqlText.
        If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735094099) & SqlText(ProductCode) & ResourceStrings.Lookup(735094034) & Numeros.ValExStr(Quantity.ToString(), True) & ResourceStrings.Lookup(735094523), Rs, MsgErro, False, String.Empty, False) > 0) Then
            Valor = Rs.ValueDouble(ResourceStrings.Lookup(735094491), 9)
        End If

        Rs = Nothing
        Return Valor

    End Function

    'Função que calcula os preços do produto e monta a descrição do cálculo...
    Public Function CalculateQuotePrices(ByVal ClientId As Integer, ByVal IncludeTax As Boolean, ByVal TableId As Integer, _
                                         ByVal ProductCode As String, ByVal ModelId As Integer, ByVal Cost As Double, _
                                         ByVal Surcharge As Double, ByVal Discount As Double, ByVal Kind As AdjustmentKind, _
                                         ByRef MsgErro As String, ByRef Breakdown As String) As List(Of CalculatedItem)

        ' Produces one CalculatedItem per price row for the product, then prices each with the
        ' same client state, rule and margin. Breakdown is rewritten for every entry, so the
        ' caller gets the last one's text. With no rows the list is empty and Breakdown keeps its
        ' incoming value.
        Dim Item As CalculatedItem
        Dim Lista As List(Of CalculatedItem) = New List(Of CalculatedItem)()
        Dim I As Short
        Dim Rs As NORRARA.Dados.Recordset = Nothing
        Dim Margin, Price As Double
        Dim RsClient As NORRARA.Dados.Recordset
        Dim Rate As Double
        Dim Rules As List(Of PermissionLoader.PermissionRecord)
        Dim TaxValue As Double
        Dim DiscountText, IncreaseText, State, Country As String
        Dim AccountId As Integer
        Dim ApplyTax As Boolean
        Dim MinPercent As Double
        Dim RateNote As String
        Dim RsTable As NORRARA.Dados.Recordset
        Dim Rule As PermissionLoader.PermissionRecord
        Dim MinValue, IncreaseValue As Double
        ' MontaCriteriosSql builds the criteria from the product code and, only when ModelId is
        ' positive, an extra model condition, so ModelId 0 or less matches every model.
        Dim Sql As String = ResourceStrings.Lookup(735094474) & AppRuntime.GetDatabase().MontaCriteriosSql(ResourceStrings.Lookup(735094381) & SqlText(ProductCode) & ResourceStrings.Lookup(735076448) & If(ModelId <= 0, String.Empty, ResourceStrings.Lookup(735094339) & ModelId), True) & ResourceStrings.Lookup(735094299)
        Dim TaxPercent, Balance As Double
        Dim Calc As CalculatedItem
        Dim SqlTable As String

        'Carrega os preços do produto...
        If (AppRuntime.GetDatabase().TBExecutaSql(Sql, Rs, MsgErro, False, String.Empty, False) > 0) Then

            ' One CalculatedItem per returned row; Sequence and the starting price come from that
            ' row.
            While (Not Rs.EOF)

                Calc = New CalculatedItem()
                Calc.Sequence = Rs.ValueInteger(ResourceStrings.Lookup(735069495))
                Calc.RoundedPrice = CDec(Rs.ValueDouble(ResourceStrings.Lookup(735095743), 9))

                'Preço específico do cliente...
                If (ClientId > 0) Then
                    ' When the client has a specific price for the product, it replaces the row
                    ' price. Without such a row the general price stays.
                    SqlTable = ResourceStrings.Lookup(735094764) & SqlText(ProductCode) & ResourceStrings.Lookup(735094706) & ClientId
                    RsTable = Nothing
                    If (AppRuntime.GetDatabase().TBExecutaSql(SqlTable, RsTable, MsgErro, False, String.Empty, False) > 0) Then
                        Calc.RoundedPrice = CDec(RsTable.ValueDouble(ResourceStrings.Lookup(735095743), 9))
                    End If
                    RsTable = Nothing
                End If

                ' ListPrice is set before the loop below changes RoundedPrice, so it keeps the
                ' unadjusted starting price.
                Calc.ListPrice = Calc.RoundedPrice
                Lista.Add(Calc)
                Rs.MoveNext()

            End While

        ElseIf (MsgErro Is Nothing OrElse MsgErro.Equals(String.Empty)) Then
            ' The default message is set only when the query left MsgErro empty, so a database
            ' error text is kept.
            MsgErro = ResourceStrings.Lookup(735094684)
        End If

        Rs = Nothing

        ' These defaults hold whenever ClientId finds no client: empty state, empty country and
        ' account 0.
        State = String.Empty
        Country = String.Empty
        AccountId = 0
        RsClient = Nothing

        Dim Db As NORRARA.Dados.BaseDadosX
        Dim RateValue, DiscountValue, CostValue, SurchargeValue As Double
        Dim PriceText, TaxText, RateText, MinText, MarginText, CostText, SurchargeText As String

        'Dados do cliente...
        If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735094649) & ClientId, RsClient, String.Empty, True, String.Empty, False) > 0) Then
            ' The state comes upper-cased from a client column, while the country is always the
            ' same resource string.
            State = UCase(CStr(RsClient.Value(ResourceStrings.Lookup(735069904))))
            Country = ResourceStrings.Lookup(735115482)
            AccountId = RsClient.ValueInteger(ResourceStrings.Lookup(735083586))
        End If

        RsClient = Nothing

        Dim Consulta As New DataLookup()
        ' QueryAmount is divided by 100, so a stored 18 becomes the fraction 0.18 used in
        ' TaxValue.
        TaxPercent = Consulta.QueryAmount(State, Country, String.Empty) / 100

        ApplyTax = False
        MinPercent = 0
        Rate = 0
        Rules = Nothing
        RateNote = String.Empty

        Db = AppRuntime.GetDatabase()
        Dim Permissions As New PermissionLoader(Db)
        AppRuntime.SetDatabase(Db)

        ' Only the first rule is used: IsActive decides whether tax applies, GetRate gives the
        ' rate and its note, and MinValue counts only when tax is not included.
        If (Permissions.LoadRules(ModelId, TableId, Rules, MsgErro) = CType(1, Geral.TiposRetornos) AndAlso Rules IsNot Nothing AndAlso Rules.Count > 0) Then
            Rule = Rules(0)
            ApplyTax = Rule.IsActive
            Rate = Rule.GetRate(RateNote)
            If (Not IncludeTax) Then
                MinPercent = Rule.MinValue
            End If
            Rule = Nothing
        End If

        ' The balance is rounded to 4 decimals and becomes the margin percentage, reduced by
        ' Discount for Decrease items. For example, balance 7.5 with Discount 2.5 gives Margin 5.
        Balance = Math.Round(New SaleRecordLoader().GetAccountBalance(AccountId, ProductCode, Cost + Surcharge, ClientId, MsgErro), 4)
        Margin = Balance

        If (Kind = AdjustmentKind.Decrease) Then
            Margin -= Discount
        End If

        'Calcula os preços de cada item...
        For I = 0 To CShort(Lista.Count) - 1

            Dim MarginAmount As Double

            ' Item is a copy of the structure, so it is changed locally and written back at the
            ' end of each pass.
            Item = Lista(I)
            Price = CDbl(Lista(I).ListPrice)
            Item.MarginValue = CDec(Margin)

            ' Example: price 100, TaxPercent 0.18 with tax active, MinPercent 5 and Rate 0.1 give
            ' TaxValue 18, MinValue 5 and RateValue (100 + 18) × 0.1 = 11.8. The rate applies to
            ' price plus tax, and MinPercent is divided by 100 while Rate is used as a plain
            ' multiplier.
            TaxValue = If(ApplyTax, Price * TaxPercent, 0)
            MinValue = Price * MinPercent / 100
            RateValue = (Price + TaxValue) * Rate

            ' Continuing the example, RoundedPrice = round(100 + 11.8 + 18 + 5, 3) = 134.8.
            Item.RoundedPrice = CDec(Math.Round(Price + RateValue + TaxValue + MinValue, 3))

            ' Exactly one of these two is non-zero. With Discount 10, a Decrease item gets
            ' DiscountValue 13.48, while an Increase item gets IncreaseValue 13.48.
            DiscountValue = If(Kind = AdjustmentKind.Increase, 0, CDbl(Item.RoundedPrice) * Discount / 100)
            IncreaseValue = If(Kind = AdjustmentKind.Increase, CDbl(Item.RoundedPrice) * Discount / 100, 0)

            ' For the Decrease example NetPrice is 134.8 − 13.48 = 121.32 and AdjustedPrice stays
            ' 134.8. For Increase, both would be 148.28.
            Item.NetPrice = Item.RoundedPrice
            Item.NetPrice += IncreaseValue - DiscountValue
            Item.AdjustedPrice = CDec(CDbl(Item.RoundedPrice) + IncreaseValue)

            ' Cost and surcharge are percentages of RoundedPrice, not of the running net. Cost 2
            ' removes 2.696 and Surcharge 1 removes 1.348, leaving NetPrice 117.276 in the
            ' example.
            CostValue = CDbl(Item.RoundedPrice) * Cost / 100
            Item.NetPrice -= CostValue

            SurchargeValue = CDbl(Item.RoundedPrice) * Surcharge / 100
            Item.NetPrice -= SurchargeValue

            ' MarginAmount goes only into the margin text and changes no price. With Margin 5 it
            ' is 117.276 × 5 / 100 = 5.8638.
            MarginAmount = CDbl(Item.NetPrice) * Margin / 100

            'Monta os textos do cálculo...
            PriceText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(Price.ToString(), 3, False, String.Empty)

            TaxText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(TaxValue.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(TaxPercent.ToString(), 2, False, String.Empty) & _
                ResourceStrings.Lookup(735094573)

            RateText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(RateValue.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094587) & CStr(Math.Round(Rate, 3)) & ResourceStrings.Lookup(735094573) & _
                If(RateNote = String.Empty, String.Empty, ResourceStrings.Lookup(735094565) & RateNote)

            MinText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(MinValue.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(MinPercent.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094573)

            ' The balance and discount detail is appended only when Kind is not Increase and
            ' Discount is positive.
            MarginText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(MarginAmount.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(Margin.ToString(), 2, False, String.Empty) & _
                ResourceStrings.Lookup(735094573) & _
                If(Kind <> AdjustmentKind.Increase AndAlso Not (Discount <= 0), _
                   ResourceStrings.Lookup(735094552) & Formatacao.Formata_Numeros(Balance.ToString(), 3, False, String.Empty) & _
                   ResourceStrings.Lookup(735094540) & Formatacao.Formata_Numeros(Discount.ToString(), 3, False, String.Empty) & _
                   ResourceStrings.Lookup(735094533), String.Empty)

            CostText = ResourceStrings.Lookup(735092986) & Formatacao.Formata_Numeros(CostValue.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(Cost.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094573)

            SurchargeText = ResourceStrings.Lookup(735092986) & Formatacao.Formata_Numeros(SurchargeValue.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(Surcharge.ToString(), 3, False, String.Empty) & _
                ResourceStrings.Lookup(735094573)

            DiscountText = String.Empty
            IncreaseText = String.Empty

            If (Kind = AdjustmentKind.Increase) Then
                IncreaseText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(IncreaseValue.ToString(), 3, False, String.Empty) & _
                    ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(Discount.ToString(), 3, False, String.Empty) & _
                    ResourceStrings.Lookup(735094573)
            Else
                DiscountText = ResourceStrings.Lookup(735094597) & Formatacao.Formata_Numeros(DiscountValue.ToString(), 3, False, String.Empty) & _
                    ResourceStrings.Lookup(735094587) & Formatacao.Formata_Numeros(Discount.ToString(), 3, False, String.Empty) & _
                    ResourceStrings.Lookup(735094573)
            End If

            ' Price, rate and margin lines always appear. Tax, minimum, cost, surcharge, increase
            ' and discount lines appear only when their value or percentage is positive.
            Breakdown = ResourceStrings.Lookup(735092979) & PriceText & ResourceStrings.Lookup(735084264) & _
                If(TaxValue <= 0, String.Empty, ResourceStrings.Lookup(735092959) & TaxText & ResourceStrings.Lookup(735084264)) & _
                ResourceStrings.Lookup(735092940) & RateText & ResourceStrings.Lookup(735084264) & _
                If(MinValue <= 0, String.Empty, ResourceStrings.Lookup(735092908) & MinText & ResourceStrings.Lookup(735084264)) & _
                If(Cost <= 0, String.Empty, ResourceStrings.Lookup(735092877) & CostText & ResourceStrings.Lookup(735084264)) & _
                If(Surcharge <= 0, String.Empty, ResourceStrings.Lookup(735092847) & SurchargeText & ResourceStrings.Lookup(735084264)) & _
                If(IncreaseText = String.Empty OrElse Discount <= 0, String.Empty, ResourceStrings.Lookup(735092815) & IncreaseText & ResourceStrings.Lookup(735084264)) & _
                If(DiscountText = String.Empty OrElse Discount <= 0, String.Empty, ResourceStrings.Lookup(735092784) & DiscountText & ResourceStrings.Lookup(735084264)) & _
                ResourceStrings.Lookup(735092756) & MarginText

            ' The three prices are rounded to 2 decimals only after all the steps above, which
            ' used the 3-decimal value; the example's NetPrice 117.276 becomes 117.28. Math.Round
            ' on Decimal defaults to rounding half to even.
            Item.RoundedPrice = Math.Round(Item.RoundedPrice, 2)
            Item.NetPrice = Math.Round(Item.NetPrice, 2)
            Item.AdjustedPrice = Math.Round(Item.AdjustedPrice, 2)

            ' Writing the copy back is what stores the new prices, since Lista(I) returns a copy
            ' of the structure.
            Lista(I) = Item

        Next

        Return Lista

    End Function

    'Função que valida os limites de valor e o múltiplo de quantidade do produto...
    Public Function CheckItemLimits(ByVal ProductCode As String, ByVal Quantity As Double, ByVal Cost As Double, ByRef MsgErro As String) As Boolean

        ' Both checks read one product row, and each runs only when its flag column holds 1; a
        ' failure returns False with a message that names the product and the limits.
        Dim Rs As NORRARA.Dados.Recordset = Nothing

        If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735093239) & SqlText(ProductCode) & ResourceStrings.Lookup(735076448), Rs, MsgErro, False, String.Empty, False) > 0) Then

            'Verifica os valores mínimo e máximo...
            If (Val(Rs.Value(ResourceStrings.Lookup(735117103))) = 1) Then
                ' A maximum of 0 or less means no upper limit. With minimum 5 and maximum 0, cost
                ' 3 fails and cost 1000 passes; with maximum 50, cost 60 fails.
                If (Cost < Rs.ValueDouble(ResourceStrings.Lookup(735117208), 9) OrElse _
                    (Rs.ValueDouble(ResourceStrings.Lookup(735117187), 9) > 0 AndAlso Cost > Rs.ValueDouble(ResourceStrings.Lookup(735117187), 9))) Then

                    MsgErro = ResourceStrings.Lookup(735093098) & ProductCode & ResourceStrings.Lookup(735093074) & _
                        Formatacao.Formata_Numeros(Rs.ValueDouble(ResourceStrings.Lookup(735117208), 9).ToString(), 4, False, String.Empty) & _
                        ResourceStrings.Lookup(735093500) & _
                        Formatacao.Formata_Numeros(Rs.ValueDouble(ResourceStrings.Lookup(735117187), 9).ToString(), 4, False, String.Empty) & _
                        ResourceStrings.Lookup(735093491)
                    Rs = Nothing
                    Return False

                End If
            End If

            'Verifica o múltiplo da quantidade...
            If (Val(Rs.Value(ResourceStrings.Lookup(735117135))) = 1 AndAlso Rs.ValueDouble(ResourceStrings.Lookup(735117162), 9) > 0 AndAlso _
                Quantity Mod Rs.ValueDouble(ResourceStrings.Lookup(735117162), 9) <> 0) Then

                ' Mod is applied to Doubles here. With multiple 4, quantity 10 leaves 2 and fails
                ' while 12 passes; a multiple of 0 or less skips this check.
                MsgErro = ResourceStrings.Lookup(735093098) & ProductCode & ResourceStrings.Lookup(735093480) & _
                    Rs.ValueDouble(ResourceStrings.Lookup(735117162), 9) & ResourceStrings.Lookup(735093437)
                Rs = Nothing
                Return False

            End If

        ElseIf (MsgErro IsNot Nothing AndAlso MsgErro.Equals(String.Empty)) Then
            ' When no product row is found, the result is False only if MsgErro is an empty
            ' string. If it holds text or is Nothing, the method falls through and returns True.
            Rs = Nothing
            Return False
        End If

        Rs = Nothing
        Return True

    End Function

    'Lista os orçamentos resumidos...
    Public Function ListQuoteSummaries(ByVal Id As Integer) As List(Of String)

        ' Each entry joins the numeric value of one column, a resource separator and another
        ' column's text. An Id of zero or less drops the filter condition from the query.
        Dim Lista As List(Of String) = New List(Of String)()
        Dim Rs As NORRARA.Dados.Recordset = Nothing

        If (AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735093402) & If(Id <= 0, String.Empty, ResourceStrings.Lookup(735093752) & Id) & ResourceStrings.Lookup(735093723), Rs, String.Empty, True, String.Empty, False) > 0) Then
            While (Not Rs.EOF)
                ' Val turns a blank or non-numeric value into 0, so such rows still appear,
                ' starting with "0".
                Lista.Add(CStr(Val(Rs.Value(ResourceStrings.Lookup(735069495)))) & ResourceStrings.Lookup(735080357) & Rs.ValueStr(ResourceStrings.Lookup(735062213)))
                Rs.MoveNext()
            End While
        End If

        Rs = Nothing
        Return Lista

    End Function

#End Region

#Region "-- Métodos de validação --"

    'Função que valida os itens do orçamento...
    Private Function ValidateQuote(ByRef Quote As QuoteHeader, ByRef Loader As SaleRecordLoader, ByRef MsgErro As String) As Boolean

        ' Item checks run in this order, and the first failure stops the rest: non-empty list,
        ' duplicate codes, positive quantities, positive final prices, product limits, then
        ' balances. Each check clears MsgErro before it starts.
        MsgErro = String.Empty

        ' An empty or missing item list fails here, which is why the single checks below may treat
        ' it as passing.
        If (Quote.Items Is Nothing OrElse Quote.Items.Count <= 0) Then
            MsgErro = ResourceStrings.Lookup(735096393)
            ValidateQuote = False

        ElseIf (Not ValidateDuplicateCodes(Quote, MsgErro)) Then
            ValidateQuote = False

        ElseIf (Not ValidateQuantities(Quote, MsgErro)) Then
            ValidateQuote = False

        ElseIf (Not ValidateFinalPrices(Quote, MsgErro)) Then
            ValidateQuote = False

        ElseIf (Not ValidateItemLimits(Quote, MsgErro)) Then
            ValidateQuote = False

        ElseIf (Not ValidateBalances(Quote, Loader, MsgErro)) Then
            ValidateQuote = False

        Else
            ValidateQuote = True

        End If

    End Function

    'Função que valida os limites de cada item...
    Private Function ValidateItemLimits(ByRef Quote As QuoteHeader, ByRef MsgErro As String) As Boolean

        ' Stops at the first item whose product limits fail, leaving that item's message from
        ' CheckItemLimits in MsgErro.
        MsgErro = String.Empty

        If (Quote.Items Is Nothing OrElse Quote.Items.Count <= 0) Then
            Return True
        End If

        For Each Item In Quote.Items
            If (Not CheckItemLimits(Item.ProductCode, CDbl(Item.Quantity), CDbl(Item.Cost), MsgErro)) Then
                Return False
            End If
        Next

        Return True

    End Function

    'Função que valida se as quantidades são positivas...
    Private Function ValidateQuantities(ByRef Quote As QuoteHeader, ByRef MsgErro As String) As Boolean

        ' Zero and negative quantities both fail, and the message names the first such product.
        MsgErro = String.Empty

        If (Quote.Items Is Nothing OrElse Quote.Items.Count <= 0) Then
            Return True
        End If

        For Each Item In Quote.Items
            ' Quantity is Decimal, so the comparison is exact; a quantity of 0.0001 passes.
            If (Item.Quantity <= 0) Then
                MsgErro = ResourceStrings.Lookup(735096364) & Item.ProductCode & ResourceStrings.Lookup(735096351)
                Return False
            End If
        Next

        Return True

    End Function

    'Função que valida se o desconto não ultrapassa o saldo...
    Private Function ValidateBalances(ByRef Quote As QuoteHeader, ByRef Loader As SaleRecordLoader, ByRef MsgErro As String) As Boolean

        ' Only Decrease items are checked; Increase items never reach the balance query.
        MsgErro = String.Empty

        If (Quote.Items Is Nothing OrElse Quote.Items.Count <= 0) Then
            Return True
        End If

        For Each Item In Quote.Items

            If (Item.Kind = AdjustmentKind.Decrease) Then

                Dim Available As Decimal
                ' The balance is requested with Item.Cost alone, while SaveQuote requests it with
                ' Cost plus Surcharge.
                Dim Balance As Decimal = CDec(Loader.GetAccountBalance(Quote.QuoteId, Item.ProductCode, CDbl(Item.Cost), Quote.ClientId, MsgErro))
                Available = Balance

                If (Item.Kind = AdjustmentKind.Decrease) Then
                    Available = Available - Item.Discount
                End If

                ' Example: a balance of 5 and Discount 8 leave Available at −3, which fails; the
                ' message shows both the discount and the balance.
                If (Available < 0) Then
                    MsgErro = ResourceStrings.Lookup(735096364) & Item.ProductCode & ResourceStrings.Lookup(735096830) & CStr(Item.Discount) & _
                        ResourceStrings.Lookup(735096782) & CStr(Balance) & ResourceStrings.Lookup(735096747)
                    ' Loader is ByRef, so clearing it here sets SaveQuote's variable to Nothing.
                    ' SaveQuote then stops, because validation returned False.
                    Loader = Nothing
                    Return False
                End If

            End If

        Next

        Return True

    End Function

    'Função que valida se os preços finais são positivos...
    Private Function ValidateFinalPrices(ByRef Quote As QuoteHeader, ByRef MsgErro As String) As Boolean

        ' FinalPrice must be above zero for every item. An item that BuildItem could not price and
        ' that has no positive BasePrice fails here.
        MsgErro = String.Empty

        If (Quote.Items Is Nothing OrElse Quote.Items.Count <= 0) Then
            Return True
        End If

        For Each Item In Quote.Items
            If (Item.FinalPrice <= 0) Then
                MsgErro = ResourceStrings.Lookup(735096364) & Item.ProductCode & ResourceStrings.Lookup(735096737)
                Return False
            End If
        Next

        Return True

    End Function

    'Função que valida a repetição de produtos na lista...
    Private Function ValidateDuplicateCodes(ByRef Quote As QuoteHeader, ByRef MsgErro As String) As Boolean

        ' Compares each item with every other one after trimming and lower-casing the code, so
        ' "ABC " and "abc" count as duplicates.
        Dim I, J As Integer
        MsgErro = String.Empty

        If (Quote.Items Is Nothing OrElse Quote.Items.Count <= 0) Then
            Return True
        End If

        ' Every ordered pair is visited, so the work grows with the square of the item count; the
        ' first duplicate found stops the loop.
        For I = 0 To Quote.Items.Count - 1

            For J = 0 To Quote.Items.Count - 1

                'Caso seja o mesmo índice não verifica...
                If (I = J) Then
                    Continue For
                End If

                If LCase(Trim(Quote.Items(I).ProductCode)) = LCase(Trim(Quote.Items(J).ProductCode)) Then
                    MsgErro = ResourceStrings.Lookup(735096364) & Quote.Items(I).ProductCode & ResourceStrings.Lookup(735096711)
                    Return False
                End If

            Next

        Next

        Return True

    End Function

#End Region

#Region "-- Métodos Privados --"

    'Duplica as aspas simples de um valor usado em comando SQL...
    Private Shared Function SqlText(ByVal Value As String) As String

        ' Nothing is returned unchanged, so the caller's concatenation receives Nothing for that
        ' part.
        If (Value Is Nothing) Then
            Return Value
        End If

        ' Each single quote is doubled so the value stays inside one quoted SQL string literal;
        ' for example, it's becomes it''s.
        Return Value.Replace("'", "''")

    End Function

#End Region

End Class
