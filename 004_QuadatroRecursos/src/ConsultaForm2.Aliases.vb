' Names RecordEditorForm5 uses on ConsultaForm2: its code and document boxes and its "closed"
' filter, each under a Get prefix; the tab control it selects no designer declares (declared as its use shows).
Partial Public Class ConsultaForm2

    Friend WithEvents TabControlMenu As New System.Windows.Forms.TabControl

    Friend Function GetCodeBox() As NORRARA.Visual.TextBox
        Return CodeBox
    End Function

    Friend Function GetDocumentBox() As NORRARA.Visual.TextBox
        Return DocumentBox
    End Function

    Friend Function GetRadioClosed() As System.Windows.Forms.RadioButton
        Return RadioClosed
    End Function

End Class
