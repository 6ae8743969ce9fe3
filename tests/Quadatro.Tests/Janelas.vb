Imports Quadatro.Recursos

' What the program shows while a test runs, and the session's database as the login leaves it.
Friend Module Janelas

    ''' <summary>
    ''' Runs the action while a timer closes every window the program opens (its message boxes are
    ''' modal: their loop runs the timer) and returns the texts those windows showed.
    ''' </summary>
    Public Function Caixas(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        Dim texto As String = janela.Text
                        For Each c As System.Windows.Forms.Control In janela.Controls
                            texto &= " | " & c.Text
                        Next
                        vistas.Add(texto)
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

    ''' <summary>
    ''' A new SQLite file (its name starts with prefixo) opened as the program's database
    ''' (AppSession.SetDatabase), and the company's stored values loaded as the login loads them
    ''' (their SQL is a placeholder, so they stay empty and the boxes the load shows are closed).
    ''' </summary>
    Public Function AbrirBancoDaSessao(prefixo As String) As String
        Dim arquivo As String = IO.Path.Combine(IO.Path.GetTempPath(), prefixo & "-" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New NORRARA.Dados.BaseDadosX()
        Dim erros As String = ""
        Xunit.Assert.True(db.DBAbrir(arquivo, "", "", False, "", "", NORRARA.Dados.TiposDB.SqLite, False, True, "Latin1", False, erros), erros)
        AppSession.SetDatabase(db)
        Caixas(Sub() AppSession.CurrentState.FieldValues = New AddressProfile(db))
        Return arquivo
    End Function

    ''' <summary>
    ''' The session of a licensed login of the given edition on a new SQLite database: the DBA profile
    ''' and the licence manager holding a restored licence (set behind the check: its server stand-in
    ''' always refuses).
    ''' </summary>
    Public Function AbrirSessaoLicenciada(prefixo As String, edicao As NORRARA.Licencas.Lorrania.EdicoesQuadatro) As String
        Dim arquivo As String = AbrirBancoDaSessao(prefixo)
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        Caixas(Sub() AppSession.CurrentState.Logger = New AccessProfile(db, StringResources.GetCachedString(1276645231), UserRole.Dba))
        Dim licenca As New LicenseManager(db, AppSession.CurrentState.FieldValues)
        Dim campo As Reflection.FieldInfo = GetType(LicenseManager).GetField("BDL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim dados As NORRARA.Licencas.Lorrania.LicencasQuadatro = CType(campo.GetValue(licenca), NORRARA.Licencas.Lorrania.LicencasQuadatro)
        dados.Versao_Sistema = edicao
        dados.Nome = "Empresa de Teste"
        campo.SetValue(licenca, dados)
        AppSession.CurrentState.Issuer = licenca
        Return arquivo
    End Function

    ''' <summary>The session of the master user with no licence restored (pt-BR culture), on a new SQLite database.</summary>
    Public Function AbrirSessaoSemLicenca(prefixo As String) As String
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Dim arquivo As String = AbrirBancoDaSessao(prefixo)
        Caixas(Sub()
                   AppSession.CurrentState.Logger = New AccessProfile(AppSession.GetDatabase(), "teste", UserRole.Mestre)
                   AppSession.CurrentState.Issuer = New LicenseManager(AppSession.GetDatabase(), AppSession.CurrentState.Status)
               End Sub)
        Return arquivo
    End Function

    ''' <summary>Closes and disposes every open window, then the session (and the progress popup the tests made).</summary>
    Public Sub FecharJanelasESessao(arquivo As String)
        For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
            Try : janela.Close() : janela.Dispose() : Catch : End Try
        Next
        FecharBancoDaSessao(arquivo)
        AppSession.ProgressPopup = Nothing
    End Sub

    ''' <summary>Closes the session's database and clears what AbrirBancoDaSessao and the tests set.</summary>
    Public Sub FecharBancoDaSessao(arquivo As String)
        AppSession.GetDatabase.DBFechar()
        AppSession.SetDatabase(Nothing)
        AppSession.CurrentState.FieldValues = Nothing
        AppSession.CurrentState.Issuer = Nothing
        AppSession.CurrentState.Logger = Nothing
        Try : IO.File.Delete(arquivo) : Catch : End Try
    End Sub

End Module
