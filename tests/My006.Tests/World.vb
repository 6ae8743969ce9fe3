''' <summary>
''' A world for the program made by the test: a folder with the program's INI (one company entry,
''' SQLite) and the SQLite database it names, with the tables the program reads.
''' </summary>
Friend NotInheritable Class World

    Friend Shared ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "my006_" & Guid.NewGuid().ToString("N"))
    Friend Shared ReadOnly DbPath As String = IO.Path.Combine(Folder, "repvendas.db")
    Friend Shared ReadOnly IniPath As String = IO.Path.Combine(Folder, "RepVendas.ini")
    Friend Const Cnpj As String = "12345678000199"
    ''' <summary>User 5 with password "segredo" in table usuario.</summary>
    Friend Const UserLogin As String = "5"
    Friend Const UserPassword As String = "segredo"

    Private Shared _made As Boolean

    Friend Shared Sub Make()
        If _made Then Return
        IO.Directory.CreateDirectory(Folder)
        IO.File.WriteAllText(IniPath,
            "[Empresa1]" & vbLf &
            "008_CNPJ=" & Cnpj & vbLf &
            "BADNome=" & DbPath & vbLf &
            "042_TipoDB=3" & vbLf &
            "015_UsuarioBD=" & vbLf &
            "026_UserSenhaCripto=0" & vbLf)
        Dim senha As String = New NORRARA.Seguranca.Cripto().CriptoRepVendas(UserPassword, String.Empty)
        Exec("CREATE TABLE Empresas ([008_CNPJ] TEXT, [175_NomeSocial] TEXT, [189_ChaveEmpresaVinculada] INTEGER)",
             "INSERT INTO Empresas VALUES ('" & Cnpj & "', 'EMPRESA DE TESTE', 1)",
             "CREATE TABLE gecop (id INTEGER)",
             "CREATE TABLE usuario (usuario INTEGER, senha TEXT, status TEXT)",
             "INSERT INTO usuario VALUES (" & UserLogin & ", '" & senha & "', 'A')",
             "CREATE TABLE logeventos (loguid TEXT, logtabela TEXT, logMaquina TEXT, logoperacao TEXT, logdata TEXT, logTipoEvento TEXT, logDescricaoEvento TEXT, logHora TEXT, logObservacao TEXT)",
             "CREATE TABLE RD_VENDEDORES (Nome TEXT, GrupoIva TEXT, Codigo INTEGER, Designacao TEXT, Meta REAL, Comissao REAL, ACTIVO TEXT)",
             "INSERT INTO RD_VENDEDORES VALUES ('ANA PEREIRA', 'A', 11, 'Vendedora', 1000, 5, 'SIM')",
             "INSERT INTO RD_VENDEDORES VALUES ('ANTONIO SOUZA', 'B', 12, 'Vendedor', 2000, 4, 'SIM')",
             "INSERT INTO RD_VENDEDORES VALUES ('ANDRE LIMA', 'B', 13, 'Vendedor', 500, 3, 'NAO')",
             "INSERT INTO RD_VENDEDORES VALUES ('BEATRIZ COSTA', 'A', 14, 'Vendedora', 800, 5, 'SIM')")
        _made = True
    End Sub

    Private Shared Function Open() As NORRARA.Dados.BaseSqLite
        Dim db As New NORRARA.Dados.BaseSqLite()
        Dim erro As String = String.Empty
        If Not db.DBCriaBaseDados(DbPath, erro) Then Throw New Exception(erro)
        If Not db.DBAbrir(String.Empty, DbPath, String.Empty, String.Empty, 720, erro, False) Then Throw New Exception(erro)
        Return db
    End Function

    ''' <summary>Runs statements on the test database (as written: no SQL conversion).</summary>
    Friend Shared Sub Exec(ParamArray sqls As String())
        Dim db = Open()
        Try
            For Each stmt As String In sqls
                Dim erro As String = String.Empty
                db.TBExecutaSql(stmt, erro, String.Empty, Nothing, False)
                If erro <> String.Empty Then Throw New Exception(stmt & ": " & erro)
            Next
        Finally
            db.DBFechar()
        End Try
    End Sub

    ''' <summary>First column of the first row of a query on the test database.</summary>
    Friend Shared Function Scalar(ByVal sql As String) As Object
        Dim db = Open()
        Try
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Dim erro As String = String.Empty
            If db.TBExecutaSql(sql, rs, erro) <= 0 Then Return Nothing
            Return rs.Value(0)
        Finally
            db.DBFechar()
        End Try
    End Function
End Class
