Namespace Visual.WinForms

    ''' <summary>
    ''' Tipos de dados dos controles WinForms. Os valores são os mesmos de Visual.TiposDados,
    ''' de modo que CType entre os dois tipos não perde nada.
    ''' </summary>
    Public Enum TiposDadosForms
        vEstiloCheck = TiposDados.Check
        vEstiloCombo = TiposDados.Combo
        vBloqueado = TiposDados.Bloqueado
        vTextoLivre = TiposDados.Texto
        vNumeros_Inteiros = TiposDados.Inteiros
        vNumeros_Decimais = TiposDados.Decimais
        vNumeros_e_Letras = TiposDados.NumerosLetras
        vDatas = TiposDados.Datas
        vHoras = TiposDados.Horas
        vDescontoComposto = TiposDados.DescontoComposto
        vSequenciaNumeros = TiposDados.SequenciaNumeros
        vNumeros_e_Letras_Somente = TiposDados.NumerosLetrasSomente
        ' Outros nomes com que as partes chamam os mesmos tipos.
        Texto = vTextoLivre
        TBString = vTextoLivre
        Inteiro = vNumeros_Inteiros
        InteiroPositivo = vNumeros_Inteiros
        TBNumero = vNumeros_Inteiros
        TBCodigo = vNumeros_Inteiros
        Numerico = vNumeros_Decimais
        FFNumerico = vNumeros_Decimais
        FFValor = vNumeros_Decimais
        TBValor = vNumeros_Decimais
        DecimalPositivo = vNumeros_Decimais
        FFAlfanumerico = vNumeros_e_Letras
        TBData = vDatas
        FFCombo = vEstiloCombo
        ' Nomes usados por 005.
        Nome_Directorio = vTextoLivre
        Data_Time_Minutos = vHoras
        ' Names used by 006_My (RepVendas).
        FFAfabetico = vTextoLivre
        Tabela = vEstiloCombo
    End Enum

End Namespace
