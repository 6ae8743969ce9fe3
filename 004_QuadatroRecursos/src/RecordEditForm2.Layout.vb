' RecordEditForm2: the sources hold no InitializeComponent for it. The controls are made and
' placed by MissingDesigners.MakeControls; the save, delete and new buttons go to the handlers whose
' bodies save (OnSaveClick), delete (DeleteRecord) and start a new record (NewRecord).
Partial Public NotInheritable Class RecordEditForm2

    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        MissingDesigners.MakeControls(Me, Me._components, "MainTabControl")
        AddHandler Me.saveButton.Click, AddressOf Me.OnSaveClick
        AddHandler Me.deleteButton.Click, AddressOf Me.DeleteRecord
        AddHandler Me.newButton.Click, AddressOf Me.NewRecord
    End Sub

End Class
