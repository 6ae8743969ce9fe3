Imports NORRARA.Dados

''' <summary>
''' The program as it stands after a good login. The login itself ends at the licence checks (the
''' licence stand-in always refuses and no licence is stored), so the test puts the session in place
''' the way LoginForm.OkButton_Click and LicenseManager.RunLoginLoop leave it, on the test's SQLite
''' database, and shows the main window.
''' </summary>
Friend Module Session

    Private _entered As Boolean

    Friend ReadOnly Property Main As MainForm
        Get
            Return Global.My.MyProject.Forms.MainForm
        End Get
    End Property

    Friend Sub Enter()
        World.Make()
        Ui.Run(Sub()
                   If Not _entered Then
                       AppRuntime.Config.IniFilePath = World.IniPath
                       AppRuntime.Initialize()
                   End If
                   ' The database of the session (a login screen opened meanwhile may have replaced it).
                   Dim db As BaseDadosX = AppRuntime.GetDatabase()
                   If db Is Nothing Then
                       db = New BaseDadosX()
                       AppRuntime.SetDatabase(db)
                   End If
                   If Not db.DBConectado() Then
                       Dim erro As String = String.Empty
                       If Not db.DBAbrir(World.DbPath, String.Empty, String.Empty, False, String.Empty, String.Empty, TiposDB.SqLite, False, True, "DBPadrao", False, erro) Then
                           Throw New Exception("database: " & erro)
                       End If
                   End If
                   AppRuntime.Config.DateChar = CChar(db.CarData)
                   AppRuntime.Config.LikeChar = CChar(db.CarLike)
                   AppRuntime.Config.LikeChar1 = CChar(db.CarLike1)
                   AppRuntime.HashSeparator = AppRuntime.Config.DateChar
                   AppRuntime.StarSeparator = AppRuntime.Config.LikeChar
                   AppRuntime.AltSeparator = AppRuntime.Config.LikeChar1
                   AppRuntime.Config.Session.UserName = World.UserLogin
                   AppRuntime.Config.Session.UserType = NORRARA.Licencas.Lorrania.TiposUsuarios.Administrador
                   If _entered Then Return
                   AppRuntime.EnsureTables(False)
                   AppRuntime.ProgressScreen = New NORRARA.Visual.WinForms.TelaProgresso(Main)
                   Main.Initialize(False, False, True)
                   Main.RefreshTree(True)
                   Main.Show()
                   _entered = True
               End Sub)
        Ui.Pump()
    End Sub

    ''' <summary>
    ''' Selects a group in the tree, puts the screen entry of UserLicenceTable in the list as
    ''' LoadSelectedNode does (that one stops: the node keys are hidden strings whose digits overflow
    ''' an Integer) and asks MainForm.SelectTreeNode for it.
    ''' </summary>
    Friend Sub OpenFromMain(ByVal kind As UserLicenceTable.LicenceKind, ByVal index As Integer, ByVal useAlternate As Boolean)
        Ui.Run(Sub()
                   Dim mf = Main
                   mf.tvTelas.SelectedNode = mf.tvTelas.Nodes(0)
                   Dim t As New UserLicenceTable()
                   t.LoadEntries(kind, False)
                   Dim i As String = CStr(index)
                   mf.lvTelas.Items.Clear()
                   Dim item = mf.lvTelas.Items.Add(t.GetName(i), t.GetAlias(i), t.GetDescription(i))
                   item.SubItems.Add(t.GetKey(i)).Tag = If(t.IsEnabled(i), 1, 0)
                   item.Selected = True
                   mf.SelectTreeNode(useAlternate)
               End Sub)
        Ui.Pump()
    End Sub

    Friend Function IsOpen(Of T As Form)() As Boolean
        Return Ui.Get(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) TypeOf f Is T AndAlso f.Visible))
    End Function

    Friend Function FormOf(Of T As Form)() As T
        Return Ui.Get(Function() Application.OpenForms.OfType(Of T).Last(Function(f) f.Visible))
    End Function

    ''' <summary>Clicks a button of a screen the way the user does.</summary>
    Friend Sub Click(ByVal b As Control)
        Ui.Run(Sub()
                   If TypeOf b Is Button AndAlso b.CanSelect Then
                       DirectCast(b, Button).PerformClick()
                   Else
                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(b, New Object() {EventArgs.Empty})
                   End If
               End Sub)
        Ui.Pump()
    End Sub

    ''' <summary>
    ''' For a modal screen: when it shows, records it, runs the action on it after the watchdog
    ''' returns, then closes it.
    ''' </summary>
    Friend Function WhenShown(Of T As Form)(ByVal action As Action(Of T), ByVal seen As List(Of String)) As Func(Of Form, Boolean)
        Dim handled As New List(Of Form)
        Return Function(f As Form) As Boolean
                   If Not (TypeOf f Is T) Then Return False
                   If handled.Contains(f) Then Return True
                   handled.Add(f)
                   seen.Add(f.GetType().Name)
                   f.BeginInvoke(CType(Sub()
                                           Try
                                               If action IsNot Nothing Then action(DirectCast(f, T))
                                           Finally
                                               f.DialogResult = DialogResult.Cancel
                                               f.Close()
                                           End Try
                                       End Sub, MethodInvoker))
                   Return True
               End Function
    End Function
End Module
