''' <summary>
''' Decides whether a form is blocked for the current session, and answers related permission
''' questions. It reads a per-form numeric value from the database and access flags from the
''' session's field values. IsBlocked and IsStateOne, IsStateTwo and IsStateThree all read the same
''' column of the same record, keyed by the form name wrapped in two resource strings. The class
''' also raises an expiry warning at most once per day, and builds per-application folders under a
''' temp location, creating them on demand.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class AccessChecker
    Public Shared Function IsBlocked(ByVal pForm As String) As Boolean
        ' Val turns blank or non-numeric text into 0 before the cast to OutputKind. For the three
        ' named kinds, True is returned only when the matching session flag is set; otherwise
        ' control leaves the Select and reaches the record check below. Any other value returns
        ' True at once.
        Select Case CType(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), False))), OutputKind)
            Case OutputKind.NegadoTotal : If HasManagerAccess() Then Return True
            Case OutputKind.NegadoLeitura : If HasUserAccess() Then Return True
            Case OutputKind.SoLeitura : If HasAdminAccess() Then Return True
            Case Else
                Return True
        End Select
        'Comportamento somente para os casos negado
        pForm = UCase(Trim(pForm))
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            ' Both values go through Val, so a blank field counts as 0: a blank first column fails
            ' the "= 1" test, and a blank permission value passes "<= 0", each making the result
            ' True.
            Return ((Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276169321), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), False)) <> 1) OrElse (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), False)) <= 0))
        Else
            ' When no matching record exists, the form is reported as not blocked.
            Return False
        End If
    End Function

    Public Shared Function HasAdminAccess() As Boolean
        ' In debug mode every Has*Access check passes. Otherwise the flag must parse to exactly 1,
        ' so blank or text values fail.
        If AppSession.IsDebugMode() Then Return True
        Return (Val(AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276989780))) = 1)
    End Function

    Public Shared Function HasManagerAccess() As Boolean
        If AppSession.IsDebugMode() Then Return True
        Return (Val(AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276993214), StringResources.GetCachedString(1276989780))) = 1)
    End Function

    Public Shared Function HasUserAccess() As Boolean
        If AppSession.IsDebugMode() Then Return True
        Return (Val(AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276993203), StringResources.GetCachedString(1276989780))) = 1)
    End Function

    Public Shared Function ReadPrimaryConfig() As String
        ' Returns the raw session text without parsing it. It shares its first key with
        ' HasManagerAccess.
        Return AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276993214), StringResources.GetCachedString(1276993157))
    End Function

    Public Shared Function ReadSecondaryConfig() As String
        Return AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276993214), StringResources.GetCachedString(1276993172))
    End Function

    Public Shared Function CheckExpirationWarning() As String
        ' CDHA serves twice: as the column key holding the expiry date read below, and as the
        ' return value, which comes back whether or not a warning is shown.
        Dim CDHA As String = AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276989763))
        Dim SLAU As String = Trim(AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276385772), StringResources.GetCachedString(1276385737)))
        ' A blank last-check value becomes the 1753 sentinel so the date test below can run.
        If SLAU = "" Then SLAU = CStr(#1/1/1753#)
        If IsDate(SLAU) Then

            ' A last-check date equal to today skips everything, as does a stored value that is
            ' not a date.
            If CDate(SLAU) <> Now.Date Then
                ' Keeping only the first 10 characters strips any time part before parsing.
                SLAU = Trim(Left(Trim(AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276385772), CDHA)), 10))

                ' The strict comparison rejects the sentinel itself, and the next test ignores
                ' dates in earlier years.
                If IsDate(SLAU) AndAlso CDate(SLAU) > #1/1/1753# Then
                    If Year(CDate(SLAU)) >= Now.Year Then
                        Dim Dias As Integer = DateDiff(StringResources.GetCachedString(1276911820), Now.Date, CDate(SLAU))
                        ' A difference of 10 shows the count, 1 shows the singular message, and 0
                        ' or a negative value shows the third message. Differences above 15 show
                        ' nothing.
                        If Dias <= 15 Then
                            Select Case Dias
                                Case Is > 1 : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276385753) & CStr(Dias) & StringResources.GetCachedString(1276385550), MsgBoxStyle.Exclamation)
                                Case 1 : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276385638), MsgBoxStyle.Exclamation)
                                Case Else : NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276389024), MsgBoxStyle.Exclamation)
                            End Select
                        End If
                        ' Today is stored as the last check whenever the year test passed, even
                        ' with no message, so the check waits until the next day.
                        Call AppSession.Session.FieldValues.CampoTabela(StringResources.GetCachedString(1276385772), StringResources.GetCachedString(1276385737), CStr(Now.Date), True)
                    End If
                End If
            End If
        End If
        Return CDHA

    End Function

    Public Shared Function HasItemFlag(ByVal pForm As String, ByVal pSubForm As Integer) As Boolean
        ' Reads a different table keyed by form and subform number. Any value above 0 counts as
        ' set.
        Return (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & pForm & StringResources.GetCachedString(1276870915) & CStr(pSubForm), False)) > 0)
    End Function

    Public Shared Function IsStateOne(ByVal pForm As String) As Boolean
        ' Same value as IsBlocked's Select, read with the unnormalised form name. The three
        ' IsState methods differ only in the number compared.
        Return (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), False)) = 1)
    End Function

    Public Shared Function IsStateTwo(ByVal pForm As String) As Boolean
        Return (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), False)) = 2)
    End Function

    Public Shared Function IsStateThree(ByVal pForm As String) As Boolean
        Return (Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & pForm & StringResources.GetCachedString(1276645316), False)) = 3)
    End Function

    Private Shared Function RetornaPasta(ByVal pPasta As String) As String
        Try
            ' The base is a temp location plus the trimmed, upper-cased application name.
            Dim Pasta As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276389088)) & UCase(Trim(AppSession.Session.FeatureFlags.GetAppName()))
            Dim Arquivo As String = NORRARA.Arquivos.AdDirSep(Pasta, False)

            ' With an empty subfolder name, the base application folder itself is returned.
            If pPasta <> String.Empty Then
                Arquivo = NORRARA.Arquivos.AdDirSep(Arquivo & pPasta, False)
            End If

            ' Creating the folder on first use lets callers write into the returned path directly.
            If Not NORRARA.Arquivos.DirExiste(Arquivo, True) Then
                NORRARA.Arquivos.CriarPastaCompleto(Arquivo)
            End If

            Return Arquivo

        Catch ex As Exception
            ' Failures are shown to the user and replaced by a resource string instead of
            ' propagating.
            NORRARA.Geral.ExibeErros(ex, StringResources.GetCachedString(1276389104))
            Return StringResources.GetCachedString(1277108530)
        End Try

    End Function

    Public Shared Function GetCacheFolder() As String
        ' The cache, report and export folders differ only in the subfolder name passed here.
        Return RetornaPasta(StringResources.GetCachedString(1276388896))
    End Function
    Public Shared Function GetReportFolder() As String
        Return RetornaPasta(StringResources.GetCachedString(1276388908))
    End Function
    Public Shared Function GetExportFolder() As String
        Return RetornaPasta(StringResources.GetCachedString(1276388926))
    End Function

End Class
