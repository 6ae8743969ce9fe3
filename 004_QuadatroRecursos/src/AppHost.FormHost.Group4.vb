''' <summary>
''' Names the group-4 screens (stock, products, item selection) use on AppHost.AppSession: the forms
''' of My.Forms under the names the screens use. Names no class of the sources answers to (the
''' members the code uses on them fit no form) fail with NotSupportedException when used.
''' </summary>
Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

        Public Function GetPreviewForm() As PrintPreviewForm
            Return My.Forms.PrintPreviewForm
        End Function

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

        Public Function GetItemEntryForm() As ItemEntryForm
            Return My.Forms.ItemEntryForm
        End Function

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

        ''' <summary>The main window (its list of open windows).</summary>
        Public Function WindowRegistry() As MainForm
            Return My.Forms.MainForm
        End Function

        ''' <summary>The main window (its list of open windows).</summary>
        Public Function UserPermissions() As MainForm
            Return My.Forms.MainForm
        End Function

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

        ''' <summary>The main window (its list of open windows).</summary>
        Public Function GetWindowList() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetRecordForm9() As RecordForm9
            Return My.Forms.RecordForm9
        End Function

        Public Function GetRecordForm12() As RecordForm12
            Return My.Forms.RecordForm12
        End Function

        Public Function GetRecordEntryForm() As RecordEntryForm
            Return My.Forms.RecordEntryForm
        End Function

        Public Function GetRecordEditForm7() As RecordEditForm7
            Return My.Forms.RecordEditForm7
        End Function

        Public Function GetProductForm() As ProductForm
            Return My.Forms.ProductForm
        End Function

        ''' <summary>The main window (its list of open windows).</summary>
        Public Function GetMainForm() As MainForm
            Return My.Forms.MainForm
        End Function

        ''' <summary>The main window (its list of open windows).</summary>
        Public Function GetFormRegistry() As MainForm
            Return My.Forms.MainForm
        End Function

        ''' <summary>The main window (its list of open windows).</summary>
        Public Function FormRegistry() As MainForm
            Return My.Forms.MainForm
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

    End Class

End Class
