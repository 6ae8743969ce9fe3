Partial Public NotInheritable Class Printer2

    ''' <summary>Label font size; 0 means "the label's own font" (Etq_bDescricao), so sizes start at 1,
    ''' smallest first as Atualiza_Pontuacao orders the line heights.</summary>
    Public Enum FontSize
        Pequeno = 1
        Normal = 2
        Grande = 3
        ExtraGrande = 4
        UltraGrande = 5
        MuitoGrande = 6
    End Enum

    ''' <summary>Port the label printer is on (SetInterfaceFromName/GetInterfaceName).</summary>
    Public Enum InterfaceType
        Lpt1 = 0
        Lpt2 = 1
        Lpt3 = 2
        Com1 = 3
        Com2 = 4
        Com3 = 5
        Arquivo = 6
        Usb = 7
    End Enum

    ''' <summary>Label printer model (GetModel/SetModel).</summary>
    Public Enum PrinterModel
        Nenhum = 0
        ModeloA = 1
        ModeloB = 2
        ModeloC = 3
        ModeloD = 4
        ModeloE = 5
    End Enum

    Public Enum TextAlignment
        Esquerda = 0
        Direita = 1
    End Enum

    Public Enum RotationMode
        Normal = 0
        Dupla = 1
    End Enum

End Class
