' Names the record, lookup and consulta screens (group 8) use on AppHost.AppSession.
Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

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
        Public ReadOnly Property Registra As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property oSetup As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property mnuSisconf As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property mdi_princ As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property MasterForm As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public ReadOnly Property Page As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        Public Function GetHomeScreen() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetWindowMenu() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetWindowTracker() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function GetScreenTracker() As MainForm
            Return My.Forms.MainForm
        End Function

        ''' <summary>ConsultaForm's record form: callers cast it to RecordForm14 and fill its shortCodeInput.</summary>
        Public Function vnu() As RecordForm14
            Return My.Forms.RecordForm14
        End Function

        ''' <summary>LookupForm5's record form: callers cast it to RecordEditForm15 and fill its CodeEntryBox.</summary>
        Public Function vkx() As RecordEditForm15
            Return My.Forms.RecordEditForm15
        End Function

        ' Obfuscated names of record forms, read from the form each caller casts the same
        ' instance to right beside (FormHost.klo(CType(frm, X))) or from the members it fills.
        ''' <summary>ConsultaForm8's editor: its caption key (1276646352) is the one ItemSelectionForm opens RecordEditorForm10 with.</summary>
        Public Function vnt() As RecordEditorForm10
            Return My.Forms.RecordEditorForm10
        End Function

        ''' <summary>SearchForm's record editor: the dispatcher pairs SearchForm (query) with RecordForm8 (edit) under one code (#1276647273); RecordForm8 has ProductBox and LoadRecord.</summary>
        Public ReadOnly Property vmw As RecordForm8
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

        Public Function vmi() As RecordEditorForm3
            Return My.Forms.RecordEditorForm3
        End Function

        Public Function vlq() As EntryEditForm
            Return My.Forms.EntryEditForm
        End Function

        Public Function vng() As RegistryForm
            Return My.Forms.RegistryForm
        End Function

        ''' <summary>The product form (caption "Produto"; its PhoneBox is filled, as through vmz).</summary>
        Public ReadOnly Property MasterFormAtivo As ProductForm
            Get
                Return My.Forms.ProductForm
            End Get
        End Property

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
