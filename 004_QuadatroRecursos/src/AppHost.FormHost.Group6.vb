''' <summary>
''' Names of the program's forms that the report, query and print screens (group 6) use on
''' AppHost.AppSession. Each hands on to the form of My.Forms it names; the short names (vte, vnm,
''' ...) are read from the callers: the form each one's result is cast to (klo, group 4's) or the
''' members used on it.
''' </summary>
Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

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

        ''' <summary>The main window, under the names the screens use to report their window.</summary>
        Public ReadOnly Property GerenciadorJanelas As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property FrmPrincipal As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property MainFrn As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property FormLog As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property FormLayout As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property ChildWindows As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property Victory As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property vSO As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public Function OpenWindows() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function WindowList() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function Recentes() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetUserData() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function vkt() As RecordForm
            Return My.Forms.RecordForm
        End Function

        Public Function vkv() As RecordEditForm8
            Return My.Forms.RecordEditForm8
        End Function

        Public Function vkw() As RecordEditForm12
            Return My.Forms.RecordEditForm12
        End Function

        Public Function vlm() As CategoryLookupForm
            Return My.Forms.CategoryLookupForm
        End Function

        Public Function vlo() As RecordMaintenanceForm5
            Return My.Forms.RecordMaintenanceForm5
        End Function

        Public Function vls() As RecordEditForm2
            Return My.Forms.RecordEditForm2
        End Function

        Public Function vlu() As FichaEditForm
            Return My.Forms.FichaEditForm
        End Function

        Public Function vmg() As ItemRegistrationForm2
            Return My.Forms.ItemRegistrationForm2
        End Function

        Public Function vml() As EntryForm2
            Return My.Forms.EntryForm2
        End Function

        Public Function vmz() As ProductForm
            Return My.Forms.ProductForm
        End Function

        Public Function vna() As RecordEditor
            Return My.Forms.RecordEditor
        End Function

        Public Function vnj() As RecordEditForm17
            Return My.Forms.RecordEditForm17
        End Function

        Public Function vnl() As RecordEditForm
            Return My.Forms.RecordEditForm
        End Function

        Public Function vnm() As RecordEditorForm5
            Return My.Forms.RecordEditorForm5
        End Function

        Public Function vnq() As RecordForm6
            Return My.Forms.RecordForm6
        End Function

        ''' <summary>The print preview window.</summary>
        Public ReadOnly Property PrintPreview As PrintPreviewForm
            Get
                Return My.Forms.PrintPreviewForm
            End Get
        End Property

        ''' <summary>The record search screen (SearchForm4) that ExportForm fills and saves.</summary>
        Public Function SearchScreen() As SearchForm4
            Return My.Forms.SearchForm4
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

    End Class

End Class
