' Stand-in for Syncfusion.XlsIO (paid library, not to be had here): the workbook, sheet, cell range, style,
' font, page setup and picture members that ArquivosXls.vb calls. Reading and writing .xls/.xlsx is handed
' on to NPOI 2.7.2 (NuGet); CSV and HTML are written here. Rows and columns are counted from 1 as the
' callers expect (A1 references).
Imports SS = NPOI.SS.UserModel

Namespace Global.Syncfusion.XlsIO

    Public Enum ExcelVersion
        Excel97to2003
        Excel2007
        Excel2010
        Excel2013
        Excel2016
        Xlsx
    End Enum

    Public Enum ExcelSaveType
        SaveAsXLS
        SaveAsTemplate
    End Enum

    Public Enum ExcelHAlign
        HAlignGeneral
        HAlignLeft
        HAlignCenter
        HAlignRight
        HAlignFill
        HAlignJustify
        HAlignCenterAcrossSelection
    End Enum

    Public Enum ExcelVAlign
        VAlignTop
        VAlignCenter
        VAlignBottom
    End Enum

    Public Enum ExcelLineStyle
        None
        Thin
        Medium
        Dashed
        Dotted
        Thick
        [Double]
        Hair
    End Enum

    Public Enum ExcelUnderline
        None
        [Single]
        [Double]
    End Enum

    Public Enum ExcelPageOrientation
        Portrait
        Landscape
    End Enum

    Public Class ExcelEngine
        Implements IDisposable
        Public ReadOnly Property Excel As New IApplication
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class IApplication
        Public Property DefaultVersion As ExcelVersion = ExcelVersion.Excel2013
        Private _workbooks As IWorkbooks
        Public ReadOnly Property Workbooks As IWorkbooks
            Get
                If _workbooks Is Nothing Then _workbooks = New IWorkbooks(Me)
                Return _workbooks
            End Get
        End Property
    End Class

    Public Class IWorkbooks
        Private ReadOnly _app As IApplication
        Friend Sub New(ByVal App As IApplication)
            _app = App
        End Sub

        ''' <summary>New workbook with the given number of sheets (Sheet1, Sheet2...): .xls for Excel97to2003, else .xlsx.</summary>
        Public Function Create(ByVal SheetsQuantity As Integer) As IWorkbook
            Dim wb As SS.IWorkbook
            If _app.DefaultVersion = ExcelVersion.Excel97to2003 Then
                wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
            Else
                wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
            End If
            For i As Integer = 1 To Math.Max(1, SheetsQuantity)
                wb.CreateSheet("Sheet" & i)
            Next
            Return New IWorkbook(wb)
        End Function

        ''' <summary>Opens an .xls or .xlsx file (read into memory, so the file stays free).</summary>
        Public Function Open(ByVal FileName As String) As IWorkbook
            Dim ms As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(FileName))
            Dim wb = SS.WorkbookFactory.Create(ms)
            Try
                wb.GetCreationHelper().CreateFormulaEvaluator().EvaluateAll()
            Catch
            End Try
            Return New IWorkbook(wb)
        End Function
    End Class

    Public Class IWorkbook
        Friend ReadOnly Inner As SS.IWorkbook
        Private ReadOnly _sheets As New Dictionary(Of SS.ISheet, IWorksheet)
        Private ReadOnly _styles As IStyles

        Friend Sub New(ByVal wb As SS.IWorkbook)
            Inner = wb
            _styles = New IStyles(Me)
        End Sub

        Friend Function Wrap(ByVal s As SS.ISheet) As IWorksheet
            Dim w As IWorksheet = Nothing
            If Not _sheets.TryGetValue(s, w) Then
                w = New IWorksheet(Me, s)
                _sheets.Add(s, w)
            End If
            Return w
        End Function

        Public ReadOnly Property Worksheets As IWorksheets
            Get
                Return New IWorksheets(Me)
            End Get
        End Property

        Public ReadOnly Property Styles As IStyles
            Get
                Return _styles
            End Get
        End Property

        Public Property StandardFont As String
            Get
                Return Inner.GetFontAt(0).FontName
            End Get
            Set(value As String)
                Inner.GetFontAt(0).FontName = value
            End Set
        End Property

        Public Property StandardFontSize As Double
            Get
                Return Inner.GetFontAt(0).FontHeightInPoints
            End Get
            Set(value As Double)
                Inner.GetFontAt(0).FontHeightInPoints = value
            End Set
        End Property

        ''' <summary>Saves in the workbook's own format (.xls or .xlsx).</summary>
        Public Sub SaveAs(ByVal FileName As String, Optional ByVal SaveType As ExcelSaveType = ExcelSaveType.SaveAsXLS)
            Using fs As New System.IO.FileStream(FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Inner.Write(fs, False)
            End Using
        End Sub

        ''' <summary>Saves the active sheet as text with the given separator.</summary>
        Public Sub SaveAs(ByVal FileName As String, ByVal Separator As String)
            Wrap(Inner.GetSheetAt(Inner.ActiveSheetIndex)).SaveAs(FileName, Separator)
        End Sub

        ''' <summary>Saves every sheet as an HTML table, one after the other.</summary>
        Public Sub SaveAsHtml(ByVal FileName As String, Optional ByVal Options As Syncfusion.XlsIO.Implementation.HtmlSaveOptions = Nothing)
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("<!DOCTYPE html><html><head><meta charset=""utf-8""></head><body>")
            For i As Integer = 0 To Inner.NumberOfSheets - 1
                Dim w = Wrap(Inner.GetSheetAt(i))
                sb.AppendLine("<h2>" & System.Net.WebUtility.HtmlEncode(w.Name) & "</h2>")
                w.HtmlTable(sb)
            Next
            sb.AppendLine("</body></html>")
            System.IO.File.WriteAllText(FileName, sb.ToString(), New System.Text.UTF8Encoding(False))
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class IWorksheets
        Implements IEnumerable(Of IWorksheet)
        Private ReadOnly _wb As IWorkbook
        Friend Sub New(ByVal wb As IWorkbook)
            _wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _wb.Inner.NumberOfSheets
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As IWorksheet
            Get
                Return _wb.Wrap(_wb.Inner.GetSheetAt(Index))
            End Get
        End Property
        Public Function ToArray() As IWorksheet()
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).ToArray()
        End Function
        Public Function GetEnumerator() As IEnumerator(Of IWorksheet) Implements IEnumerable(Of IWorksheet).GetEnumerator
            Return CType(ToArray(), IEnumerable(Of IWorksheet)).GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return ToArray().GetEnumerator()
        End Function
    End Class

    Public Class IWorksheet
        Friend ReadOnly Book As IWorkbook
        Friend ReadOnly Sheet As SS.ISheet

        Friend Sub New(ByVal Book As IWorkbook, ByVal Sheet As SS.ISheet)
            Me.Book = Book
            Me.Sheet = Sheet
        End Sub

        Private ReadOnly Property Indice As Integer
            Get
                Return Book.Inner.GetSheetIndex(Sheet)
            End Get
        End Property

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(value As String)
                Book.Inner.SetSheetName(Indice, value)
            End Set
        End Property

        ''' <summary>Fixed name by position: Sheet1, Sheet2...</summary>
        Public ReadOnly Property CodeName As String
            Get
                Return "Sheet" & (Indice + 1)
            End Get
        End Property

        Public ReadOnly Property PageSetup As IPageSetup
            Get
                Return New IPageSetup(Sheet)
            End Get
        End Property

        Public ReadOnly Property Pictures As IPictures
            Get
                Return New IPictures(Me)
            End Get
        End Property

        ''' <summary>The whole sheet; Item("B3") gives one cell.</summary>
        Public ReadOnly Property Range As IRange
            Get
                Return New IRange(Me, 0, 0)
            End Get
        End Property

        ''' <summary>Number of used columns (from column A to the last one used in any row).</summary>
        Friend ReadOnly Property ColumnCount As Integer
            Get
                Dim n As Integer = 0
                For r As Integer = 0 To Sheet.LastRowNum
                    Dim row = Sheet.GetRow(r)
                    If row IsNot Nothing Then n = Math.Max(n, CInt(row.LastCellNum))
                Next
                Return n
            End Get
        End Property

        Friend ReadOnly Property RowCount As Integer
            Get
                If Sheet.PhysicalNumberOfRows = 0 Then Return 0
                Return Sheet.LastRowNum + 1
            End Get
        End Property

        ''' <summary>Used columns, from A.</summary>
        Public ReadOnly Property Columns As IRange()
            Get
                Return Enumerable.Range(1, ColumnCount).Select(Function(c) New IRange(Me, 0, c)).ToArray()
            End Get
        End Property

        ''' <summary>Used rows, from row 1 (index 0 of the array).</summary>
        Public ReadOnly Property Rows As IRange()
            Get
                Return Enumerable.Range(1, RowCount).Select(Function(r) New IRange(Me, r, 0)).ToArray()
            End Get
        End Property

        Public Function GetColumnWidthInPixels(ByVal Column As Integer) As Integer
            Return CInt(Sheet.GetColumnWidthInPixels(Column - 1))
        End Function

        ''' <summary>Width in characters.</summary>
        Public Sub SetColumnWidth(ByVal Column As Integer, ByVal Width As Double)
            Sheet.SetColumnWidth(Column - 1, CInt(Math.Min(255, Math.Max(0, Width)) * 256))
        End Sub

        Public Sub SetRowHeightInPixels(ByVal Row As Integer, ByVal Height As Double)
            Dim r = If(Sheet.GetRow(Row - 1), Sheet.CreateRow(Row - 1))
            r.HeightInPoints = CSng(Height * 0.75)
        End Sub

        ''' <summary>Saves the sheet as text, values separated by Separator (quoted where needed).</summary>
        Public Sub SaveAs(ByVal FileName As String, ByVal Separator As String)
            Dim sb As New System.Text.StringBuilder
            Dim nc = ColumnCount
            For Each r In Rows
                Dim campos As New List(Of String)
                For c As Integer = 1 To nc
                    Dim t = New IRange(Me, r.Row, c).Text
                    If t.Contains(Separator) OrElse t.Contains("""") OrElse t.Contains(vbCr) OrElse t.Contains(vbLf) Then t = """" & t.Replace("""", """""") & """"
                    campos.Add(t)
                Next
                sb.Append(String.Join(Separator, campos)).Append(vbCrLf)
            Next
            System.IO.File.WriteAllText(FileName, sb.ToString(), New System.Text.UTF8Encoding(True))
        End Sub

        Public Sub SaveAsHtml(ByVal FileName As String)
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("<!DOCTYPE html><html><head><meta charset=""utf-8""></head><body>")
            HtmlTable(sb)
            sb.AppendLine("</body></html>")
            System.IO.File.WriteAllText(FileName, sb.ToString(), New System.Text.UTF8Encoding(False))
        End Sub

        Friend Sub HtmlTable(ByVal sb As System.Text.StringBuilder)
            Dim nc = ColumnCount
            sb.AppendLine("<table border=""1"" cellspacing=""0"" cellpadding=""2"">")
            For Each r In Rows
                sb.Append("<tr>")
                For c As Integer = 1 To nc
                    Dim cel = New IRange(Me, r.Row, c)
                    Dim alinha = ""
                    Select Case cel.HorizontalAlignment
                        Case ExcelHAlign.HAlignCenter, ExcelHAlign.HAlignCenterAcrossSelection : alinha = " style=""text-align:center"""
                        Case ExcelHAlign.HAlignRight : alinha = " style=""text-align:right"""
                    End Select
                    sb.Append("<td" & alinha & ">" & System.Net.WebUtility.HtmlEncode(cel.Text) & "</td>")
                Next
                sb.AppendLine("</tr>")
            Next
            sb.AppendLine("</table>")
        End Sub
    End Class

    ''' <summary>Margins in inches, orientation and footer of a sheet's print setup.</summary>
    Public Class IPageSetup
        Private ReadOnly _s As SS.ISheet
        Friend Sub New(ByVal s As SS.ISheet)
            _s = s
        End Sub
        Public Property TopMargin As Double
            Get
                Return _s.GetMargin(SS.MarginType.TopMargin)
            End Get
            Set(value As Double)
                _s.SetMargin(SS.MarginType.TopMargin, value)
            End Set
        End Property
        Public Property BottomMargin As Double
            Get
                Return _s.GetMargin(SS.MarginType.BottomMargin)
            End Get
            Set(value As Double)
                _s.SetMargin(SS.MarginType.BottomMargin, value)
            End Set
        End Property
        Public Property LeftMargin As Double
            Get
                Return _s.GetMargin(SS.MarginType.LeftMargin)
            End Get
            Set(value As Double)
                _s.SetMargin(SS.MarginType.LeftMargin, value)
            End Set
        End Property
        Public Property RightMargin As Double
            Get
                Return _s.GetMargin(SS.MarginType.RightMargin)
            End Get
            Set(value As Double)
                _s.SetMargin(SS.MarginType.RightMargin, value)
            End Set
        End Property
        Public Property HeaderMargin As Double
            Get
                Return _s.GetMargin(SS.MarginType.HeaderMargin)
            End Get
            Set(value As Double)
                _s.SetMargin(SS.MarginType.HeaderMargin, value)
            End Set
        End Property
        Public Property FooterMargin As Double
            Get
                Return _s.GetMargin(SS.MarginType.FooterMargin)
            End Get
            Set(value As Double)
                _s.SetMargin(SS.MarginType.FooterMargin, value)
            End Set
        End Property
        Public Property Orientation As ExcelPageOrientation
            Get
                Return If(_s.PrintSetup.Landscape, ExcelPageOrientation.Landscape, ExcelPageOrientation.Portrait)
            End Get
            Set(value As ExcelPageOrientation)
                _s.PrintSetup.Landscape = (value = ExcelPageOrientation.Landscape)
            End Set
        End Property
        Public Property CenterFooter As String
            Get
                Return _s.Footer.Center
            End Get
            Set(value As String)
                _s.Footer.Center = value
            End Set
        End Property
        Public Property CenterHeader As String
            Get
                Return _s.Header.Center
            End Get
            Set(value As String)
                _s.Header.Center = value
            End Set
        End Property
    End Class

    Public Class IPictureShape
        Friend Data As Byte()
        ''' <summary>The picture as an image (read from its stored bytes).</summary>
        Public ReadOnly Property Picture As System.Drawing.Image
            Get
                Return System.Drawing.Image.FromStream(New System.IO.MemoryStream(Data))
            End Get
        End Property
    End Class

    Public Class IPictures
        Private ReadOnly _w As IWorksheet
        Friend Sub New(ByVal w As IWorksheet)
            _w = w
        End Sub

        Private Function Lista() As List(Of SS.IPicture)
            Dim l As New List(Of SS.IPicture)
            Dim xs = TryCast(_w.Sheet, NPOI.XSSF.UserModel.XSSFSheet)
            If xs IsNot Nothing Then
                Dim d = xs.GetDrawingPatriarch()
                If d IsNot Nothing Then l.AddRange(d.GetShapes().OfType(Of SS.IPicture)())
            End If
            Dim hs = TryCast(_w.Sheet, NPOI.HSSF.UserModel.HSSFSheet)
            If hs IsNot Nothing AndAlso hs.DrawingPatriarch IsNot Nothing Then
                l.AddRange(CType(hs.DrawingPatriarch, NPOI.HSSF.UserModel.HSSFPatriarch).Children.OfType(Of SS.IPicture)())
            End If
            Return l
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Lista().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As IPictureShape
            Get
                Return New IPictureShape With {.Data = Lista()(Index).PictureData.Data}
            End Get
        End Property

        ''' <summary>Puts the image with its top left corner on the cell (row and column from 1), at its own size.</summary>
        Public Function AddPicture(ByVal TopRow As Integer, ByVal LeftColumn As Integer, ByVal Image As System.Drawing.Image) As IPictureShape
            Dim ms As New System.IO.MemoryStream
            Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            Dim bytes = ms.ToArray()
            Dim idx = _w.Book.Inner.AddPicture(bytes, SS.PictureType.PNG)
            Dim d As SS.IDrawing = Nothing
            Dim hs = TryCast(_w.Sheet, NPOI.HSSF.UserModel.HSSFSheet)
            If hs IsNot Nothing AndAlso hs.DrawingPatriarch IsNot Nothing Then d = hs.DrawingPatriarch
            If d Is Nothing Then d = _w.Sheet.CreateDrawingPatriarch()
            Dim anchor = _w.Book.Inner.GetCreationHelper().CreateClientAnchor()
            anchor.Col1 = LeftColumn - 1
            anchor.Row1 = TopRow - 1
            Dim pic = d.CreatePicture(anchor, idx)
            Try
                pic.Resize()
            Catch
                anchor.Col2 = LeftColumn
                anchor.Row2 = TopRow
            End Try
            Return New IPictureShape With {.Data = bytes}
        End Function
    End Class

    ''' <summary>
    ''' A cell (Row and Column set), a whole row (Column 0), a whole column (Row 0) or the whole sheet (both 0).
    ''' </summary>
    Public Class IRange
        Friend ReadOnly Owner As IWorksheet
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Friend Sub New(ByVal Owner As IWorksheet, ByVal Row As Integer, ByVal Column As Integer)
            Me.Owner = Owner
            Me.Row = Row
            Me.Column = Column
        End Sub

        ''' <summary>A cell by its A1 reference.</summary>
        Default Public ReadOnly Property Item(ByVal Address As String) As IRange
            Get
                Dim ref As New NPOI.SS.Util.CellReference(Address.Trim().ToUpperInvariant())
                Return New IRange(Owner, ref.Row + 1, ref.Col + 1)
            End Get
        End Property

        ''' <summary>The cells of a row range, from column A to the last used column.</summary>
        Public ReadOnly Property Cells As IRange()
            Get
                Dim nc = Owner.ColumnCount
                If Row > 0 AndAlso Column > 0 Then Return New IRange() {Me}
                Return Enumerable.Range(1, nc).Select(Function(c) New IRange(Owner, Row, c)).ToArray()
            End Get
        End Property

        Private Sub ExigeCelula()
            If Row <= 0 OrElse Column <= 0 Then Throw New InvalidOperationException("Operação válida só para uma célula")
        End Sub

        Friend Function Celula(ByVal Criar As Boolean) As SS.ICell
            ExigeCelula()
            Dim r = Owner.Sheet.GetRow(Row - 1)
            If r Is Nothing Then
                If Not Criar Then Return Nothing
                r = Owner.Sheet.CreateRow(Row - 1)
            End If
            Dim c = r.GetCell(Column - 1)
            If c Is Nothing AndAlso Criar Then c = r.CreateCell(Column - 1)
            Return c
        End Function

        Private Function Avaliador() As SS.IFormulaEvaluator
            Return Owner.Book.Inner.GetCreationHelper().CreateFormulaEvaluator()
        End Function

        ''' <summary>Gives the cell its own copy of its style, changed by Acao.</summary>
        Friend Sub MudarEstilo(ByVal Acao As Action(Of SS.ICellStyle))
            Dim c = Celula(True)
            Dim novo = Owner.Book.Inner.CreateCellStyle()
            novo.CloneStyleFrom(c.CellStyle)
            Acao(novo)
            c.CellStyle = novo
        End Sub

        Friend Function EstiloAtual() As SS.ICellStyle
            Dim c = Celula(False)
            If c Is Nothing Then Return Owner.Book.Inner.GetCellStyleAt(0)
            Return c.CellStyle
        End Function

        ''' <summary>Text as shown (formatted value; formulas by their result).</summary>
        Public Property Text As String
            Get
                Dim c = Celula(False)
                If c Is Nothing Then Return String.Empty
                Try
                    Return New SS.DataFormatter(System.Globalization.CultureInfo.CurrentCulture).FormatCellValue(c, Avaliador())
                Catch
                    Return New SS.DataFormatter(System.Globalization.CultureInfo.CurrentCulture).FormatCellValue(c)
                End Try
            End Get
            Set(value As String)
                Dim c = Celula(True)
                If value Is Nothing Then c.SetBlank() Else c.SetCellValue(value)
            End Set
        End Property

        ''' <summary>
        ''' The value as text: a formula as "=...", a number as written in the current culture. Setting: "=..." is a
        ''' formula, a number or date in the current culture is stored as such, anything else as text.
        ''' </summary>
        Public Property Value As String
            Get
                Dim c = Celula(False)
                If c Is Nothing Then Return String.Empty
                Select Case c.CellType
                    Case SS.CellType.Formula : Return "=" & c.CellFormula
                    Case SS.CellType.Numeric
                        If SS.DateUtil.IsCellDateFormatted(c) Then Return Text
                        Return c.NumericCellValue.ToString(System.Globalization.CultureInfo.CurrentCulture)
                    Case SS.CellType.Boolean : Return If(c.BooleanCellValue, "TRUE", "FALSE")
                    Case SS.CellType.String : Return c.StringCellValue
                    Case Else : Return String.Empty
                End Select
            End Get
            Set(value As String)
                Dim c = Celula(True)
                Dim d As Double, dt As Date
                If String.IsNullOrEmpty(value) Then
                    c.SetBlank()
                ElseIf value.StartsWith("=") AndAlso value.Length > 1 Then
                    c.SetCellFormula(value.Substring(1))
                ElseIf Double.TryParse(value, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.CurrentCulture, d) Then
                    c.SetCellValue(d)
                ElseIf value.Contains("/") AndAlso Date.TryParse(value, System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, dt) Then
                    c.SetCellValue(dt)
                    If Not SS.DateUtil.IsCellDateFormatted(c) Then NumberFormat = If(dt.TimeOfDay.Ticks = 0, "dd/mm/yyyy", "dd/mm/yyyy hh:mm:ss")
                Else
                    c.SetCellValue(value)
                End If
            End Set
        End Property

        ''' <summary>The raw typed value: Double, Date, Boolean, String or Nothing.</summary>
        Public Property Value2 As Object
            Get
                Dim c = Celula(False)
                If c Is Nothing Then Return Nothing
                Dim tipo = c.CellType
                If tipo = SS.CellType.Formula Then tipo = c.CachedFormulaResultType
                Select Case tipo
                    Case SS.CellType.Numeric
                        If SS.DateUtil.IsCellDateFormatted(c) Then Return SS.DateUtil.GetJavaDate(c.NumericCellValue)
                        Return c.NumericCellValue
                    Case SS.CellType.Boolean : Return c.BooleanCellValue
                    Case SS.CellType.String : Return c.StringCellValue
                    Case Else : Return Nothing
                End Select
            End Get
            Set(value As Object)
                Dim c = Celula(True)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    c.SetBlank()
                ElseIf TypeOf value Is Date Then
                    c.SetCellValue(CDate(value))
                    If Not SS.DateUtil.IsCellDateFormatted(c) Then NumberFormat = "dd/mm/yyyy"
                ElseIf TypeOf value Is Boolean Then
                    c.SetCellValue(CBool(value))
                ElseIf TypeOf value Is String OrElse TypeOf value Is Char Then
                    c.SetCellValue(CStr(value))
                ElseIf IsNumeric(value) Then
                    c.SetCellValue(CDbl(value))
                Else
                    c.SetCellValue(value.ToString())
                End If
            End Set
        End Property

        Public Property NumberFormat As String
            Get
                Return EstiloAtual().GetDataFormatString()
            End Get
            Set(value As String)
                Dim fmt = Owner.Book.Inner.CreateDataFormat().GetFormat(value)
                MudarEstilo(Sub(s) s.DataFormat = fmt)
            End Set
        End Property

        ''' <summary>The shown text as HTML; setting keeps the text without the tags.</summary>
        Public Property HtmlString As String
            Get
                Return System.Net.WebUtility.HtmlEncode(Text).Replace(vbLf, "<br>")
            End Get
            Set(value As String)
                Dim t = If(value, "")
                t = System.Text.RegularExpressions.Regex.Replace(t, "<br\s*/?>", vbLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                t = System.Text.RegularExpressions.Regex.Replace(t, "<[^>]*>", "")
                Text = System.Net.WebUtility.HtmlDecode(t)
            End Set
        End Property

        Private Function Formula() As SS.ICell
            Dim c = Celula(False)
            If c Is Nothing OrElse c.CellType <> SS.CellType.Formula Then Return Nothing
            Try
                Avaliador().EvaluateFormulaCell(c)
            Catch
            End Try
            Return c
        End Function

        Public ReadOnly Property HasFormulaDateTime As Boolean
            Get
                Dim c = Formula()
                Return c IsNot Nothing AndAlso c.CachedFormulaResultType = SS.CellType.Numeric AndAlso SS.DateUtil.IsCellDateFormatted(c)
            End Get
        End Property

        Public ReadOnly Property FormulaDateTime As Date
            Get
                Return SS.DateUtil.GetJavaDate(Formula().NumericCellValue)
            End Get
        End Property

        Public ReadOnly Property HasFormulaStringValue As Boolean
            Get
                Dim c = Formula()
                Return c IsNot Nothing AndAlso c.CachedFormulaResultType = SS.CellType.String
            End Get
        End Property

        Public ReadOnly Property FormulaStringValue As String
            Get
                Return Formula().StringCellValue
            End Get
        End Property

        Public ReadOnly Property HasFormulaNumberValue As Boolean
            Get
                Dim c = Formula()
                Return c IsNot Nothing AndAlso c.CachedFormulaResultType = SS.CellType.Numeric AndAlso Not SS.DateUtil.IsCellDateFormatted(c)
            End Get
        End Property

        Public ReadOnly Property FormulaNumberValue As Double
            Get
                Return Formula().NumericCellValue
            End Get
        End Property

        Public ReadOnly Property HasFormulaBoolValue As Boolean
            Get
                Dim c = Formula()
                Return c IsNot Nothing AndAlso c.CachedFormulaResultType = SS.CellType.Boolean
            End Get
        End Property

        Public ReadOnly Property FormulaBoolValue As Boolean
            Get
                Return Formula().BooleanCellValue
            End Get
        End Property

        ''' <summary>Freezes the rows above and the columns left of this cell.</summary>
        Public Sub FreezePanes()
            Owner.Sheet.CreateFreezePane(Math.Max(0, Column - 1), Math.Max(0, Row - 1))
        End Sub

        Public Sub BorderAround(Optional ByVal LineStyle As ExcelLineStyle = ExcelLineStyle.Thin, Optional ByVal BorderColor As System.Drawing.Color = Nothing)
            Dim b = Borda(LineStyle)
            Dim wb = Owner.Book.Inner
            MudarEstilo(Sub(s)
                            s.BorderTop = b : s.BorderBottom = b : s.BorderLeft = b : s.BorderRight = b
                            If BorderColor.IsEmpty Then Exit Sub
                            Dim xs = TryCast(s, NPOI.XSSF.UserModel.XSSFCellStyle)
                            If xs IsNot Nothing Then
                                xs.SetTopBorderColor(Cor(BorderColor)) : xs.SetBottomBorderColor(Cor(BorderColor))
                                xs.SetLeftBorderColor(Cor(BorderColor)) : xs.SetRightBorderColor(Cor(BorderColor))
                            Else
                                Dim idx = IndicePaleta(wb, BorderColor)
                                s.TopBorderColor = idx : s.BottomBorderColor = idx : s.LeftBorderColor = idx : s.RightBorderColor = idx
                            End If
                        End Sub)
        End Sub

        Public Sub BorderNone()
            MudarEstilo(Sub(s)
                            s.BorderTop = SS.BorderStyle.None : s.BorderBottom = SS.BorderStyle.None
                            s.BorderLeft = SS.BorderStyle.None : s.BorderRight = SS.BorderStyle.None
                        End Sub)
        End Sub

        Private Shared Function Borda(ByVal l As ExcelLineStyle) As SS.BorderStyle
            Select Case l
                Case ExcelLineStyle.Thin : Return SS.BorderStyle.Thin
                Case ExcelLineStyle.Medium : Return SS.BorderStyle.Medium
                Case ExcelLineStyle.Dashed : Return SS.BorderStyle.Dashed
                Case ExcelLineStyle.Dotted : Return SS.BorderStyle.Dotted
                Case ExcelLineStyle.Thick : Return SS.BorderStyle.Thick
                Case ExcelLineStyle.Double : Return SS.BorderStyle.Double
                Case ExcelLineStyle.Hair : Return SS.BorderStyle.Hair
                Case Else : Return SS.BorderStyle.None
            End Select
        End Function

        Friend Shared Function Cor(ByVal c As System.Drawing.Color) As NPOI.XSSF.UserModel.XSSFColor
            Dim x As New NPOI.XSSF.UserModel.XSSFColor()
            x.RGB = New Byte() {c.R, c.G, c.B}
            Return x
        End Function

        Friend Shared Function IndicePaleta(ByVal wb As SS.IWorkbook, ByVal c As System.Drawing.Color) As Short
            Dim hw = TryCast(wb, NPOI.HSSF.UserModel.HSSFWorkbook)
            If hw Is Nothing Then Return SS.IndexedColors.Black.Index
            Dim h = hw.GetCustomPalette().FindSimilarColor(c.R, c.G, c.B)
            Return If(h Is Nothing, SS.IndexedColors.Black.Index, h.Indexed)
        End Function

        Public ReadOnly Property HorizontalAlignment As ExcelHAlign
            Get
                Return IStyle.DeHAlign(EstiloAtual().Alignment)
            End Get
        End Property

        ''' <summary>The cell's style; setting puts a named style of the workbook on the cell.</summary>
        Public Property CellStyle As IStyle
            Get
                Return New IStyle(Me)
            End Get
            Set(value As IStyle)
                If value Is Nothing Then Exit Property
                Celula(True).CellStyle = value.Estilo()
            End Set
        End Property

        ''' <summary>Widens the used columns to their contents.</summary>
        Public Sub AutofitColumns()
            Dim primeira = If(Column > 0, Column, 1)
            Dim ultima = If(Column > 0, Column, Owner.ColumnCount)
            For c As Integer = primeira To ultima
                Try
                    Owner.Sheet.AutoSizeColumn(c - 1)
                Catch
                End Try
            Next
        End Sub
    End Class

    ''' <summary>A cell's style (changes give the cell its own copy) or a named style of the workbook.</summary>
    Public Class IStyle
        Private ReadOnly _cel As IRange
        Private ReadOnly _nomeado As SS.ICellStyle
        Private ReadOnly _wb As SS.IWorkbook
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal Cel As IRange)
            _cel = Cel
            _wb = Cel.Owner.Book.Inner
        End Sub

        Friend Sub New(ByVal wb As SS.IWorkbook, ByVal Nome As String, ByVal Estilo As SS.ICellStyle)
            _wb = wb
            Name = Nome
            _nomeado = Estilo
        End Sub

        Friend Function Estilo() As SS.ICellStyle
            If _nomeado IsNot Nothing Then Return _nomeado
            Return _cel.EstiloAtual()
        End Function

        Friend Sub Mudar(ByVal Acao As Action(Of SS.ICellStyle))
            If _nomeado IsNot Nothing Then Acao(_nomeado) Else _cel.MudarEstilo(Acao)
        End Sub

        Friend ReadOnly Property Workbook As SS.IWorkbook
            Get
                Return _wb
            End Get
        End Property

        Public ReadOnly Property Font As IFont
            Get
                Return New IFont(Me)
            End Get
        End Property

        ''' <summary>Background colour (solid fill).</summary>
        Public Property Color As System.Drawing.Color
            Get
                Dim s = Estilo()
                Dim xs = TryCast(s, NPOI.XSSF.UserModel.XSSFCellStyle)
                If xs IsNot Nothing AndAlso xs.FillForegroundXSSFColor IsNot Nothing AndAlso xs.FillForegroundXSSFColor.RGB IsNot Nothing Then
                    Dim rgb = xs.FillForegroundXSSFColor.RGB
                    Return System.Drawing.Color.FromArgb(rgb(0), rgb(1), rgb(2))
                End If
                Return System.Drawing.Color.Empty
            End Get
            Set(value As System.Drawing.Color)
                Dim wb = _wb
                Mudar(Sub(s)
                          Dim xs = TryCast(s, NPOI.XSSF.UserModel.XSSFCellStyle)
                          If xs IsNot Nothing Then
                              xs.SetFillForegroundColor(IRange.Cor(value))
                          Else
                              s.FillForegroundColor = IRange.IndicePaleta(wb, value)
                          End If
                          s.FillPattern = SS.FillPattern.SolidForeground
                      End Sub)
            End Set
        End Property

        Friend Shared Function DeHAlign(ByVal a As SS.HorizontalAlignment) As ExcelHAlign
            Select Case a
                Case SS.HorizontalAlignment.Left : Return ExcelHAlign.HAlignLeft
                Case SS.HorizontalAlignment.Center : Return ExcelHAlign.HAlignCenter
                Case SS.HorizontalAlignment.Right : Return ExcelHAlign.HAlignRight
                Case SS.HorizontalAlignment.Fill : Return ExcelHAlign.HAlignFill
                Case SS.HorizontalAlignment.Justify : Return ExcelHAlign.HAlignJustify
                Case SS.HorizontalAlignment.CenterSelection : Return ExcelHAlign.HAlignCenterAcrossSelection
                Case Else : Return ExcelHAlign.HAlignGeneral
            End Select
        End Function

        Public Property HorizontalAlignment As ExcelHAlign
            Get
                Return DeHAlign(Estilo().Alignment)
            End Get
            Set(value As ExcelHAlign)
                Dim a As SS.HorizontalAlignment
                Select Case value
                    Case ExcelHAlign.HAlignLeft : a = SS.HorizontalAlignment.Left
                    Case ExcelHAlign.HAlignCenter : a = SS.HorizontalAlignment.Center
                    Case ExcelHAlign.HAlignRight : a = SS.HorizontalAlignment.Right
                    Case ExcelHAlign.HAlignFill : a = SS.HorizontalAlignment.Fill
                    Case ExcelHAlign.HAlignJustify : a = SS.HorizontalAlignment.Justify
                    Case ExcelHAlign.HAlignCenterAcrossSelection : a = SS.HorizontalAlignment.CenterSelection
                    Case Else : a = SS.HorizontalAlignment.General
                End Select
                Mudar(Sub(s) s.Alignment = a)
            End Set
        End Property

        Public Property VerticalAlignment As ExcelVAlign
            Get
                Select Case Estilo().VerticalAlignment
                    Case SS.VerticalAlignment.Top : Return ExcelVAlign.VAlignTop
                    Case SS.VerticalAlignment.Center : Return ExcelVAlign.VAlignCenter
                    Case Else : Return ExcelVAlign.VAlignBottom
                End Select
            End Get
            Set(value As ExcelVAlign)
                Dim a = If(value = ExcelVAlign.VAlignTop, SS.VerticalAlignment.Top, If(value = ExcelVAlign.VAlignCenter, SS.VerticalAlignment.Center, SS.VerticalAlignment.Bottom))
                Mudar(Sub(s) s.VerticalAlignment = a)
            End Set
        End Property

        Public Property WrapText As Boolean
            Get
                Return Estilo().WrapText
            End Get
            Set(value As Boolean)
                Mudar(Sub(s) s.WrapText = value)
            End Set
        End Property
    End Class

    ''' <summary>The font of a style; a change gives the style its own copy of the font.</summary>
    Public Class IFont
        Private ReadOnly _estilo As IStyle
        Friend Sub New(ByVal Estilo As IStyle)
            _estilo = Estilo
        End Sub

        Private Function Atual() As SS.IFont
            Return _estilo.Estilo().GetFont(_estilo.Workbook)
        End Function

        Private Sub Mudar(ByVal Acao As Action(Of SS.IFont))
            Dim wb = _estilo.Workbook
            Dim velha = Atual()
            Dim nova = wb.CreateFont()
            nova.FontName = velha.FontName
            nova.FontHeight = velha.FontHeight
            nova.IsBold = velha.IsBold
            nova.IsItalic = velha.IsItalic
            nova.Underline = velha.Underline
            nova.Color = velha.Color
            Dim xv = TryCast(velha, NPOI.XSSF.UserModel.XSSFFont), xn = TryCast(nova, NPOI.XSSF.UserModel.XSSFFont)
            If xv IsNot Nothing AndAlso xn IsNot Nothing AndAlso xv.GetXSSFColor() IsNot Nothing Then xn.SetColor(xv.GetXSSFColor())
            Acao(nova)
            _estilo.Mudar(Sub(s) s.SetFont(nova))
        End Sub

        Public Property FontName As String
            Get
                Return Atual().FontName
            End Get
            Set(value As String)
                Mudar(Sub(f) f.FontName = value)
            End Set
        End Property

        Public Property Size As Double
            Get
                Return Atual().FontHeightInPoints
            End Get
            Set(value As Double)
                Mudar(Sub(f) f.FontHeightInPoints = value)
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return Atual().IsBold
            End Get
            Set(value As Boolean)
                Mudar(Sub(f) f.IsBold = value)
            End Set
        End Property

        Public Property Italic As Boolean
            Get
                Return Atual().IsItalic
            End Get
            Set(value As Boolean)
                Mudar(Sub(f) f.IsItalic = value)
            End Set
        End Property

        Public Property Underline As ExcelUnderline
            Get
                Select Case Atual().Underline
                    Case SS.FontUnderlineType.Single, SS.FontUnderlineType.SingleAccounting : Return ExcelUnderline.Single
                    Case SS.FontUnderlineType.Double, SS.FontUnderlineType.DoubleAccounting : Return ExcelUnderline.Double
                    Case Else : Return ExcelUnderline.None
                End Select
            End Get
            Set(value As ExcelUnderline)
                Dim u = If(value = ExcelUnderline.Single, SS.FontUnderlineType.Single, If(value = ExcelUnderline.Double, SS.FontUnderlineType.Double, SS.FontUnderlineType.None))
                Mudar(Sub(f) f.Underline = u)
            End Set
        End Property

        Public Property RGBColor As System.Drawing.Color
            Get
                Dim xf = TryCast(Atual(), NPOI.XSSF.UserModel.XSSFFont)
                If xf IsNot Nothing AndAlso xf.GetXSSFColor() IsNot Nothing AndAlso xf.GetXSSFColor().RGB IsNot Nothing Then
                    Dim rgb = xf.GetXSSFColor().RGB
                    Return System.Drawing.Color.FromArgb(rgb(0), rgb(1), rgb(2))
                End If
                Return System.Drawing.Color.Black
            End Get
            Set(value As System.Drawing.Color)
                Dim wb = _estilo.Workbook
                Mudar(Sub(f)
                          Dim xf = TryCast(f, NPOI.XSSF.UserModel.XSSFFont)
                          If xf IsNot Nothing Then xf.SetColor(IRange.Cor(value)) Else f.Color = IRange.IndicePaleta(wb, value)
                      End Sub)
            End Set
        End Property
    End Class

    ''' <summary>Named styles of a workbook.</summary>
    Public Class IStyles
        Private ReadOnly _wb As IWorkbook
        Private ReadOnly _lista As New Dictionary(Of String, IStyle)(StringComparer.OrdinalIgnoreCase)
        Friend Sub New(ByVal wb As IWorkbook)
            _wb = wb
        End Sub

        Public Function Add(ByVal Name As String) As IStyle
            Dim s = _wb.Inner.CreateCellStyle()
            Dim f = _wb.Inner.CreateFont()
            Dim padrao = _wb.Inner.GetFontAt(0)
            f.FontName = padrao.FontName
            f.FontHeight = padrao.FontHeight
            s.SetFont(f)
            Dim st As New IStyle(_wb.Inner, Name, s)
            _lista(Name) = st
            Return st
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As IStyle
            Get
                Dim st As IStyle = Nothing
                If _lista.TryGetValue(If(Name, ""), st) Then Return st
                ' An unknown name (or none) is the workbook's normal style.
                Return New IStyle(_wb.Inner, "Normal", _wb.Inner.GetCellStyleAt(0))
            End Get
        End Property
    End Class

End Namespace

Namespace Global.Syncfusion.XlsIO.Implementation

    Public Class HtmlSaveOptions
        Public Shared ReadOnly Property [Default] As New HtmlSaveOptions
    End Class

End Namespace
