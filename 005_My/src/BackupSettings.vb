' Keeps the settings of one numbered backup configuration in an INI file under the common data
' folder and exposes typed getters and setters over it. The constructor loads that slot's file
' into the in-memory ini. The Set methods, SaveSlot and the Clear methods change only that copy,
' and SaveIni writes it back, so callers must save after editing. Inside one file, numbered
' sections hold up to 256 paths with their kinds. Shared helpers build the per-number file paths,
' list, delete and zip those files, and read and write two encrypted files: one for SMTP access
' data and one for a separate record.
Imports NORRARA

Public NotInheritable Class BackupSettings
    Partial Structure BackupSlot

#Region "Propriedades"
        ''' <summary>
        ''' Stored in each slot section as a number; ClearSlot writes it as Nada (0).
        ''' </summary>
        Dim Kind As PathKind
        Dim Path As String
#End Region

    End Structure

    Partial Structure FileStamp

#Region "Propriedades"
        ''' <summary>
        ''' Text read from the slot's info file; GetIniInfo only accepts it when it names an
        ''' existing file.
        ''' </summary>
        Dim Content As String
        ''' <summary>
        ''' Last write time of the info file itself, not of the file it names.
        ''' </summary>
        Dim Timestamp As Date
#End Region
    End Structure

    Partial Structure BackupRecord

#Region "Propriedades"
        Dim IsValid As Boolean
        Dim Data As String
