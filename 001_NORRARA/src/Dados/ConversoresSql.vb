Namespace Dados

    ''' <summary>
    ''' Conversores do SQL escrito pelo programa para o dialeto de cada banco, usados por Recordset e pelos motores.
    ''' SQL Server e SQLite usam os mesmos conversores que BaseSqlServer e BaseSqLite aplicam em TBExecutaSql;
    ''' MySQL e Access recebem o SQL como está (parâmetros "@nome" já são aceitos pelos dois provedores).
    ''' </summary>
    Friend NotInheritable Class ConversorSqlServer
        Public Shared Function Converter(ByVal Sql As String) As String
            Return TextNormalizer2.Normalize(Sql)
        End Function
    End Class

    Friend NotInheritable Class ConversorMySql
        Public Shared Function Converter(ByVal Sql As String, Optional ByVal Minusculas As Boolean = False) As String
            Return DadosUtil.ProcessarSQLMySql(Sql, Minusculas)
        End Function
    End Class

    Friend NotInheritable Class ConversorSqLite
        Public Shared Function Converter(ByVal Sql As String, Optional ByVal Minusculas As Boolean = False) As String
            Return TextTransformer.Normalize(Sql, Minusculas)
        End Function
    End Class

    Friend NotInheritable Class ConversorAccess
        Public Shared Function Converter(ByVal Sql As String) As String
            Return Sql
        End Function
    End Class

    Friend NotInheritable Class DadosUtil
        ''' <summary>
        ''' SQL para o MySQL. O MySql.Data aceita os parâmetros no formato "@nome" do SQL Server, então o texto segue como está.
        ''' </summary>
        Public Shared Function ProcessarSQLMySql(ByVal SQL As String, ByVal CaseSensitive As Boolean) As String
            Return SQL
        End Function
    End Class

End Namespace
