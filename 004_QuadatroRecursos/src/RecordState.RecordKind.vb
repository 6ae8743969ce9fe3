Partial Public NotInheritable Class RecordState

    ''' <summary>Kind of value a field of a layout holds (how it is printed).</summary>
    Public Enum RecordKind
        Texto = 0
        Inteiro = 1
        Inteiro_sem_cdm = 2
        Data = 3
        Hora = 4
        Foto = 5
        EANBarCode = 6
        ' Kinds PdfReportBuilder formats: a CEP and a CPF/CNPJ.
        CEP = 7
        CPF = 8
    End Enum

End Class
