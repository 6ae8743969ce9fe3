Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

        ' Names the report engine (group 5) uses for the print preview: vte() is the preview the
        ' report builders add pages to (AddPage, ConfigureSource: PrintPreviewForm's members);
        ' ClosePreview(Nothing) drops the preview's default instance, as ReleasePrintPreview.

        ' Names ReportForm3 (group 5) opens its lookup screens by (the same screens as the names
        ' groups 4 and 6 use: RecordEditForm17, vkv, vlm).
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
        Public Function vnh() As RecordEditForm9
            Return My.Forms.RecordEditForm9
        End Function

        ''' <summary>The customer screen ReportForm8 opens on a row (GetClientCodeBox): the edit screen the
        ''' dispatch pairs with ReportForm8 under the same code (#1276643792).</summary>
        Public Function vlv() As RecordEditForm10
            Return My.Forms.RecordEditForm10
        End Function

        ''' <summary>The chart window ReportForm8 fills (Initialize, pqd, ShowDialog; set to Nothing to drop
        ''' it): ChartBuilder, the chart the other report screens fill through the same pqd.</summary>
        Public Property vsb As ChartBuilder
            Get
                Return My.Forms.ChartBuilder
            End Get
            Set(value As ChartBuilder)
                My.Forms.ChartBuilder = value
            End Set
        End Property

        ''' <summary>The customer selection screen ReportForm7 opens on a row's reference (screen code
        ''' #1276647189, whose edit screen in the dispatch is SelectionForm: ReferenceTextBox,
        ''' LoadCustomerData).</summary>
        Public Function vmv() As SelectionForm
            Return My.Forms.SelectionForm
        End Function

        ' Screens ReportForm4 opens on a row of the ledger (by the row's module; the others are named in
        ' AppHost.FormHost.Group8.vb).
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
            Return Me.GetPrintPreview()
        End Function

        ''' <summary>The main window's list of opened screens (ReportForm2 registers itself there: LogWindow).</summary>
        Public Function GetActivityLog() As MainForm
            Return My.Forms.MainForm
        End Function

        ''' <summary>The main window's list of opened screens (ReportForm4 registers itself there).</summary>
        Public ReadOnly Property ScreenLog As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

        ''' <summary>The main window's list of opened screens (ReportForm6 registers itself there, as the
        ''' other screens do through ScreenTracker).</summary>
        Public ReadOnly Property AccessLog As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

    End Class

End Class
