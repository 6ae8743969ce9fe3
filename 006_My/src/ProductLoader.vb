''' <summary>
''' Loads one product from the database into a ProductData structure, together with its price bands,
''' its item lines and, on request, its value-record components, and builds a display label for a
''' product id. The instance LoadProduct runs a main query on the code. It then either fills every
''' scalar field or resets them to defaults. Next it runs two more queries keyed by the same code,
''' each appending rows to a newly created list. Last, it hands components to
''' ValueRecordLoader.LoadValues. The shared LoadProduct wraps this for callers who want the
''' structure returned directly, while GetProductLabel reads a single field and falls back to
''' composed text when that field is empty.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class ProductLoader

#Region "Estruturas"
    ''' <summary>
    ''' One minimum/maximum pair; LoadProduct adds one per row returned by the price-band query.
    ''' </summary>
    Public Structure PriceBand
        Dim Minimum As Decimal
        Dim Maximum As Decimal
    End Structure

    Public Structure ProductItem
        Dim Code As Integer
        Dim Description As String
        Dim Quantity As Integer
        Dim UnitValue As Decimal
    End Structure

    ''' <summary>
    ''' After LoadProduct runs, PriceBands, Items and Components each hold a new list on every path,
    ''' so callers get an empty list rather than Nothing when no rows exist.
    ''' </summary>
    Public Structure ProductData
        Dim Code As String
        Dim Name As String
        Dim Reference As String
        Dim ProductType As QUAVOTRA.Quadatro.Recursos.Geral.Produtos.TiposProdutos
        Dim SearchName As String
        Dim Group As Integer
        Dim Unit As String
        Dim Barcode As String
        Dim Brand As String
        Dim Origin As QUAVOTRA.Quadatro.Recursos.Geral.Produtos.OrigensProdutos
        Dim Category As String
        Dim Supplier As String
        Dim Classification As String
        Dim CostPrice As Decimal
        Dim SalePrice As Decimal
        Dim MinimumPrice As Decimal
        Dim MaximumPrice As Decimal
        Dim Margin As Decimal
        Dim Discount As Decimal
        Dim IsActive As Boolean
        Dim IsBlocked As Boolean
        Dim Stock As Decimal
        Dim IsEnabled As Boolean
        ''' <summary>
        ''' Filled through CLng on a Double, which uses banker's rounding: 2.5 becomes 2 and 3.5
        ''' becomes 4.
        ''' </summary>
        Dim RoundedValue As Long
        Dim PriceBands As List(Of PriceBand)
        Dim Items As List(Of ProductItem)
        Dim Components As List(Of ValueRecordLoader.ValueRecord)
    End Structure
#End Region

