''' <summary>
''' The names group 7's screens (record editors) use on AppHost.AppSession: each is a form of
''' My.Forms under the name the screen uses (AddressEditor / vru = the address dialog ClientRecord;
''' PreviewForm / vte = the print preview; the window-list names = the main window).
''' </summary>
Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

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

        Public Property MainScreen As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(value As MainForm)
                My.Forms.MainForm = value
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

        Public Property WindowMenu As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(value As MainForm)
                My.Forms.MainForm = value
            End Set
        End Property

        Public Property WindowStates As MainForm
            Get
                Return My.Forms.MainForm
            End Get
            Set(value As MainForm)
                My.Forms.MainForm = value
            End Set
        End Property

        Public Function GetAccountForm() As AccountForm
            Return My.Forms.AccountForm
        End Function

        Public Function GetDialogs() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetHierarchy() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetMainWindow() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetRecordEditorForm5() As RecordEditorForm5
            Return My.Forms.RecordEditorForm5
        End Function

        Public Function GetRecordEditorForm7() As RecordEditorForm7
            Return My.Forms.RecordEditorForm7
        End Function

        Public Function GetScreenLog() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function PreviewForm() As PrintPreviewForm
            Return My.Forms.PrintPreviewForm
        End Function

        Public Function vru() As ClientRecord
            Return My.Forms.ClientRecord
        End Function

        Public Function vte() As PrintPreviewForm
            Return My.Forms.PrintPreviewForm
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
        ' found. They fail when used (see the group 7 notes).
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

    End Class

End Class