#End Region

    End Structure

    ''' <summary>
    ''' Selects which slot file this instance loaded and which one SaveIni overwrites; it also
    ''' appears in the report and log text.
    ''' </summary>
    Private numeroSlot As Byte = 0
    ''' <summary>
    ''' In-memory settings; edits made here are lost unless SaveIni is called.
    ''' </summary>
    Private ini As New ArquivosIni
#Region "Construtor"
    Public Sub New(ByVal numero As Byte,
                   Optional ByRef erro As String = "")
        numeroSlot = numero

        ' Every number takes the same branch. The slot file is loaded only if it exists, otherwise
        ' ini stays as newly created; CarregarIni may report problems through erro.
        Select Case numero
            Case Else
                ' String.Empty is passed to the ByRef info-path parameter, so VB copies it into a
                ' temporary and the info path is discarded.
                Dim caminho As String = BuildSlotPath(numero, String.Empty)
                If Arquivos.ArquivoExiste(caminho) Then ini.CarregarIni(Arquivos.LerArquivoTextoLinhas(caminho), erro)
        End Select
    End Sub
#End Region

#Region "Funções de Apoio e compatibilidade"
    ''' <summary>
    ''' Every other path in this class starts with this folder.
    ''' </summary>
    Public Shared Function GetCommonDataFolder() As String
        Return Arquivos.RetornaWindowsDadosComuns(StringResolver.Lookup(1702743017), True)
    End Function

    Public Shared Function GetPrimaryIniPath() As String
        Return GetCommonDataFolder() & StringResolver.Lookup(1702743038)
    End Function

    Public Shared Function GetSecondaryIniPath() As String
        Return GetCommonDataFolder() & StringResolver.Lookup(1702742542)
    End Function

    ''' <summary>
    ''' Derives two paths from one base made of the folder, a resolved name part and the number,
    ''' e.g. slot 7 gives a base ending in 7. The info path comes back through caminhoInfo and the
    ''' settings path is the return value.
    ''' </summary>
    Public Shared Function BuildSlotPath(ByVal numero As Byte, ByRef caminhoInfo As String) As String
        Dim base As String = GetCommonDataFolder() & StringResolver.Lookup(1702742557) & numero
        caminhoInfo = base & StringResolver.Lookup(1702742568)
        Return base & StringResolver.Lookup(1702742581)
    End Function

    Public Shared Sub DeleteSlotFiles(ByVal numero As Byte)

        Dim caminhoInfo As String = String.Empty
        Dim caminho As String = BuildSlotPath(numero, caminhoInfo)
        If Arquivos.ArquivoExiste(caminho) Then Arquivos.ApagarArquivo(caminho)
        ' Removes both the settings file and the info file of the slot; each is deleted only if
        ' present, so a missing file is simply skipped.
        If Not String.IsNullOrWhiteSpace(caminhoInfo) AndAlso Arquivos.ArquivoExiste(caminhoInfo) Then Arquivos.ApagarArquivo(caminhoInfo)

    End Sub

    Public Shared Function ListBackupFiles() As String()

        Dim lista As New Generic.List(Of String)
        ' A Short counter can reach 255, whereas a Byte loop variable would overflow when stepping
        ' past 255.
        For i As Short = 0 To 255
            Dim caminho As String = BuildSlotPath(CByte(i), String.Empty)
            If Arquivos.ArquivoExiste(caminho) Then lista.Add(caminho)
        Next
        ' The two encrypted files are appended after the slot files, so when present they always
        ' come last.
        Dim primario As String = GetPrimaryIniPath()
        If Arquivos.ArquivoExiste(primario) Then lista.Add(primario)
        Dim secundario As String = GetSecondaryIniPath()
        If Arquivos.ArquivoExiste(secundario) Then lista.Add(secundario)

        Return lista.ToArray

    End Function

    Public Function GetSlotNumber() As Byte
        Return numeroSlot
    End Function

    Public Function IsActive() As Boolean
        ' Flags are true only when the stored value parses to exactly 1; any other parsed value
        ' reads as false.
        Return Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742594))) = 1
    End Function

    Public Sub SetActive(ByVal valor As Boolean)

        ' Writes one of two resolved strings; IsActive later compares the parsed number with 1.
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742594)) = If(valor, StringResolver.Lookup(1702743051), StringResolver.Lookup(1702743043))

    End Sub

    Public Function GetName() As String
        ' Names are trimmed and upper-cased both when stored and when read, so case and padding
        ' make no difference.
        Return ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742606)).Trim.ToUpper
    End Function

    Public Sub SetName(ByVal valor As String)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742606)) = valor.Trim.ToUpper
    End Sub

    Public Function IsCompressed() As Boolean
        Return Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742619))) = 1
    End Function

    Public Sub SetCompressed(ByVal valor As Boolean)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742619)) = If(valor, StringResolver.Lookup(1702743051), StringResolver.Lookup(1702743043))
    End Sub

    Public Function GetDestination() As String
        Return ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742629)).Trim.ToUpper
    End Function

    Public Sub SetDestination(ByVal valor As String)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742629)) = valor.Trim.ToUpper
    End Sub

    Public Function IsEncrypted() As Boolean
        Return Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742650))) = 1
    End Function

    Public Sub SetEncrypted(ByVal valor As Boolean)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742650)) = If(valor, StringResolver.Lookup(1702743051), StringResolver.Lookup(1702743043))
    End Sub

    Public Function IsScheduled() As Boolean
        Return Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742667))) = 1
    End Function

    Public Sub SetScheduled(ByVal valor As Boolean)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742667)) = If(valor, StringResolver.Lookup(1702743051), StringResolver.Lookup(1702743043))
    End Sub

    Public Function IsSilent() As Boolean
        Return Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702743006))) = 1
    End Function

    Public Sub SetSilent(ByVal valor As Boolean)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702743006)) = If(valor, StringResolver.Lookup(1702743051), StringResolver.Lookup(1702743043))
    End Sub

    ''' <summary>
    ''' The two option sets share numbers: Suspender, Rar and Winrar are all 1, and Hibernar, n7zip
    ''' and SevenZIP are all 2, so a stored number cannot tell them apart.
    ''' </summary>
    Public Enum BackupMode
        Desligar = 0
        Suspender = 1
        Hibernar = 2
        Winzip = 0
        Rar = 1
        Winrar = 1
        n7zip = 2
        SevenZIP = 2
    End Enum

    Public Function GetMode() As BackupMode
        ' The parsed number is converted to the enum without a range check; a number outside 0 to
        ' 2 comes back as an unnamed value.
        Return Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742677)))
    End Function

    Public Sub SetMode(ByVal modo As BackupMode)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742677)) = CInt(modo).ToString
    End Sub
    ''' <summary>
    ''' retorna vazio ('') se não existir, caso contrário, existindo, deve haver o separador no final ex.: 'd:\'!
    ''' </summary>
    Public Function GetFolder() As String
        Dim pasta As String = ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742690)).Trim
        If pasta.Length = 0 Then Return String.Empty
        Return Arquivos.AdDirSep(pasta)
    End Function

    Public Sub SetFolder(ByVal pasta As String)
        ' Unlike GetFolder, the value is not trimmed; an empty string is stored as is, which
        ' clears the folder.
        If pasta.Length > 0 Then pasta = Arquivos.AdDirSep(pasta)
        ini.Dados(StringResolver.Lookup(1702742557), StringResolver.Lookup(1702742690)) = pasta
    End Sub

    Public Function GetUsedSlots() As Byte()
        Dim lista As New Generic.List(Of Byte)
        For i As Short = 0 To 255
            ' Scans this file's 256 slot sections and keeps the numbers whose loaded slot reports
            ' IsDefined.
            If LoadSlot(CByte(i)).IsDefined() Then lista.Add(CByte(i))
        Next
        Return lista.ToArray
    End Function
    Public Function HasFileSlots() As Boolean
        For n = 0 To 255
            Dim slot = LoadSlot(n)
            ' Stops at the first defined slot of kind ListaArquivos; FTP and Banco_de_Dados share
            ' that value, so they match too.
            If slot.IsDefined() AndAlso slot.Kind = PathKind.ListaArquivos Then Return True
        Next
        Return False
    End Function

    Public Function LoadSlot(ByVal numero As Byte) As BackupSlot
        ' Each slot lives in its own section, named by a resolved prefix plus the decimal number
        ' (e.g. prefix & "12" for slot 12), with one key for the path and one for the kind.
        Dim caminho As String = ini.Dados(StringResolver.Lookup(1702742710) & numero.ToString, StringResolver.Lookup(1702742726))
        Dim tipo As PathKind = Numeros.ValInt(ini.Dados(StringResolver.Lookup(1702742710) & numero.ToString, StringResolver.Lookup(1702742738)))
        Return New BackupSlot With {
            .Kind = tipo,
            .Path = caminho
        }
    End Function
    Public Sub SaveSlot(ByVal numero As Byte, ByVal slot As BackupSlot)
        ' A Nothing path is stored as an empty string and the kind as its number, so LoadSlot can
        ' parse both back.
        ini.Dados(StringResolver.Lookup(1702742710) & numero.ToString, StringResolver.Lookup(1702742726)) = If(slot.Path Is Nothing, String.Empty, slot.Path)
        ini.Dados(StringResolver.Lookup(1702742710) & numero.ToString, StringResolver.Lookup(1702742738)) = CInt(slot.Kind).ToString
    End Sub
    Public Sub SetSlot(ByVal numero As Byte, ByVal tipo As PathKind, ByVal caminho As String)
        SaveSlot(numero, New BackupSlot With {.Kind = tipo,
                            .Path = caminho})
    End Sub

    Public Sub ClearSlot(ByVal numero As Byte)
        ' A default BackupSlot has Path Nothing and Kind Nada, so this writes an empty path and
        ' kind 0.
        SaveSlot(numero, New BackupSlot)
    End Sub

    Public Sub ClearAllSlots()
        ' Numbers are collected first and then cleared one by one.
        Dim slots() = GetUsedSlots()
        For n = 0 To slots.Length - 1
            Dim numero = slots(n)
            ClearSlot(numero)
        Next
    End Sub

    ''' <summary>
    ''' Aliases reuse the four base values, e.g. Pasta and Direzio equal Diretorio, so a stored kind
    ''' cannot distinguish an alias from its base.
    ''' </summary>
    Public Enum PathKind
        Nada
        Diretorio
        Arquivo
        ListaArquivos
        Pasta = Diretorio
        Direzio = Diretorio
        DirezioIntervalo = Arquivo
        FTP = ListaArquivos
        Banco_de_Dados = ListaArquivos
    End Enum

    Public Function GetPathKind(ByVal caminho As String) As PathKind
        'Retorna uma coisa. Diretório, arquivo ou nada, se ele não existir mais.
        If Arquivos.IsDir(caminho) Then Return PathKind.Diretorio
        If Arquivos.IsFile(caminho) Then Return PathKind.Arquivo
        Return PathKind.Nada
    End Function

    Public Function BuildReportName() As String
        Dim sufixo As String = String.Empty
        ' Mode 0 and any unrecognised value take the default suffix. Because Rar and Winrar equal
        ' Suspender, and n7zip equals Hibernar, those stored values pick the same suffixes.
        Select Case GetMode()
            Case BackupMode.Suspender
                sufixo = StringResolver.Lookup(1702742751)
            Case BackupMode.Hibernar
                sufixo = StringResolver.Lookup(1702742757)
            Case Else
                sufixo = StringResolver.Lookup(1702742764)
        End Select

        ' Joins date (format 2), separator, time, separator, name, slot number and mode suffix;
        ' the time's ':' is replaced by an apostrophe, so the result carries no ':', which Windows
        ' file names cannot contain.
        Return Formatacao.Formata_Data(Today, CType(2, Formatacao.FormatoDatas)) & StringResolver.Lookup(1702741093) & Formatacao.Formata_Hora(TimeOfDay, True).Replace(":"c, "'"c) & StringResolver.Lookup(1702741093) & GetName() & StringResolver.Lookup(1702742778) & numeroSlot & StringResolver.Lookup(1702745346) & sufixo
    End Function
    Public Function BuildLogLine() As String
        ' Uses the same name and slot number as BuildReportName, but without date or mode.
        Return StringResolver.Lookup(1702745354) & GetName() & StringResolver.Lookup(1702742778) & numeroSlot & StringResolver.Lookup(1702745383)
    End Function
    Public Function SaveIni(ByRef erro As String) As Boolean
        Dim conteudo As String = ini.ToString
        ' Only the settings file is written; SaveFileText writes the info file separately.
        Return Arquivos.GravarArquivoTexto(BuildSlotPath(numeroSlot, String.Empty), conteudo, False, False, Nothing, erro)
    End Function

    Public Shared Function CompressSlots(ByVal arquivoZip As String,
                              ByRef erro As String) As Boolean
        ' A blank target defaults to a file in the common data folder.
        If String.IsNullOrWhiteSpace(arquivoZip) Then arquivoZip = GetCommonDataFolder() & StringResolver.Lookup(1702745390)
        ' The old archive is deleted before the slot files are checked, so when none exist the
        ' method returns True and no archive remains.
        If Arquivos.ArquivoExiste(arquivoZip) Then Arquivos.ApagarArquivo(arquivoZip)
        Dim lista As New Generic.List(Of String)
        For i As Short = 0 To 255
            Dim caminho As String = BuildSlotPath(CByte(i), String.Empty)
            If Arquivos.ArquivoExiste(caminho) Then lista.Add(caminho)
        Next
        If lista.Count <= 0 Then Return True
        Return ArquivosZip.ZipArquivos(arquivoZip, lista.ToArray, String.Empty, False, False, String.Empty, 9, True, erro)
    End Function

