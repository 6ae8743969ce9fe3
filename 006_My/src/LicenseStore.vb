' Caches configuration rows from the database in a hashtable keyed by lowercased section and key,
' and keeps two more query results open for reading single fields. The constructor calls Reload,
' which refills all three. The read methods return an empty string instead of throwing, and report
' the error only when asked. SaveValue normalizes the value, transforms one particular section
' with Cripto, skips the write when the cached value already matches, and optionally reloads so
' the cache sees the write.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Validacoes
Imports NORRARA.Seguranca
Imports NORRARA.Licencas.Lorrania

''' <summary>
''' All state lives in three fields that only Reload fills and only ClearFields resets together.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class LicenseStore
    Private _settings As Hashtable = Nothing
    Private _primaryRecords As Recordset = Nothing
    Private _secondaryRecords As Recordset = Nothing

    Public Sub New()
        Reload()
    End Sub

    Public Function ReadInteger() As Integer
        ' CInt is applied directly to the text, so the stored field must hold a number.
        Return CInt(ReadSecondaryText(ResourceStrings.Lookup(735078308), True))
    End Function

    Public Sub Reload()
        ' Without a connected database all three fields become Nothing, so later reads fail inside
        ' their Try blocks and return empty strings.
        If AppRuntime.GetDatabase() Is Nothing OrElse Not AppRuntime.GetDatabase().DBConectado Then
            ClearFields()
            ExibeErros(ResourceStrings.Lookup(735078297))
            Exit Sub
        End If

        If _settings IsNot Nothing Then
            _settings = Nothing
        End If

        Dim dr As Recordset = Nothing
        Dim blnTemHab As Boolean
        Dim blnHab As Boolean

        _settings = New Hashtable

        ' Rows are only walked when the call returns a positive count.
        If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735078241), dr, String.Empty, True) > 0 Then
            ' The flag column is optional; without it every row takes the value from the 735078175
            ' column.
            blnTemHab = dr.FieldIndex(ResourceStrings.Lookup(735078212)) > -1
            Do While Not dr.EOF
                blnHab = False
                If blnTemHab Then
                    ' A flag that evaluates to 1 through Val makes the row use the 735078163
                    ' column, which is the column SaveValue fills for long values.
                    blnHab = Val(dr.Value(ResourceStrings.Lookup(735078212))) = 1
                End If
                ' The key is the lowercased section, the separator and the lowercased key, so
                ' lookups ignore case; a repeated key overwrites the earlier row.
                _settings.Item(dr.Value(ResourceStrings.Lookup(735078199)).ToString.ToLower & ResourceStrings.Lookup(735077573) & dr.Value(ResourceStrings.Lookup(735078187)).ToString.ToLower) = If(blnHab, dr.Value(ResourceStrings.Lookup(735078163)), dr.Value(ResourceStrings.Lookup(735078175)))
                dr.MoveNext()
            Loop
        End If

        dr = Nothing

        If _primaryRecords IsNot Nothing Then
            _primaryRecords = Nothing
        End If

        ' The primary and secondary results are kept open, and ReadPrimaryText and
        ' ReadSecondaryText read fields from their current row.
        AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735078147), _primaryRecords, String.Empty, True)

        If _secondaryRecords IsNot Nothing Then
            _secondaryRecords = Nothing
        End If

        AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735076583), _secondaryRecords, String.Empty, True)
    End Sub

    Public Function ReadPrimaryText(fieldName As String, showErrors As Boolean) As String
        Try
            Return NaoNulo(_primaryRecords.Value(fieldName))
        Catch ex As Exception
            If showErrors Then
                ExibeErros(ex)
            End If

            Return String.Empty
        End Try
    End Function

    Public Function ReadSecondaryText(fieldName As String, showErrors As Boolean) As String
        Try
            Return NaoNulo(_secondaryRecords.Value(fieldName))
        Catch ex As Exception
            If showErrors Then
                ExibeErros(ex)
            End If

            Return String.Empty
        End Try
    End Function

    Public Function GetCachedValue(section As String, key As String, showErrors As Boolean) As String
        Dim sRet As String

        Try
            ' For this section the section and key are transformed with the same key string
            ' SaveValue uses, so they match the stored form, and the stored value is transformed
            ' back before it is returned.
            If section.Equals(ResourceStrings.Lookup(735076554), StringComparison.InvariantCultureIgnoreCase) Then
                Dim s As String = ResourceStrings.Lookup(735076533)

                section = Cripto.CriptoPadrao(section, s, False)
                key = Cripto.CriptoPadrao(key, s, False)

                ' A missing entry yields Nothing, which NaoNulo turns into text before it is
                ' transformed back.
                sRet = Cripto.DesCriptoPadrao(NaoNulo(_settings.Item((section & ResourceStrings.Lookup(735077573) & key).ToLower)), s, False)
            Else
                sRet = NaoNulo(_settings.Item((section & ResourceStrings.Lookup(735077573) & key).ToLower))
            End If
        Catch ex As Exception
            If showErrors Then
                ExibeErros(ex)
            End If

            sRet = String.Empty
        End Try

        Return sRet
    End Function

    Public Function SaveValue(section As String, key As String, value As String, reload As Boolean) As Boolean
        Dim bRet As Boolean

        Dim s As String
        Dim sSenha As String

        Dim s1 As String

        Dim bIsLogin As Boolean = section.Equals(ResourceStrings.Lookup(735076554), StringComparison.InvariantCultureIgnoreCase)

        s = value
        ' Comparing against Nothing with = is also true for an empty string, so both become
        ' String.Empty; two specific values are replaced by their stored equivalents.
        Select Case s
            Case Nothing
                value = String.Empty
            Case ResourceStrings.Lookup(735076523)
                value = ResourceStrings.Lookup(735076510)
            Case ResourceStrings.Lookup(735076502)
                value = ResourceStrings.Lookup(735076490)
        End Select

        If bIsLogin Then
            s1 = ResourceStrings.Lookup(735076533)

            section = Cripto.CriptoPadrao(section, s1, False)
            key = Cripto.CriptoPadrao(key, s1, False)
            value = Cripto.CriptoPadrao(value, s1, False)
        End If

        ' The cache is queried with the section and key already transformed, and the comparison is
        ' with the transformed value.
        sSenha = GetCachedValue(section, key, False)

        If sSenha = value Then
            bRet = True
        Else
            Dim bGravou As Boolean = False
            ' Single quotes are doubled so section and key stay inside the SQL literals of the
            ' where clause.
            Dim sWhere As String = ResourceStrings.Lookup(735076482) & Replace(section, "'", "''") & ResourceStrings.Lookup(735076468) & Replace(key, "'", "''") & ResourceStrings.Lookup(735076448)

            ' A value longer than 254 characters goes to the 735078163 column with an empty short
            ' column and its own flag value; shorter values fill the 735078175 column instead.
            If value.Length > 254 Then
                bGravou = AppRuntime.GetDatabase().TBGravaRegistro(ResourceStrings.Lookup(735080035), New String() {ResourceStrings.Lookup(735078199), ResourceStrings.Lookup(735078187), ResourceStrings.Lookup(735078175), ResourceStrings.Lookup(735078163), ResourceStrings.Lookup(735078212)}, New String() {section, key, String.Empty, value, ResourceStrings.Lookup(735076510)}, sWhere, False, True, ResourceStrings.Lookup(735076440), ResourceStrings.Lookup(735076411), False, False, False, String.Empty, String.Empty)
            Else
                bGravou = AppRuntime.GetDatabase().TBGravaRegistro(ResourceStrings.Lookup(735080035), New String() {ResourceStrings.Lookup(735078199), ResourceStrings.Lookup(735078187), ResourceStrings.Lookup(735078175), ResourceStrings.Lookup(735078163), ResourceStrings.Lookup(735078212)}, New String() {section, key, value, String.Empty, ResourceStrings.Lookup(735076490)}, sWhere, False, True, ResourceStrings.Lookup(735076440), ResourceStrings.Lookup(735076411), False, False, False, String.Empty, String.Empty)
            End If

            If bGravou Then
                ' Without a reload the cache keeps the old value until the next Reload.
                If reload Then Me.Reload()
            End If

            bRet = bGravou
        End If

        Return bRet
    End Function

    Private Sub ClearFields()
        _settings = Nothing
        _primaryRecords = Nothing
        _secondaryRecords = Nothing
    End Sub

#Region "Preferencias"

    Public Function ReadActiveSystem(defaultSystem As SistemasLorrania) As SistemasLorrania
        Dim i As Integer

        ' Val returns 0 for empty or non-numeric text, so a missing entry or "abc" falls back to
        ' defaultSystem, while "3" gives member 3.
        i = CInt(Val(GetCachedValue(ResourceStrings.Lookup(735076376), ResourceStrings.Lookup(735076362), False)))

        If i <= 0 Then
            Return defaultSystem
        Else
            Return CType(i, SistemasLorrania)
        End If
    End Function

    Public Sub SaveActiveSystem(activeSystem As SistemasLorrania)
        ' The enum is stored as its integer text, which ReadActiveSystem reads back through Val.
        Me.SaveValue(ResourceStrings.Lookup(735076376), ResourceStrings.Lookup(735076362), CStr(CInt(activeSystem)), True)
    End Sub

#End Region
End Class
