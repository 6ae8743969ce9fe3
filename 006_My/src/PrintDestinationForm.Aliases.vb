Partial Public Class PrintDestinationForm

    ' ReportFormatting fills the print options under this name.
    Public ReadOnly Property OptionsList As System.Windows.Forms.CheckedListBox
        Get
            Return ltGav
        End Get
    End Property
End Class
