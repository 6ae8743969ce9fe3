' Holds the connection settings for one database, stores them as a nested XML fragment and opens a
' connection from them. FromXml and ToXml are mirror images: both use the same tag names under a
' configdb wrapper, and the password is kept in encrypted form in the XML. The Tipo field drives
' everything else, because IsFile, Instancia and AbrirConexao branch on it to choose file-based or
' server-based behaviour and the matching BaseDados implementation.
Imports NORRARA.Seguranca

Namespace Dados

    Public Structure InfoDB

        ''' <summary>
        ''' Carrega em memória um registro, a partir de uma string no formato XML
        ''' </summary>
        Public Sub FromXml(Xml As String)

            ' Everything outside the configdb tag is ignored from here on, and every tag is
            ' matched ignoring case.
            Xml = XHtml.LerTagXml("configdb", Xml, StringComparison.CurrentCultureIgnoreCase)

            Me.Servidor = XHtml.LerTagXml("servidor", Xml, StringComparison.CurrentCultureIgnoreCase)
            Me.BaseDados = XHtml.LerTagXml("basedados", Xml, StringComparison.CurrentCultureIgnoreCase)
            Me.Tipo = Numeros.ValInt(XHtml.LerTagXml("tipobd", Xml, StringComparison.CurrentCultureIgnoreCase))
            Me.Usuario = XHtml.LerTagXml("usuario", Xml, StringComparison.CurrentCultureIgnoreCase)
            ' The stored senha holds the form that ToXml produced with CriptoWeb.Encrypt, so
            ' decrypting it here restores the plain password in memory.
            Me.Senha = New CriptoWeb().Decrypt(XHtml.LerTagXml("senha", Xml, StringComparison.CurrentCultureIgnoreCase), "")
            Me.Driver = XHtml.LerTagXml("driver", Xml, StringComparison.CurrentCultureIgnoreCase)
            ' Only the value 1 gives True; a missing tag or any other number gives False, matching
            ' the "1"/"0" that ToXml writes.
            Me.CaseSensitive = Numeros.ValInt(XHtml.LerTagXml("casesensitive", Xml, StringComparison.CurrentCultureIgnoreCase)) = 1
            Me.CharSet = XHtml.LerTagXml("charset", Xml, StringComparison.CurrentCultureIgnoreCase)
            Me.ConnectionString = XHtml.LerTagXml("connectionstring", Xml, StringComparison.CurrentCultureIgnoreCase)

        End Sub

        ''' <summary>
        ''' Retorna um XML a partir das coordenadas do próprio objeto
        ''' </summary>
        Public Function ToXml() As String

            ' Alias is neither written here nor read by FromXml, so it does not survive a round
            ' trip through XML.
            Dim Result As String = String.Empty

            Result &= XHtml.GravarTagXml("servidor", Me.Servidor, False)
            Result &= XHtml.GravarTagXml("basedados", Me.BaseDados, False)
            ' Tipo is written as its integer value so that Numeros.ValInt in FromXml can turn it
            ' back into the enum.
            Result &= XHtml.GravarTagXml("tipobd", CInt(Me.Tipo).ToString, False)
            Result &= XHtml.GravarTagXml("usuario", Me.Usuario, False)
            Result &= XHtml.GravarTagXml("senha", New CriptoWeb().Encrypt(Me.Senha, ""), False)

            Result &= XHtml.GravarTagXml("driver", Me.Driver, False)
            Result &= XHtml.GravarTagXml("casesensitive", If(Me.CaseSensitive, "1", "0"), False)
            Result &= XHtml.GravarTagXml("charset", Me.CharSet, False)
            Result &= XHtml.GravarTagXml("connectionstring", Me.ConnectionString, False)

            Return XHtml.GravarTagXml("configdb", Result, False)

        End Function

        Public ConnectionString As String

        Public BaseDados As String
        Public CaseSensitive As Boolean
        Public CharSet As String
        Public Driver As String
        Public Senha As String
        Public Servidor As String

        Public Tipo As TiposDB
        Public Usuario As String

        ''' <summary>
        ''' Alias is not part of the XML and Clear leaves it unchanged.
        ''' </summary>
        Public [Alias] As String
        Public ReadOnly Property Instancia As String
            Get
                ' File databases have no instance, and a server name with no slash or backslash
                ' also gives an empty result. For example, "srv/SQLEXPRESS" becomes
                ' "srv\SQLEXPRESS" and then "SQLEXPRESS", while "srv\" gives an empty result.
                If Me.IsFile Then Return String.Empty
                If Not String.IsNullOrWhiteSpace(Me.Servidor) Then
                    If Me.Servidor.Contains("/") OrElse Me.Servidor.Contains("\") Then
                        Dim partes() As String = Me.Servidor.Replace("/"c, "\"c).Split("\"c)
                        If partes.Length > 1 Then
                            Return partes(1).Trim
                        Else
                            Return String.Empty
                        End If
                    End If
                End If
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property IsAzure As Boolean
            Get
                ' The check trims the name, lowercases it and looks for the Azure SQL host suffix
                ' anywhere in it, so "x.DATABASE.windows.net" counts; a null or empty server gives
                ' False.
                Return If(Me.Servidor Is Nothing OrElse Me.Servidor.Length = 0,
                         False,
                         Trim(Me.Servidor).ToLower.Contains("database.windows.net"))
            End Get
        End Property

        Public ReadOnly Property IsWeb As Boolean
            Get
                Return Me.IsAzure 'AzureSql
            End Get
        End Property

        Public Function IsServer() As Boolean
            Return Not Me.IsFile
        End Function

        Public Function IsFile() As Boolean

            ' Only Access and SqLite count as files. MySql, Nenhum and any other value fall
            ' through to False, so IsServer returns True for them.
            Select Case Me.Tipo

                Case TiposDB.SqlServer
                    Return False

                Case TiposDB.Access,
                     TiposDB.SqLite
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        Public Sub Clear()
            Me.Servidor = String.Empty
            Me.BaseDados = String.Empty
            Me.Tipo = TiposDB.Nenhum
            Me.Usuario = String.Empty
            Me.Senha = String.Empty
            Me.Driver = String.Empty
            Me.CaseSensitive = False
            Me.CharSet = String.Empty
            Me.ConnectionString = String.Empty
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unsupported Tipo, a failed file creation or a failed open, with
        ''' the reason left in ErrosRetorno. PodeCriarBase is forced off for SqlServer and MySql, so
        ''' only SqLite and Access can create a missing database.
        ''' </summary>
        Public Function AbrirConexao(Optional SegundosTimeOut As Integer = 720,
                                     Optional ByRef ErrosRetorno As String = "",
                                     Optional IniciarPadroesConexao As Boolean = True,
                                     Optional PodeCriarBase As Boolean = False) As BaseDados

            Dim BD As BaseDados = Nothing

            Select Case Me.Tipo

                Case TiposDB.SqlServer
                    BD = New BaseSqlServer
                    PodeCriarBase = False

                Case TiposDB.SqLite
                    BD = New BaseSqLite

                Case TiposDB.MySql
                    BD = New BaseMySql
                    ' MySQL is a server like SQL Server: no file to create.
                    PodeCriarBase = False

                Case TiposDB.Access
                    BD = New BaseAccess

                Case Else
                    Return Nothing

            End Select

            ' Here BaseDados is treated as a file path; the file is created only when it does not
            ' exist yet.
            If PodeCriarBase AndAlso Not Arquivos.ArquivoExiste(Me.BaseDados, False) Then
                If Not BD.DBCriaBaseDados(Me.BaseDados, ErrosRetorno) Then
                    Return Nothing
                End If
            End If

            If Not BD.DBAbrir(Me.Servidor, Me.BaseDados, Me.Usuario, Me.Senha, SegundosTimeOut, ErrosRetorno, IniciarPadroesConexao,
                              Me.CharSet, Me.CaseSensitive) Then
                ' A failed open drops the instance, so callers only need to test the result for
                ' Nothing.
                BD = Nothing
            End If

            Return BD

        End Function

    End Structure

End Namespace
