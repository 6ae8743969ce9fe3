''' <summary>
''' The program's host: AppHost.AppSession is the set of the program's forms (the forms of
''' My.Forms, also reached under the other names the screens use), AppHost.AppInfo is
''' My.Application and AppHost.SystemInfo is My.Computer.
''' </summary>
Partial Friend NotInheritable Class AppHost

    Private Shared ReadOnly _formHost As New FormHost

    Public Shared ReadOnly Property AppSession As FormHost
        Get
            Return _formHost
        End Get
    End Property

    Public Shared ReadOnly Property AppInfo As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Public Shared ReadOnly Property SystemInfo As Microsoft.VisualBasic.Devices.Computer
        Get
            Return My.Computer
        End Get
    End Property

    Partial Public NotInheritable Class FormHost

        ''' <summary>The login form, the first screen of the program.</summary>
        Public Property StartForm As DatabaseLoginForm
            Get
                Return My.Forms.DatabaseLoginForm
            End Get
            Set(value As DatabaseLoginForm)
                My.Forms.DatabaseLoginForm = value
            End Set
        End Property

        Public Function GetLoginForm() As DatabaseLoginForm
            Return My.Forms.DatabaseLoginForm
        End Function

        ''' <summary>The main window.</summary>
        Public Property MainWindow As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(value As MainForm)
                My.Forms.MainForm = value
            End Set
        End Property

        Public Sub SetMainWindow(ByVal value As MainForm)
            My.Forms.MainForm = value
        End Sub

        Public Function GetAboutForm() As AboutForm
            Return My.Forms.AboutForm
        End Function

        Public Sub SetAboutForm(ByVal value As AboutForm)
            My.Forms.AboutForm = value
        End Sub

        Public Sub ReleasePrintPreview(ByVal value As PrintPreviewForm)
            My.Forms.PrintPreviewForm = value
        End Sub

        Public ReadOnly Property RegistryForm As RegistryForm
            Get
                Return My.Forms.RegistryForm
            End Get
        End Property

        ' Names the finance screens use for forms of My.Forms.

        Public ReadOnly Property PrintPreviewForm As PrintPreviewForm
            Get
                Return My.Forms.PrintPreviewForm
            End Get
        End Property

        Public ReadOnly Property ProductForm As ProductForm
            Get
                Return My.Forms.ProductForm
            End Get
        End Property

        Public ReadOnly Property ItemEntryForm As ItemEntryForm
            Get
                Return My.Forms.ItemEntryForm
            End Get
        End Property

        Public ReadOnly Property RecordEditorForm5 As RecordEditorForm5
            Get
                Return My.Forms.RecordEditorForm5
            End Get
        End Property

        Public ReadOnly Property RecordEntryForm As RecordEntryForm
            Get
                Return My.Forms.RecordEntryForm
            End Get
        End Property

        ' Names the stock, product and item selection screens use. Names no class of the sources answers
        ' to (the members the code uses on them fit no form) fail with NotSupportedException when used.

        Public Property AddressForm() As AddressForm
            Get
                Return My.Forms.AddressForm
            End Get
            Set(ByVal value As AddressForm)
                My.Forms.AddressForm = value
            End Set
        End Property

        Public ReadOnly Property Transaction() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.Transaction: no class in the sources answers to this name")
            End Get
        End Property

        Public ReadOnly Property vtl() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.vtl: no class in the sources answers to this name")
            End Get
        End Property

        Public ReadOnly Property vnb() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.vnb: no class in the sources answers to this name")
            End Get
        End Property

        ''' <summary>Puts back into its My.Forms slot (the property named as its class) the instance
        ''' ShowOrActivateForm worked on (the product screens' links).</summary>
        Public Sub SetForm(ByVal value As System.Windows.Forms.Form)
            If value Is Nothing Then Return
            Dim slot As Reflection.PropertyInfo = My.Forms.GetType().GetProperty(value.GetType().Name)
            If slot IsNot Nothing AndAlso slot.CanWrite Then slot.SetValue(My.Forms, value, Nothing)
        End Sub

        Public Property RecordForm6() As RecordForm6
            Get
                Return My.Forms.RecordForm6
            End Get
            Set(ByVal value As RecordForm6)
                My.Forms.RecordForm6 = value
            End Set
        End Property

        Public ReadOnly Property vmy() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.vmy: no class in the sources answers to this name")
            End Get
        End Property

        Public Property ItemSelectionForm() As ItemSelectionForm
            Get
                Return My.Forms.ItemSelectionForm
            End Get
            Set(ByVal value As ItemSelectionForm)
                My.Forms.ItemSelectionForm = value
            End Set
        End Property

        Public ReadOnly Property AddressScreen() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.AddressScreen: no class in the sources answers to this name")
            End Get
        End Property

        Public Property RecordMaintenanceForm4() As RecordMaintenanceForm4
            Get
                Return My.Forms.RecordMaintenanceForm4
            End Get
            Set(ByVal value As RecordMaintenanceForm4)
                My.Forms.RecordMaintenanceForm4 = value
            End Set
        End Property

        Public ReadOnly Property AuthorizationForm() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.AuthorizationForm: no class in the sources answers to this name")
            End Get
        End Property

        Public ReadOnly Property vly() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.vly: no class in the sources answers to this name")
            End Get
        End Property

        Public Property ReportForm3() As ReportForm3
            Get
                Return My.Forms.ReportForm3
            End Get
            Set(ByVal value As ReportForm3)
                My.Forms.ReportForm3 = value
            End Set
        End Property

        Public Property RecordPickerForm() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.RecordPickerForm: no class in the sources answers to this name")
            End Get
            Set(ByVal value As Object)
                ' No instance is kept for this name, so there is nothing to release.
            End Set
        End Property

        Public Property RecordEditorForm9() As RecordEditorForm9
            Get
                Return My.Forms.RecordEditorForm9
            End Get
            Set(ByVal value As RecordEditorForm9)
                My.Forms.RecordEditorForm9 = value
            End Set
        End Property

        Public Property PageEntryForm() As PageEntryForm
            Get
                Return My.Forms.PageEntryForm
            End Get
            Set(ByVal value As PageEntryForm)
                My.Forms.PageEntryForm = value
            End Set
        End Property

        Public Function GetSearchForm4() As SearchForm4
            Return My.Forms.SearchForm4
        End Function

        Public Property RecordMaintenanceForm3() As RecordMaintenanceForm3
            Get
                Return My.Forms.RecordMaintenanceForm3
            End Get
            Set(ByVal value As RecordMaintenanceForm3)
                My.Forms.RecordMaintenanceForm3 = value
            End Set
        End Property

        Public ReadOnly Property GetRecordMaintenanceForm() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.GetRecordMaintenanceForm: no class in the sources answers to this name")
            End Get
        End Property

        Public Function GetRecordEditForm4() As RecordEditForm4
            Return My.Forms.RecordEditForm4
        End Function

        Public Function GetRecordEditForm2() As RecordEditForm2
            Return My.Forms.RecordEditForm2
        End Function

        Public ReadOnly Property vla() As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.vla: no class in the sources answers to this name")
            End Get
        End Property

        Public Property RecordForm9() As RecordForm9
            Get
                Return My.Forms.RecordForm9
            End Get
            Set(ByVal value As RecordForm9)
                My.Forms.RecordForm9 = value
            End Set
        End Property

        Public Property RecordForm4() As RecordForm4
            Get
                Return My.Forms.RecordForm4
            End Get
            Set(ByVal value As RecordForm4)
                My.Forms.RecordForm4 = value
            End Set
        End Property

        Public Property RecordForm13() As RecordForm13
            Get
                Return My.Forms.RecordForm13
            End Get
            Set(ByVal value As RecordForm13)
                My.Forms.RecordForm13 = value
            End Set
        End Property

        Public Property RecordEditorForm2() As RecordEditorForm2
            Get
                Return My.Forms.RecordEditorForm2
            End Get
            Set(ByVal value As RecordEditorForm2)
                My.Forms.RecordEditorForm2 = value
            End Set
        End Property

        Public Property RecordEditorForm10() As RecordEditorForm10
            Get
                Return My.Forms.RecordEditorForm10
            End Get
            Set(ByVal value As RecordEditorForm10)
                My.Forms.RecordEditorForm10 = value
            End Set
        End Property

        Public Property RecordEditForm7() As RecordEditForm7
            Get
                Return My.Forms.RecordEditForm7
            End Get
            Set(ByVal value As RecordEditForm7)
                My.Forms.RecordEditForm7 = value
            End Set
        End Property

        Public Property RecordEditForm17() As RecordEditForm17
            Get
                Return My.Forms.RecordEditForm17
            End Get
            Set(ByVal value As RecordEditForm17)
                My.Forms.RecordEditForm17 = value
            End Set
        End Property

        Public Property MovimentoForm() As MovimentoForm
            Get
                Return My.Forms.MovimentoForm
            End Get
            Set(ByVal value As MovimentoForm)
                My.Forms.MovimentoForm = value
            End Set
        End Property

        Public Property MainForm() As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(ByVal value As MainForm)
                My.Forms.MainForm = value
            End Set
        End Property

        Public Function GetRecordForm9() As RecordForm9
            Return My.Forms.RecordForm9
        End Function

        Public Function GetRecordForm12() As RecordForm12
            Return My.Forms.RecordForm12
        End Function

        Public Function GetRecordEditForm7() As RecordEditForm7
            Return My.Forms.RecordEditForm7
        End Function

        Public Property CustomerForm() As CustomerForm
            Get
                Return My.Forms.CustomerForm
            End Get
            Set(ByVal value As CustomerForm)
                My.Forms.CustomerForm = value
            End Set
        End Property

        ''' <summary>Releases the dialog the caller has just used (after AppHost.AppSession.Transaction, which no
        ''' class answers to, so there is no instance to release).</summary>
        Public Sub klo(ByVal value As Object)
        End Sub

        Public Sub SetSearchForm4(ByVal value As SearchForm4)
            My.Forms.SearchForm4 = value
        End Sub

        Public Sub SetRecordEditForm7(ByVal value As RecordEditForm7)
            My.Forms.RecordEditForm7 = value
        End Sub

        ''' <summary>Releases the address dialog (called with Nothing after AddressForm was used).</summary>
        Public Sub SetActiveClient(ByVal value As AddressForm)
            My.Forms.AddressForm = value
        End Sub

        ''' <summary>Releases the dialog the caller has just used (after AppHost.AppSession.Transaction, which no
        ''' class answers to, so there is no instance to release).</summary>
        Public Sub Finish(ByVal value As Object)
        End Sub

        ' Names the report engine uses for the print preview: PrintPreviewForm is the preview the
        ' report builders add pages to (AddPage, ConfigureSource: PrintPreviewForm's members);
        ' ClosePreview(Nothing) drops the preview's default instance, as ReleasePrintPreview.

        ' Names ReportForm3 opens its lookup screens by (the same screens as the names the stock and
        ' report screens use: RecordEditForm17, GetRecordEditForm8, GetCategoryLookupForm).
        Public Function GetRecordEditForm17() As RecordEditForm17
            Return My.Forms.RecordEditForm17
        End Function
        Public Function GetRecordEditForm8() As RecordEditForm8
            Return My.Forms.RecordEditForm8
        End Function
        Public Function GetRecordEditForm19() As RecordEditForm19
            Return My.Forms.RecordEditForm19
        End Function
        Public Function GetCategoryLookupForm() As CategoryLookupForm
            Return My.Forms.CategoryLookupForm
        End Function

        Public Sub ClosePreview(ByVal value As PrintPreviewForm)
            Me.ReleasePrintPreview(value)
        End Sub

        ''' <summary>The screen ReportForm7 opens on a row of its first report (CodeBox): the edit
        ''' screen the dispatch pairs with ReportForm7 under the same code (#1276646485), as
        ''' ReportForm6 opens RecordForm9, its pair.</summary>
        Public Function RecordEditForm9() As RecordEditForm9
            Return My.Forms.RecordEditForm9
        End Function

        ''' <summary>The chart window ReportForm8 fills (Initialize, BeginChart, AddSeries, ShowDialog; set to Nothing to drop
        ''' it): ChartBuilder, the chart the other report screens fill the same way.</summary>
        Public Property ChartBuilder As ChartBuilder
            Get
                Return My.Forms.ChartBuilder
            End Get
            Set(value As ChartBuilder)
                My.Forms.ChartBuilder = value
            End Set
        End Property

        ' Screens ReportForm4 opens on a row of the ledger (by the row's module; the others are named with
        ' the record, lookup and consulta screens' names).
        Public ReadOnly Property ContractForm As ContractForm
            Get
                Return My.Forms.ContractForm
            End Get
        End Property

        Public ReadOnly Property RecordForm2 As RecordForm2
            Get
                Return My.Forms.RecordForm2
            End Get
        End Property

        ''' <summary>The print preview ReportForm2 hands its query to (ConfigureSource).</summary>
        Public Function CreatePrintPreview() As PrintPreviewForm
            Return Me.PrintPreviewForm()
        End Function

        ' Names the report, query and print screens use. The names (PrintPreviewForm, RecordEditorForm5, ...) are read from the
        ' callers: the form each one's result is cast to (klo) or the members used on it.
        Public Property ContractForm2 As ContractForm2
            Get
                Return My.Forms.ContractForm2
            End Get
            Set(value As ContractForm2)
                My.Forms.ContractForm2 = value
            End Set
        End Property

        Public Property MovementEditForm As MovementEditForm
            Get
                Return My.Forms.MovementEditForm
            End Get
            Set(value As MovementEditForm)
                My.Forms.MovementEditForm = value
            End Set
        End Property

        Public Property RecordEditForm14 As RecordEditForm14
            Get
                Return My.Forms.RecordEditForm14
            End Get
            Set(value As RecordEditForm14)
                My.Forms.RecordEditForm14 = value
            End Set
        End Property

        Public Property RecordEditForm6 As RecordEditForm6
            Get
                Return My.Forms.RecordEditForm6
            End Get
            Set(value As RecordEditForm6)
                My.Forms.RecordEditForm6 = value
            End Set
        End Property

        Public Property RecordEditor As RecordEditor
            Get
                Return My.Forms.RecordEditor
            End Get
            Set(value As RecordEditor)
                My.Forms.RecordEditor = value
            End Set
        End Property

        Public Property RecordEditorForm7 As RecordEditorForm7
            Get
                Return My.Forms.RecordEditorForm7
            End Get
            Set(value As RecordEditorForm7)
                My.Forms.RecordEditorForm7 = value
            End Set
        End Property

        Public Property RecordForm As RecordForm
            Get
                Return My.Forms.RecordForm
            End Get
            Set(value As RecordForm)
                My.Forms.RecordForm = value
            End Set
        End Property

        Public Property RecordForm11 As RecordForm11
            Get
                Return My.Forms.RecordForm11
            End Get
            Set(value As RecordForm11)
                My.Forms.RecordForm11 = value
            End Set
        End Property

        Public Property RecordForm3 As RecordForm3
            Get
                Return My.Forms.RecordForm3
            End Get
            Set(value As RecordForm3)
                My.Forms.RecordForm3 = value
            End Set
        End Property

        Public Property RecordMaintenanceForm As RecordMaintenanceForm
            Get
                Return My.Forms.RecordMaintenanceForm
            End Get
            Set(value As RecordMaintenanceForm)
                My.Forms.RecordMaintenanceForm = value
            End Set
        End Property

        Public Property SearchForm4 As SearchForm4
            Get
                Return My.Forms.SearchForm4
            End Get
            Set(value As SearchForm4)
                My.Forms.SearchForm4 = value
            End Set
        End Property

        Public Property TimeEntryForm As TimeEntryForm
            Get
                Return My.Forms.TimeEntryForm
            End Get
            Set(value As TimeEntryForm)
                My.Forms.TimeEntryForm = value
            End Set
        End Property

        Public Function FichaEditForm() As FichaEditForm
            Return My.Forms.FichaEditForm
        End Function

        Public Function EntryForm2() As EntryForm2
            Return My.Forms.EntryForm2
        End Function

        Public Function RecordEditForm() As RecordEditForm
            Return My.Forms.RecordEditForm
        End Function

        Public Sub ReleaseSearchScreen(ByVal value As SearchForm4)
            My.Forms.SearchForm4 = value
        End Sub

        ''' <summary>The mail form the print preview fills and shows.</summary>
        Public ReadOnly Property MailForm As DocumentMailForm
            Get
                Return My.Forms.DocumentMailForm
            End Get
        End Property

        Public Function GetRecordPickerForm() As RecordPickerForm
            Return My.Forms.RecordPickerForm
        End Function

        Public Sub SetRecordPickerForm(ByVal value As RecordPickerForm)
            My.Forms.RecordPickerForm = value
        End Sub

        Public Function GetChartBuilder() As ChartBuilder
            Return My.Forms.ChartBuilder
        End Function

        Public ReadOnly Property vmd As Object
            Get
                Throw New NotSupportedException("AppHost.FormHost.vmd: the form this name stands for is not known")
            End Get
        End Property

        Public ReadOnly Property vmq As Object
            Get
                Throw New NotSupportedException("AppHost.FormHost.vmq: the form this name stands for is not known")
            End Get
        End Property

        Public ReadOnly Property vnd As Object
            Get
                Throw New NotSupportedException("AppHost.FormHost.vnd: the form this name stands for is not known")
            End Get
        End Property

        Public ReadOnly Property vns As Object
            Get
                Throw New NotSupportedException("AppHost.FormHost.vns: the form this name stands for is not known")
            End Get
        End Property

        Public ReadOnly Property vJanelaPrincipal As Object
            Get
                Throw New NotSupportedException("AppHost.FormHost.vJanelaPrincipal: the form this name stands for is not known")
            End Get
        End Property

        ' Names the record editors use (AddressEditor = the address dialog ClientRecord).
        Public Property AddressEditor As ClientRecord
            Get
                Return My.Forms.ClientRecord
            End Get
            Set(value As ClientRecord)
                My.Forms.ClientRecord = value
            End Set
        End Property

        Public Property CategoryLookupForm As CategoryLookupForm
            Get
                Return My.Forms.CategoryLookupForm
            End Get
            Set(value As CategoryLookupForm)
                My.Forms.CategoryLookupForm = value
            End Set
        End Property

        Public Property ConfigForm As ConfigForm
            Get
                Return My.Forms.ConfigForm
            End Get
            Set(value As ConfigForm)
                My.Forms.ConfigForm = value
            End Set
        End Property

        Public Property ControlHandle As ControlHandle
            Get
                Return My.Forms.ControlHandle
            End Get
            Set(value As ControlHandle)
                My.Forms.ControlHandle = value
            End Set
        End Property

        Public Property CustomerForm2 As CustomerForm2
            Get
                Return My.Forms.CustomerForm2
            End Get
            Set(value As CustomerForm2)
                My.Forms.CustomerForm2 = value
            End Set
        End Property

        Public Property DocumentEntryForm As DocumentEntryForm
            Get
                Return My.Forms.DocumentEntryForm
            End Get
            Set(value As DocumentEntryForm)
                My.Forms.DocumentEntryForm = value
            End Set
        End Property

        Public Property EntryForm As EntryForm
            Get
                Return My.Forms.EntryForm
            End Get
            Set(value As EntryForm)
                My.Forms.EntryForm = value
            End Set
        End Property

        Public Property Instancia As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(value As MainForm)
                My.Forms.MainForm = value
            End Set
        End Property

        Public Property ItemRegistrationForm2 As ItemRegistrationForm2
            Get
                Return My.Forms.ItemRegistrationForm2
            End Get
            Set(value As ItemRegistrationForm2)
                My.Forms.ItemRegistrationForm2 = value
            End Set
        End Property

        Public Property RecordEditForm10 As RecordEditForm10
            Get
                Return My.Forms.RecordEditForm10
            End Get
            Set(value As RecordEditForm10)
                My.Forms.RecordEditForm10 = value
            End Set
        End Property

        Public Property RecordEditForm12 As RecordEditForm12
            Get
                Return My.Forms.RecordEditForm12
            End Get
            Set(value As RecordEditForm12)
                My.Forms.RecordEditForm12 = value
            End Set
        End Property

        Public Property RecordEditorForm3 As RecordEditorForm3
            Get
                Return My.Forms.RecordEditorForm3
            End Get
            Set(value As RecordEditorForm3)
                My.Forms.RecordEditorForm3 = value
            End Set
        End Property

        Public Property RecordEditorForm6 As RecordEditorForm6
            Get
                Return My.Forms.RecordEditorForm6
            End Get
            Set(value As RecordEditorForm6)
                My.Forms.RecordEditorForm6 = value
            End Set
        End Property

        Public Property SelectionForm As SelectionForm
            Get
                Return My.Forms.SelectionForm
            End Get
            Set(value As SelectionForm)
                My.Forms.SelectionForm = value
            End Set
        End Property

        Public Function GetAccountForm() As AccountForm
            Return My.Forms.AccountForm
        End Function

        Public Function GetRecordEditorForm7() As RecordEditorForm7
            Return My.Forms.RecordEditorForm7
        End Function

        Public Sub SetAccountForm(ByVal value As AccountForm)
            My.Forms.AccountForm = value
        End Sub

        Public Sub SetProductForm(ByVal value As ProductForm)
            My.Forms.ProductForm = value
        End Sub

        Public Sub SetRecordEditorForm5(ByVal value As RecordEditorForm5)
            My.Forms.RecordEditorForm5 = value
        End Sub

        Public Sub SetRecordEditorForm7(ByVal value As RecordEditorForm7)
            My.Forms.RecordEditorForm7 = value
        End Sub

        ' Host names whose form no class of the sources is known under: the callers reach members
        ' (obfuscated __n... names, or the ones listed) that no form declares, so the form cannot be
        ' found. They fail when used.
        Public Function GetAttachmentViewer() As Object
            Throw New NotSupportedException("AppHost.AppSession.GetAttachmentViewer: no form of the sources is known under this name (LoadAttachments(code, kind, title))")
        End Function

        Public Function GetPlanDialog() As Object
            Throw New NotSupportedException("AppHost.AppSession.GetPlanDialog: no form of the sources is known under this name (RecordEditForm3 (GetRateBox, GetLateChargesCheck, GetPlan, IsAccepted))")
        End Function

        Public Function vlf() As Object
            Throw New NotSupportedException("AppHost.AppSession.vlf: no form of the sources is known under this name (DocumentEntryForm)")
        End Function

        Public Function vlx() As Object
            Throw New NotSupportedException("AppHost.AppSession.vlx: no form of the sources is known under this name (TimeEntryForm)")
        End Function

        Public Function vne() As Object
            Throw New NotSupportedException("AppHost.AppSession.vne: no form of the sources is known under this name (RecordEditorForm5)")
        End Function

        Public Function vnp() As Object
            Throw New NotSupportedException("AppHost.AppSession.vnp: no form of the sources is known under this name (DocumentEntryForm)")
        End Function

        Public Function vnr() As Object
            Throw New NotSupportedException("AppHost.AppSession.vnr: no form of the sources is known under this name (RecordEditorForm5)")
        End Function

        Public Sub Release(ByVal value As Object)
            Throw New NotSupportedException("AppHost.AppSession.Release: releases the dialog of GetPlanDialog, which no form of the sources is known as")
        End Sub

        ' Names the record, lookup and consulta screens use.
        ' The forms of My.Forms under their own names.
        Public ReadOnly Property ImportForm As ImportForm
            Get
                Return My.Forms.ImportForm
            End Get
        End Property

        Public ReadOnly Property RecordEditForm16 As RecordEditForm16
            Get
                Return My.Forms.RecordEditForm16
            End Get
        End Property

        Public ReadOnly Property RecordEditForm18 As RecordEditForm18
            Get
                Return My.Forms.RecordEditForm18
            End Get
        End Property

        Public ReadOnly Property RecordEditForm3 As RecordEditForm3
            Get
                Return My.Forms.RecordEditForm3
            End Get
        End Property

        Public ReadOnly Property RecordEntryForm2 As RecordEntryForm2
            Get
                Return My.Forms.RecordEntryForm2
            End Get
        End Property

        Public ReadOnly Property RecordForm7 As RecordForm7
            Get
                Return My.Forms.RecordForm7
            End Get
        End Property

        Public ReadOnly Property RecordMaintenanceForm8 As RecordMaintenanceForm8
            Get
                Return My.Forms.RecordMaintenanceForm8
            End Get
        End Property

        ' The main window, which keeps the list of open windows: the screens tell it (caption, name, False) on load and close.

        ''' <summary>ConsultaForm's record form: callers cast it to RecordForm14 and fill its shortCodeInput.</summary>
        Public Function RecordForm14() As RecordForm14
            Return My.Forms.RecordForm14
        End Function

        ''' <summary>LookupForm5's record form: callers cast it to RecordEditForm15 and fill its CodeEntryBox.</summary>
        Public Function RecordEditForm15() As RecordEditForm15
            Return My.Forms.RecordEditForm15
        End Function

        ' Record forms the callers reach here, read from the form each caller casts the same
        ' instance to right beside (FormHost.klo(CType(frm, X))) or from the members it fills.

        ''' <summary>SearchForm's record editor: the dispatcher pairs SearchForm (query) with RecordForm8 (edit) under one code (#1276647273); RecordForm8 has ProductBox and LoadRecord.</summary>
        Public ReadOnly Property RecordForm8 As RecordForm8
            Get
                Return My.Forms.RecordForm8
            End Get
        End Property

        ''' <summary>ConsultaForm3's record editor: the dispatcher pairs ConsultaForm3 with RecordMaintenanceForm5 under one code (#1276645463).</summary>
        Public ReadOnly Property RecordMaintenance As RecordMaintenanceForm5
            Get
                Return My.Forms.RecordMaintenanceForm5
            End Get
        End Property

        Public Function EntryEditForm() As EntryEditForm
            Return My.Forms.EntryEditForm
        End Function

        ' SearchResultsForm fills it (TabeladeOrigem, IsAvoParaExclusao, sChaveUnicaRegistro, CampoPai...) and shows it as
        ' a dialog from its "ok" menu item; no form of the sources has these members.
        Public ReadOnly Property TableSettingsForm As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.TableSettingsForm: no form of the sources is known under this name (TabeladeOrigem, IsAvoParaExclusao, sChaveUnicaRegistro, CampoPaiFiltrar)")
            End Get
        End Property

        ' RecordForm9 shows it as a dialog from its menu; no form of the sources could be identified.
        Public Function vto() As Object
            Throw New NotSupportedException("AppHost.AppSession.vto: no form of the sources is known under this name (RecordForm9 shows it as a dialog from its menu)")
        End Function

        ''' <summary>
        ''' RecordPickerForm's invoice package (Initialize, InicializaFatura, LoadLabelsFromDatabase): no form of the
        ''' sources has all three (ReportEngine lacks InicializaFatura), so it fails when used; setting it to
        ''' Nothing (the caller releases it) has nothing to release.
        ''' </summary>
        Public Property oExPacote As Object
            Get
                Throw New NotSupportedException("AppHost.AppSession.oExPacote: no form of the sources is known under this name (Initialize, InicializaFatura, LoadLabelsFromDatabase)")
            End Get
            Set(value As Object)
            End Set
        End Property

        ''' <summary>
        ''' Called with the form a screen has just shown or activated (or Nothing): brings that form
        ''' to the front when it is on screen.
        ''' </summary>
        Public Sub klo(ByVal form As System.Windows.Forms.Form)
            If form IsNot Nothing AndAlso Not form.IsDisposed AndAlso form.Visible Then form.BringToFront()
        End Sub

    End Class

End Class
