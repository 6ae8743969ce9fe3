''' <summary>
''' Texto que o menu suspenso (PopUpMenu) mostra como linha separadora.
''' </summary>
Friend Module Separador
    Friend Const separadorStr As String = "-"
End Module