#End Region

    Public Function GetIniInfo() As FileStamp

        Dim caminho As String = String.Empty
        BuildSlotPath(GetSlotNumber, caminho)
        ' Returns a default FileStamp (Content Nothing, default Date) unless the info file exists
        ' and its text names an existing file, which is the value SaveFileText stores.
        If Not Arquivos.ArquivoExiste(caminho) Then Return Nothing
        Dim conteudo As String = Arquivos.LerArquivoTexto(caminho)
        If String.IsNullOrWhiteSpace(conteudo) OrElse Not Arquivos.ArquivoExiste(conteudo) Then Return Nothing
        ' Timestamp comes from the info file, so it records when that file was last written, not
        ' when the named file changed.
        Dim info As New IO.FileInfo(caminho)
        Dim resultado As New FileStamp With {
            .Content = conteudo,
            .Timestamp = info.LastWriteTime
        }
        info = Nothing
        Return resultado

    End Function

    Public Function SaveFileText(ByVal caminhoArquivo As String, ByRef erro As String) As Boolean
        Dim caminhoInfo As String = String.Empty
        BuildSlotPath(GetSlotNumber, caminhoInfo)
        ' The path itself is the content written, and only paths of existing files are accepted;
        ' otherwise erro gets a message built around the path and nothing is written.
        If Not Arquivos.ArquivoExiste(caminhoArquivo) Then erro = StringResolver.Lookup(1702745413) & caminhoArquivo & StringResolver.Lookup(1702745428) : Return False
        Return Arquivos.GravarArquivoTexto(caminhoInfo, caminhoArquivo, False, False, Nothing, erro)
    End Function

    Public Shared Function LoadSmtpAccess() As Tuple(Of Boolean,
        NORRARA.Rede.Mail.AcessoSMTP,
        String)

        ' An empty file leaves the defaults: disabled, a new AcessoSMTP and an empty complement.
        Dim conteudo As String = Arquivos.LerArquivoTexto(GetPrimaryIniPath)
        Dim acesso As New NORRARA.Rede.Mail.AcessoSMTP
        Dim habilitado As Boolean = False, complemento As String = String.Empty

        If conteudo.Trim.Length > 0 Then
            Dim cripto As New NORRARA.Seguranca.CriptoWeb
            ' The key and both tag names must match those used by SaveSmtpAccess, or the saved
            ' file cannot be read back.
            cripto.SetPassword(StringResolver.Lookup(1702745449), True)
            conteudo = cripto.Decrypt(conteudo)

            acesso.FromXml(conteudo)
            ' Only a tag value parsing to 1 yields True.
            habilitado = Numeros.ValInt(XHtml.LerTagXml(StringResolver.Lookup(1702745494), conteudo)) = 1
            complemento = XHtml.LerTagXml(StringResolver.Lookup(1702745504), conteudo)
        End If

        Return New Tuple(Of Boolean,
            NORRARA.Rede.Mail.AcessoSMTP,
            String)(habilitado, acesso, complemento)

    End Function

    Public Shared Function SaveSmtpAccess(ByVal habilitado As Boolean,
                              ByVal acesso As NORRARA.Rede.Mail.AcessoSMTP,
                              ByVal complemento As String,
                              ByRef erro As String) As Boolean

        ' The access object's XML is followed by the flag tag and the trimmed complement tag; the
        ' whole text is then encrypted, so the file holds no plain XML.
        Dim conteudo As String = acesso.ToXml & XHtml.GravarTagXml(StringResolver.Lookup(1702745494), If(habilitado, StringResolver.Lookup(1702743051), StringResolver.Lookup(1702743043))) & XHtml.GravarTagXml(StringResolver.Lookup(1702745504), complemento.Trim)

        Dim cripto As New NORRARA.Seguranca.CriptoWeb
        cripto.SetPassword(StringResolver.Lookup(1702745449), True)
        conteudo = cripto.Encrypt(conteudo)

        Return Arquivos.GravarArquivoTexto(GetPrimaryIniPath, conteudo, False, False, Nothing, erro)

    End Function

