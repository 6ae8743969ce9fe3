Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

End Class
