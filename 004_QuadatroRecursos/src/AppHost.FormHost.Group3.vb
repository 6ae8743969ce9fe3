Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

        ' Names the finance screens (group 3) use for forms of My.Forms.

        ''' <summary>The print preview (QueryForm8's reports fill it).</summary>
        Public Function GetPrintPreviewForm() As PrintPreviewForm
            Return My.Forms.PrintPreviewForm
        End Function

        Public ReadOnly Property PrintPreviewForm As PrintPreviewForm
            Get
                Return My.Forms.PrintPreviewForm
            End Get
        End Property

        ''' <summary>The main window, which keeps the list of open windows (ContractForm2, RateCalculatorForm).</summary>
        Public Function GetWindowRegistry() As MainForm
            Return My.Forms.MainForm
        End Function

        Public Function ScreenTracker() As MainForm
            Return My.Forms.MainForm
        End Function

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

    End Class

End Class