#Region "configurações_c#"

    Public Shared Function LoadRecord() As BackupRecord

        Dim conteudo As String = Arquivos.LerArquivoTexto(GetSecondaryIniPath)
        Dim registro As New BackupRecord
        If conteudo.Trim.Length > 0 Then
            Dim cripto As New NORRARA.Seguranca.CriptoWeb()
            ' Uses a different resolved key than the SMTP file; SaveRecord must encrypt with this
            ' same key.
            cripto.SetPassword(StringResolver.Lookup(1702745523), True)
            conteudo = cripto.Decrypt(conteudo)
            ' An empty file returns a default BackupRecord without calling FromText.
            registro.FromText(conteudo)

        End If

        Return registro

    End Function

    Public Shared Function SaveRecord(ByVal registro As BackupRecord, ByRef erro As String) As Boolean

        ' ToText must produce text that FromText in LoadRecord parses back.
        Dim conteudo As String = registro.ToText()

        Dim cripto As New NORRARA.Seguranca.CriptoWeb()
        cripto.SetPassword(StringResolver.Lookup(1702745523), True)
        conteudo = cripto.Encrypt(conteudo)
        Return Arquivos.GravarArquivoTexto(GetSecondaryIniPath, conteudo, False, False, Nothing, erro)

    End Function

#End Region

End Class