#Region "LoadProduct"
    ''' <summary>
    ''' The return value reflects only the main product query; failures in the band, item or
    ''' component loads do not change it. Code is set before anything else so the later queries use
    ''' it even when the main query fails.
    ''' </summary>
    Public Function LoadProduct(ByVal productCode As String, ByRef product As ProductData, ByRef errorMessage As String, ByVal loadComponents As Boolean) As NORRARA.Geral.TiposRetornos
        Dim rst As NORRARA.Dados.Recordset = Nothing

        product.Code = productCode

        ' Single quotes in the code are doubled, so O'Neil becomes O''Neil inside the SQL literal.
        ' TestaRetorno turns the raw execution result into a TiposRetornos status.
        Dim result As NORRARA.Geral.TiposRetornos = NORRARA.Geral.TestaRetorno(AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735116886) & Replace(productCode, "'", "''") & ResourceStrings.Lookup(735076448), rst, errorMessage, False, String.Empty, False))

        If result = NORRARA.Geral.TiposRetornos.Sucesso Then
            product.Name = rst.ValueStr(ResourceStrings.Lookup(735116842))
            product.Reference = rst.ValueStr(ResourceStrings.Lookup(735056611))
            product.ProductType = CType(rst.ValueInteger(ResourceStrings.Lookup(735116827)), QUAVOTRA.Quadatro.Recursos.Geral.Produtos.TiposProdutos)
            product.SearchName = UCase(rst.ValueStr(ResourceStrings.Lookup(735056298)))
            product.Group = rst.ValueInteger(ResourceStrings.Lookup(735052202))
            product.Unit = rst.ValueStr(ResourceStrings.Lookup(735075898))
            product.Barcode = rst.ValueStr(ResourceStrings.Lookup(735116806))
            product.Brand = rst.ValueStr(ResourceStrings.Lookup(735117301))
            product.Origin = CType(rst.ValueInteger(ResourceStrings.Lookup(735075927)), QUAVOTRA.Quadatro.Recursos.Geral.Produtos.OrigensProdutos)
            product.Category = rst.ValueStr(ResourceStrings.Lookup(735117280))
            product.Supplier = rst.ValueStr(ResourceStrings.Lookup(735117271))
            product.Classification = rst.ValueStr(ResourceStrings.Lookup(735069480))
            ' Prices are read as Double and only then converted to Decimal, so their precision is
            ' limited to what a Double carries.
            product.CostPrice = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117255), 9))
            product.SalePrice = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117240), 9))
            product.MinimumPrice = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117226), 9))
            product.MaximumPrice = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117208), 9))
            product.Margin = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117187), 9))
            product.Discount = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117162), 9))
            ' A flag is true only when the column holds exactly 1; 0, 2 or any other value reads
            ' as false.
            product.IsActive = rst.ValueInteger(ResourceStrings.Lookup(735117135)) = 1
            product.IsBlocked = rst.ValueInteger(ResourceStrings.Lookup(735117103)) = 1
            product.Stock = CDec(rst.ValueDouble(ResourceStrings.Lookup(735117083), 9))
            ' Inverted on purpose: a stored 1 yields IsEnabled False.
            product.IsEnabled = Not (rst.ValueInteger(ResourceStrings.Lookup(735117069)) = 1)
            product.RoundedValue = CLng(rst.ValueDouble(ResourceStrings.Lookup(735115512), 9))
        Else
            ' Every scalar field is reset on failure, so values left in a reused structure do not
            ' survive a failed load.
            product.Name = String.Empty
            product.Reference = String.Empty
            product.ProductType = QUAVOTRA.Quadatro.Recursos.Geral.Produtos.TiposProdutos.Normal
            product.SearchName = ResourceStrings.Lookup(735115493)
            product.Group = 0
            product.Unit = String.Empty
            product.Barcode = String.Empty
            product.Brand = String.Empty
            product.Origin = QUAVOTRA.Quadatro.Recursos.Geral.Produtos.OrigensProdutos.Nacional
            product.Category = ResourceStrings.Lookup(735115482)
            product.Supplier = String.Empty
            ' Defaults to the text "0", not an empty string.
            product.Classification = CStr(0)
            product.CostPrice = 0D
            product.SalePrice = 0D
            product.MinimumPrice = 0D
            product.MaximumPrice = 0D
            product.Margin = 0D
            product.Discount = 0D
            product.IsActive = False
            product.IsBlocked = False
            product.Stock = 0D
            product.IsEnabled = False
            product.RoundedValue = 0L
        End If

        ' Cleared so the next query's ByRef output starts from Nothing.
        rst = Nothing

        product.PriceBands = New List(Of PriceBand)

        Dim database As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
        Dim sql As String = ResourceStrings.Lookup(735115475) & Replace(product.Code, "'", "''") & ResourceStrings.Lookup(735076448)
        Dim queryError As String = String.Empty

        ' Rows are walked only when the call returns a positive count; otherwise the list stays
        ' empty. queryError is local and never surfaced, so a failed band query is silent.
        If database.TBExecutaSql(sql, rst, queryError, True, String.Empty, False) > 0 Then
            While Not rst.EOF
                Dim band As PriceBand = New PriceBand()
                band.Minimum = CDec(rst.ValueDouble(ResourceStrings.Lookup(735115411), 9))
                band.Maximum = CDec(rst.ValueDouble(ResourceStrings.Lookup(735115392), 9))
                product.PriceBands.Add(band)
                rst.MoveNext()
            End While
        End If

        rst = Nothing

        product.Items = New List(Of ProductItem)

        Dim itemsDatabase As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
        Dim itemsSql As String = ResourceStrings.Lookup(735115379) & Replace(product.Code, "'", "''") & ResourceStrings.Lookup(735076448)
        ' Reset so the item query does not inherit text from the band query's error.
        queryError = String.Empty

        If itemsDatabase.TBExecutaSql(itemsSql, rst, queryError, True, String.Empty, False) > 0 Then
            While Not rst.EOF
                Dim item As ProductItem = New ProductItem()
                item.Code = rst.ValueInteger(ResourceStrings.Lookup(735111573))
                ' Reads the same column name that the main query uses for Reference.
                item.Description = rst.ValueStr(ResourceStrings.Lookup(735056611))
                item.Quantity = rst.ValueInteger(ResourceStrings.Lookup(735115737))
                item.UnitValue = CDec(rst.ValueDouble(ResourceStrings.Lookup(735115722), 9))
                product.Items.Add(item)
                rst.MoveNext()
            End While
        End If

        ' When loading is skipped or unsuccessful, Components is an empty list, never partial
        ' data.
        If loadComponents Then
            Dim valueLoader As New ValueRecordLoader()
            Dim components As List(Of ValueRecordLoader.ValueRecord) = New List(Of ValueRecordLoader.ValueRecord)
            ' errorMessage is passed ByRef, so a message from the main query can be replaced here.
            Dim componentsResult As NORRARA.Geral.TiposRetornos = valueLoader.LoadValues(product.Code, components, errorMessage)

            If componentsResult = NORRARA.Geral.TiposRetornos.Sucesso Then
                product.Components = components
            Else
                product.Components = New List(Of ValueRecordLoader.ValueRecord)
            End If
        Else
            product.Components = New List(Of ValueRecordLoader.ValueRecord)
        End If

        rst = Nothing

        Return result
    End Function

    ''' <summary>
    ''' Creates a throwaway loader and discards the status, so a failed load shows up only as
    ''' default field values and in errorMessage. product starts as a default structure before being
    ''' filled ByRef.
    ''' </summary>
    Public Shared Function LoadProduct(ByVal productCode As String, ByVal returnType As NORRARA.Geral.TiposRetornos, ByRef errorMessage As String, ByVal loadComponents As Boolean) As ProductData
        Dim loader As New ProductLoader()
        Dim product As ProductData = Nothing

        loader.LoadProduct(productCode, product, errorMessage, loadComponents)

        Return product
    End Function
#End Region

#Region "GetProductLabel"
    Public Function GetProductLabel(ByVal productId As Integer) As String
        ' The id is appended as a number through CStr, so no quote escaping is needed.
        Dim label As String = AppRuntime.GetDatabase().TBLerCampoTabela(ResourceStrings.Lookup(735062213), ResourceStrings.Lookup(735115710), ResourceStrings.Lookup(735115692) & CStr(productId), False)

        If label <> String.Empty Then
            Return label
        End If

        ' Fallback when the field is empty: a looked-up prefix followed by the id, so id 42 yields
        ' the prefix plus "42".
        Return ResourceStrings.Lookup(735115678) & CStr(productId)
    End Function
#End Region

End Class
