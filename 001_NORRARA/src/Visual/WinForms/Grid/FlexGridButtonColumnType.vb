Namespace Visual.WinForms.Grid

    ''' <summary>
    ''' Desenho do botão de uma coluna de botões do FlexGrid.
    ''' </summary>
    Public Enum FlexGridButtonColumnType
        ButtonStandard
        ButtonDown
        ButtonFind
        ButtonCalendar
    End Enum

End Namespace
