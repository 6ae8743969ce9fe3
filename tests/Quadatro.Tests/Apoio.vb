Imports Quadatro.Recursos

''' <summary>
''' What the tests need around the program's own code: a session opened on a new SQLite database the
''' way the login opens it (stored values, the user's profile, the licence manager with no licence
''' restored), and a closer of the message boxes the code shows (they would wait for a click).
''' </summary>
Friend Module Apoio

    Friend Const UsuarioAtual As String = "#1276644140"

    ''' <summary>Opens a new SQLite database as the program's database and fills the session.</summary>
    Friend Sub AbrirSessao(ByVal papel As UserRole)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Dim pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "quadatro_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        Dim arquivo As String = IO.Path.Combine(pasta, "teste.db")
        Dim erro As String = String.Empty
        Xunit.Assert.True(New NORRARA.Dados.BaseSqLite().DBCriaBaseDados(arquivo, erro), erro)
        Dim db As New NORRARA.Dados.BaseDadosX
        Xunit.Assert.True(db.DBAbrir(arquivo, String.Empty, String.Empty, False, String.Empty, String.Empty, NORRARA.Dados.TiposDB.SqLite, False, False, "Quadatro", False, String.Empty))
        AppSession.SetDatabase(db)
        AppSession.CurrentState.Logger = New AccessProfile(db, "teste", papel)
        AppSession.CurrentState.FieldValues = New AddressProfile(db)
        AppSession.CurrentState.Issuer = New LicenseManager(db, AppSession.CurrentState.Status)
    End Sub

    ''' <summary>
    ''' Closes every message box the code opens while it runs (a WinForms timer of the same
    ''' thread ticks inside the box's modal loop) and keeps their texts.
    ''' </summary>
    Friend NotInheritable Class FechaMensagens
        Implements IDisposable

        Private ReadOnly _timer As New System.Windows.Forms.Timer With {.Interval = 50}
        Public ReadOnly Textos As New List(Of String)

        Public Sub New()
            AddHandler _timer.Tick, AddressOf Fechar
            _timer.Start()
        End Sub

        Private Sub Fechar(sender As Object, e As EventArgs)
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                If f.GetType().Name.Contains("MessageBox") Then
                    Textos.Add(String.Join(" ", TextosDe(f).Concat(CamposDeTexto(f))))
                    f.Close()
                End If
            Next
        End Sub

        Private Shared Iterator Function TextosDe(c As Control) As IEnumerable(Of String)
            If Not String.IsNullOrEmpty(c.Text) Then Yield c.Text
            For Each filho As Control In c.Controls
                For Each t In TextosDe(filho)
                    Yield t
                Next
            Next
        End Function

        ''' <summary>The message of a box that draws its text itself (Mono's message box form).</summary>
        Private Shared Function CamposDeTexto(f As Form) As IEnumerable(Of String)
            Return f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                .Where(Function(c) c.FieldType Is GetType(String)) _
                .Select(Function(c) CStr(c.GetValue(f))) _
                .Where(Function(t) Not String.IsNullOrEmpty(t)).ToList()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

End Module
