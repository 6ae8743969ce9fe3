Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

End Class
