Partial Public NotInheritable Class AddressSearchForm

    ''' <summary>
    ''' Field of the search form a value goes to (GetFieldBySlot, SetFieldText: fields one to eleven,
    ''' also named by their address labels), or none. The "none" names share 0.
    ''' </summary>
    Public Enum FieldSlot
        None = 0
        Nenhum = 0
        Nada = 0
        Nulo = 0
        Field1 = 1
        Field2 = 2
        Field3 = 3
        Field4 = 4
        Field5 = 5
        Field6 = 6
        Field7 = 7
        Field8 = 8
        Field9 = 9
        Field10 = 10
        Field11 = 11
        EndEstadoLabel = 1
        EndCidadeLabel = 2
        EndBairroLabel = 3
        EndCEPLabel = 4
        EndTipoEndLabel = 5
        EndLogradouroLabel = 6
        EndNimeroLabel = 7
        EndComplementoLabel = 8
        EndUFLabel = 9
        EndCidadeUFLabel = 10
        EndPaisLabel = 11
        Cidade = 2
        Rua = 6
        UF = 9
        [Default] = 12
        Normal = 13
        Padrao = 14
        User = 15
        Legal = 16
        Alfanumerico = 17
        Codigo = 18
        DesativadoGrayed = 19
        Document = 20
        Exata = 21
        Upload = 22
        vqUSU_Codigo = 23
    End Enum

End Class
