''' <summary>
''' A box group 5's ReportGridForm2 fills on this screen (the code of the screen it comes from,
''' typed after ResetNewCode gives the new record its own code) and that no designer builds.
''' </summary>
Partial Public NotInheritable Class RecordEditForm4

    Friend grid1_txt_Codigo As New System.Windows.Forms.TextBox

End Class
