Option Compare Text

''' <summary>
''' Reads up to 100 numbered connection sections from a settings file in the user's Documents folder
''' and turns them into connection records. It can also run a SQL script against one such record. To
''' do that, it writes the script to a temporary file and launches an external command-line client
''' through a batch helper. LoadDatabases yields the records that ExecuteDatabaseScript consumes,
''' and the password decrypted in the first method is spliced into the command line and masked out
''' of error text in the second. No state is kept between calls.
''' </summary>
Public NotInheritable Class DatabaseLoader
    Public Function LoadDatabases() As NORRARA.Dados.InfoDB()
        Dim Arq_end As String = NORRARA.Arquivos.RetornaPastaMeusDocumentos + StringResolver.Lookup(1702743774)

        ' A missing file gives an empty array rather than Nothing, so callers can loop over the
        ' result without a null check.
        If Not NORRARA.Arquivos.ArquivoExiste(Arq_end, False) Then Return New NORRARA.Dados.InfoDB() {}

        Dim _Lst As New List(Of NORRARA.Dados.InfoDB)

        Dim Secao As String = String.Empty

        Dim ChaveAnu As String = StringResolver.Lookup(1702743800)

        ' Every section from 1 to 100 is probed, and absent ones are skipped without ending the
        ' scan. For example, with sections 1 and 3 present and 2 absent, two records come back in
        ' file order.
        For X_Reg As Integer = 1 To 100
            Secao = StringResolver.Lookup(1702742302) + CStr(X_Reg)

            Dim t_BaseDados As String = Trim(NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742320), Arq_end, True, String.Empty))

            ' A section counts only when its database-name key holds non-blank text; the other
            ' keys are then read with empty defaults.
            If Not String.IsNullOrWhiteSpace(t_BaseDados) Then
                Dim senha As String = String.Empty

                ' Modes 2 and 1 decrypt with the same key and differ only in the last flag passed
                ' to DesCriptoPadrao. Any other value, including a missing key parsed as 0, leaves
                ' the password empty. Val reads leading digits, so "2x" counts as 2.
                If Val(NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742343), Arq_end, True, String.Empty)) = 2 Then
                    senha = NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742354), Arq_end, True, String.Empty), ChaveAnu, False, True)
                ElseIf Val(NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742343), Arq_end, True, String.Empty)) = 1 Then
                    senha = NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742354), Arq_end, True, String.Empty), ChaveAnu, False, False)
                End If


                Dim tItem As New NORRARA.Dados.InfoDB()
                tItem.BaseDados = t_BaseDados

                ' The type text goes through ValInt and CShort before the enum cast, so a blank or
                ' missing key yields enum value 0.
                tItem.Tipo = CType(CShort(NORRARA.Numeros.ValInt(NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742366), Arq_end, True, String.Empty))), NORRARA.Dados.TiposBaseDados)
                tItem.Servidor = NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742379), Arq_end, True, String.Empty)
                tItem.Driver = NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742388), Arq_end, True, String.Empty)
                tItem.Usuario = NORRARA.ArquivosIniApi.LeINI(Secao, StringResolver.Lookup(1702742407), Arq_end, True, String.Empty)
                tItem.Senha = senha

                _Lst.Add(tItem)
            End If
        Next

        Return _Lst.ToArray
    End Function

    Public Function ExecuteDatabaseScript(ByVal IBD As NORRARA.Dados.InfoDB, ByRef Script As String,
                                          ByVal RemoverSenhaDoRetorno As Boolean,
                                          ByRef ErroBaixo As String,
                                          ByRef ErroAlto As String,
                                          ByVal OcultarJanela As Boolean) As Boolean

        ' Declared outside the Try so the Finally block can delete the temporary file on every
        ' exit path.
        Dim ArquivoSql As String = Nothing
        Try

            ' An empty or blank script is replaced by text formatted from the database name and
            ' the current time.
            If (String.IsNullOrWhiteSpace(Script)) Then Script = String.Format(StringResolver.Lookup(1702742417), IBD.BaseDados, DateTime.Now)

            ' When the script contains the looked-up marker, every single quote becomes an
            ' underscore before the file is written.
            If Script.Contains(StringResolver.Lookup(1702741359)) Then Script = Script.Replace("'"c, "_"c)

            ArquivoSql = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResolver.Lookup(1702742455), StringResolver.Lookup(1702742461), False, String.Empty)

            ' On a failed write the method returns False with ErroBaixo as set by the writer;
            ' Finally still removes the file.
            If Not NORRARA.Arquivos.GravarArquivoTexto(ArquivoSql, StringResolver.Lookup(1702742486) & IBD.BaseDados & StringResolver.Lookup(1702742511) & Script & StringResolver.Lookup(1702741367), False, False, Nothing, ErroBaixo) Then Return False

            Dim Cmd As String = String.Empty

            ' The IsAzure branch builds a command around an executable located on disk. The other
            ' branch first queries the server to choose between two client commands.
            If IBD.IsAzure Then
                Script += StringResolver.Lookup(1702742526)

                Dim BinFB3_x86 As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), StringResolver.Lookup(1702742024))

                ' When the expected Program Files (x86) path lacks the executable, a program
                ' search is tried; if that also fails, the method returns False.
                If Not NORRARA.Arquivos.ArquivoExiste(BinFB3_x86, False) Then
                    BinFB3_x86 = NORRARA.Arquivos.LocalizarArquivoPrograma(StringResolver.Lookup(1702742082), ErroBaixo, StringResolver.Lookup(1702742101))

                    If Not NORRARA.Arquivos.ArquivoExiste(BinFB3_x86, False) Then Return False
                End If

                Cmd = StringResolver.Lookup(1702742130) & BinFB3_x86 & StringResolver.Lookup(1702742138) & IBD.Servidor & StringResolver.Lookup(1702742161) & IBD.BaseDados & StringResolver.Lookup(1702742178) & IBD.Usuario & StringResolver.Lookup(1702742188) & IBD.Senha & StringResolver.Lookup(1702742206) & Script & StringResolver.Lookup(1702742216)
            Else
                Dim ExecutaUsuarioAdmin As Boolean = False

                Dim sqlsrv As New NORRARA.Dados.BaseSqlServer
                ' This connection is opened only to read a version text and is closed right after.
                If sqlsrv.DBAbrir(IBD.Servidor, IBD.BaseDados, IBD.Usuario, IBD.Senha, 60, ErroBaixo, False, StringResolver.Lookup(1702742230), False) Then
                    Dim rst As NORRARA.Dados.Recordset = Nothing

                    Dim ProdVerTxt As String = String.Empty
                    Dim DbaTxt As String = String.Empty


                    If sqlsrv.TBExecutaSql(StringResolver.Lookup(1702742243), rst, ProdVerTxt, DbaTxt, Nothing, False) > 0 Then
                        If rst.ValueStr(StringResolver.Lookup(1702742809)).Length > 0 Then


                            ' Only the text before the first dot is parsed. For example,
                            ' "15.0.2000" gives 15, which is above 12 and selects the admin
                            ' command, while "11.0" gives 11 and does not.
                            ExecutaUsuarioAdmin = NORRARA.Numeros.ValInt((rst.ValueStr(StringResolver.Lookup(1702742809)) & StringResolver.Lookup(1702742820)).Split("."c)(0)) > 12

                        End If

                    End If

                    rst = Nothing

                    sqlsrv.DBFechar()


                Else
                    ' A default message is supplied so a failed open never returns False with
                    ' ErroBaixo left blank.
                    If String.IsNullOrWhiteSpace(ErroBaixo) Then ErroBaixo = StringResolver.Lookup(1702742835)
                    Return False
                End If
                sqlsrv = Nothing

                Dim CmdAdmin As String = If(ExecutaUsuarioAdmin, StringResolver.Lookup(1702742894), StringResolver.Lookup(1702742881))

                ' A blank Usuario swaps the user-and-password pair for a single looked-up
                ' fragment.
                Cmd = CmdAdmin & StringResolver.Lookup(1702742905) & IBD.Servidor & StringResolver.Lookup(1702742923) & ArquivoSql & StringResolver.Lookup(1702742935) & If(String.IsNullOrWhiteSpace(IBD.Usuario), StringResolver.Lookup(1702742961), StringResolver.Lookup(1702742942) & IBD.Usuario & StringResolver.Lookup(1702742948) & IBD.Senha)
            End If

            ' The working folder handed to the batch helper is derived from Script through
            ' RetornaNomePasta.
            Dim Ret As Boolean = NORRARA.Geral.ExecutarBAT(Cmd, ErroBaixo, 0, 0, ErroAlto, NORRARA.Arquivos.RetornaNomePasta(Script, True))

            ' The password is replaced by a looked-up mask in both error outputs so it does not
            ' reach the caller's messages; nothing is replaced when the password is blank.
            If Not String.IsNullOrWhiteSpace(IBD.Senha) Then
                If Not String.IsNullOrWhiteSpace(ErroAlto) Then ErroAlto = Replace(ErroAlto, IBD.Senha, StringResolver.Lookup(1702742968))
                If Not String.IsNullOrWhiteSpace(ErroBaixo) Then ErroBaixo = Replace(ErroBaixo, IBD.Senha, StringResolver.Lookup(1702742968))
            End If

            Return Ret

        Catch ex As Exception
            ' Any exception becomes a False result with its message in ErroBaixo.
            ErroBaixo = ex.Message

            Return False
        Finally
            If Not String.IsNullOrEmpty(ArquivoSql) Then NORRARA.Arquivos.ApagarArquivo(ArquivoSql, False, False, String.Empty)
        End Try
    End Function


End Class
