' Writes text lines to one output file through the Visual Basic file-number API and, when counting
' is switched on in the constructor, tallies a short key taken from each line's start together
' with that key's first character. Callers set the path, call OpenFile, write lines and then call
' CloseFile; the file number field is the shared state that IsOpen, WriteLine and CloseFile all
' read. Shared helpers format dates, padded text and numbers through Formatacao, find a one-based
' position in an array, and zip the output file to the desktop.
Imports System.IO
Imports QUAVOTRA
Imports NORRARA

Public NotInheritable Class LogFileWriter


#Region "Variáveis Privadas"

    ''' <summary>
    ''' Count per key, read back by GetKeyCounts.
    ''' </summary>
    Private flsHash As Hashtable
    ''' <summary>
    ''' Distinct keys in upper case, kept in the order they were first seen.
    ''' </summary>
    Private flsList As List(Of String)
    ''' <summary>
    ''' Counts only the lines written while key counting is on.
    ''' </summary>
    Private nLns As Integer = 0
    Private nExpLogOut As Boolean = False
    Private xNomeArqLogOut As String = String.Empty
    ''' <summary>
    ''' Zero before opening or after a failed open, positive while open, and -1 after CloseFile, so
    ''' IsOpen is true only for an open file.
    ''' </summary>
    Private nFlLogOut As Integer = 0

#End Region

#Region "Construtores"

    Sub New(Optional countKeys As Boolean = False)
        Me.flsHash = New Hashtable
        Me.flsList = New List(Of String)
        Me.nExpLogOut = countKeys
    End Sub

#End Region

#Region "PROPRIEDADES"

    Public Function GetLineCount() As Integer
        Return nLns
    End Function

    Public Function GetKeyCounts() As Hashtable
        Return flsHash
    End Function

    Public Function GetUniqueKeys() As String()
        Return flsList.ToArray
    End Function

    Public Function GetFilePath() As String
        Return xNomeArqLogOut
    End Function

    Public Sub SetFilePath(path As String)
        xNomeArqLogOut = path
    End Sub

    Public Function IsOpen() As Boolean
        Return nFlLogOut > 0
    End Function

#End Region

#Region "MÈTODO PRINCIPAL"

    ''' <summary>
    ''' SetFilePath must be called first; OpenMode.Output replaces any existing file at that path,
    ''' and on failure the full exception text goes back through xErr.
    ''' </summary>
    Public Function OpenFile(ByRef xErr As String) As Boolean
        Try
            nFlLogOut = FreeFile()
            FileOpen(nFlLogOut, xNomeArqLogOut, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            Return True
        Catch err As Exception
            xErr = err.ToString
            nFlLogOut = 0
            Return False
        End Try
    End Function

    Public Sub CloseFile()
        If nFlLogOut > 0 Then FileClose(nFlLogOut)
        ' Setting -1 makes IsOpen false and keeps a second CloseFile call from closing the number
        ' again.
        nFlLogOut = -1
    End Sub

    Public Sub WriteLine(line As String)
        ' With counting on, a non-null line is wrapped so it both starts and ends with LF, and
        ' PrintLine then adds its own line break after it.
        If nExpLogOut Then
            If line Is Nothing Then
                line = String.Empty
            Else
                If Not line.EndsWith(ASCII.LF) Then
                    line &= ASCII.LF
                End If
                If Not line.StartsWith(ASCII.LF) Then
                    line = ASCII.LF & line
                End If
            End If
            ' Because the LF is added first, only four characters of text reach the key: "AB12
            ' rest" becomes LF+"AB12 rest"+LF, Left$ gives LF+"AB12", and the trim leaves key
            ' "AB12" with main key "A"; a null line counts under the empty key.
            Dim xKey As String = Left$(line, 5).Trim.ToUpper.Replace(ASCII.LF, String.Empty)
            Dim xMainKey As String = Left$(xKey, 1)
            Incrementar(xKey)
            Incrementar(xMainKey)
            nLns += 1
        End If
        PrintLine(nFlLogOut, line)
    End Sub

    ''' <summary>
    ''' Each call adds one to the key's stored count and records the key in the list only the first
    ''' time it appears.
    ''' </summary>
    Private Sub Incrementar(key As String)
        flsHash(key) = Val(flsHash(key)) + 1
        If Not flsList.Contains(key.ToUpper) Then flsList.Add(key.ToUpper)
    End Sub

#End Region

#Region "MÉTODOS AUXILIARES"

    Public Shared Function FormatBrazilianDate(dateText As String, emptyWhenMinimum As Boolean) As String
        ' When the flag is set, dates on or before 1/1/1753 give an empty result; CDate throws on
        ' text it cannot read as a date.
        If emptyWhenMinimum AndAlso CDate(dateText) <= #1/1/1753# Then
            Return String.Empty
        Else
            Return Formatacao.So_Numeros(Formatacao.CDataBrasil(dateText, False), False)
        End If
    End Function
    Public Shared Function FormatJapaneseDate(dateText As String) As String
        Return Formatacao.So_Numeros(Formatacao.CDataJapones(dateText, False), False)
    End Function

    Public Shared Function FormatPaddedText(text As String, length As Short, zeroPad As Boolean, spacesWhenEmpty As Boolean) As String
        ' Upper-cases the text and strips symbols and accents before padding; the padded result is
        ' trimmed on return.
        text = Formatacao.Tira_Acentos(Formatacao.Tira_Simbolos(UCase(text), False, False, True, String.Empty, False, False, True, False))
        If (zeroPad) Then
            If spacesWhenEmpty And Trim(text) = String.Empty Then
                text = Formatacao.ImpEsp(text, length, Formatacao.IEsp.Esquerda, 2)
            Else
                text = Formatacao.ImpZeros(text, length, False, True, False)
            End If
        Else
            text = Formatacao.ImpEsp(text, length, Formatacao.IEsp.Esquerda, 2)
        End If
        Return Trim(text)
    End Function

    Public Shared Function FormatNumber(value As Double, length As Integer, decimals As Integer, addDecimalsToLength As Boolean) As String
        If addDecimalsToLength Then length += decimals
        ' Rounds to the requested number of decimals before formatting.
        Dim x As Double = Math.Round(value, decimals)
        Return Formatacao.Formata_Numeros(x, CShort(decimals), False, String.Empty)
    End Function

    Public Shared Function FormatZeroPaddedNumber(value As Double, length As Integer, decimals As Integer, addDecimalsToLength As Boolean) As String
        If addDecimalsToLength Then length += decimals
        ' Rounds, right-aligns in a field of length, keeps only the digits, then zero-pads to
        ' length.
        Return Formatacao.ImpZeros(Formatacao.So_Numeros(Formatacao.ImpEsp(CStr(Math.Round(value, decimals)), length, Formatacao.IEsp.Direita, decimals), False), length, False, True, False)
    End Function

    ''' <summary>
    ''' Compares trimmed, case-insensitive text and returns a one-based position, or -1 when nothing
    ''' matches; for "b" in {"A", " B "} the result is 2.
    ''' </summary>
    Public Shared Function FindIndex(value As String, items() As String) As Integer
        value = LCase(Trim(value))
        Dim xI As Integer = -1
        For ni As Integer = 0 To items.Count - 1
            If LCase(Trim(items(ni))) = value Then
                xI = (ni + 1)
                Exit For
            End If
        Next
        Return xI
    End Function

    Public Function ArchivePeriodZip(prefix As String, startDate As Date, endDate As Date, ByRef zipPath As String) As Boolean
        ' The zip is named from the prefix and both dates with slashes replaced by dots, placed in
        ' the desktop folder, and holds only the current output file.
        zipPath = Arquivos.RetornaPastaDesktop() & prefix & " - " & Replace(Formatacao.CDataBrasil(startDate, False), "/", ".") & " #" & Replace(Formatacao.CDataBrasil(endDate, False), "/", ".") & ".ZIP"
        Return ArquivosZip.ZipArquivos(zipPath, {Me.GetFilePath}, String.Empty, False, True, String.Empty, 9, True, String.Empty, False)
    End Function

#End Region

End Class
