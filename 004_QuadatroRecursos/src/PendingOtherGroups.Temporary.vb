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

' --- RecordEditForm2 (group 7)
Partial Public Class RecordEditForm2
    Inherits System.Windows.Forms.Form
    Public Function GetCityComboBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetCityComboBox: left out of the build (group 7)")
    End Function
    Public Function GetComplementTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetComplementTextBox: left out of the build (group 7)")
    End Function
    Public Function GetItemsGrid(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetItemsGrid: left out of the build (group 7)")
    End Function
    Public Function GetLockButton(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetLockButton: left out of the build (group 7)")
    End Function
    Public Function GetNeighborhoodTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetNeighborhoodTextBox: left out of the build (group 7)")
    End Function
    Public Function GetNonExactSearchOption(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetNonExactSearchOption: left out of the build (group 7)")
    End Function
    Public Function GetQuickSearchTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetQuickSearchTextBox: left out of the build (group 7)")
    End Function
    Public Function GetStreetTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetStreetTextBox: left out of the build (group 7)")
    End Function
    Public Function GetZipCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetZipCodeTextBox: left out of the build (group 7)")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.Initialize: left out of the build (group 7)")
    End Function
    Public Function NewRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.NewRecord: left out of the build (group 7)")
    End Function
    Public Function OnSaveClick(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.OnSaveClick: left out of the build (group 7)")
    End Function
    Public Property IsDirty As Object
        Get
            Throw New NotSupportedException("RecordEditForm2.IsDirty: left out of the build (group 7)")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditForm2.IsDirty: left out of the build (group 7)")
        End Set
    End Property
    Public Property IsBusy As Object
        Get
            Throw New NotSupportedException("RecordEditForm2.IsBusy: left out of the build (group 7)")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditForm2.IsBusy: left out of the build (group 7)")
        End Set
    End Property
    Public Function GetNewButton(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetNewButton: group 7 not in the build yet")
    End Function
    Public Function ItemCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.ItemCodeTextBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm20 (no class in the sources)
Partial Public Class RecordEditForm20
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm3 (group 7)
Partial Public Class RecordEditForm3
    Inherits System.Windows.Forms.Form
    Public Function GetCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetCodeTextBox: left out of the build (group 7)")
    End Function
    Public Function GetProductCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetProductCodeBox: left out of the build (group 7)")
    End Function
    Public Function RecordCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.RecordCodeBox: left out of the build (group 7)")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.LoadRecord: left out of the build (group 7)")
    End Function
    Public Function ReferenceBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.ReferenceBox: left out of the build (group 7)")
    End Function
    Public Function QuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.QuantityBox: group 7 not in the build yet")
    End Function
    Public Function SetLoading(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.SetLoading: group 7 not in the build yet")
    End Function
    Public Function GetQuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetQuantityBox: group 7 not in the build yet")
    End Function
    Public Function AddGridRow(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.AddGridRow: group 7 not in the build yet")
    End Function
    Public Function GetRecordGrid(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetRecordGrid: group 7 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.Initialize: group 7 not in the build yet")
    End Function
    Public Property IsPreviewOn As Object
        Get
            Throw New NotSupportedException("RecordEditForm3.IsPreviewOn: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditForm3.IsPreviewOn: group 7 not in the build yet")
        End Set
    End Property
    Public Function SaveItem(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.SaveItem: group 7 not in the build yet")
    End Function
    Public Function SaveRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.SaveRecord: group 7 not in the build yet")
    End Function
    Public Function TableNameBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.TableNameBox: group 7 not in the build yet")
    End Function
    Public Function __nab73f14bbae8a94564ed70ab(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.__nab73f14bbae8a94564ed70ab: group 7 not in the build yet")
    End Function
    Public Function __ncec3870dee350148b12dbf69(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.__ncec3870dee350148b12dbf69: group 7 not in the build yet")
    End Function
    Public Function AddNewRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.AddNewRecord: group 7 not in the build yet")
    End Function
    Public Function AddPayment(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.AddPayment: group 7 not in the build yet")
    End Function
    Public Function ClearItems(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.ClearItems: group 7 not in the build yet")
    End Function
    Public Property DocumentBox As Object
        Get
            Throw New NotSupportedException("RecordEditForm3.DocumentBox: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditForm3.DocumentBox: group 7 not in the build yet")
        End Set
    End Property
    Public Function GetBankBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetBankBox: group 7 not in the build yet")
    End Function
    Public Function GetCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetCodeBox: group 7 not in the build yet")
    End Function
    Public Function GetConfirmCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetConfirmCheck: group 7 not in the build yet")
    End Function
    Public Function GetDueDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetDueDatePicker: group 7 not in the build yet")
    End Function
    Public Function GetExemptDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetExemptDatePicker: group 7 not in the build yet")
    End Function
    Public Function GetExportCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetExportCheck: group 7 not in the build yet")
    End Function
    Public Function GetFilterCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetFilterCheck: group 7 not in the build yet")
    End Function
    Public Function GetIssueDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetIssueDatePicker: group 7 not in the build yet")
    End Function
    Public Function GetPartnerCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetPartnerCheck: group 7 not in the build yet")
    End Function
    Public Function GetPaymentDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetPaymentDatePicker: group 7 not in the build yet")
    End Function
    Public Function GetPeriodTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetPeriodTextBox: group 7 not in the build yet")
    End Function
    Public Function GetPrintHeaderCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetPrintHeaderCheck: group 7 not in the build yet")
    End Function
    Public Function GetProductNoteText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetProductNoteText: group 7 not in the build yet")
    End Function
    Public Function GetRecordCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetRecordCodeBox: group 7 not in the build yet")
    End Function
    Public Function GetRetainedCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetRetainedCheck: group 7 not in the build yet")
    End Function
    Public Function GetStartDatePicker2(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetStartDatePicker2: group 7 not in the build yet")
    End Function
    Public Function GetStatusFilterText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetStatusFilterText: group 7 not in the build yet")
    End Function
    Public Function GetSubgroupNameBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetSubgroupNameBox: group 7 not in the build yet")
    End Function
    Public Function HasPendingItems(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.HasPendingItems: group 7 not in the build yet")
    End Function
    Public Property IsConfirmed As Object
        Get
            Throw New NotSupportedException("RecordEditForm3.IsConfirmed: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditForm3.IsConfirmed: group 7 not in the build yet")
        End Set
    End Property
    Public Property IsLocked As Object
        Get
            Throw New NotSupportedException("RecordEditForm3.IsLocked: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditForm3.IsLocked: group 7 not in the build yet")
        End Set
    End Property
    Public Function SetPaused(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.SetPaused: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditorForm2 (group 7)
Partial Public Class RecordEditorForm2
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm2.CodeTextBox: left out of the build (group 7)")
    End Function
End Class

' --- RecordEditorForm5 (group 7)
Partial Public Class RecordEditorForm5
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.CodeBox: left out of the build (group 7)")
    End Function
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.CodeTextBox: left out of the build (group 7)")
    End Function
    Public Function NewRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.NewRecord: left out of the build (group 7)")
    End Function
    Public Function SearchBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.SearchBox: left out of the build (group 7)")
    End Function
    Public Function SortModeCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.SortModeCombo: left out of the build (group 7)")
    End Function
    Public Function GetCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.GetCodeBox: left out of the build (group 7)")
    End Function
    Public Function GetCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.GetCodeTextBox: left out of the build (group 7)")
    End Function
    Public Function GetDatabaseCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.GetDatabaseCodeBox: left out of the build (group 7)")
    End Function
    Public Function Id(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.Id: left out of the build (group 7)")
    End Function
    Public Function NameText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.NameText: left out of the build (group 7)")
    End Function
    Public Function TB_CodigoPesq(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.TB_CodigoPesq: left out of the build (group 7)")
    End Function
    Public Function Tex_Des(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.Tex_Des: left out of the build (group 7)")
    End Function
    Public Function CustomerCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.CustomerCodeBox: left out of the build (group 7)")
    End Function
    Public Function SearchCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.SearchCodeBox: group 7 not in the build yet")
    End Function
    Public Function TelefoneProdutor(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.TelefoneProdutor: group 7 not in the build yet")
    End Function
    Public Function GetNewButton(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.GetNewButton: group 7 not in the build yet")
    End Function
    Public Function MainTabControl(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.MainTabControl: group 7 not in the build yet")
    End Function
    Public Function ReferenceTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.ReferenceTextBox: group 7 not in the build yet")
    End Function
    Public Function CustomerBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.CustomerBox: group 7 not in the build yet")
    End Function
    Public Function IdTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.IdTextBox: group 7 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.Initialize: group 7 not in the build yet")
    End Function
    Public Function PartnerCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.PartnerCodeBox: group 7 not in the build yet")
    End Function
    Public Function RecordCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.RecordCodeBox: group 7 not in the build yet")
    End Function
    Public Function __ne1df2de1f8a5f074dfad31ab(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.__ne1df2de1f8a5f074dfad31ab: group 7 not in the build yet")
    End Function
    Public Function txtCodEmpresa(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.txtCodEmpresa: group 7 not in the build yet")
    End Function
    Public Function txtCodigo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.txtCodigo: group 7 not in the build yet")
    End Function
    Public Function Code(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.Code: group 7 not in the build yet")
    End Function
    Public Property CodigoBox As Object
        Get
            Throw New NotSupportedException("RecordEditorForm5.CodigoBox: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditorForm5.CodigoBox: group 7 not in the build yet")
        End Set
    End Property
    Public Property CodigoRegistro As Object
        Get
            Throw New NotSupportedException("RecordEditorForm5.CodigoRegistro: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditorForm5.CodigoRegistro: group 7 not in the build yet")
        End Set
    End Property
    Public Function RecordCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.RecordCode: group 7 not in the build yet")
    End Function
    Public Property TextBoxCode As Object
        Get
            Throw New NotSupportedException("RecordEditorForm5.TextBoxCode: group 7 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("RecordEditorForm5.TextBoxCode: group 7 not in the build yet")
        End Set
    End Property
    Public Function ne1df2de1f8a5f074dfad31ab(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.ne1df2de1f8a5f074dfad31ab: group 7 not in the build yet")
    End Function
    Public Function txtContratoFin(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.txtContratoFin: group 7 not in the build yet")
    End Function
    ' called by ImportForm (group 8)
    Public Function NumberText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.NumberText: left out of the build (group 7)")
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

' --- InvoicePdfReport (group 2, left out of the build: it names FiscalTextWriter's record fields
' under obfuscated names the records don't declare, see notes g2). NfeGateway names it.
Partial Public Class InvoicePdfReport
    Public Sub New(ByRef gatewaySettings As NfeGateway.GatewaySettings)
    End Sub
    Public Function SetShowDetails(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InvoicePdfReport.SetShowDetails: left out of the build (group 2)")
    End Function
    Public Function Generate(ParamArray args() As Object) As Boolean
        Throw New NotSupportedException("InvoicePdfReport.Generate: left out of the build (group 2)")
    End Function
    Public Function GenerateFromTextFile(ParamArray args() As Object) As Boolean
        Throw New NotSupportedException("InvoicePdfReport.GenerateFromTextFile: left out of the build (group 2)")
    End Function
    Public Function GenerateFromFiles(ParamArray args() As Object) As Boolean
        Throw New NotSupportedException("InvoicePdfReport.GenerateFromFiles: left out of the build (group 2)")
    End Function
End Class

' --- NfseRemoteClient (group 2, left out of the build: it names FiscalTextWriter's record fields
' under names the records don't declare, see notes g2). NfeGateway and NfseSubmitter name it.
Partial Public Class NfseRemoteClient
    Public Function SubmitSignedXml(ParamArray args() As Object) As Boolean
        Throw New NotSupportedException("NfseRemoteClient.SubmitSignedXml: left out of the build (group 2)")
    End Function
    Public Function ExchangeViaTempFile(ParamArray args() As Object) As String
        Throw New NotSupportedException("NfseRemoteClient.ExchangeViaTempFile: left out of the build (group 2)")
    End Function
End Class

' --- CteEventClient (group 2, left out of the build: it calls EnviarDadosWS and
' ConstantesDocFiscais, declared nowhere). NfeGateway names it.
Partial Public Class CteEventClient
    Public Function SendCteEvent(ParamArray args() As Object) As Boolean
        Throw New NotSupportedException("CteEventClient.SendCteEvent: left out of the build (group 2)")
    End Function
End Class

' --- AccessKeyBuilder (group 2)
Partial Public NotInheritable Class AccessKeyBuilder
    Inherits DataAccessBase
    Public Overrides Function GetFieldText(ByVal FieldName As String, ByVal Index As Integer) As String
        Throw New NotSupportedException("AccessKeyBuilder.GetFieldText: group 2 not in the build yet")
    End Function
    Public Overrides Function GetSourceName() As String
        Throw New NotSupportedException("AccessKeyBuilder.GetSourceName: group 2 not in the build yet")
    End Function
    Public Overrides Function SourceKind() As DocumentKind
        Throw New NotSupportedException("AccessKeyBuilder.SourceKind: group 2 not in the build yet")
    End Function
    Public Overrides Function BuildSearchName(Optional ByVal Abbreviated As Boolean = False) As String
        Throw New NotSupportedException("AccessKeyBuilder.BuildSearchName: group 2 not in the build yet")
    End Function
    Public Overrides Function DataSourceType() As String
        Throw New NotSupportedException("AccessKeyBuilder.DataSourceType: group 2 not in the build yet")
    End Function
    Public Overrides Function GroupLevel() As String
        Throw New NotSupportedException("AccessKeyBuilder.GroupLevel: group 2 not in the build yet")
    End Function
    Public Overrides Function IsSecondaryOption() As Boolean
        Throw New NotSupportedException("AccessKeyBuilder.IsSecondaryOption: group 2 not in the build yet")
    End Function
    Public Overrides Function UseFastFilter() As Boolean
        Throw New NotSupportedException("AccessKeyBuilder.UseFastFilter: group 2 not in the build yet")
    End Function
    Protected Overrides Sub RunQuery(ByVal Query As String, ByVal TableName As String, ByRef Result As String, ByRef ErrorText As String)
        Throw New NotSupportedException("AccessKeyBuilder.RunQuery: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ValidateEntry(ByVal Entry As String, ByVal Strict As Boolean, ByRef Result As String)
        Throw New NotSupportedException("AccessKeyBuilder.ValidateEntry: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub SubmitRecord(ByVal RecordSource As String, ByVal KeyColumn As String, ByVal IsNew As Boolean, ByVal Level As Int16, ByRef Result As String, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Amount As Double)
        Throw New NotSupportedException("AccessKeyBuilder.SubmitRecord: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ProcessQuery(ByVal Query As String, ByVal TableName As String, ByRef Result As String, ByRef ErrorText As String)
        Throw New NotSupportedException("AccessKeyBuilder.ProcessQuery: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ProcessEntry(ByVal Entry As String, ByVal Strict As Boolean, ByRef Result As String)
        Throw New NotSupportedException("AccessKeyBuilder.ProcessEntry: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ProcessRecord(ByVal RecordSource As String, ByVal KeyColumn As String, ByVal IsNew As Boolean, ByVal Level As Int16, ByRef Result As String, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Amount As Double)
        Throw New NotSupportedException("AccessKeyBuilder.ProcessRecord: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ReadRecordState(ByRef Id As Int16, ByRef Name As String, ByRef Title As String, ByRef Level As Int16, ByRef Value As String, ByRef Kind As DocumentKind)
        Throw New NotSupportedException("AccessKeyBuilder.ReadRecordState: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ReadTextState(ByRef Text1 As String, ByRef Text2 As String, ByRef Text3 As String, ByRef Text4 As String)
        Throw New NotSupportedException("AccessKeyBuilder.ReadTextState: group 2 not in the build yet")
    End Sub
End Class

' --- AccessKeyGenerator (group 2)
Partial Public NotInheritable Class AccessKeyGenerator
    Inherits DataAccessBase
    Public Overrides Function GetFieldText(ByVal FieldName As String, ByVal Index As Integer) As String
        Throw New NotSupportedException("AccessKeyGenerator.GetFieldText: group 2 not in the build yet")
    End Function
    Public Overrides Function GetSourceName() As String
        Throw New NotSupportedException("AccessKeyGenerator.GetSourceName: group 2 not in the build yet")
    End Function
    Public Overrides Function SourceKind() As DocumentKind
        Throw New NotSupportedException("AccessKeyGenerator.SourceKind: group 2 not in the build yet")
    End Function
    Public Overrides Function BuildSearchName(Optional ByVal Abbreviated As Boolean = False) As String
        Throw New NotSupportedException("AccessKeyGenerator.BuildSearchName: group 2 not in the build yet")
    End Function
    Public Overrides Function DataSourceType() As String
        Throw New NotSupportedException("AccessKeyGenerator.DataSourceType: group 2 not in the build yet")
    End Function
    Public Overrides Function GroupLevel() As String
        Throw New NotSupportedException("AccessKeyGenerator.GroupLevel: group 2 not in the build yet")
    End Function
    Public Overrides Function IsSecondaryOption() As Boolean
        Throw New NotSupportedException("AccessKeyGenerator.IsSecondaryOption: group 2 not in the build yet")
    End Function
    Public Overrides Function UseFastFilter() As Boolean
        Throw New NotSupportedException("AccessKeyGenerator.UseFastFilter: group 2 not in the build yet")
    End Function
    Protected Overrides Sub RunQuery(ByVal Query As String, ByVal TableName As String, ByRef Result As String, ByRef ErrorText As String)
        Throw New NotSupportedException("AccessKeyGenerator.RunQuery: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ValidateEntry(ByVal Entry As String, ByVal Strict As Boolean, ByRef Result As String)
        Throw New NotSupportedException("AccessKeyGenerator.ValidateEntry: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub SubmitRecord(ByVal RecordSource As String, ByVal KeyColumn As String, ByVal IsNew As Boolean, ByVal Level As Int16, ByRef Result As String, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Amount As Double)
        Throw New NotSupportedException("AccessKeyGenerator.SubmitRecord: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ProcessQuery(ByVal Query As String, ByVal TableName As String, ByRef Result As String, ByRef ErrorText As String)
        Throw New NotSupportedException("AccessKeyGenerator.ProcessQuery: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ProcessEntry(ByVal Entry As String, ByVal Strict As Boolean, ByRef Result As String)
        Throw New NotSupportedException("AccessKeyGenerator.ProcessEntry: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ProcessRecord(ByVal RecordSource As String, ByVal KeyColumn As String, ByVal IsNew As Boolean, ByVal Level As Int16, ByRef Result As String, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Amount As Double)
        Throw New NotSupportedException("AccessKeyGenerator.ProcessRecord: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ReadRecordState(ByRef Id As Int16, ByRef Name As String, ByRef Title As String, ByRef Level As Int16, ByRef Value As String, ByRef Kind As DocumentKind)
        Throw New NotSupportedException("AccessKeyGenerator.ReadRecordState: group 2 not in the build yet")
    End Sub
    Protected Overrides Sub ReadTextState(ByRef Text1 As String, ByRef Text2 As String, ByRef Text3 As String, ByRef Text4 As String)
        Throw New NotSupportedException("AccessKeyGenerator.ReadTextState: group 2 not in the build yet")
    End Sub
End Class

' --- AccountForm: a member group 4 names (group 3; ProductForm.7 copies an account code into CodeBox)
Partial Public NotInheritable Class AccountForm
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
    Public Function txtPermutaID(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm7.txtPermutaID: not joined to a control of the form yet")
    End Function
End Class

Partial Public Class TimeEntryForm
    Public Function ReferenceCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("TimeEntryForm.ReferenceCodeBox: not joined to a control of the form yet")
    End Function
End Class

' --- ReportForm (group 5, left out for now: see notes g5)
Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form
    Public Function Prc_Carrega_Dados_Arquivo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.Prc_Carrega_Dados_Arquivo: group 5, left out of the build for now")
    End Function
    Public Function cboOrdenado(ParamArray args() As Object) As System.Windows.Forms.ComboBox
        Throw New NotSupportedException("ReportForm.cboOrdenado: group 5, left out of the build for now")
    End Function
    Public Function cboPesquisar(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.cboPesquisar: group 5, left out of the build for now")
    End Function
    Public Function txtPesquisa(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.txtPesquisa: group 5, left out of the build for now")
    End Function
    Public Function ReportComboBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.ReportComboBox: group 5 not in the build yet")
    End Function
End Class

' --- ReportForm3 (group 5, left out for now: see notes g5)
Partial Public Class ReportForm3
    Inherits System.Windows.Forms.Form
    Public Function GetCategoryComboBox(ParamArray args() As Object) As System.Windows.Forms.ComboBox
        Throw New NotSupportedException("ReportForm3.GetCategoryComboBox: group 5, left out of the build for now")
    End Function
    Public Function RefreshLayout(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm3.RefreshLayout: group 5, left out of the build for now")
    End Function
    Public Function ResetFilters(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm3.ResetFilters: group 5, left out of the build for now")
    End Function
    Public Function GetMinValueTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm3.GetMinValueTextBox: group 5, left out of the build for now")
    End Function
End Class

' --- ReportGridForm2 (group 5, left out for now: see notes g5)
Partial Public Class ReportGridForm2
    Inherits System.Windows.Forms.Form
    Public Function RunSearch(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.RunSearch: group 5, left out of the build for now")
    End Function
    Public Function GetTextBoxCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetTextBoxCode: group 5, left out of the build for now")
    End Function
    Public Function GetShowDetailsCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetShowDetailsCheck: group 5, left out of the build for now")
    End Function
    Public Function GetSelectAllCheckBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetSelectAllCheckBox: group 5, left out of the build for now")
    End Function
    Public Function GetReferenceDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetReferenceDatePicker: group 5, left out of the build for now")
    End Function
    Public Function GetIncludeCheckBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetIncludeCheckBox: group 5, left out of the build for now")
    End Function
    Public Function GetExportCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetExportCheck: group 5, left out of the build for now")
    End Function
    Public Function GetActiveOnlyCheck(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetActiveOnlyCheck: group 5, left out of the build for now")
    End Function
    Public Function GetActiveCheckBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportGridForm2.GetActiveCheckBox: group 5, left out of the build for now")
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
' --- RecordMaintenanceForm4 (group 8, left out)
Partial Public Class RecordMaintenanceForm4
    Inherits System.Windows.Forms.Form
    Public Function TextBoxPessoa(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.TextBoxPessoa: left out of the build (group 8)")
    End Function
    Public Function TextBoxParticipacao(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.TextBoxParticipacao: left out of the build (group 8)")
    End Function
    Public Function ProductCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.ProductCodeBox: left out of the build (group 8)")
    End Function
    Public Function QuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.QuantityBox: left out of the build (group 8)")
    End Function
    Public Function DescriptionTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.DescriptionTextBox: left out of the build (group 8)")
    End Function
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.CodeTextBox: left out of the build (group 8)")
    End Function
    Public Function SubCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.SubCodeTextBox: left out of the build (group 8)")
    End Function
    Public Function txtDesc(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.txtDesc: group 8 not in the build yet")
    End Function
    Public Function txtID(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.txtID: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm6 (group 8, left out)
Partial Public Class RecordForm6
    Inherits System.Windows.Forms.Form
    Public Function SaveClick(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.SaveClick: left out of the build (group 8)")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.Initialize: left out of the build (group 8)")
    End Function
    Public Function GetStartDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetStartDatePicker: left out of the build (group 8)")
    End Function
    Public Function GetSearchTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetSearchTextBox: left out of the build (group 8)")
    End Function
    Public Function GetNotesTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetNotesTextBox: left out of the build (group 8)")
    End Function
    Public Function GetEndDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetEndDatePicker: left out of the build (group 8)")
    End Function
    Public Function GetEmailTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetEmailTextBox: left out of the build (group 8)")
    End Function
    Public Function GetDescriptionTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetDescriptionTextBox: left out of the build (group 8)")
    End Function
    Public Function GetCodeTextBox2(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetCodeTextBox2: left out of the build (group 8)")
    End Function
    Public Function CodigoEntidadeVinculo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.CodigoEntidadeVinculo: left out of the build (group 8)")
    End Function
    Public Property Saved As Boolean
        Get
            Throw New NotSupportedException("RecordForm6.Saved: left out of the build (group 8)")
        End Get
        Set(value As Boolean)
            Throw New NotSupportedException("RecordForm6.Saved: left out of the build (group 8)")
        End Set
    End Property
    Public Property IsProcessing As Boolean
        Get
            Throw New NotSupportedException("RecordForm6.IsProcessing: left out of the build (group 8)")
        End Get
        Set(value As Boolean)
            Throw New NotSupportedException("RecordForm6.IsProcessing: left out of the build (group 8)")
        End Set
    End Property
    Public Function RecalculateInstallments(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.RecalculateInstallments: left out of the build (group 8)")
    End Function
    Public Function IniciaVistoria(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.IniciaVistoria: left out of the build (group 8)")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.LoadRecord: left out of the build (group 8)")
    End Function
    Public Function RunSearch(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.RunSearch: left out of the build (group 8)")
    End Function
    Public Function VerificaBase(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.VerificaBase: left out of the build (group 8)")
    End Function
    Public Function GetExpiryDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetExpiryDatePicker: left out of the build (group 8)")
    End Function
    Public Function GetLockButton(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetLockButton: left out of the build (group 8)")
    End Function
    Public Function __nea2edfd006e24fca43b50fd0(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.__nea2edfd006e24fca43b50fd0: left out of the build (group 8)")
    End Function
    Public Function fzy(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.fzy: left out of the build (group 8)")
    End Function
    Public Function AddNewRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.AddNewRecord: group 8 not in the build yet")
    End Function
    Public Function ClearItemsIfConfirmed(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.ClearItemsIfConfirmed: group 8 not in the build yet")
    End Function
    Public Function ConfirmAndCommit(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.ConfirmAndCommit: group 8 not in the build yet")
    End Function
    Public Function GetHistoryGrid(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetHistoryGrid: group 8 not in the build yet")
    End Function
    Public Function SetPaused(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.SetPaused: group 8 not in the build yet")
    End Function
    Public Function SetPeriodTitle(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.SetPeriodTitle: group 8 not in the build yet")
    End Function
End Class

' --- RecordMaintenanceForm3 (group 8, left out)
Partial Public Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form
    Public Function BranchBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.BranchBox: left out of the build (group 8)")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.LoadRecord: left out of the build (group 8)")
    End Function
    ' called by ImportForm (its return copies the loan into a new record here)
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.Initialize: left out of the build (group 8)")
    End Function
    Public Function NewRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.NewRecord: left out of the build (group 8)")
    End Function
    Public Function EndDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.EndDatePicker: left out of the build (group 8)")
    End Function
    Public Function ResponsibleBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.ResponsibleBox: left out of the build (group 8)")
    End Function
    Public Function QuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.QuantityBox: left out of the build (group 8)")
    End Function
    Public Function FileNameBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.FileNameBox: left out of the build (group 8)")
    End Function
    Public Function SelectorCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.SelectorCombo: left out of the build (group 8)")
    End Function
    Public Function SearchNameBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.SearchNameBox: left out of the build (group 8)")
    End Function
    Public Function LookupBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.LookupBox: left out of the build (group 8)")
    End Function
    Public Function DocumentBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.DocumentBox: left out of the build (group 8)")
    End Function
    Public Function ObservationBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.ObservationBox: left out of the build (group 8)")
    End Function
    Public Function RegistrationBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.RegistrationBox: left out of the build (group 8)")
    End Function
    Public Function AddOrUpdateRow(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.AddOrUpdateRow: left out of the build (group 8)")
    End Function
    Public Function RecalculateTotals(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.RecalculateTotals: left out of the build (group 8)")
    End Function
    Public Function MainTabs(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.MainTabs: left out of the build (group 8)")
    End Function
End Class

' --- RecordForm8 (group 8, left out)
Partial Public Class RecordForm8
    Inherits System.Windows.Forms.Form
    Public Structure ItemRecord
        Public Code As String
        Public Description As String
        Public Unit As String
        Public Price As Double
        Public Total As Double
        Public Quantity As Integer
        Public Position As Integer
        Public Value As String
    End Structure
    Public Function SelectItemsByCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.SelectItemsByCode: left out of the build (group 8)")
    End Function
    Public Function ProductBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.ProductBox: left out of the build (group 8)")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.LoadRecord: left out of the build (group 8)")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.Initialize: left out of the build (group 8)")
    End Function
    Public Function OnNewClicked(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.OnNewClicked: left out of the build (group 8)")
    End Function
    Public Function DatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.DatePicker: left out of the build (group 8)")
    End Function
    Public Function ClientBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.ClientBox: left out of the build (group 8)")
    End Function
    Public Function ClientNameBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.ClientNameBox: left out of the build (group 8)")
    End Function
    Public Function ObservationBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.ObservationBox: left out of the build (group 8)")
    End Function
    Public Function GetSearchBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.GetSearchBox: left out of the build (group 8)")
    End Function
    Public Function NotesBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.NotesBox: left out of the build (group 8)")
    End Function
    Public Function AddGridRow(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.AddGridRow: left out of the build (group 8)")
    End Function
    Public Function RecalculateTotal(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.RecalculateTotal: left out of the build (group 8)")
    End Function
    Public Function MainTabs(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.MainTabs: left out of the build (group 8)")
    End Function
End Class

' --- RecordSearchForm2 (group 8, left out)
Partial Public Class RecordSearchForm2
    Inherits System.Windows.Forms.Form
End Class

' --- SettingsForm (group 1: SettingsForm.2-.6 are left out of the build)
Partial Public NotInheritable Class SettingsForm
    Public Shared Function GetDisplayText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SettingsForm.GetDisplayText: group 1 left it out of the build")
    End Function
End Class
