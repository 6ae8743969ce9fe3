Partial Public NotInheritable Class UserLicenceTable

    ''' <summary>
    ''' Kinds of screen entries. 1 to 6 are the numbers RefreshTree gives the tree nodes it lists
    ''' through LoadEntries (1 Arquivos Fixos, 2 Arquivos Variáveis, 3 Tabelas, 4 Kernel,
    ''' 5 Nível Grade, 6 Consultas); the Relatórios rows of RLSEUSUARIO carry the same numbers.
    ''' </summary>
    Public Enum LicenceKind
        Arquivos = 1
        Dicionarios = 2
        Cadastros = 3
        Modulos = 4
        Relatorios = 5
        Consultas = 6
        MovimentacoesTerminar = 7
        Monitores = 8
        Gerenciadores = 9
        User = 10
        [Module] = Modulos
    End Enum
End Class
