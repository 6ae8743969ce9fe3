Namespace RepVendas.ResLib

    ''' <summary>
    ''' Message texts of RecordPrintForm. They are hidden strings; the placeholder decodes nothing and
    ''' hands back "#" and the name.
    ''' </summary>
    Friend Module Msgs
        Public ReadOnly MsgBox_003_0215 As String = "#MsgBox_003_0215"
        Public ReadOnly fNome As String = "#fNome"
    End Module
End Namespace
