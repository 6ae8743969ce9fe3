' TEMPORARY (issue 7, group 1): classes and members of other groups that group 1 names, so that
' group 1 and the start can be built before those groups come in. Each block says the group that
' brings the real class; DELETE the block when that group's files come into the build. Members
' only fail (NotSupportedException): they stand for code that is not in the build yet. Classes
' marked 'no class in the sources' are named by the dispatcher but exist in no group.

' --- AccountForm (group 3)
Partial Public Class AccountForm
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountForm.CodeBox: group 3 not in the build yet")
    End Function
End Class

' --- AddressForm (group 7)
Partial Public Class AddressForm
    Inherits System.Windows.Forms.Form
    Public Function CountryCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.CountryCodeTextBox: group 7 not in the build yet")
    End Function
    Public Function CountryNameTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.CountryNameTextBox: group 7 not in the build yet")
    End Function
    Public Function TextBoxCodigo1(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.TextBoxCodigo1: group 7 not in the build yet")
    End Function
    Public Function TextBoxCodigo2(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.TextBoxCodigo2: group 7 not in the build yet")
    End Function
    Public Function LoadAddress(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.LoadAddress: group 7 not in the build yet")
    End Function
    Public Function Confirmed(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.Confirmed: group 7 not in the build yet")
    End Function
    Public Function Street(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.Street: group 7 not in the build yet")
    End Function
    Public Function Number(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.Number: group 7 not in the build yet")
    End Function
    Public Function Complement(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.Complement: group 7 not in the build yet")
    End Function
    Public Function District(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.District: group 7 not in the build yet")
    End Function
    Public Function City(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.City: group 7 not in the build yet")
    End Function
    Public Function PostalCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.PostalCode: group 7 not in the build yet")
    End Function
    Public Function State(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.State: group 7 not in the build yet")
    End Function
    Public Function Country(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.Country: group 7 not in the build yet")
    End Function
    Public Function Notes(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.Notes: group 7 not in the build yet")
    End Function
    Public Function IbgeCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AddressForm.IbgeCode: group 7 not in the build yet")
    End Function
End Class

' --- BatchGenerationForm (group 8)
Partial Public Class BatchGenerationForm
    Inherits System.Windows.Forms.Form
End Class

' --- BatchProcessForm (group 8)
Partial Public Class BatchProcessForm
    Inherits System.Windows.Forms.Form
End Class

' --- CadastroForm (group 7)
Partial Public Class CadastroForm
    Inherits System.Windows.Forms.Form
End Class

' --- CalendarReportForm (group 6)
Partial Public Class CalendarReportForm
    Inherits System.Windows.Forms.Form
    Public Function ListViewRadio(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CalendarReportForm.ListViewRadio: group 6 not in the build yet")
    End Function
    Public Function OnSearchClick(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CalendarReportForm.OnSearchClick: group 6 not in the build yet")
    End Function
End Class

' --- CarReportForm (group 6)
Partial Public Class CarReportForm
    Inherits System.Windows.Forms.Form
End Class

' --- CertificadoFundoForm (group 2)
Partial Public Class CertificadoFundoForm
    Inherits System.Windows.Forms.Form
End Class

' --- ClientRecordForm (group 7)
Partial Public Class ClientRecordForm
    Inherits System.Windows.Forms.Form
End Class

' --- CodeRegistrationForm (group 7)
Partial Public Class CodeRegistrationForm
    Inherits System.Windows.Forms.Form
End Class

' --- ConfigForm (group 1)
Partial Public Class ConfigForm
    Inherits System.Windows.Forms.Form
    Public Function NotesTimedTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ConfigForm.NotesTimedTextBox: group 1 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ConfigForm.Initialize: group 1 not in the build yet")
    End Function
    Public Function NewRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ConfigForm.NewRecord: group 1 not in the build yet")
    End Function
    Public Function TimedTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ConfigForm.TimedTextBox: group 1 not in the build yet")
    End Function
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ConfigForm.CodeTextBox: group 1 not in the build yet")
    End Function
    Public Function AddGridRow(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ConfigForm.AddGridRow: group 1 not in the build yet")
    End Function
End Class

' --- ConsultaColecaoForm (group 8)
Partial Public Class ConsultaColecaoForm
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm (group 8)
Partial Public Class ConsultaForm
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm10 (group 8)
Partial Public Class ConsultaForm10
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm11 (group 8)
Partial Public Class ConsultaForm11
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm2 (group 8)
Partial Public Class ConsultaForm2
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm3 (group 8)
Partial Public Class ConsultaForm3
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm4 (group 8)
Partial Public Class ConsultaForm4
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm5 (group 8)
Partial Public Class ConsultaForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm6 (group 8)
Partial Public Class ConsultaForm6
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm7 (group 8)
Partial Public Class ConsultaForm7
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm8 (group 8)
Partial Public Class ConsultaForm8
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultaForm9 (group 8)
Partial Public Class ConsultaForm9
    Inherits System.Windows.Forms.Form
End Class

' --- ConsultationForm (group 8)
Partial Public Class ConsultationForm
    Inherits System.Windows.Forms.Form
End Class

' --- ContractForm (group 3)
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form
    Public Function tn_Busca(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ContractForm.tn_Busca: group 3 not in the build yet")
    End Function
End Class

' --- ContractForm2 (group 3)
Partial Public Class ContractForm2
    Inherits System.Windows.Forms.Form
End Class

' --- CustomerForm (group 7)
Partial Public Class CustomerForm
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm.CodeBox: group 7 not in the build yet")
    End Function
End Class

' --- CustomerForm2 (group 7)
Partial Public Class CustomerForm2
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm2.CodeBox: group 7 not in the build yet")
    End Function
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("CustomerForm2.CodeTextBox: group 7 not in the build yet")
    End Function
End Class

' --- DataImportForm (group 8)
Partial Public Class DataImportForm
    Inherits System.Windows.Forms.Form
End Class

' --- DataQueryForm (group 6)
Partial Public Class DataQueryForm
    Inherits System.Windows.Forms.Form
End Class

' --- DocumentEntryForm (group 7)
Partial Public Class DocumentEntryForm
    Inherits System.Windows.Forms.Form
End Class

' --- DocumentLinkForm (group 8)
Partial Public Class DocumentLinkForm
    Inherits System.Windows.Forms.Form
End Class

' --- DocumentSearchForm (group 8)
Partial Public Class DocumentSearchForm
    Inherits System.Windows.Forms.Form
End Class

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

' --- EntryEditForm (group 7)
Partial Public Class EntryEditForm
    Inherits System.Windows.Forms.Form
End Class

' --- EntryForm (group 7)
Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form
End Class

' --- EntryForm2 (group 7)
Partial Public Class EntryForm2
    Inherits System.Windows.Forms.Form
End Class

' --- ExportForm (group 6)
Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form
End Class

' --- ExportReportForm (group 6)
Partial Public Class ExportReportForm
    Inherits System.Windows.Forms.Form
End Class

' --- FichaEditForm (no class in the sources)
Partial Public Class FichaEditForm
    Inherits System.Windows.Forms.Form
End Class

' --- GridEditForm (group 7)
Partial Public Class GridEditForm
    Inherits System.Windows.Forms.Form
End Class

' --- GridForm (group 8)
Partial Public Class GridForm
    Inherits System.Windows.Forms.Form
End Class

' --- HoraDecimalConverterForm (group 8)
Partial Public Class HoraDecimalConverterForm
    Inherits System.Windows.Forms.Form
End Class

' --- ImportForm (group 8)
Partial Public Class ImportForm
    Inherits System.Windows.Forms.Form
End Class

' --- InquiryForm (group 8)
Partial Public Class InquiryForm
    Inherits System.Windows.Forms.Form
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

' --- LookupForm (group 8)
Partial Public Class LookupForm
    Inherits System.Windows.Forms.Form
End Class

' --- LookupForm2 (group 8)
Partial Public Class LookupForm2
    Inherits System.Windows.Forms.Form
End Class

' --- LookupForm3 (group 8)
Partial Public Class LookupForm3
    Inherits System.Windows.Forms.Form
End Class

' --- LookupForm4 (group 8)
Partial Public Class LookupForm4
    Inherits System.Windows.Forms.Form
End Class

' --- LookupForm5 (group 8)
Partial Public Class LookupForm5
    Inherits System.Windows.Forms.Form
End Class

' --- PageEntryForm (group 7)
Partial Public Class PageEntryForm
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PageEntryForm.CodeBox: group 7 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PageEntryForm.Initialize: group 7 not in the build yet")
    End Function
End Class

' --- PageQueryForm (group 6)
Partial Public Class PageQueryForm
    Inherits System.Windows.Forms.Form
End Class

' --- PesquisaForm (group 8)
Partial Public Class PesquisaForm
    Inherits System.Windows.Forms.Form
End Class

' --- PrintPreviewForm (group 6)
Partial Public Class PrintPreviewForm
    Inherits System.Windows.Forms.Form
    Public Function AddPage(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintPreviewForm.AddPage: group 6 not in the build yet")
    End Function
    Public Function ClearPages(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintPreviewForm.ClearPages: group 6 not in the build yet")
    End Function
    Public Function ConfigureSource(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintPreviewForm.ConfigureSource: group 6 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintPreviewForm.Initialize: group 6 not in the build yet")
    End Function
    Public Function UpdateNavigation(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintPreviewForm.UpdateNavigation: group 6 not in the build yet")
    End Function
    Public Function _pageCount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("PrintPreviewForm._pageCount: group 6 not in the build yet")
    End Function
    Public Property CopyCount As Object
        Get
            Throw New NotSupportedException("PrintPreviewForm.CopyCount: group 6 not in the build yet")
        End Get
        Set(value As Object)
            Throw New NotSupportedException("PrintPreviewForm.CopyCount: group 6 not in the build yet")
        End Set
    End Property
End Class

' --- PrintQueryForm (group 6)
Partial Public Class PrintQueryForm
    Inherits System.Windows.Forms.Form
End Class

' --- PrintQueryForm2 (group 6)
Partial Public Class PrintQueryForm2
    Inherits System.Windows.Forms.Form
End Class

' --- PrinterSettingsForm (group 6)
Partial Public Class PrinterSettingsForm
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm (group 6)
Partial Public Class QueryForm
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm10 (group 6)
Partial Public Class QueryForm10
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm11 (group 6)
Partial Public Class QueryForm11
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm12 (group 6)
Partial Public Class QueryForm12
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm13 (group 6)
Partial Public Class QueryForm13
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm14 (group 6)
Partial Public Class QueryForm14
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm15 (group 6)
Partial Public Class QueryForm15
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm16 (group 6)
Partial Public Class QueryForm16
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm17 (group 6)
Partial Public Class QueryForm17
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm18 (group 6)
Partial Public Class QueryForm18
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm19 (group 6)
Partial Public Class QueryForm19
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm2 (group 6)
Partial Public Class QueryForm2
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm20 (group 6)
Partial Public Class QueryForm20
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm21 (group 6)
Partial Public Class QueryForm21
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm22 (group 6)
Partial Public Class QueryForm22
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm23 (group 6)
Partial Public Class QueryForm23
    Inherits System.Windows.Forms.Form
    Public Function GetCustomerBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.GetCustomerBox: group 6 not in the build yet")
    End Function
    Public Function GetEndDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.GetEndDatePicker: group 6 not in the build yet")
    End Function
    Public Function GetGroupCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.GetGroupCombo: group 6 not in the build yet")
    End Function
    Public Function GetPeriodCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.GetPeriodCombo: group 6 not in the build yet")
    End Function
    Public Function GetStartDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.GetStartDatePicker: group 6 not in the build yet")
    End Function
    Public Function GetTypeCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.GetTypeCombo: group 6 not in the build yet")
    End Function
    Public Function RunSelectedReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("QueryForm23.RunSelectedReport: group 6 not in the build yet")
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

' --- QueryForm3 (group 6)
Partial Public Class QueryForm3
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm4 (group 6)
Partial Public Class QueryForm4
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm5 (group 6)
Partial Public Class QueryForm5
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm6 (group 6)
Partial Public Class QueryForm6
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm7 (group 6)
Partial Public Class QueryForm7
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm8 (group 3)
Partial Public Class QueryForm8
    Inherits System.Windows.Forms.Form
End Class

' --- QueryForm9 (group 6)
Partial Public Class QueryForm9
    Inherits System.Windows.Forms.Form
End Class

' --- QueryListForm (group 6)
Partial Public Class QueryListForm
    Inherits System.Windows.Forms.Form
End Class

' --- QueryListForm2 (group 6)
Partial Public Class QueryListForm2
    Inherits System.Windows.Forms.Form
End Class

' --- QueryListForm3 (group 6)
Partial Public Class QueryListForm3
    Inherits System.Windows.Forms.Form
End Class

' --- QueryPreviewForm (group 6)
Partial Public Class QueryPreviewForm
    Inherits System.Windows.Forms.Form
End Class

' --- QueryPrintForm (group 6)
Partial Public Class QueryPrintForm
    Inherits System.Windows.Forms.Form
End Class

' --- RateCalculatorForm (group 3)
Partial Public Class RateCalculatorForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm (group 7)
Partial Public Class RecordEditForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm10 (group 7)
Partial Public Class RecordEditForm10
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm11 (group 7)
Partial Public Class RecordEditForm11
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm12 (group 7)
Partial Public Class RecordEditForm12
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm13 (group 7)
Partial Public Class RecordEditForm13
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm14 (group 7)
Partial Public Class RecordEditForm14
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm15 (group 7)
Partial Public Class RecordEditForm15
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm16 (group 7)
Partial Public Class RecordEditForm16
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm17 (group 7)
Partial Public Class RecordEditForm17
    Inherits System.Windows.Forms.Form
    Public Function GetCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm17.GetCodeBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm18 (group 7)
Partial Public Class RecordEditForm18
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm19 (group 7)
Partial Public Class RecordEditForm19
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm19.CodeTextBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm2 (group 7)
Partial Public Class RecordEditForm2
    Inherits System.Windows.Forms.Form
    Public Function GetNewButton(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetNewButton: group 7 not in the build yet")
    End Function
    Public Function ItemCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.ItemCodeTextBox: group 7 not in the build yet")
    End Function
    Public Function GetQuickSearchTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm2.GetQuickSearchTextBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm20 (no class in the sources)
Partial Public Class RecordEditForm20
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm3 (group 7)
Partial Public Class RecordEditForm3
    Inherits System.Windows.Forms.Form
    Public Function GetProductCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetProductCodeBox: group 7 not in the build yet")
    End Function
    Public Function QuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.QuantityBox: group 7 not in the build yet")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.LoadRecord: group 7 not in the build yet")
    End Function
    Public Function SetLoading(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.SetLoading: group 7 not in the build yet")
    End Function
    Public Function GetQuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm3.GetQuantityBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm4 (group 7)
Partial Public Class RecordEditForm4
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm4.CodeBox: group 7 not in the build yet")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm4.LoadRecord: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm5 (group 7)
Partial Public Class RecordEditForm5
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm6 (group 7)
Partial Public Class RecordEditForm6
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditForm7 (group 7)
Partial Public Class RecordEditForm7
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm7.CodeTextBox: group 7 not in the build yet")
    End Function
    Public Function LinkedTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm7.LinkedTextBox: group 7 not in the build yet")
    End Function
    Public Function GetCodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm7.GetCodeTextBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm8 (group 7)
Partial Public Class RecordEditForm8
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm8.CodeTextBox: group 7 not in the build yet")
    End Function
    Public Function SearchCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditForm8.SearchCodeBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditForm9 (group 7)
Partial Public Class RecordEditForm9
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditor (group 7)
Partial Public Class RecordEditor
    Inherits System.Windows.Forms.Form
    Public Function PrimaryCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditor.PrimaryCodeBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditorForm (group 7)
Partial Public Class RecordEditorForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm10 (group 7)
Partial Public Class RecordEditorForm10
    Inherits System.Windows.Forms.Form
    Public Function GetCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm10.GetCodeBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditorForm2 (group 7)
Partial Public Class RecordEditorForm2
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm2.CodeTextBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditorForm3 (group 7)
Partial Public Class RecordEditorForm3
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm4 (group 7)
Partial Public Class RecordEditorForm4
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm5 (group 7)
Partial Public Class RecordEditorForm5
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.CodeBox: group 7 not in the build yet")
    End Function
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.CodeTextBox: group 7 not in the build yet")
    End Function
    Public Function SearchCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.SearchCodeBox: group 7 not in the build yet")
    End Function
    Public Function GetNewButton(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.GetNewButton: group 7 not in the build yet")
    End Function
    Public Function MainTabControl(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.MainTabControl: group 7 not in the build yet")
    End Function
    Public Function TelefoneProdutor(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm5.TelefoneProdutor: group 7 not in the build yet")
    End Function
End Class

' --- RecordEditorForm6 (group 7)
Partial Public Class RecordEditorForm6
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm7 (group 7)
Partial Public Class RecordEditorForm7
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm8 (group 7)
Partial Public Class RecordEditorForm8
    Inherits System.Windows.Forms.Form
End Class

' --- RecordEditorForm9 (group 7)
Partial Public Class RecordEditorForm9
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEditorForm9.CodeTextBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEntryForm (group 7)
Partial Public Class RecordEntryForm
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordEntryForm.CodeBox: group 7 not in the build yet")
    End Function
End Class

' --- RecordEntryForm2 (group 7)
Partial Public Class RecordEntryForm2
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm (group 8)
Partial Public Class RecordForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm10 (group 8)
Partial Public Class RecordForm10
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm10.CodeTextBox: group 8 not in the build yet")
    End Function
    Public Function NumberTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm10.NumberTextBox: group 8 not in the build yet")
    End Function
    Public Function PeriodTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm10.PeriodTextBox: group 8 not in the build yet")
    End Function
    Public Function SearchTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm10.SearchTextBox: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm11 (group 8)
Partial Public Class RecordForm11
    Inherits System.Windows.Forms.Form
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm11.CodeTextBox: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm12 (group 8)
Partial Public Class RecordForm12
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm12.CodeBox: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm13 (group 8)
Partial Public Class RecordForm13
    Inherits System.Windows.Forms.Form
    Public Function GetCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm13.GetCodeBox: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm14 (group 8)
Partial Public Class RecordForm14
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm15 (group 8)
Partial Public Class RecordForm15
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm16 (no class in the sources)
Partial Public Class RecordForm16
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm2 (group 8)
Partial Public Class RecordForm2
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm3 (group 8)
Partial Public Class RecordForm3
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm4 (group 8)
Partial Public Class RecordForm4
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm4.CodeBox: group 8 not in the build yet")
    End Function
    Public Function __nfad5cf1e597943a3e0dc8b94(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm4.__nfad5cf1e597943a3e0dc8b94: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm5 (group 8)
Partial Public Class RecordForm5
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm6 (group 8)
Partial Public Class RecordForm6
    Inherits System.Windows.Forms.Form
    Public Function GetNotesTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetNotesTextBox: group 8 not in the build yet")
    End Function
    Public Function GetDescriptionTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetDescriptionTextBox: group 8 not in the build yet")
    End Function
    Public Function RecalculateInstallments(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.RecalculateInstallments: group 8 not in the build yet")
    End Function
    Public Function GetSearchTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.GetSearchTextBox: group 8 not in the build yet")
    End Function
    Public Function IniciaVistoria(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm6.IniciaVistoria: group 8 not in the build yet")
    End Function
End Class

' --- RecordForm7 (group 8)
Partial Public Class RecordForm7
    Inherits System.Windows.Forms.Form
End Class

' --- RecordForm8 (group 8)
Partial Public Class RecordForm8
    Inherits System.Windows.Forms.Form
    Public Function SelectItemsByCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.SelectItemsByCode: group 8 not in the build yet")
    End Function
    Public Function ProductBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.ProductBox: group 8 not in the build yet")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm8.LoadRecord: group 8 not in the build yet")
    End Function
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
End Class

' --- RecordForm9 (group 8)
Partial Public Class RecordForm9
    Inherits System.Windows.Forms.Form
    Public Function CodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordForm9.CodeBox: group 8 not in the build yet")
    End Function
End Class

' --- RecordImportForm (group 8)
Partial Public Class RecordImportForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordMaintenanceForm (group 8)
Partial Public Class RecordMaintenanceForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordMaintenanceForm2 (group 8)
Partial Public Class RecordMaintenanceForm2
    Inherits System.Windows.Forms.Form
End Class

' --- RecordMaintenanceForm3 (group 8)
Partial Public Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form
    Public Function BranchBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.BranchBox: group 8 not in the build yet")
    End Function
    Public Function LoadRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm3.LoadRecord: group 8 not in the build yet")
    End Function
End Class

' --- RecordMaintenanceForm4 (group 8)
Partial Public Class RecordMaintenanceForm4
    Inherits System.Windows.Forms.Form
    Public Function ProductCodeBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.ProductCodeBox: group 8 not in the build yet")
    End Function
    Public Function QuantityBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.QuantityBox: group 8 not in the build yet")
    End Function
    Public Function DescriptionTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.DescriptionTextBox: group 8 not in the build yet")
    End Function
    Public Function CodeTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.CodeTextBox: group 8 not in the build yet")
    End Function
    Public Function TextBoxPessoa(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.TextBoxPessoa: group 8 not in the build yet")
    End Function
    Public Function TextBoxParticipacao(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordMaintenanceForm4.TextBoxParticipacao: group 8 not in the build yet")
    End Function
End Class

' --- RecordMaintenanceForm5 (group 8)
Partial Public Class RecordMaintenanceForm5
    Inherits System.Windows.Forms.Form
End Class

' --- RecordMaintenanceForm6 (group 8)
Partial Public Class RecordMaintenanceForm6
    Inherits System.Windows.Forms.Form
End Class

' --- RecordMaintenanceForm7 (group 8)
Partial Public Class RecordMaintenanceForm7
    Inherits System.Windows.Forms.Form
End Class

' --- RecordMaintenanceForm8 (group 8)
Partial Public Class RecordMaintenanceForm8
    Inherits System.Windows.Forms.Form
End Class

' --- RecordPickerForm (group 8)
Partial Public Class RecordPickerForm
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordPickerForm.Initialize: group 8 not in the build yet")
    End Function
    Public Function LoadItems(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RecordPickerForm.LoadItems: group 8 not in the build yet")
    End Function
End Class

' --- RecordSearchForm (group 8)
Partial Public Class RecordSearchForm
    Inherits System.Windows.Forms.Form
End Class

' --- RecordSearchForm2 (group 8)
Partial Public Class RecordSearchForm2
    Inherits System.Windows.Forms.Form
End Class

' --- RegistryForm (group 7)
Partial Public Class RegistryForm
    Inherits System.Windows.Forms.Form
    Public Function GetKeyBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("RegistryForm.GetKeyBox: group 7 not in the build yet")
    End Function
End Class

' --- ReportEngine (group 5)
Partial Public Class ReportEngine
    Inherits System.Windows.Forms.Form
End Class

' --- ReportFilterForm (group 6)
Partial Public Class ReportFilterForm
    Inherits System.Windows.Forms.Form
End Class

' --- ReportFilterForm2 (group 6)
Partial Public Class ReportFilterForm2
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportFilterForm2.Initialize: group 6 not in the build yet")
    End Function
    Public Function TypeCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportFilterForm2.TypeCombo: group 6 not in the build yet")
    End Function
End Class

' --- ReportFilterForm3 (group 6)
Partial Public Class ReportFilterForm3
    Inherits System.Windows.Forms.Form
End Class

' --- ReportFilterForm4 (group 6)
Partial Public Class ReportFilterForm4
    Inherits System.Windows.Forms.Form
End Class

' --- ReportFilterForm5 (group 6)
Partial Public Class ReportFilterForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ReportFilterForm6 (group 6)
Partial Public Class ReportFilterForm6
    Inherits System.Windows.Forms.Form
End Class

' --- ReportFilterForm7 (group 6)
Partial Public Class ReportFilterForm7
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm (group 5)
Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form
    Public Function Prc_Carrega_Dados_Arquivo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.Prc_Carrega_Dados_Arquivo: group 5 not in the build yet")
    End Function
    Public Function cboOrdenado(ParamArray args() As Object) As System.Windows.Forms.ComboBox
        Throw New NotSupportedException("ReportForm.cboOrdenado: group 5 not in the build yet")
    End Function
    Public Function cboPesquisar(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.cboPesquisar: group 5 not in the build yet")
    End Function
    Public Function txtPesquisa(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm.txtPesquisa: group 5 not in the build yet")
    End Function
End Class

' --- ReportForm2 (group 5)
Partial Public Class ReportForm2
    Inherits System.Windows.Forms.Form
    Public Function CaseSensitiveCheckBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.CaseSensitiveCheckBox: group 5 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.Initialize: group 5 not in the build yet")
    End Function
    Public Function RefreshView(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.RefreshView: group 5 not in the build yet")
    End Function
    Public Function ReportCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.ReportCombo: group 5 not in the build yet")
    End Function
    Public Function SortOrderCombo(ParamArray args() As Object) As System.Windows.Forms.ComboBox
        Throw New NotSupportedException("ReportForm2.SortOrderCombo: group 5 not in the build yet")
    End Function
    Public Function StartDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.StartDatePicker: group 5 not in the build yet")
    End Function
    Public Function StatusCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.StatusCombo: group 5 not in the build yet")
    End Function
    Public Function dtpPeriodoFinal(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm2.dtpPeriodoFinal: group 5 not in the build yet")
    End Function
End Class

' --- ReportForm3 (group 5)
Partial Public Class ReportForm3
    Inherits System.Windows.Forms.Form
    Public Function GetCategoryComboBox(ParamArray args() As Object) As System.Windows.Forms.ComboBox
        Throw New NotSupportedException("ReportForm3.GetCategoryComboBox: group 5 not in the build yet")
    End Function
    Public Function RefreshLayout(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm3.RefreshLayout: group 5 not in the build yet")
    End Function
    Public Function ResetFilters(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm3.ResetFilters: group 5 not in the build yet")
    End Function
    Public Function GetMinValueTextBox(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm3.GetMinValueTextBox: group 5 not in the build yet")
    End Function
End Class

' --- ReportForm4 (group 5)
Partial Public Class ReportForm4
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm5 (no class in the sources)
Partial Public Class ReportForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm6 (group 5)
Partial Public Class ReportForm6
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm7 (group 5)
Partial Public Class ReportForm7
    Inherits System.Windows.Forms.Form
    Public Function GetReportTypeCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm7.GetReportTypeCombo: group 5 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm7.Initialize: group 5 not in the build yet")
    End Function
    Public Function RunReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportForm7.RunReport: group 5 not in the build yet")
    End Function
End Class

' --- ReportForm8 (group 5)
Partial Public Class ReportForm8
    Inherits System.Windows.Forms.Form
End Class

' --- ReportForm9 (no class in the sources)
Partial Public Class ReportForm9
    Inherits System.Windows.Forms.Form
End Class

' --- ReportGridForm (group 5)
Partial Public Class ReportGridForm
    Inherits System.Windows.Forms.Form
End Class

' --- ReportGridForm2 (group 5)
Partial Public Class ReportGridForm2
    Inherits System.Windows.Forms.Form
End Class

' --- ReportQueryForm (group 6)
Partial Public Class ReportQueryForm
    Inherits System.Windows.Forms.Form
End Class

' --- ReportQueryForm2 (group 6)
Partial Public Class ReportQueryForm2
    Inherits System.Windows.Forms.Form
End Class

' --- ReportQueryForm3 (group 6)
Partial Public Class ReportQueryForm3
    Inherits System.Windows.Forms.Form
End Class

' --- ReportQueryForm4 (group 6)
Partial Public Class ReportQueryForm4
    Inherits System.Windows.Forms.Form
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportQueryForm4.Initialize: group 6 not in the build yet")
    End Function
    Public Function RefreshQuery(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportQueryForm4.RefreshQuery: group 6 not in the build yet")
    End Function
    Public Function ReportTypeCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportQueryForm4.ReportTypeCombo: group 6 not in the build yet")
    End Function
End Class

' --- ReportQueryForm5 (group 6)
Partial Public Class ReportQueryForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ReportSearchForm (group 6)
Partial Public Class ReportSearchForm
    Inherits System.Windows.Forms.Form
End Class

' --- ReportSearchForm2 (group 6)
Partial Public Class ReportSearchForm2
    Inherits System.Windows.Forms.Form
End Class

' --- ReportSearchForm3 (group 6)
Partial Public Class ReportSearchForm3
    Inherits System.Windows.Forms.Form
End Class

' --- ReportSearchForm5 (group 6)
Partial Public Class ReportSearchForm5
    Inherits System.Windows.Forms.Form
End Class

' --- ReportSearchForm6 (group 6)
Partial Public Class ReportSearchForm6
    Inherits System.Windows.Forms.Form
End Class

' --- SearchDialog (group 8)
Partial Public Class SearchDialog
    Inherits System.Windows.Forms.Form
End Class

' --- SearchForm (group 8)
Partial Public Class SearchForm
    Inherits System.Windows.Forms.Form
End Class

' --- SearchForm2 (group 8)
Partial Public Class SearchForm2
    Inherits System.Windows.Forms.Form
    Public Function GetEndDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SearchForm2.GetEndDatePicker: group 8 not in the build yet")
    End Function
    Public Function GetReportTypeCombo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SearchForm2.GetReportTypeCombo: group 8 not in the build yet")
    End Function
    Public Function GetSituationCombo(ParamArray args() As Object) As System.Windows.Forms.ComboBox
        Throw New NotSupportedException("SearchForm2.GetSituationCombo: group 8 not in the build yet")
    End Function
    Public Function GetStartDatePicker(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SearchForm2.GetStartDatePicker: group 8 not in the build yet")
    End Function
    Public Function Initialize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SearchForm2.Initialize: group 8 not in the build yet")
    End Function
    Public Function Search(ParamArray args() As Object) As Object
        Throw New NotSupportedException("SearchForm2.Search: group 8 not in the build yet")
    End Function
End Class

' --- SearchForm3 (group 8)
Partial Public Class SearchForm3
    Inherits System.Windows.Forms.Form
End Class

' --- SearchForm5 (group 8)
Partial Public Class SearchForm5
    Inherits System.Windows.Forms.Form
End Class

' --- SearchReportForm (group 6)
Partial Public Class SearchReportForm
    Inherits System.Windows.Forms.Form
End Class

' --- SearchResultsForm (group 8)
Partial Public Class SearchResultsForm
    Inherits System.Windows.Forms.Form
End Class

' --- TimeEntryForm (group 7)
Partial Public Class TimeEntryForm
    Inherits System.Windows.Forms.Form
End Class

' --- AccountingRules (group 3)
Partial Public NotInheritable Class AccountingRules
    Public Shared Function ApplyItemStatusChanges(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ApplyItemStatusChanges: group 3 not in the build yet")
    End Function
    Public Shared Function ApplyPendingChanges(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ApplyPendingChanges: group 3 not in the build yet")
    End Function
    Public Shared Function ApplyUnitStatusChanges(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ApplyUnitStatusChanges: group 3 not in the build yet")
    End Function
    Public Shared Function BuildNameListFromRecords(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.BuildNameListFromRecords: group 3 not in the build yet")
    End Function
    Public Shared Function GetDefaultCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetDefaultCode: group 3 not in the build yet")
    End Function
    Public Shared Function GetDefaultUnitCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetDefaultUnitCode: group 3 not in the build yet")
    End Function
    Public Shared Function GetDefaultUnitName(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetDefaultUnitName: group 3 not in the build yet")
    End Function
    Public Shared Function IsActiveRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsActiveRecord: group 3 not in the build yet")
    End Function
    Public Shared Function ReadConfiguredLabelA(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadConfiguredLabelA: group 3 not in the build yet")
    End Function
    Public Shared Function ReadConfiguredLabelB(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadConfiguredLabelB: group 3 not in the build yet")
    End Function
    Public Shared Function ReadConfiguredLabelC(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadConfiguredLabelC: group 3 not in the build yet")
    End Function
    Public Shared Function ReadConfiguredLabelD(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadConfiguredLabelD: group 3 not in the build yet")
    End Function
    Public Shared Function RebuildEntryLog(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.RebuildEntryLog: group 3 not in the build yet")
    End Function
    Public Shared Function RunDataSync(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.RunDataSync: group 3 not in the build yet")
    End Function
    Public Shared Function GetOrCreateCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetOrCreateCode: group 3 not in the build yet")
    End Function
    Public Shared Function ValidateStatusCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ValidateStatusCode: group 3 not in the build yet")
    End Function
    Public Shared Function ValidateRecordStatus(Optional a0 As Object = Nothing, Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing, Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing, Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing, Optional a10 As Object = Nothing, Optional a11 As Object = Nothing) As Object
        Throw New NotSupportedException("AccountingRules.ValidateRecordStatus: group 3 not in the build yet")
    End Function
    Public Shared Function ResolveFlagValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ResolveFlagValue: group 3 not in the build yet")
    End Function
    Public Shared Function GetUnitPrice(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetUnitPrice: group 3 not in the build yet")
    End Function
    Public Shared Function GetRelatedCodes(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetRelatedCodes: group 3 not in the build yet")
    End Function
    Public Shared Function IsFlagEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsFlagEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function HasEnabledFlag(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.HasEnabledFlag: group 3 not in the build yet")
    End Function
    Public Shared Function ProcessLevelEntries(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ProcessLevelEntries: group 3 not in the build yet")
    End Function
    Public Shared Function DeleteRecordByKey(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.DeleteRecordByKey: group 3 not in the build yet")
    End Function
    Public Shared Function RemoveRecordEntries(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.RemoveRecordEntries: group 3 not in the build yet")
    End Function
    Public Shared Function DeleteRecords(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.DeleteRecords: group 3 not in the build yet")
    End Function
    Public Shared Function ShowMessage(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ShowMessage: group 3 not in the build yet")
    End Function
    Public Shared Function ApplyStatusFlag(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ApplyStatusFlag: group 3 not in the build yet")
    End Function
    Public Shared Function ConvertUnitValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ConvertUnitValue: group 3 not in the build yet")
    End Function
    Public Shared Function AreUnitsDifferent(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.AreUnitsDifferent: group 3 not in the build yet")
    End Function
    Public Shared Function IsNameInDefaultList(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsNameInDefaultList: group 3 not in the build yet")
    End Function
    Public Shared Function IsSecondFlagEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsSecondFlagEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function ValidateAndSaveRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ValidateAndSaveRecord: group 3 not in the build yet")
    End Function
    Public Shared Function IsFlagMissing(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsFlagMissing: group 3 not in the build yet")
    End Function
    Public Shared Function SyncRecordValues(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.SyncRecordValues: group 3 not in the build yet")
    End Function
    Public Shared Function AllocateQuantities(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.AllocateQuantities: group 3 not in the build yet")
    End Function
    Public Shared Function ValidateRecordWithKind(Optional a0 As Object = Nothing, Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing, Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing, Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing, Optional a10 As Object = Nothing, Optional a11 As Object = Nothing) As Object
        Throw New NotSupportedException("AccountingRules.ValidateRecordWithKind: group 3 not in the build yet")
    End Function
    Public Shared Function GetSourceTables(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetSourceTables: group 3 not in the build yet")
    End Function
    Public Shared Function IsThirdFlagEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsThirdFlagEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function BuildValueList(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.BuildValueList: group 3 not in the build yet")
    End Function
    Public Shared Function CheckStockAvailable(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.CheckStockAvailable: group 3 not in the build yet")
    End Function
    Public Shared Function IsRecordActive(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsRecordActive: group 3 not in the build yet")
    End Function
    Public Shared Function HasElevatedAccess(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.HasElevatedAccess: group 3 not in the build yet")
    End Function
    Public Shared Function ResolveFlag(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ResolveFlag: group 3 not in the build yet")
    End Function
    Public Shared Function ComputeLotCost(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ComputeLotCost: group 3 not in the build yet")
    End Function
    Public Shared Function GetRecordValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetRecordValue: group 3 not in the build yet")
    End Function
    Public Shared Function LoadValueWithDate(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.LoadValueWithDate: group 3 not in the build yet")
    End Function
    Public Shared Function LoadItemsByGroup(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.LoadItemsByGroup: group 3 not in the build yet")
    End Function
    Public Shared Function GetBalance(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetBalance: group 3 not in the build yet")
    End Function
    Public Shared Function IsSettingThreeEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsSettingThreeEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function ReadConfigCount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadConfigCount: group 3 not in the build yet")
    End Function
    Public Shared Function BuildItemCodes(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.BuildItemCodes: group 3 not in the build yet")
    End Function
    Public Shared Function IsFeatureEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsFeatureEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function SumEntryTotals(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.SumEntryTotals: group 3 not in the build yet")
    End Function
    Public Shared Function CalculatePercentage(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.CalculatePercentage: group 3 not in the build yet")
    End Function
    Public Shared Function IsFirstFlagEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsFirstFlagEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function ParseLine(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ParseLine: group 3 not in the build yet")
    End Function
    Public Shared Function ReadStoredAmount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadStoredAmount: group 3 not in the build yet")
    End Function
    Public Shared Function IsOptionEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsOptionEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function ReadStatusCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadStatusCode: group 3 not in the build yet")
    End Function
    Public Shared Function RemoveEntryWithDependents(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.RemoveEntryWithDependents: group 3 not in the build yet")
    End Function
    Public Shared Function IsEntryMissing(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsEntryMissing: group 3 not in the build yet")
    End Function
    Public Shared Function GetFieldNames(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetFieldNames: group 3 not in the build yet")
    End Function
    Public Shared Function GetProductLevel(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetProductLevel: group 3 not in the build yet")
    End Function
    Public Shared Function ProcessDatedItems(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ProcessDatedItems: group 3 not in the build yet")
    End Function
    Public Shared Function GetPriceValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.GetPriceValue: group 3 not in the build yet")
    End Function
    Public Shared Function ApplyChangesForChildren(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ApplyChangesForChildren: group 3 not in the build yet")
    End Function
    Public Shared Function SetStateOne(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.SetStateOne: group 3 not in the build yet")
    End Function
    Public Shared Function IsSettingFourEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsSettingFourEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function IsWithinLimit(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsWithinLimit: group 3 not in the build yet")
    End Function
    Public Shared Function CheckUserPermissions(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.CheckUserPermissions: group 3 not in the build yet")
    End Function
    Public Shared Function ValidateRecordStatusByTable(Optional a0 As Object = Nothing, Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing, Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing, Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing, Optional a10 As Object = Nothing, Optional a11 As Object = Nothing) As Object
        Throw New NotSupportedException("AccountingRules.ValidateRecordStatusByTable: group 3 not in the build yet")
    End Function
    Public Shared Function ValidateQuantity(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ValidateQuantity: group 3 not in the build yet")
    End Function
    Public Shared Function IsSettingTwoEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsSettingTwoEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function RecordMatchesValues(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.RecordMatchesValues: group 3 not in the build yet")
    End Function
    Public Shared Function SendUnmatchedAlert(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.SendUnmatchedAlert: group 3 not in the build yet")
    End Function
    Public Shared Function IsSettingOneEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.IsSettingOneEnabled: group 3 not in the build yet")
    End Function
    Public Shared Function ReadTableField(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.ReadTableField: group 3 not in the build yet")
    End Function
    Public Shared Function MapToLegacyCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccountingRules.MapToLegacyCode: group 3 not in the build yet")
    End Function
    Public Structure ParsedRecord
        Public Code As Integer
        Public Level As Integer
        Public Name As String
        Public Description As String
        Public Value As String
        Public Unit As String
    End Structure
End Class

' --- BillingCalculator (group 3)
Partial Public NotInheritable Class BillingCalculator
    Public Shared Function CheckDebtStatus(ParamArray args() As Object) As Object
        Throw New NotSupportedException("BillingCalculator.CheckDebtStatus: group 3 not in the build yet")
    End Function
    Public Shared Function LoadSelectionList(ParamArray args() As Object) As Object
        Throw New NotSupportedException("BillingCalculator.LoadSelectionList: group 3 not in the build yet")
    End Function
    Public Shared Function GenerateInstallmentSchedule(ParamArray args() As Object) As Object
        Throw New NotSupportedException("BillingCalculator.GenerateInstallmentSchedule: group 3 not in the build yet")
    End Function
End Class

' --- InstallmentData (group 3)
Partial Public NotInheritable Class InstallmentData
    Public Shared Function GetConfiguredMonths(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetConfiguredMonths: group 3 not in the build yet")
    End Function
    Public Shared Function GetMaxSequenceNumber(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetMaxSequenceNumber: group 3 not in the build yet")
    End Function
    Public Shared Function GetPaymentModeFor(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetPaymentModeFor: group 3 not in the build yet")
    End Function
    Public Shared Function FindLabelForNumber(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.FindLabelForNumber: group 3 not in the build yet")
    End Function
    Public Shared Function BuildInstallmentSchedule(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.BuildInstallmentSchedule: group 3 not in the build yet")
    End Function
    Public Shared Function LookupIdByCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.LookupIdByCode: group 3 not in the build yet")
    End Function
    Public Shared Function GetApprovalStatus(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetApprovalStatus: group 3 not in the build yet")
    End Function
    Public Shared Function ApprovalStatus(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.ApprovalStatus: group 3 not in the build yet")
    End Function
    Public Shared Function ReadRecordField(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.ReadRecordField: group 3 not in the build yet")
    End Function
    Public Shared Function ReadCodeAndAmount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.ReadCodeAndAmount: group 3 not in the build yet")
    End Function
    Public Shared Function SelectRecordId(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.SelectRecordId: group 3 not in the build yet")
    End Function
    Public Shared Function GetConfiguredLimit(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetConfiguredLimit: group 3 not in the build yet")
    End Function
    Public Shared Function GetConfiguredCount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetConfiguredCount: group 3 not in the build yet")
    End Function
    Public Shared Function IsAllowedForMode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.IsAllowedForMode: group 3 not in the build yet")
    End Function
    Public Shared Function GetPaymentMode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentData.GetPaymentMode: group 3 not in the build yet")
    End Function
    Public Enum PaymentMode
        Cash = 0
        Installments = 1
        Interno = 2
        Externo = 3
        Receita = 4
        Despesa = 5
    End Enum
End Class

' --- ReportHelper (group 5)
Partial Friend Module ReportHelper
    Public Function BuildPaddedQuantityText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.BuildPaddedQuantityText: group 5 not in the build yet")
    End Function
    Public Function BuildPaddedUnitText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.BuildPaddedUnitText: group 5 not in the build yet")
    End Function
    Public Function FinishPrintOutput(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FinishPrintOutput: group 5 not in the build yet")
    End Function
    Public Function FormatUnitCell(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FormatUnitCell: group 5 not in the build yet")
    End Function
    Public Function HasTextPrinterInstalled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.HasTextPrinterInstalled: group 5 not in the build yet")
    End Function
    Public Function ShowPrintOptions(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.ShowPrintOptions: group 5 not in the build yet")
    End Function
    Public Function ShowPrintPreview(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.ShowPrintPreview: group 5 not in the build yet")
    End Function
    Public Function ShowPrinterSetup(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.ShowPrinterSetup: group 5 not in the build yet")
    End Function
    Public Function FormatTwoDecimals(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FormatTwoDecimals: group 5 not in the build yet")
    End Function
    Public Function FormatQuantityCell(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FormatQuantityCell: group 5 not in the build yet")
    End Function
    Public Function SelectPrintMode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.SelectPrintMode: group 5 not in the build yet")
    End Function
    Public Function GetQuantityWidth(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.GetQuantityWidth: group 5 not in the build yet")
    End Function
    Public Function FormatTwoDecimalsMasked(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FormatTwoDecimalsMasked: group 5 not in the build yet")
    End Function
    Public Function FormatFourDecimals(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FormatFourDecimals: group 5 not in the build yet")
    End Function
    Public Function BuildDelimiterText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.BuildDelimiterText: group 5 not in the build yet")
    End Function
    Public Function BuildRuleText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.BuildRuleText: group 5 not in the build yet")
    End Function
    Public Function IsCompactPrint(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.IsCompactPrint: group 5 not in the build yet")
    End Function
    Public Function GetPageLines(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.GetPageLines: group 5 not in the build yet")
    End Function
    Public Function GetLeftMargin(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.GetLeftMargin: group 5 not in the build yet")
    End Function
    Public Function GetRightMargin(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.GetRightMargin: group 5 not in the build yet")
    End Function
    Public Function GetPrinterModel(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.GetPrinterModel: group 5 not in the build yet")
    End Function
    Public Function SelectTextPrinter(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.SelectTextPrinter: group 5 not in the build yet")
    End Function
    Public Function FormatFourDecimalsMasked(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportHelper.FormatFourDecimalsMasked: group 5 not in the build yet")
    End Function
End Module

' --- ReportBuilder2 (group 5)
Partial Public NotInheritable Class ReportBuilder2
    Inherits System.Windows.Forms.Form
    Public Function BuildHtmlReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.BuildHtmlReport: group 5 not in the build yet")
    End Function
    Public Function BuildDocumentHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.BuildDocumentHtml: group 5 not in the build yet")
    End Function
    Public Function BuildSummaryReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.BuildSummaryReport: group 5 not in the build yet")
    End Function
    Public Function BuildReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.BuildReport: group 5 not in the build yet")
    End Function
    Public Function BuildRecordReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.BuildRecordReport: group 5 not in the build yet")
    End Function
    Public Function BuildDocumentText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.BuildDocumentText: group 5 not in the build yet")
    End Function
    Public Function PrintDocuments(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder2.PrintDocuments: group 5 not in the build yet")
    End Function
End Class


' --- FiscalTextWriter (group 2; record types group 4 names)
Partial Public NotInheritable Class FiscalTextWriter
    Public Structure CompanyInfo
        Public Name As String
        Public Code As Integer
        Public Address As String
        Public Serial As String
        Public Document As String
        Public Phone As String
        Public Email As String
        Public Website As String
        Public Complement As String
        Public City As String
        Public IsActive As Boolean
        Public IsTest As Boolean
    End Structure
    Public Enum ImportType
        ImportacaoContaPropria = 1
    End Enum
    Public Enum TransportMode
        Maritima = 1
    End Enum
    ' The NF-e records as group 4's XML import reads them (ItemSelectionForm.14, SearchForm4.25): that
    ' code names members (Header.Products, Header.Authorization, Extras.References ...) that
    ' FiscalTextWriter.vb's records do not have, so the placeholders are late-bound.
    Public Class Document
            Public IsModel57 As Object
        Public Receiver As Object
        Public Extras As Object
        Public Sender As Object
        Public TransportInfo As Object
        Public Header As Object
        Public ItemCount As Object
        Public Entries As Object
        Public GetModelName As Object
        Public Totals As Object
        Public GetModelKind As Object
        Public PaymentSummary As Object
        Public LastEvent As Object
End Class
    Public Class Product
            Public Code As Object
        Public Lot As Object
        Public Unit As Object
        Public Quantity As Object
End Class
    Public Class ReferenceDocument
            Public Model As Object
        Public AccessKey As Object
        Public Protocol As Object
        Public Sequence As Object
End Class
    Public Class EventRecord
            Public Correcao As Object
        Public Sequencial As Object
        Public DescricaoEvento As Object
        Public Data As Object
        Public Hora As Object
        Public Protocolo As Object
End Class
End Class

' --- FiscalItemRules (group 2)
Partial Friend Module FiscalItemRules
    Public Enum DocumentCode
        Standard = 0
        Cst00 = 1
        Cst41 = 2
        Csosn400 = 3
        Exempt = 4
        ExemptRetained = 5
    End Enum
    Public Enum StatusCode
        None = 0
    End Enum
    Public Enum SecondaryStatusCode
        None = 0
    End Enum
    Public Enum RecordKind
        Exempt = 0
        Cst53 = 1
    End Enum
    Public Structure ItemRecord
        Public RecordId As Integer
        Public Found As Boolean
        Public HasExtended As Boolean
        Public ExtendedFlag As Boolean
        Public ExtendedAmount As Double
        Public HasAmount As Boolean
        Public Amount As Double
        Public HasCode As Boolean
        Public Code As DocumentCode
        Public HasSubValue As Boolean
        Public SubValue As Double
        Public CodeDecimal As Double
        Public HasAltValue As Boolean
        Public AltValue As Double
        Public HasThirdValue As Boolean
        Public ThirdValue As Double
        Public IsActive As Boolean
        Public Note As String
    End Structure
    Public Structure RecordRequest
        Public IsNew As Boolean
        Public ItemCode As String
        Public Category As String
        Public Sequence As Integer
        Public HasFlagA As Boolean
        Public HasFlagB As Boolean
        Public Kind As Integer
        Public FlagC As Boolean
        Public IsValid As Boolean
        Public Value As Double
        Public Spare As Integer
    End Structure
    Public Function HasRoundingAdjustment(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.HasRoundingAdjustment: group 2 not in the build yet")
    End Function
    Public Function IsFeatureEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.IsFeatureEnabled: group 2 not in the build yet")
    End Function
    Public Function IsSubModeEnabled(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.IsSubModeEnabled: group 2 not in the build yet")
    End Function
    Public Function LoadRecordDetails(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.LoadRecordDetails: group 2 not in the build yet")
    End Function
    Public Function ResolveLotQuantity(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.ResolveLotQuantity: group 2 not in the build yet")
    End Function
    Public Function BuildDocumentNumber(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.BuildDocumentNumber: group 2 not in the build yet")
    End Function
    Public Function ApplyOverrideValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.ApplyOverrideValue: group 2 not in the build yet")
    End Function
    Public Function ResolveDefaultValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.ResolveDefaultValue: group 2 not in the build yet")
    End Function
    Public Function GetCodeDescription(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetCodeDescription: group 2 not in the build yet")
    End Function
    Public Function ParseCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.ParseCode: group 2 not in the build yet")
    End Function
    Public Function GetPreviousBalance(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetPreviousBalance: group 2 not in the build yet")
    End Function
    Public Function GetKindDescription(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetKindDescription: group 2 not in the build yet")
    End Function
    Public Function ResolveRecordKind(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.ResolveRecordKind: group 2 not in the build yet")
    End Function
    Public Function LookupKind(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.LookupKind: group 2 not in the build yet")
    End Function
    Public Function IsCodeAvailable(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.IsCodeAvailable: group 2 not in the build yet")
    End Function
    Public Function GetFieldValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetFieldValue: group 2 not in the build yet")
    End Function
    Public Function GetRoundedAmount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetRoundedAmount: group 2 not in the build yet")
    End Function
    Public Function GetPurposeLabels(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetPurposeLabels: group 2 not in the build yet")
    End Function
    Public Function GetStatusDescription(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetStatusDescription: group 2 not in the build yet")
    End Function
    Public Function IsTertiaryFlagSet(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.IsTertiaryFlagSet: group 2 not in the build yet")
    End Function
    Public Function GetGlobalValue(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetGlobalValue: group 2 not in the build yet")
    End Function
    Public Function HasPendingAdjustment(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.HasPendingAdjustment: group 2 not in the build yet")
    End Function
    Public Function GetSecondaryStatusDescription(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.GetSecondaryStatusDescription: group 2 not in the build yet")
    End Function
    Public Function ComputeEntryTotal(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.ComputeEntryTotal: group 2 not in the build yet")
    End Function
    Public Function StartsWithFiscalPrefix(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalItemRules.StartsWithFiscalPrefix: group 2 not in the build yet")
    End Function
End Module

' --- AccessChecker2 (no class in the sources; named by groups 2, 3, 4, 8)
Partial Public Class AccessChecker2
    Public Enum ImportMode
        Standard = 0
        Complete = 1
        [Partial] = 2
    End Enum
    Public Shared Function CheckAccess(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckAccess: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function CheckInvoiceStatus(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckInvoiceStatus: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ProcessRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ProcessRecord: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function LoadLoanRepayments(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.LoadLoanRepayments: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function GetCompanyInfo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetCompanyInfo: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ExportDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ExportDocument: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function OpenDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.OpenDocument: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ReadEventRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ReadEventRecord: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function AddToPrintGroup(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.AddToPrintGroup: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function irt(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.irt: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ApplyCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ApplyCode: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function CheckRecord(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckRecord: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function GetRegistrationInfo(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.GetRegistrationInfo: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function CheckDocument(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CheckDocument: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function Synchronize(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.Synchronize: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ImportData(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ImportData: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ExportFiles(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ExportFiles: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function CollectPending(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.CollectPending: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
    Public Shared Function ApplyText(ParamArray args() As Object) As Object
        Throw New NotSupportedException("AccessChecker2.ApplyText: no class in the sources; named by groups 2, 3, 4, 8 not in the build yet")
    End Function
End Class

' --- InstallmentPlan (group 3; no class in the sources)
Partial Public Class InstallmentPlan
    Public Shared Function SetStartDate(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.SetStartDate: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function SetTotal(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.SetTotal: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function BuildSchedule(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.BuildSchedule: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function GetInstallment(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.GetInstallment: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function SetCode(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.SetCode: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function ExistsInRegistry(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.ExistsInRegistry: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function InstallmentCount(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.InstallmentCount: group 3; no class in the sources not in the build yet")
    End Function
    Public Shared Function CountItems(ParamArray args() As Object) As Object
        Throw New NotSupportedException("InstallmentPlan.CountItems: group 3; no class in the sources not in the build yet")
    End Function
End Class

' --- DayCalendar (no class in the sources; named by groups 4, 5, 7)
Partial Public Class DayCalendar
    Public Shared Function PrintReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("DayCalendar.PrintReport: no class in the sources; named by groups 4, 5, 7 not in the build yet")
    End Function
End Class

' --- PriceQuote (no class in the sources; named by groups 3, 4, 7)
Partial Public Class PriceQuote
    Public Code As String
    Public Name As String
    Public Price As Double
    Public Discount As Double
End Class

' --- LookupKey (no class in the sources; named by groups 3, 4, 5, 8)
Partial Public Class LookupKey
    Public Id As Integer
    Public Label As String
End Class

' --- ReportBuilder3 (group 5)
Partial Public Class ReportBuilder3
    Public Shared Function BuildHtmlReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildHtmlReport: group 5 not in the build yet")
    End Function
    Public Shared Function BuildTextReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildTextReport: group 5 not in the build yet")
    End Function
    Public Shared Function BuildListingHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildListingHtml: group 5 not in the build yet")
    End Function
    Public Shared Function BuildRecordHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildRecordHtml: group 5 not in the build yet")
    End Function
    Public Shared Function BuildRecordPage(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildRecordPage: group 5 not in the build yet")
    End Function
    Public Shared Function BuildStatementPage(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildStatementPage: group 5 not in the build yet")
    End Function
    Public Shared Function BuildDetailedPage(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildDetailedPage: group 5 not in the build yet")
    End Function
    Public Shared Function BuildReceiptHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildReceiptHtml: group 5 not in the build yet")
    End Function
    Public Shared Function BuildHtmlReport2(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder3.BuildHtmlReport2: group 5 not in the build yet")
    End Function
End Class

' --- ReportBuilder (group 5)
Partial Public Class ReportBuilder
    Public Shared Function BuildReportHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildReportHtml: group 5 not in the build yet")
    End Function
    Public Shared Function BuildHtmlReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildHtmlReport: group 5 not in the build yet")
    End Function
    Public Shared Function BuildPagedHtmlReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildPagedHtmlReport: group 5 not in the build yet")
    End Function
    Public Shared Function BuildDetailedReportHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildDetailedReportHtml: group 5 not in the build yet")
    End Function
    Public Shared Function BuildSummaryReportHtml(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildSummaryReportHtml: group 5 not in the build yet")
    End Function
    Public Shared Function BuildPaginatedReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildPaginatedReport: group 5 not in the build yet")
    End Function
    Public Shared Function BuildReport(ParamArray args() As Object) As Object
        Throw New NotSupportedException("ReportBuilder.BuildReport: group 5 not in the build yet")
    End Function
End Class

' --- NfeGateway (group 2)
Partial Public Class NfeGateway
    Public Shared Function FetchResult(ParamArray args() As Object) As Object
        Throw New NotSupportedException("NfeGateway.FetchResult: group 2 not in the build yet")
    End Function
    Public Sub New(ParamArray args() As Object)
    End Sub
End Class

' --- FiscalNoteService (group 2)
Partial Public Class FiscalNoteService
    Public Shared Function ImportXmlFile(ParamArray args() As Object) As Object
        Throw New NotSupportedException("FiscalNoteService.ImportXmlFile: group 2 not in the build yet")
    End Function
    ' Callbacks the XML import hands to NfeGateway.FetchResult (InvoiceXmlReader delegates).
    Public Shared Sub ReadTableInt(ByVal text As String, ByRef index As Integer)
        Throw New NotSupportedException("FiscalNoteService.ReadTableInt: group 2 not in the build yet")
    End Sub
    Public Shared Sub ReadTableInt(ByVal name As String, ByVal value As String, ByRef index As Integer)
        Throw New NotSupportedException("FiscalNoteService.ReadTableInt: group 2 not in the build yet")
    End Sub
    Public Shared Sub ReadTableIntWithFallback(ByVal name As String, ByVal value As String, ByRef index As Integer)
        Throw New NotSupportedException("FiscalNoteService.ReadTableIntWithFallback: group 2 not in the build yet")
    End Sub
    Public Shared Sub ConcatMatchingValues(ByVal text As String, ByRef index As Integer)
        Throw New NotSupportedException("FiscalNoteService.ConcatMatchingValues: group 2 not in the build yet")
    End Sub
End Class

' --- InvoiceXmlReader (group 2)
Partial Public Class InvoiceXmlReader
    Public Delegate Sub IndexedCallback(text As String, ByRef index As Integer)
    Public Delegate Sub FieldCallback(name As String, value As String, ByRef index As Integer)
End Class

' --- NfceUtilities (group 2)
Partial Public NotInheritable Class NfceUtilities
    Public Shared Function IsContingencyCandidate(ParamArray args() As Object) As Object
        Throw New NotSupportedException("NfceUtilities.IsContingencyCandidate: group 2 not in the build yet")
    End Function
    Public Shared Function GetUfName(ParamArray args() As Object) As Object
        Throw New NotSupportedException("NfceUtilities.GetUfName: group 2 not in the build yet")
    End Function
End Class

' --- GroupKind (group 3; declared nowhere: BillingCalculator and SearchForm4 name it)
Public Enum GroupKind
    General = 0
    QL_Matriz = 1
    QL_SP = 2
End Enum

' --- PeriodKind (group 3; declared nowhere: BillingCalculator and SearchForm4 name it)
Public Enum PeriodKind
    Current = 0
    [Next] = 1
    MD_MesCorrente = 2
    MES_Mensal = 3
End Enum
