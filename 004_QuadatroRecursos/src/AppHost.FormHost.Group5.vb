Partial Friend NotInheritable Class AppHost

    Partial Public NotInheritable Class FormHost

        ' Names the report engine (group 5) uses for the print preview: vte() is the preview the
        ' report builders add pages to (AddPage, ConfigureSource: PrintPreviewForm's members);
        ' ClosePreview(Nothing) drops the preview's default instance, as ReleasePrintPreview.

        Public Sub ClosePreview(ByVal value As PrintPreviewForm)
            Me.ReleasePrintPreview(value)
        End Sub

    End Class

End Class
