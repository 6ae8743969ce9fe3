Imports NORRARA
Imports NORRARA.Dados

Public NotInheritable Class ReportExporter3

    ''' <summary>
    ''' Start of the export period; ExportPeriodZip sets it before calling any writer, and every
    ''' query, together with periodEnd, takes its date value through CDataDB.
    ''' </summary>
    Private periodStart As Date
    ''' <summary>
    ''' End of the export period. Each query concatenates it before periodStart, so the two query
    ''' fragments between and around them must keep that order.
    ''' </summary>
    Private periodEnd As Date

    ''' <summary>
    ''' Extra query condition taken from the caller. When it is non-blank after trimming, each query
    ''' inserts it unchanged between two fixed fragments; when blank, nothing is added.
    ''' </summary>
    Private filterCondition As String
    ''' <summary>
    ''' Temporary folder that all three writers put their files in and that ExportPeriodZip zips and
    ''' then empties. It must end in whatever separator the appended file names expect, because
    ''' names are joined to it by plain concatenation.
    ''' </summary>
    Private workFolder As String

    ''' <summary>
    ''' Writes the first of the three export files. It runs one query over the period and, if
    ''' includeExtra is set, a second query, writing one text line per row. It returns False with
    ''' errorMessage set when opening, a query or any formatting step fails. It returns True
    ''' otherwise, including when no rows are found.
    ''' </summary>
    Private Function WriteDocumentsFile(ByVal includeExtra As Boolean, ByRef errorMessage As String) As Boolean

        Dim writer As New ReportFileWriter
        Dim typeCode As Integer
        Dim cfop As Double

        Try

            Dim rs As Recordset = Nothing

            ' The file name comes from a cached string and is joined to workFolder, so workFolder
            ' must already be set by ExportPeriodZip.
            writer.SetFilePath(workFolder & StringResources.GetCachedString(1275716056))
            ' errorMessage is handed to TryOpenFile and returned to the caller as TryOpenFile
            ' leaves it. No CloseFile is called here because the file was not opened.
            If writer.TryOpenFile(errorMessage) = False Then
                writer = Nothing
                Return False
            End If

            ' A zero result from TBExecutaSql with a non-empty errorMessage is a failure. A zero
            ' result with an empty message means there are no rows, so the method skips the loop
            ' and carries on with the file still open. Any other result means rs holds rows to
            ' walk.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275715887) & AppSession.GetDatabase().CDataDB(periodEnd, True) & StringResources.GetCachedString(1275719180) & AppSession.GetDatabase().CDataDB(periodStart, True) & If(Trim(filterCondition) = String.Empty, String.Empty, StringResources.GetCachedString(1275719239) & filterCondition & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1275719608), rs, errorMessage, True, String.Empty, False) = 0 Then
                ' The file is closed before returning so that ExportPeriodZip's final folder
                ' cleanup is not left with an open handle.
                If errorMessage <> String.Empty Then
                    writer.CloseFile()
                    writer = Nothing
                    Return False
                End If
            Else
                ' Each row becomes exactly one output line. Row order is whatever order the query
                ' returns.
                Do Until rs.EOF

                    ' Resetting per row matters: a value not listed in the Select Case must
                    ' produce type 0, not the previous row's type.
                    typeCode = 0
                    ' The field is reduced to its digits, passed through ImpZeros with width 4 and
                    ' converted to a number, so the Select Case compares plain numbers.
                    cfop = Numeros.Val(Formatacao.ImpZeros(Formatacao.So_Numeros(rs.Value(StringResources.GetCachedString(1276712464))), 4))

                    ' Maps the numeric field to a two-digit type code. For example, 5933 gives 26,
                    ' 5915 gives 3, 5912 and 6912 both give 6, and an unlisted value such as 5102
                    ' keeps 0.
                    Select Case cfop
                        Case 5933 : typeCode = 26
                        Case 5916 : typeCode = 5
                        Case 5915 : typeCode = 3
                        ' For 5949 and 6949 the code depends on a second field. If that field is
                        ' numerically 1, the type is 5; any other value, including blank, gives 6.
                        Case 5949
                            If Numeros.Val(rs.Value(StringResources.GetCachedString(1276979125))) = 1 Then
                                typeCode = 5
                            Else
                                typeCode = 6
                            End If
                        Case 6949
                            If Numeros.Val(rs.Value(StringResources.GetCachedString(1276979125))) = 1 Then
                                typeCode = 5
                            Else
                                typeCode = 6
                            End If
                        Case 5901 : typeCode = 4
                        Case 5912, 6912 : typeCode = 6
                        Case 5920 : typeCode = 6
                        Case 5921 : typeCode = 5
                    End Select

                    ' These locals are never assigned again, so the positions they fill are always
                    ' written blank or zero. They hold layout positions in the line without data
                    ' behind them.
                    Dim emptyField As String = String.Empty
                    Dim zeroAmount As Double = 0
                    Dim zeroCount2 As Integer = 0
                    Dim zeroCount3 As Integer = 0
                    Dim zeroCount1 As Integer = 0

                    ' Builds one fixed-layout line by concatenation, so field order and the width
                    ' arguments together decide each field's position. Changing one width shifts
                    ' every later field. The same date field is written twice in a row, and two
                    ' single-character choices depend on whether a field is greater than zero.
                    writer.WriteLine(StringResources.GetCachedString(1276210926) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) & If(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124328))) > 0, StringResources.GetCachedString(1275719447), StringResources.GetCachedString(1275719435)) &
                               Formatacao.ImpEsp(NormalizeCode(rs.Value(StringResources.GetCachedString(1276846295)), Numeros.Val(rs.Value(StringResources.GetCachedString(1277111819))) > 0), 3) &
                               Formatacao.ImpZeros(typeCode, 2) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               StringResources.GetCachedString(1276829225) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276853852)), 40) &
                               Formatacao.ImpEsp(UCase(rs.Value(StringResources.GetCachedString(1276647743))), 2) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276712464)), 4) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276842649))), 2, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275719523))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275719543))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275719499))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275719515))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718834))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718788))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718811))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718890))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718908))), 9, 2) &
                               Formatacao.ImpEsp(emptyField, 2) &
                               StringResources.GetCachedString(1276644595) &
                               If(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718811))) > 0, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276651315)) &
                               ReportFileWriter.FormatPaddedNumber(zeroAmount, 9, 2) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1275718865)), 12) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) &
                               Formatacao.ImpEsp(Formatacao.So_Numeros(rs.Value(StringResources.GetCachedString(1276379329))), 14) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276679450)), 14) &
                               StringResources.GetCachedString(1275718695) &
                               Formatacao.ImpZeros(zeroCount1, 3) &
                               Formatacao.ImpZeros(zeroCount2, 3) &
                               Formatacao.ImpZeros(zeroCount3, 3) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718706))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718661))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718680))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718765))), 9, 2) &
                               Space(4))
                    ' Without MoveNext the Do Until would never reach EOF and would write the same
                    ' row forever.
                    rs.MoveNext()
                Loop
            End If

            ' Releases the first recordset so that rs can be filled again by the second query.
            rs = Nothing

            ' The extra rows are appended to the same open file after the main rows, so turning
            ' includeExtra on only adds lines and never changes the earlier ones.
            If includeExtra = True Then

                ' Same failure rule as the first query. If this query fails, lines already written
                ' by the main loop stay in the file, but the method returns False and the export
                ' stops.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275718780) & AppSession.GetDatabase().CDataDB(periodEnd, True) & StringResources.GetCachedString(1275718442) & AppSession.GetDatabase().CDataDB(periodStart, True) & If(Trim(filterCondition) = String.Empty, String.Empty, StringResources.GetCachedString(1276322060) & filterCondition & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1275718426), rs, errorMessage, True, String.Empty, False) = 0 Then
                    If errorMessage <> String.Empty Then
                        writer.CloseFile()
                        writer = Nothing
                        Return False
                    End If
                Else
                    Do Until rs.EOF

                        ' The extra rows have no type mapping, so every extra line carries type
                        ' code 0.
                        typeCode = 0

                        Dim emptyField As String = String.Empty
                        Dim zeroAmount As Double = 0
                        Dim zeroCount2 As Integer = 0
                        Dim zeroCount3 As Integer = 0
                        Dim zeroCount1 As Integer = 0

                        ' Same layout as the main line, except that several amount fields and the
                        ' 12-character field come from different columns. The greater-than-zero
                        ' choice is tested on a different column, and the line ends with Space(3)
                        ' plus a cached string instead of Space(4).
                        writer.WriteLine(StringResources.GetCachedString(1276210926) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) & If(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124328))) > 0, StringResources.GetCachedString(1275719447), StringResources.GetCachedString(1275719435)) &
                               Formatacao.ImpEsp(NormalizeCode(rs.Value(StringResources.GetCachedString(1276846295)), Numeros.Val(rs.Value(StringResources.GetCachedString(1277111819))) > 0), 3) &
                               Formatacao.ImpZeros(typeCode, 2) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               StringResources.GetCachedString(1276829225) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276853852)), 40) &
                               Formatacao.ImpEsp(UCase(rs.Value(StringResources.GetCachedString(1276647743))), 2) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276712464)), 4) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275717885))), 2, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124178))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276979173))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124106))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275719515))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718834))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277125058))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124201))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718890))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718908))), 9, 2) &
                               Formatacao.ImpEsp(emptyField, 2) &
                               StringResources.GetCachedString(1276644595) &
                               If(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124201))) > 0, StringResources.GetCachedString(1276649934), StringResources.GetCachedString(1276651315)) &
                               ReportFileWriter.FormatPaddedNumber(zeroAmount, 9, 2) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276644303)), 12) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) &
                               Formatacao.ImpEsp(Formatacao.So_Numeros(rs.Value(StringResources.GetCachedString(1276379329))), 14) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276679450)), 14) &
                               StringResources.GetCachedString(1275718695) &
                               Formatacao.ImpZeros(zeroCount1, 3) &
                               Formatacao.ImpZeros(zeroCount2, 3) &
                               Formatacao.ImpZeros(zeroCount3, 3) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277086546))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124122))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718680))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277120716))), 9, 2) &
                               Space(3) &
                               StringResources.GetCachedString(1276644595))
                        ' Advances the second recordset; as in the main loop, leaving it out would
                        ' loop forever on one row.
                        rs.MoveNext()
                    Loop
                End If

                rs = Nothing

            End If


            ' The file is closed before True is returned, so ExportPeriodZip lists and zips a
            ' closed file.
            writer.CloseFile()
            writer = Nothing
            Return True

        Catch ex As Exception
            ' The exception may come after the file was opened. The file is closed only if it is
            ' still open, and it keeps any lines already written until ExportPeriodZip empties the
            ' folder.
            If writer IsNot Nothing Then
                If writer.IsFileOpen() Then writer.CloseFile()
            End If
            writer = Nothing
            errorMessage = ex.Message.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the second export file in the same two-phase way as WriteDocumentsFile: a main query,
    ''' then an optional extra query when includeExtra is set. The lines use a different, shorter
    ''' layout.
    ''' </summary>
    Private Function WriteItemsFile(ByVal includeExtra As Boolean, ByRef errorMessage As String) As Boolean

        Dim writer As New ReportFileWriter

        Try

            Dim rs As Recordset = Nothing

            writer.SetFilePath(workFolder & StringResources.GetCachedString(1275717842))
            If writer.TryOpenFile(errorMessage) = False Then
                writer = Nothing
                Return False
            End If

            ' This query adds a fixed fragment right after periodStart and passes False as its
            ' fourth argument, where the other two writers pass True. A zero result is handled as
            ' in WriteDocumentsFile.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275717665) & AppSession.GetDatabase().CDataDB(periodEnd, True) & StringResources.GetCachedString(1275718065) & AppSession.GetDatabase().CDataDB(periodStart, True) & StringResources.GetCachedString(1275718127) & If(Trim(filterCondition) = String.Empty, String.Empty, StringResources.GetCachedString(1275717930) & filterCondition & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1275717986), rs, errorMessage, False, String.Empty, False) = 0 Then
                If errorMessage <> String.Empty Then
                    writer.CloseFile()
                    writer = Nothing
                    Return False
                End If
            Else
                Do Until rs.EOF

                    ' The line's first field depends on whether one column is numerically 1; any
                    ' other value selects the alternative prefix. One amount field is the product
                    ' of two columns. For example, 2.5 times 4 is written as 10 with 2 decimals.
                    writer.WriteLine(If(Numeros.Val(rs.Value(StringResources.GetCachedString(1276966801))) = 1, StringResources.GetCachedString(1276210926), StringResources.GetCachedString(1277018737)) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276712464)), 4) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1277025947)), 3) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276842564)), 10) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276847112))), 8, 3) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276843879)), 3) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276893796))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124201))), 9, 2) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276973522)), 3) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276842649))), 2, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276854141))) * Numeros.Val(rs.Value(StringResources.GetCachedString(1276847112))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277125015))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124106))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277125099))), 9, 2) &
                               StringResources.GetCachedString(1276829225) &
                               Space(5))
                    rs.MoveNext()
                Loop
            End If

            rs = Nothing

            If includeExtra = True Then

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275721467) & AppSession.GetDatabase().CDataDB(periodEnd, True) & StringResources.GetCachedString(1275721303) & AppSession.GetDatabase().CDataDB(periodStart, True) & If(Trim(filterCondition) = String.Empty, String.Empty, StringResources.GetCachedString(1275721617) & filterCondition & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1275721677), rs, errorMessage, False, String.Empty, False) = 0 Then
                    If errorMessage <> String.Empty Then
                        writer.CloseFile()
                        writer = Nothing
                        Return False
                    End If
                Else
                    Do Until rs.EOF

                        ' The percentage is rounded to 2 decimals before formatting, and its base
                        ' is kept separately. Both are written in the positions where the main
                        ' loop writes columns.
                        Dim percentValue As Double = Math.Round(Numeros.CalculaPercentual(Numeros.Val(rs.Value(StringResources.GetCachedString(1276893796))), Numeros.Val(rs.Value(StringResources.GetCachedString(1276842649)))), 2)
                        Dim baseValue As Double = Numeros.Val(rs.Value(StringResources.GetCachedString(1276893796)))

                        ' Same layout as the main line, with three differences: the prefix is
                        ' always the first alternative, the last three amount fields are the
                        ' computed base, the computed percentage and a literal zero, and the line
                        ' still ends with Space(5).
                        writer.WriteLine(StringResources.GetCachedString(1276210926) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276712464)), 4) &
                               Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1277025947)), 3) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276842564)), 10) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276847112))), 8, 3) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276843879)), 3) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276893796))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277124201))), 9, 2) &
                               Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276973522)), 3) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276842649))), 2, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1276854141))) * Numeros.Val(rs.Value(StringResources.GetCachedString(1276847112))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(baseValue, 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(percentValue, 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(0, 9, 2) &
                               StringResources.GetCachedString(1276829225) &
                               Space(5))
                        rs.MoveNext()
                    Loop
                End If

                rs = Nothing

            End If


            writer.CloseFile()
            writer = Nothing
            Return True

        Catch ex As Exception
            If writer IsNot Nothing Then
                If writer.IsFileOpen() Then writer.CloseFile()
            End If
            writer = Nothing
            errorMessage = ex.Message.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the third export file from a single query, with no extra phase. Its lines have no
    ''' leading prefix and start with the six-digit number field.
    ''' </summary>
    Private Function WriteTotalsFile(ByRef errorMessage As String) As Boolean

        Dim writer As New ReportFileWriter

        Try

            Dim rs As Recordset = Nothing

            writer.SetFilePath(workFolder & StringResources.GetCachedString(1275720881))
            If writer.TryOpenFile(errorMessage) = False Then
                writer = Nothing
                Return False
            End If

            ' The same zero-result rule applies: a zero result with an empty errorMessage leaves
            ' the file with no lines, and the method still returns True.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275720836) & AppSession.GetDatabase().CDataDB(periodEnd, True) & StringResources.GetCachedString(1276478342) & AppSession.GetDatabase().CDataDB(periodStart, True) & If(Trim(filterCondition) = String.Empty, String.Empty, StringResources.GetCachedString(1276329645) & filterCondition & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1275721094), rs, errorMessage, True, String.Empty, False) = 0 Then
                If errorMessage <> String.Empty Then
                    writer.CloseFile()
                    writer = Nothing
                    Return False
                End If
            Else
                Do Until rs.EOF
                    ' The last two fields, widths 20 and 2, are padded first and then uppercased
                    ' together, so the padding is part of the uppercased text.
                    writer.WriteLine(Formatacao.ImpZeros(rs.ValueInteger(StringResources.GetCachedString(1276647699)), 6) &
                               Formatacao.ImpEsp(NormalizeCode(rs.Value(StringResources.GetCachedString(1276846295)), Numeros.Val(rs.Value(StringResources.GetCachedString(1277111819))) > 0), 3) &
                               ReportFileWriter.ToDigitsJapaneseDate(rs.Value(StringResources.GetCachedString(1276822729))) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277120734))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1275718680))), 9, 2) &
                               ReportFileWriter.FormatPaddedNumber(Numeros.Val(rs.Value(StringResources.GetCachedString(1277120716))), 9, 2) &
                               UCase(Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276647716)), 20) &
                                    Formatacao.ImpEsp(rs.Value(StringResources.GetCachedString(1276647743)), 2)))

                    rs.MoveNext()
                Loop
            End If

            rs = Nothing

            writer.CloseFile()
            writer = Nothing
            Return True

        Catch ex As Exception
            If writer IsNot Nothing Then
                If writer.IsFileOpen() Then writer.CloseFile()
            End If
            writer = Nothing
            errorMessage = ex.Message.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs the whole export. It stores the period and condition in fields, prepares an empty
    ''' temporary folder, writes the three files in a fixed order, zips the folder to the desktop,
    ''' and always clears the folder at the end. On success, errorMessage is overwritten with a
    ''' message naming the zip file, so callers must read it as a result message, not only as an
    ''' error.
    ''' </summary>
    Public Function ExportPeriodZip(ByVal startDate As Date, ByVal endDate As Date, ByVal includeExtra As Boolean, ByVal fileNamePrefix As String, ByRef errorMessage As String, ByVal condition As String) As Boolean

        ' These fields must be set before any writer runs, because every writer reads them instead
        ' of taking parameters.
        periodStart = startDate
        periodEnd = endDate

        filterCondition = condition
        ' workFolder is a fixed subfolder name under the temporary folder returned for a cached
        ' key, so repeated exports reuse the same folder.
        workFolder = Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275721008)

        Dim folderPath As String = workFolder
        Dim zipPath As String
        Dim folderError As String = String.Empty
        ' The folder is created if needed and then emptied, so files left from an earlier run
        ' never get into this zip.
        Arquivos.CriarPasta(folderPath, folderError)
        Arquivos.ApagarArquivosPasta(workFolder)

        Dim success As Boolean = False
        ' The writers run in sequence and a failure stops the chain, so errorMessage holds the
        ' failing writer's message and the later files are not written.
        If WriteDocumentsFile(includeExtra, errorMessage) = True Then
            If WriteItemsFile(includeExtra, errorMessage) = True Then
                If WriteTotalsFile(errorMessage) = True Then
                    success = True
                End If
            End If
        End If
        If success = True Then
            ' The zip name is the desktop folder, then the caller's prefix, then a fixed fragment.
            ' After that come the start date, a separator, the end date and a suffix. Each date is
            ' formatted with the same pattern, and one substring in it is replaced.
            zipPath = Arquivos.RetornaPastaDesktop() & fileNamePrefix & StringResources.GetCachedString(1275714722) & Replace(Formatacao.CDataBrasil(periodStart, False, StringResources.GetCachedString(1276649005)), StringResources.GetCachedString(1276685616), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1277059770) & Replace(Formatacao.CDataBrasil(periodEnd, False, StringResources.GetCachedString(1276649005)), StringResources.GetCachedString(1276685616), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276393412)
            folderError = String.Empty
            ' Zipping happens only if the folder listing with the cached pattern finds at least
            ' one file. An empty folder counts as failure even though all three writers succeeded.
            If Arquivos.ListarArquivos(workFolder, StringResources.GetCachedString(1275720969), True, False, folderError, False).Count > 0 Then
                If ArquivosZip.ZipPasta(zipPath, workFolder) = True Then
                    ' errorMessage now carries the success text built around the zip's file name.
                    errorMessage = StringResources.GetCachedString(1275720981) & Arquivos.RetornaNomeArquivo(zipPath, True) & StringResources.GetCachedString(1276641638)
                Else
                    success = False
                End If
            Else
                success = False
            End If
        End If

        ' Any failure that left errorMessage empty, such as a failed zip or an empty listing, gets
        ' a generic cached message, so False always comes with some text.
        If success = False Then
            If errorMessage = String.Empty Then
                errorMessage = StringResources.GetCachedString(1275715809)
            End If
        End If

        ' Runs on both success and failure, so the temporary files, including partly written ones,
        ' never outlive the call; only the zip on the desktop remains.
        Arquivos.ApagarArquivosPasta(workFolder)

        Return success

    End Function

    ''' <summary>
    ''' Cleans up a code before it is written. keepCode is passed by the callers as "some column
    ''' greater than zero", and when it is False, two specific codes are replaced by one fixed code.
    ''' </summary>
    Private Function NormalizeCode(ByVal code As String, ByVal keepCode As Boolean) As String

        ' Trimming and uppercasing first makes the comparison below ignore case and surrounding
        ' spaces. The cleaned value is what gets returned when no substitution applies.
        code = UCase(Trim(code))

        ' With keepCode True, the trimmed, uppercased code is always returned unchanged. With
        ' False, only the two listed values are substituted, and anything else is returned as
        ' cleaned.
        If keepCode = False Then
            Select Case code
                Case StringResources.GetCachedString(1276964368), StringResources.GetCachedString(1276651315) : Return StringResources.GetCachedString(1275720361)
            End Select
        End If

        Return code

    End Function

End Class
