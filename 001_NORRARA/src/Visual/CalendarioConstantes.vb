Namespace Visual

    ''' <summary>
    ''' Nomes das marcas (tags) com que o SoftCalendarDay grava e lê seus itens.
    ''' </summary>
    Friend NotInheritable Class Tags
        Public Const ITEM As String = "ITEM"
        Public Const VALUE As String = "VALUE"
        Public Const TOOLTIP As String = "TOOLTIP"
        Public Const TEXTO As String = "TEXTO"
        Public Const TAG As String = "TAG"
        Public Const FORECOLOR As String = "FORECOLOR"
        Public Const AUXVALUE As String = "AUXVALUE"
        Public Const BACKCOLOR As String = "BACKCOLOR"
    End Class

    ''' <summary>
    ''' Cores (HTML) do SoftCalendarDay: feriado e fundo do título por dia da semana; as mesmas do
    ''' Visual.WinForms.SoftCalendarDay.
    ''' </summary>
    Friend NotInheritable Class Cores
        Public Const ColumnVertical As String = "#FFEC87"

        Friend NotInheritable Class aCal
            Public Const BackDay_Sunday As String = "#CBFDA4"
            Public Const BackDay_Saturday As String = "#CCDFF6"
            Public Const BackDay_Weekday As String = "#C2DDFA"
        End Class
    End Class

End Namespace
