' Holds one backup target's configuration as INI data and exposes typed getters and setters over
' its keys. The database constructor loads the target record, parses its Folder text into the INI
' collection, and then loads processing options and mail settings. The second constructor only
' wraps a given target with empty INI data. General options live in one section, and filter steps
' live in numbered sections that are scanned from 0 to 255. Header and title strings combine the
' display mode, the current date and time, and the target's label and number.
Imports NORRARA.Dados
Imports NORRARA

Partial Public NotInheritable Class ConfigManager

#Region " Variaveis "

    ''' <summary>
    ''' Comes from the database record, or is a new target carrying only its number when loading
    ''' fails.
    ''' </summary>
    Private alvo As StorageTarget
    ''' <summary>
    ''' Every option read and written by this class goes through this collection.
    ''' </summary>
    Private col As ArquivosIni = Nothing

    ''' <summary>
    ''' Only the database constructor assigns this and the next field.
    ''' </summary>
    Private list_ComProcessamento As OptionalValue
    Private list_ComUsuarios As SmtpSettings


    Private arq_info As FileStamp

#End Region

#Region " New "

    ''' <summary>
    ''' erro collects messages from both Load and CarregarIni.
    ''' </summary>
    Public Sub New(bd As BaseDados, id_backup As Integer, Optional ByRef erro As String = "")

        col = New ArquivosIni

        Dim repositorio As New RecordRepository(bd)
        ' When loading fails the INI stays empty, so every getter returns its fallback, for
        ' example a timeout of 30.
        If repositorio.Load(id_backup, alvo, erro) Then

            ' Folder stores the INI text with lines separated by Chr(10).
            If Not String.IsNullOrWhiteSpace(alvo.Folder) Then _
                col.CarregarIni(Split(alvo.Folder, Chr(10)), erro, True)
        Else

            alvo = New StorageTarget With {.Number = id_backup}


        End If

        With New SettingsRepository(bd)
            list_ComProcessamento = .LoadOption()
            list_ComUsuarios = .LoadMailConfig()
        End With


    End Sub

    Public Sub New(destino As StorageTarget, Optional ByRef erro As String = "")

        col = New ArquivosIni
        alvo = destino

    End Sub

    Public Sub SetFileStamp(Arq As String)

        ' Records the file's last-modified time, which FileDateTime reads from disk when this is
        ' called.
        Me.arq_info = New FileStamp With {.Path = Arq, .Stamp = FileDateTime(Arq)}

    End Sub
    Public Function GetFileStamp() As FileStamp
        Return Me.arq_info
    End Function
    Public Function GetPreferences() As OptionalValue

        Return list_ComProcessamento

    End Function
    Public Function GetStatus() As SmtpSettings
        Return list_ComUsuarios
    End Function

#End Region

#Region " Propriedades "

    Public Function GetProfile() As StorageTarget
        Return alvo
    End Function
    Public Function GetIniText() As String
        Return col.ToString
    End Function

    Public Function IsFlagSet() As Boolean
        ' Only a stored value that ValInt turns into exactly 1 counts as set.
        Return Numeros.ValInt(col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_GeralAtivo)) = 1
    End Function
    Public Sub SetFlag(b As Boolean)

        col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_GeralAtivo) = If(b, SimNao.Sim, SimNao.Nao)

    End Sub

    Public Function GetTimeout() As Integer
        Dim ret = Numeros.ValInt(col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_Geral_NumMeses))
        ' Any value that ValInt turns into 0 or less falls back to 30, while 12 stays 12.
        Return If(ret > 0, ret, 30)
    End Function
    Public Sub SetTimeout(iMeses As Integer)

        col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_Geral_NumMeses) = iMeses.ToString

    End Sub

    Public Function IsOtherFlagSet() As Boolean
        Return Numeros.ValInt(col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_BKP_Am_A_S)) = 1
    End Function
    Public Sub SetOtherFlag(b As Boolean)

        col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_BKP_Am_A_S) = If(b, SimNao.Sim, SimNao.Nao)

    End Sub


    Public Function GetMode() As DisplayMode
        ' The cast does no range check, so an unknown number becomes an unnamed DisplayMode that
        ' BuildReportHeader handles in Case Else.
        Return CType(Numeros.ValInt(col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_BKP_CopiaDir)), DisplayMode)
    End Function
    Public Sub SetMode(b As DisplayMode)

        col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_BKP_CopiaDir) = CType(b, Integer).ToString

    End Sub

    Public Function GetDirectory() As String

        ' Trimmed first, so a blank entry returns an empty string rather than a lone separator.
        Dim ret = col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_BKP_DirCopia).Trim

        If ret.Length = 0 Then
            Return String.Empty
        Else
            Return Arquivos.AdDirSep(ret)
        End If

    End Function
    Public Sub SetDirectory(b As String)

        ' An empty path is stored as is, and a non-empty one gets a trailing separator.
        If b.Length > 0 Then b = Arquivos.AdDirSep(b)

        col.Dados(ConstIni.Const_IniSecao_Geral, ConstIni.ConstIni_IniKey_BKP_DirCopia) = b

    End Sub

    ''' <summary>
    ''' Checks the step sections from 0 to 255 and keeps those whose filter passes TemFiltro, and
    ''' each index fits in a Byte.
    ''' </summary>
    Public Function GetUsedSlotIndices() As Byte()
        Dim l As New List(Of Byte)
        For i As Integer = 0 To 255
            If GetSlot(i).TemFiltro() Then
                l.Add(CByte(i))
            End If
        Next
        Return l.ToArray
    End Function
    Public Function HasDirectorySlot() As Boolean
        For i As Integer = 0 To 255
            Dim F = GetSlot(i)
            If F.TemFiltro() AndAlso F.Kind = EntryKind.DiretorioRecursivo Then
                Return True
            End If
            F = Nothing
        Next
        Return False
    End Function
    Public Function GetSlot(Nr_Passo As Integer) As SlotEntry

        ' The section name is the step prefix with the number appended, so step 3 reads the prefix
        ' followed by "3".
        Dim Filtro = col.Dados(ConstIni.Const_IniSecao_Filtros_Passo & Nr_Passo.ToString, ConstIni.ConstIni_IniKey_Filtros_Passo_Filtro)
        Dim Tipo = CType(Numeros.ValInt(col.Dados(ConstIni.Const_IniSecao_Filtros_Passo & Nr_Passo.ToString, ConstIni.ConstIni_IniKey_Filtros_Passo_FiltroTipo)), EntryKind)

        Return New SlotEntry With {.Value = Filtro, .Kind = Tipo}

    End Function
    Public Sub SetSlot(Nr_Passo As Integer, Struct As SlotEntry)

        ' A Nothing value is written as an empty string, so a cleared slot keeps its keys with
        ' empty text.
        col.Dados(ConstIni.Const_IniSecao_Filtros_Passo & Nr_Passo.ToString, ConstIni.ConstIni_IniKey_Filtros_Passo_Filtro) = If(Struct.Value Is Nothing, String.Empty, Struct.Value)
        col.Dados(ConstIni.Const_IniSecao_Filtros_Passo & Nr_Passo.ToString, ConstIni.ConstIni_IniKey_Filtros_Passo_FiltroTipo) = CType(Struct.Kind, Integer).ToString


    End Sub
    Public Sub SetSlotValue(Nr_Passo As Integer, Tipo As EntryKind, Caminho_Filtro As String)
        SetSlot(Nr_Passo, New SlotEntry With {.Kind = Tipo, .Value = Caminho_Filtro})
    End Sub
    Public Sub ClearSlot(Nr_Passo As Integer)
        ' Nothing here is the default SlotEntry, with Kind 0 and Value Nothing, so the kind is
        ' stored as "0".
        SetSlot(Nr_Passo, Nothing)
    End Sub
    Public Sub ClearAllSlots()

        ' The used indices are collected before any slot is cleared.
        For Each b As Byte In GetUsedSlotIndices()
            ClearSlot(b)
        Next

    End Sub
    Public Function GetEntryKind(Caminho As String) As EntryKind
        ' A path is tested as a directory first and then as a file, and anything else is
        ' Indefinido.
        If Arquivos.IsDir(Caminho) Then
            Return EntryKind.Diretorio
        Else

            If Arquivos.IsFile(Caminho) Then
                Return EntryKind.Arquivo
            Else
                Return EntryKind.Indefinido
            End If

        End If
    End Function


    Public Function BuildReportHeader() As String

        Dim A As String = String.Empty

        Select Case GetMode()
            Case DisplayMode.ZipaComSenha : A = Const_Arq_ComSenha
            Case DisplayMode.ZipSemSenha : A = Const_Arq_SemSenha
            Case Else : A = Const_Sem_Zip
        End Select

        ' Joins the date in format 2, the time with colons replaced by apostrophes, the label
        ' followed by the number wrapped in Arq_Aspas, and the mode suffix, using
        ' Const_Delimitador between them.
        Return Formatacao.Formata_Data(Today, CType(2, Formatacao.FormatoDatas)) & Const_Delimitador &
            Formatacao.Formata_Hora(TimeOfDay, True).Replace(":"c, "'"c) & Const_Delimitador &
            alvo.Label & Arq_Aspas & alvo.Number & Arq_Aspas & Const_Delimitador & A

    End Function
    Public Function BuildTitle() As String
        ' The title is Const_Backup, then the label, Arq_Aspas and the number, ending with
        ' ConstZip.
        Return Const_Backup & alvo.Label & Arq_Aspas & alvo.Number & ConstZip
    End Function

#End Region

    Partial Public Structure SlotEntry
        Public Kind As EntryKind
        Public Value As String
    End Structure

    Partial Public Structure FileStamp
        Public Path As String
        Public Stamp As Date
    End Structure

End Class
