' Classes that the code names and no file of the six parts declares, and RecordEditorForm2's
' stand-in (its file is left out of the build). Each was looked for under other names; the
' joins found are made at the callers: DriverListForm is DocumentSearchForm (MainForm.Commands),
' DailySummaryForm is BalanceAdjustmentForm (RecordEditorForm), QueryForm26 is FreightReportForm
' (My/MyForms.Joins.vb). What stays here has no counterpart: the screens in no file open as empty
' windows, and members whose work is in no file throw NotSupportedException.

' --- FichaEditForm (in no file)
Partial Public Class FichaEditForm
    Inherits System.Windows.Forms.Form
    Public Function FichaCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FichaEditForm.FichaCode: FichaEditForm is in no file")
    End Function
End Class

' --- ListViewerForm (in no file)
Partial Public Class ListViewerForm
    Inherits System.Windows.Forms.Form
    ' The dispatch sets it up (Initialize, hnw) before showing it: a screen in no file has nothing to
    ' set up, so it opens as an empty window as the other screens in no file do.
    Public Sub Initialize(ParamArray args() As Object)
    End Sub
    Public Sub hnw(ParamArray args() As Object)
    End Sub
End Class

' --- QueryForm24 (in no file)
Partial Public Class QueryForm24
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm25 (in no file)
Partial Public Class QueryForm25
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm20 (in no file)
Partial Public Class RecordEditForm20
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm2 (RecordEditorForm2.vb is left out of the build: see the vbproj)
Partial Public Class RecordEditorForm2
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm2.CodeTextBox: RecordEditorForm2 is left out of the build (its holders are declared in no file)")
    End Function
End Class

' --- RecordForm16 (in no file)
Partial Public Class RecordForm16
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm5 (in no file)
Partial Public Class ReportForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm9 (in no file)
Partial Public Class ReportForm9
    Inherits System.Windows.Forms.Form
End Class

' --- AccessChecker2 (in no file; the fiscal document store - loads/saves documents, company
' info, imports). Its members throw, except LoadDocument(record, number, series, ...), which hands
' on to FiscalNoteService.FillDocument (AccessChecker2.FillDocument.vb).
Partial Public Class AccessChecker2
    Public Enum ImportMode
        [Complete] = 0
        [Standard] = 1
        [Partial] = 2
    End Enum
    Public Function AddToPrintGroup(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.AddToPrintGroup: AccessChecker2 is in no file")
    End Function
    Public Function ApplyCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ApplyCode: AccessChecker2 is in no file")
    End Function
    Public Function ApplyText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ApplyText: AccessChecker2 is in no file")
    End Function
    Public Function CheckAccess(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckAccess: AccessChecker2 is in no file")
    End Function
    Public Function CheckDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckDocument: AccessChecker2 is in no file")
    End Function
    Public Function CheckInvoiceStatus(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckInvoiceStatus: AccessChecker2 is in no file")
    End Function
    Public Function CheckRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckRecord: AccessChecker2 is in no file")
    End Function
    Public Function CollectPending(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CollectPending: AccessChecker2 is in no file")
    End Function
    Public Function ExportDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ExportDocument: AccessChecker2 is in no file")
    End Function
    Public Function ExportFiles(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ExportFiles: AccessChecker2 is in no file")
    End Function
    Public Function GetCompanyInfo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetCompanyInfo: AccessChecker2 is in no file")
    End Function
    Public Function GetRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetRecord: AccessChecker2 is in no file")
    End Function
    Public Function GetRegistrationInfo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetRegistrationInfo: AccessChecker2 is in no file")
    End Function
    Public Function GrDemandas(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GrDemandas: AccessChecker2 is in no file")
    End Function
    Public Function ImportData(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ImportData: AccessChecker2 is in no file")
    End Function
    Public Function irt(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.irt: AccessChecker2 is in no file")
    End Function
    Public Function LoadDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.LoadDocument: AccessChecker2 is in no file")
    End Function
    Public Function LoadLoanRepayments(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.LoadLoanRepayments: AccessChecker2 is in no file")
    End Function
    Public Function OpenDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.OpenDocument: AccessChecker2 is in no file")
    End Function
    Public Function ProcessRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ProcessRecord: AccessChecker2 is in no file")
    End Function
    Public Function ReadEventRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ReadEventRecord: AccessChecker2 is in no file")
    End Function
    Public Function SaveRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.SaveRecord: AccessChecker2 is in no file")
    End Function
    Public Function Synchronize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.Synchronize: AccessChecker2 is in no file")
    End Function
End Class

' --- DayCalendar (in no file)
Partial Public Class DayCalendar
    Public Function Process(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.Process: DayCalendar is in no file")
    End Function
    Public Shared Function PrintReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.PrintReport: DayCalendar is in no file")
    End Function
    Public Function DescribeDay(ParamArray args() As Object) As String
        Throw New NotSupportedException("DayCalendar.DescribeDay: DayCalendar is in no file")
    End Function
    Public Function day(ParamArray args() As Object) As String
        Throw New NotSupportedException("DayCalendar.day: DayCalendar is in no file")
    End Function
    Public Function PrintRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.PrintRecord: DayCalendar is in no file")
    End Function
End Class

' --- ListaConsulta (in no file)
Partial Public Class ListaConsulta
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.Initialize: ListaConsulta is in no file")
    End Function
    Public Function PermiteSelecao(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.PermiteSelecao: ListaConsulta is in no file")
    End Function
    Public Function DefineTitulo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.DefineTitulo: ListaConsulta is in no file")
    End Function
    Public Function DefineFiltro(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.DefineFiltro: ListaConsulta is in no file")
    End Function
    Public Function ExecutaConsulta(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ListaConsulta.ExecutaConsulta: ListaConsulta is in no file")
    End Function
End Class

' --- PrintSelectionForm2 (in no file; ReportHelper.ShowPrintOptions shows it
' through My.Forms: Initialize, printerList, ShowPrinterSelection).
Partial Public Class PrintSelectionForm2
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintSelectionForm2.Initialize: PrintSelectionForm2 is in no file")
    End Function
    Public Function printerList(ParamArray args() As Object) As System.Windows.Forms.ListBox
        Throw New NotSupportedException("PrintSelectionForm2.printerList: PrintSelectionForm2 is in no file")
    End Function
    Public Function ShowPrinterSelection(ParamArray args() As Object) As Integer
        Throw New NotSupportedException("PrintSelectionForm2.ShowPrinterSelection: PrintSelectionForm2 is in no file")
    End Function
End Class
