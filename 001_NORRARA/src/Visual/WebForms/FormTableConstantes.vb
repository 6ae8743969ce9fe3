Namespace Visual.WebForms

    ''' <summary>
    ''' Nomes usados pelo FormTable e pelo FlexTable: classes CSS, membros chamados por nome e a
    ''' marca de célula vazia.
    ''' </summary>
    Friend Module FormTableConstantes
        Public Const ClassFormTable As String = "FormTable"
        Public Const ClassFormTextBox As String = "FormTextBox"
        Public Const ClassFormCommandButton As String = "FormCommandButton"
        Public Const PropertyAutoPostBack As String = "AutoPostBack"
        Public Const PropertyEnabled As String = "Enabled"
        Public Const MethodFocus As String = "Focus"
        ''' <summary>
        ''' Conteúdo de uma célula HTML vazia.
        ''' </summary>
        Public Const Str_Null As String = "&nbsp;"
    End Module

End Namespace
