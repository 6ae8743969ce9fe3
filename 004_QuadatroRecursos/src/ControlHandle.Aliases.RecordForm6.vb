' RecordForm6 fills ControlHandle's key box (the one whose TextChanged loads the record) under this name.
Partial Class ControlHandle

    Public Function GetCodeTextBox() As NORRARA.Visual.TextBox
        Return CodeTextBox
    End Function

End Class
