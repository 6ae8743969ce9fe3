Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

        ' Names the report engine (group 5) uses for the print preview: vte() is the preview the
        ' report builders add pages to (AddPage, ConfigureSource: PrintPreviewForm's members);
        ' ClosePreview(Nothing) drops the preview's default instance, as ReleasePrintPreview.

        Public Sub ClosePreview(ByVal value As PrintPreviewForm)
            Me.ReleasePrintPreview(value)
        End Sub

        ''' <summary>The main window's list of opened screens (ReportForm6 registers itself there, as the
        ''' other screens do through ScreenTracker).</summary>
        Public ReadOnly Property AccessLog As MainForm
            Get
                Return My.Forms.MainForm
            End Get
        End Property

    End Class

End Class
