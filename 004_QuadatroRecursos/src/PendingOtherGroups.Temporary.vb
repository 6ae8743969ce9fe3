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

' --- InvoiceXmlReader (group 2, left out of the build: its pieces name fields FiscalTextWriter's
' records don't declare, see notes g2). NfeGateway names it.
Partial Public Class InvoiceXmlReader
    Public Delegate Sub IndexedCallback(text As String, ByRef index As Integer)
    Public Delegate Sub FieldCallback(name As String, value As String, ByRef index As Integer)
    Public Sub New(ByVal documentKey As String)
    End Sub
    Public Function AddMessageReceived(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InvoiceXmlReader.AddMessageReceived: left out of the build (group 2)")
    End Function
    Public Function AddProgressChanged(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InvoiceXmlReader.AddProgressChanged: left out of the build (group 2)")
    End Function
    Public Function ParseResponse(ParamArray args() As Object) As Boolean
        Throw New NotSupportedException("InvoiceXmlReader.ParseResponse: left out of the build (group 2)")
    End Function
End Class

' --- AccountForm: a member group 4 names (group 3; ProductForm.7 copies an account code into CodeBox)
Partial Public NotInheritable Class AccountForm
    Public Function GetFilterNameTextBox() As System.Windows.Forms.TextBox
        Throw New NotSupportedException("AccountForm.GetFilterNameTextBox: no such field in the build yet")
    End Function
    Public ReadOnly Property CodeBox As System.Windows.Forms.TextBox
        Get
            Throw New NotSupportedException("AccountForm.CodeBox: no such field in the build yet")
        End Get
    End Property
End Class

' --- ContractForm: a member group 4 names (group 3; SearchForm4.21 types a contract number into tn_Busca)
Partial Public NotInheritable Class ContractForm
    Public ReadOnly Property tn_Busca As System.Windows.Forms.TextBox
        Get
            Throw New NotSupportedException("ContractForm.tn_Busca: no such field in the build yet")
        End Get
    End Property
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

' --- ItemDetailForm (no class in the sources; ReportSearchForm uses it)
Partial Public Class ItemDetailForm
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ItemDetailForm.Initialize: no class not in the build yet")
    End Function
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ItemDetailForm.CodeBox: no class not in the build yet")
    End Function
    Public Function NumberBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ItemDetailForm.NumberBox: no class not in the build yet")
    End Function
    Public Function LoadData(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ItemDetailForm.LoadData: no class not in the build yet")
    End Function
End Class

' --- Names that group 6's screens call on group 7's forms and that those forms declare under no name known yet (both groups are in; the join is open)
Partial Public Class CustomerForm2
    Public Function CustomerCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm2.CustomerCodeBox: not joined to a control of the form yet")
    End Function
    Public Function CustomerCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm2.CustomerCodeTextBox: not joined to a control of the form yet")
    End Function
    Public Function IdTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm2.IdTextBox: not joined to a control of the form yet")
    End Function
    Public Function NameBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm2.NameBox: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class RecordEditForm14
    Public Function CodeText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm14.CodeText: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class RecordEditForm7
    Public Function RegistroATUAL(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm7.RegistroATUAL: not joined to a control of the form yet")
    End Function
    Public Function __n7038e54ee5d47378e49faac5(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm7.__n7038e54ee5d47378e49faac5: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class RecordEditForm8
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm8.CodeBox: not joined to a control of the form yet")
    End Function
    Public Function __n1468e43124befd82f1a15d69(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm8.__n1468e43124befd82f1a15d69: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class RecordEditorForm
    Public Function GetCodigoTipoBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm.GetCodigoTipoBox: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class RecordEditorForm3
    Public Function SupplierCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm3.SupplierCodeTextBox: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class RecordEditorForm7
    Public Function GetFilterNameTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm7.GetFilterNameTextBox: not joined to a control of the form yet")
    End Function
    Public Function txtPermutaID(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm7.txtPermutaID: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class TimeEntryForm
    Public Function ReferenceCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("TimeEntryForm.ReferenceCodeBox: not joined to a control of the form yet")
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
' --- SettingsForm (group 1: SettingsForm.2-.6 are left out of the build)
Partial Public NotInheritable Class SettingsForm
    Public Shared Function GetDisplayText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SettingsForm.GetDisplayText: group 1 left it out of the build")
    End Function
End Class
