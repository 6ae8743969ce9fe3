' TEMPORARY (issue 7, group 1): classes and members of other groups that group 1 names, so that
' group 1 and the start can be built before those groups come in. Each block says the group that
' brings the real class; DELETE the block when that group's files come into the build. Members
' only fail (NotSupportedException): they stand for code that is not in the build yet. Classes
' marked 'no class in the sources' are named by the dispatcher but exist in no group.

' --- DriverListForm (no class in the sources)
Partial Public Class DriverListForm
    Inherits System.Windows.Forms.Form
    Public Function CboTipo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DriverListForm.CboTipo: no class in the sources not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DriverListForm.Initialize: no class in the sources not in the build yet")
    End Function
    Public Function OnExecuteClick(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DriverListForm.OnExecuteClick: no class in the sources not in the build yet")
    End Function
    Public Function cboCategorias(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DriverListForm.cboCategorias: no class in the sources not in the build yet")
    End Function
    Public Function dtpFinal(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DriverListForm.dtpFinal: no class in the sources not in the build yet")
    End Function
    Public Function dtpInicial(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DriverListForm.dtpInicial: no class in the sources not in the build yet")
    End Function
End Class

' --- FichaEditForm (no class in the sources)
Partial Public Class FichaEditForm
    Inherits System.Windows.Forms.Form
    Public Function FichaCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FichaEditForm.FichaCode: no class not in the build yet")
    End Function
End Class

' --- ListViewerForm (no class in the sources)
Partial Public Class ListViewerForm
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListViewerForm.Initialize: no class in the sources not in the build yet")
    End Function
    Public Function hnw(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListViewerForm.hnw: no class in the sources not in the build yet")
    End Function
End Class

' --- QueryForm24 (no class in the sources)
Partial Public Class QueryForm24
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm25 (no class in the sources)
Partial Public Class QueryForm25
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm26 (no class in the sources)
Partial Public Class QueryForm26
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm20 (no class in the sources)
Partial Public Class RecordEditForm20
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm2 (group 7)
Partial Public Class RecordEditorForm2
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm2.CodeTextBox: left out of the build (group 7)")
    End Function
End Class

' --- RecordForm16 (no class in the sources)
Partial Public Class RecordForm16
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm5 (no class in the sources)
Partial Public Class ReportForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm9 (no class in the sources)
Partial Public Class ReportForm9
    Inherits System.Windows.Forms.Form
End Class

' --- AccessChecker2 (no class in the sources; named by groups 2, 3, 4, 6, 7 and 8: the fiscal
' document store - loads/saves documents, company info, imports). Members fail until it is written.
Partial Public Class AccessChecker2
    Public Enum ImportMode
        [Complete] = 0
        [Standard] = 1
        [Partial] = 2
    End Enum
    Public Function AddToPrintGroup(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.AddToPrintGroup: no class in the sources")
    End Function
    Public Function ApplyCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ApplyCode: no class in the sources")
    End Function
    Public Function ApplyText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ApplyText: no class in the sources")
    End Function
    Public Function CheckAccess(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckAccess: no class in the sources")
    End Function
    Public Function CheckDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckDocument: no class in the sources")
    End Function
    Public Function CheckInvoiceStatus(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckInvoiceStatus: no class in the sources")
    End Function
    Public Function CheckRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckRecord: no class in the sources")
    End Function
    Public Function CollectPending(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CollectPending: no class in the sources")
    End Function
    Public Function ExportDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ExportDocument: no class in the sources")
    End Function
    Public Function ExportFiles(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ExportFiles: no class in the sources")
    End Function
    Public Function GetCompanyInfo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetCompanyInfo: no class in the sources")
    End Function
    Public Function GetRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetRecord: no class in the sources")
    End Function
    Public Function GetRegistrationInfo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetRegistrationInfo: no class in the sources")
    End Function
    Public Function GrDemandas(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GrDemandas: no class in the sources")
    End Function
    Public Function ImportData(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ImportData: no class in the sources")
    End Function
    Public Function irt(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.irt: no class in the sources")
    End Function
    Public Function LoadDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.LoadDocument: no class in the sources")
    End Function
    Public Function LoadLoanRepayments(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.LoadLoanRepayments: no class in the sources")
    End Function
    Public Function OpenDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.OpenDocument: no class in the sources")
    End Function
    Public Function ProcessRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ProcessRecord: no class in the sources")
    End Function
    Public Function ReadEventRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ReadEventRecord: no class in the sources")
    End Function
    Public Function SaveRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.SaveRecord: no class in the sources")
    End Function
    Public Function Synchronize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.Synchronize: no class in the sources")
    End Function
End Class

' --- DayCalendar (no class in the sources; named by groups 4, 5, 7)
Partial Public Class DayCalendar
    Public Function Process(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.Process: no class in the sources")
    End Function
    Public Shared Function PrintReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.PrintReport: no class in the sources; named by groups 4, 5, 7 not in the build yet")
    End Function
    Public Function DescribeDay(ParamArray args() As Object) As String
        Throw New NotSupportedException("DayCalendar.DescribeDay: no class in the sources")
    End Function
    Public Function day(ParamArray args() As Object) As String
        Throw New NotSupportedException("DayCalendar.day: no class in the sources")
    End Function
    Public Function PrintRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.PrintRecord: no class in the sources")
    End Function
End Class

' --- ListaConsulta (no class in the sources)
Partial Public Class ListaConsulta
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.Initialize: no class in the sources")
    End Function
    Public Function PermiteSelecao(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.PermiteSelecao: no class in the sources")
    End Function
    Public Function DefineTitulo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.DefineTitulo: no class in the sources")
    End Function
    Public Function DefineFiltro(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.DefineFiltro: no class in the sources")
    End Function
    Public Function ExecutaConsulta(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.ExecutaConsulta: no class in the sources")
    End Function
End Class

' --- DailySummaryForm (no class in the sources)
Partial Public Class DailySummaryForm
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DailySummaryForm.Initialize: no class in the sources")
    End Function
    Public ReadOnly Property ReferenceDatePicker As Object
        Get
            Throw New NotSupportedException("DailySummaryForm.ReferenceDatePicker: no class in the sources")
        End Get
    End Property
    Public Function LoadReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DailySummaryForm.LoadReport: no class in the sources")
    End Function
End Class

' --- FiscalTextExporter (group 2, left out of the build: written against another InvoiceBuilder and another RecordBuilder; see notes i8a). ReportExporter and ReportFilterForm6 name it.
Public Class FiscalTextExporter
    ' The layouts ReportFilterForm6 names (the file's own enum names lfLayout40/50/60).
    Public Enum ExportLayout
        Standard = 0
        Grouped = 1
        Detailed = 2
    End Enum
    Public Delegate Sub CfopResolverHandler(ByVal series As String, ByVal number As Integer, ByVal participantCode As Integer, ByVal isInput As Boolean, ByVal cfop As String, ByVal isDocument As Boolean, ByRef accountCode As String)
    Public Delegate Sub ProductCodeResolverHandler(ByVal productCode As String, ByRef accountCode As String)
    Public Event ProductCodeResolver As ProductCodeResolverHandler
    Public Event CfopResolver As CfopResolverHandler
    Public Function GenerateDocument(ByRef data As InvoiceBuilder.InvoiceData, ByVal layout As ExportLayout, ByVal includeInventory As Boolean, ByVal accountCode As String, ByVal archiveName As String, ByVal ignoreMissingAccounts As Boolean, ByVal summaryOnly As Boolean, ByVal positiveOnly As Boolean, ByRef message As String, ByVal includeAllRecords As Boolean) As Boolean
        Throw New NotSupportedException("FiscalTextExporter.GenerateDocument: left out of the build (group 2)")
    End Function
End Class

' --- TextReportWriter (group 5 file on group 2's data, left out of the build: written against another InvoiceBuilder; see notes i8a). ReportExporter names it.
Public Class TextReportWriter
    Public Event IdentificarCodCli As NameResolver
    Public Event IdentificarValorSubTrib As DetailResolver
    Public Delegate Sub DetailResolver(ByVal Serie As String, ByVal Numero As Integer, ByVal Participante As Integer, ByVal Saida As Boolean, ByVal CFOP As String, ByVal Primeiro As Boolean, ByRef Codigo As String)
    Public Delegate Sub NameResolver(ByVal CodProc As String, ByRef CodCli As String)
    Public Function Generate(ByRef Dados As InvoiceBuilder.InvoiceData, ByRef Mensagem As String, ByVal Filial As String, ByVal Excluido As Boolean, ByVal Razao As String, ByVal CodPadrao As String, ByVal IsEntrada As Boolean, ByVal Destino As String, ByVal ApenasItens As Boolean) As Boolean
        Throw New NotSupportedException("TextReportWriter.Generate: left out of the build (group 5/2)")
    End Function
End Class

' --- FiscalReportExporter (group 2, left out of the build: written against other versions of the records; see notes i8a). ReportExporter names it.
Public Class FiscalReportExporter
    Public Function WriteFiscalReport(ByRef oS As InvoiceBuilder.InvoiceData, ByVal cNome As String, ByVal dInicio As Date, ByVal dFim As Date, cEstado As String, ByVal lFixaICMS As Boolean, ByRef cResultado As String, ByVal lConsC As Boolean, ByVal lUnicaC As Boolean) As Boolean
        Throw New NotSupportedException("FiscalReportExporter.WriteFiscalReport: left out of the build (group 2)")
    End Function
End Class

' --- FiscalReportExporter2 (group 2, left out of the build: written against another InvoiceBuilder.PaymentRecord; see notes i8a). ReportExporter names it.
Public Class FiscalReportExporter2
    Public Function Generate(ByRef data As InvoiceBuilder.InvoiceData, ByRef message As String, ByVal filePrefix As String) As Boolean
        Throw New NotSupportedException("FiscalReportExporter2.Generate: left out of the build (group 2)")
    End Function
End Class

' --- PrintSelectionForm2 (no class in the sources; ReportHelper.ShowPrintOptions (group 5) shows it
' through My.Forms: Initialize, printerList, ShowPrinterSelection).
Partial Public Class PrintSelectionForm2
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintSelectionForm2.Initialize: no class in the sources")
    End Function
    Public Function printerList(ParamArray args() As Object) As System.Windows.Forms.ListBox
        Throw New NotSupportedException("PrintSelectionForm2.printerList: no class in the sources")
    End Function
    Public Function ShowPrinterSelection(ParamArray args() As Object) As Integer
        Throw New NotSupportedException("PrintSelectionForm2.ShowPrinterSelection: no class in the sources")
    End Function
End Class

' ===== group 8 (issue 14): classes of group 8 still left out of the build (see the vbproj) =====
