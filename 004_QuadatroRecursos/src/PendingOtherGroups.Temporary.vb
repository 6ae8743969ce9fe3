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
' LoadDocument(record, number, series, ...) hands on to FiscalNoteService.FillDocument (AccessChecker2.FillDocument.vb).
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
