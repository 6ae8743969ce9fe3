' Abstract base that sends a report's file output to one of two writer objects and its previews to
' one of two preview generators, while subclasses answer the events those objects raise.
' SwitchWriters must run before the write and read methods, because it sets exactly one writer and
' each of those methods branches on whether FastFilterWindow is Nothing. The usual order is
' WriteRecord to open the file, SaveEntry for the header, the Write* methods for entries the
' active writer accepts, and ResetWriters to finish and close. ExecuteQuery and
' ExecuteFilteredQuery create their preview generators on demand and drop them after a run with
' parameters.
Partial Public MustInherit Class DataAccessBase 'This class must be inheritabled only. Do not delete!

    ''' <summary>
    ''' Receipt generator used by ExecuteQuery. Its FieldTransform and TextTransform events go to
    ''' ReadRecordState and ReadTextState, and ResolveContext prefers it over FPreviewDocument when
    ''' it exists.
    ''' </summary>
    Private WithEvents PreviewDocument As ReceiptGenerator
    ''' <summary>
    ''' Renderer used by ExecuteFilteredQuery. OnRecordWrite and OnTextTransform pass its events on
    ''' to the same subclass handlers the receipt generator uses.
    ''' </summary>
    Private WithEvents FPreviewDocument As BankSlipRenderer
    ''' <summary>
    ''' Standard writer. SwitchWriters leaves either this field or FastFilterWindow set and the
    ''' other at Nothing, so the two are never in use together.
    ''' </summary>
    Private WithEvents FilterWindow As ReportFileWriter2
    Private WithEvents FastFilterWindow As PaymentReportWriter

    Public MustOverride Function GetFieldText(ByVal FieldName As String, ByVal Index As Integer) As String
    ''' <summary>
    ''' The writers receive this name when a file is opened or read back, and again when they ask
    ''' for it through Configuring or Initialized.
    ''' </summary>
    Public MustOverride Function GetSourceName() As String

    ''' <summary>
    ''' What each bank's class tells about itself (its subclasses override these): the bank, its
    ''' name or code (abbreviated or not), the file and batch layout versions written to the headers,
    ''' and whether the fast writer is used (SwitchWriters).
    ''' </summary>
    Public MustOverride Function SourceKind() As DocumentKind
    Public MustOverride Function BuildSearchName(Optional ByVal Abbreviated As Boolean = False) As String
    ''' <summary>
    ''' SaveEntry converts this to Short with CType, so it must return numeric text or the
    ''' conversion throws.
    ''' </summary>
    Public MustOverride Function DataSourceType() As String
    ''' <summary>
    ''' WriteStatus converts this to Short, so the same numeric-text rule applies.
    ''' </summary>
    Public MustOverride Function GroupLevel() As String
    Public MustOverride Function IsSecondaryOption() As Boolean
    ''' <summary>
    ''' SwitchWriters picks the fast writer only when this returns True and the caller also asks for
    ''' the new writer.
    ''' </summary>
    Public MustOverride Function UseFastFilter() As Boolean

    ''' <summary>
    ''' The Handles clauses here wire the standard writer's FieldParsing, CodeResolving and
    ''' LineFormatting events to these members, so each subclass override answers them and returns
    ''' its results through the ByRef parameters.
    ''' </summary>
    Protected MustOverride Sub RunQuery(ByVal Query As String, ByVal TableName As String, ByRef Result As String, ByRef ErrorText As String) Handles FilterWindow.FieldParsing
    Protected MustOverride Sub ValidateEntry(ByVal Entry As String, ByVal Strict As Boolean, ByRef Result As String) Handles FilterWindow.CodeResolving
    Protected MustOverride Sub SubmitRecord(ByVal RecordSource As String, ByVal KeyColumn As String, ByVal IsNew As Boolean, ByVal Level As Int16, ByRef Result As String, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Amount As Double) Handles FilterWindow.LineFormatting
    ''' <summary>
    ''' These mirror the signatures at 24–26 for the fast writer's FieldSplit, CodeLookup and
    ''' FormatRequest events.
    ''' </summary>
    Protected MustOverride Sub ProcessQuery(ByVal Query As String, ByVal TableName As String, ByRef Result As String, ByRef ErrorText As String) Handles FastFilterWindow.FieldSplit
    Protected MustOverride Sub ProcessEntry(ByVal Entry As String, ByVal Strict As Boolean, ByRef Result As String) Handles FastFilterWindow.CodeLookup
    Protected MustOverride Sub ProcessRecord(ByVal RecordSource As String, ByVal KeyColumn As String, ByVal IsNew As Boolean, ByVal Level As Int16, ByRef Result As String, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Amount As Double) Handles FastFilterWindow.FormatRequest
    ''' <summary>
    ''' These handle the receipt generator's events directly. The renderer's matching events reach
    ''' the same members through the forwarding subs below.
    ''' </summary>
    Protected MustOverride Sub ReadRecordState(ByRef Id As Int16, ByRef Name As String, ByRef Title As String, ByRef Level As Int16, ByRef Value As String, ByRef Kind As DocumentKind) Handles PreviewDocument.FieldTransform
    Protected MustOverride Sub ReadTextState(ByRef Text1 As String, ByRef Text2 As String, ByRef Text3 As String, ByRef Text4 As String) Handles PreviewDocument.TextTransform

    ''' <summary>
    ''' Both conditions must hold, so usenewfilter True with UseFastFilter False still gives the
    ''' standard writer. And does not short-circuit, so UseFastFilter is called even when
    ''' usenewfilter is False. Each call builds a fresh writer and discards whatever either field
    ''' held before.
    ''' </summary>
    Public Overridable Sub SwitchWriters(ByVal usenewfilter As Boolean)

        If usenewfilter = True And UseFastFilter() = True Then
            FilterWindow = Nothing
            FastFilterWindow = New PaymentReportWriter()
        Else
            FastFilterWindow = Nothing
            FilterWindow = New ReportFileWriter2()
        End If

    End Sub

    ''' <summary>
    ''' Returns the receipt generator's data source when that generator exists, and the renderer's
    ''' otherwise. One of the two preview objects must therefore exist when this runs, and
    ''' ExecuteQuery clears PreviewDocument after any run with parameters.
    ''' </summary>
    Protected Function ResolveContext() As CustomerRecord

        If PreviewDocument IsNot Nothing Then
            ResolveContext = PreviewDocument.DataSource()
        Else
            ResolveContext = FPreviewDocument.GetRecordSource()
        End If

    End Function

    ''' <summary>
    ''' The active writer opens its output file with SourceKind and GetSourceName placed ahead of
    ''' the caller's arguments, which pass through unchanged. The writer's Boolean result is
    ''' returned as is.
    ''' </summary>
    Public Function WriteRecord(ByVal KeyColumn As String, ByVal AllowTotal As Boolean, ByVal KeyType As InterestMode, ByVal MergeType As ColumnSpec, ByVal SortType As DocumentCode, ByVal LogicType As Boolean, ByVal FormatType As BankInfo, ByVal AggregateType As CalcKind, ByVal AdditionalColumn As Int16, ByVal AdditionalNumber As Double, ByVal SubtractColumn As Int16, ByVal SubtractNumber As Double, ByVal GroupType As GroupCode, ByVal PeriodType As Int16, ByVal TotalsType As IndexSpec, ByVal StepType As Int16, ByVal TotalValueCalculationType As CalcKind, ByVal ExtraColumn As Int16, ByVal SubtractKoef As Double) As Boolean
        If FastFilterWindow Is Nothing Then
            WriteRecord = FilterWindow.OpenFile(SourceKind(), GetSourceName(), KeyColumn, AllowTotal, KeyType, MergeType, SortType, LogicType, FormatType, AggregateType, AdditionalColumn, AdditionalNumber, SubtractColumn, SubtractNumber, GroupType, PeriodType, TotalsType, StepType, TotalValueCalculationType, ExtraColumn, SubtractKoef)
        Else
            WriteRecord = FastFilterWindow.OpenFile(SourceKind(), GetSourceName(), KeyColumn, AllowTotal, KeyType, MergeType, SortType, LogicType, FormatType, AggregateType, AdditionalColumn, AdditionalNumber, SubtractColumn, SubtractNumber, GroupType, PeriodType, TotalsType, StepType, TotalValueCalculationType, ExtraColumn, SubtractKoef)
        End If

    End Function

    ''' <summary>
    ''' Finishes the file on the active writer, closing it last. Only the standard writer writes a
    ''' summary, and it does so before its footer.
    ''' </summary>
    Public Sub ResetWriters()

        If FastFilterWindow Is Nothing Then
            FilterWindow.WriteSummary()
            FilterWindow.WriteFooter()
            FilterWindow.CloseFile()
        Else
            FastFilterWindow.WriteFooter()
            FastFilterWindow.CloseFile()
        End If

    End Sub

    ''' <summary>
    ''' The fast writer always receives distinct as True, plus the having and order-by clauses. The
    ''' standard writer receives only the initial where clause, with distinct chosen per source kind
    ''' below.
    ''' </summary>
    Public Overridable Sub SaveEntry(ByVal RecordSource As String, ByVal PrimaryTable As String, ByVal RawSelect As String, ByVal RawGrouping As String, ByVal TableSource As Int32, ByVal CheckColumn As Boolean, ByVal InitialWhere As String, ByVal InitialHaving As String, ByVal InitialOrderBy As String)
        If FastFilterWindow IsNot Nothing Then
            FastFilterWindow.WriteHeader(RecordSource, PrimaryTable, RawSelect, RawGrouping, TableSource, CheckColumn, True, CType(DataSourceType(), Short), InitialWhere, InitialHaving, InitialOrderBy)
        Else
            Dim UseDistinct As Boolean = True
            ' SQLServerCETable and FoxPro sources get distinct switched off, and every other kind
            ' keeps it on.
            Select Case SourceKind()
                Case DocumentKind.SQLServerCETable, DocumentKind.FoxPro
                    UseDistinct = False
            End Select
            FilterWindow.WriteHeader(RecordSource, PrimaryTable, RawSelect, RawGrouping, TableSource, CheckColumn, UseDistinct, CType(DataSourceType(), Short), InitialWhere)
        End If

    End Sub

    ''' <summary>
    ''' Only the standard writer takes group entries. When the fast writer is active this call, like
    ''' the next three, does nothing and reports nothing.
    ''' </summary>
    Public Sub WriteStatus(ByVal AliasParentTable As Short, ByVal PrimaryTable As Short, ByVal GroupColumn As String, ByVal GroupName As String, ByVal DefaultGroup As String)
        If FastFilterWindow Is Nothing Then
            FilterWindow.WriteEntry(AliasParentTable, PrimaryTable, GroupColumn, GroupName, CType(GroupLevel(), Short), DefaultGroup)
        End If
    End Sub

    ''' <summary>
    ''' Writes a dated group item, and does so only on the standard writer.
    ''' </summary>
    Public Sub WriteTimedRecord(ByVal GroupValue As String, ByVal GroupStartYear As Short, ByVal GroupStartMonth As Double, ByVal GroupStartDate As Date, ByVal GroupEndMonth As Double, ByVal GroupEndDate As Date, ByVal GroupHolidaysStatus As Short, ByVal GroupHolidaysBeginMonth As Short, ByVal GroupHolidaysList As FieldKind, ByVal GroupHolidaysString As String, ByVal GroupHolidays As Boolean)
        If FastFilterWindow Is Nothing Then
            FilterWindow.WriteItem(GroupValue, GroupStartYear, GroupStartMonth, GroupStartDate, GroupEndMonth, GroupEndDate, GroupHolidaysStatus, GroupHolidaysBeginMonth, GroupHolidaysList, GroupHolidaysString, GroupHolidays)
        End If
    End Sub

    ''' <summary>
    ''' CalculatedColumn is ByRef, so the standard writer can change it and the caller sees the new
    ''' value.
    ''' </summary>
    Public Sub WriteFlaggedRecord(ByVal Formula As Boolean, ByVal KeyColumn As String, ByRef CalculatedColumn As String, ByVal CalculatedColumnTitle As String, ByVal CalculatedColumnTitle2 As String, ByVal CalculatedColumnTitle3 As String, ByVal CalculatedColumnTitle4 As String, ByVal CalculatedColumnTitle5 As String, ByVal ValueFromSource As Boolean, ByVal FromSource As String, ByVal AvailableValues As String)
        If FastFilterWindow Is Nothing Then
            FilterWindow.WriteAddressRecord(Formula, KeyColumn, CalculatedColumn, CalculatedColumnTitle, CalculatedColumnTitle2, CalculatedColumnTitle3, CalculatedColumnTitle4, CalculatedColumnTitle5, ValueFromSource, FromSource, AvailableValues)
        End If
    End Sub

    ''' <summary>
    ''' Writes a key and parent-key pair, and only the standard writer receives it.
    ''' </summary>
    Public Sub WritePair(ByVal KeyColumn As String, ByVal ParentKeyColumn As String)
        If FastFilterWindow Is Nothing Then
            FilterWindow.WriteRemark(KeyColumn, ParentKeyColumn)
        End If
    End Sub

    ''' <summary>
    ''' Writes a table supplement on the standard writer and is ignored when the fast writer is
    ''' active.
    ''' </summary>
    Public Sub WriteMessage(ByVal TableName As String)
        If FastFilterWindow Is Nothing Then
            FilterWindow.WriteSupplement(TableName)
        End If
    End Sub

    ''' <summary>
    ''' Detail records go only to the fast writer and are ignored while the standard writer is
    ''' active.
    ''' </summary>
    Public Sub WriteFullRecord(ByVal KeyColumn As String, ByVal KeyType As Short, ByVal KeyLength As Double, ByVal MaxKeyLevel As Date, ByVal MinKeyText As Double, ByVal MaxKeyText As Date, ByVal UseTotals As Boolean, ByVal TotalColumns As String, ByVal TotalValues As String, ByVal KeyName As String, ByVal KeyAlias As String, ByVal Subject As String, ByVal Question As String, ByVal Alternative As String, ByVal Comment As Boolean, ByVal ParentKey As String, ByVal Expression As String, ByVal SubtractColumn As Int16, ByVal ExtraColumn As Int16, ByVal MaxKeyTextType As FieldKind, ByVal MaxKeyTextLevel As String, ByVal UseVariables As Boolean, ByVal VariableTitle As String, ByVal VariableColumns As String)
        If FastFilterWindow IsNot Nothing Then
            FastFilterWindow.WriteDetail(KeyColumn, KeyType, KeyLength, MaxKeyLevel, MinKeyText, MaxKeyText, UseTotals, TotalColumns, TotalValues, KeyName, KeyAlias, Subject, Question, Alternative, Comment, ParentKey, Expression, SubtractColumn, ExtraColumn, MaxKeyTextType, MaxKeyTextLevel, UseVariables, VariableTitle, VariableColumns)
        End If
    End Sub

    ''' <summary>
    ''' The fast writer's remark takes parent-key details, whereas WritePair sends the standard
    ''' writer's remark with just the two keys.
    ''' </summary>
    Public Sub WriteSimpleRecord(ByVal KeyColumn As String, ByVal CheckParentKey As Boolean, ByVal ParentKeyColumn As String, ByVal ParentKeyName As String, ByVal ParentKeyAlias As String, ByVal ParentKeyExpression As String, ByVal ParentKeySubtractColumn As String, ByVal ParentKeyExtraColumn As String, ByVal ParentKeyTotals As String)
        If FastFilterWindow IsNot Nothing Then
            FastFilterWindow.WriteRemark(KeyColumn, CheckParentKey, ParentKeyColumn, ParentKeyName, ParentKeyAlias, ParentKeyExpression, ParentKeySubtractColumn, ParentKeyExtraColumn, ParentKeyTotals)
        End If
    End Sub

    ''' <summary>
    ''' Reads the file back into a list of Person through whichever writer is active, passing the
    ''' source kind as its Short enum value. Error text comes back through Error_.
    ''' </summary>
    Public Function ReadItems(ByVal TableId As Int32, ByVal ParentColumn As String, ByRef Error_ As String) As System.Collections.Generic.List(Of Person)
        If FastFilterWindow Is Nothing Then
            ReadItems = FilterWindow.ReadFile(TableId, ParentColumn, Error_, CType(SourceKind(), Short), GetSourceName())
        Else
            ReadItems = FastFilterWindow.ImportFile(TableId, ParentColumn, Error_, CType(SourceKind(), Short), GetSourceName())
        End If
    End Function

    ''' <summary>
    ''' Asks the active writer whether the named file is valid.
    ''' </summary>
    Public Function HasEntry(ByVal GFW_TableName As String) As Boolean
        If FastFilterWindow Is Nothing Then
            HasEntry = FilterWindow.IsValidFile(GFW_TableName)
        Else
            HasEntry = FastFilterWindow.IsValidFile(GFW_TableName)
        End If
    End Function

    ''' <summary>
    ''' When a writer raises Configuring or Initialized, it fills its ByRef arguments with this
    ''' object's source name and kind.
    ''' </summary>
    Private Sub OnConfiguring(ByRef SourceName As String, ByRef Kind As DocumentKind) Handles FilterWindow.Configuring
        SourceName = GetSourceName()
        Kind = SourceKind()
    End Sub

    Private Sub OnInitialized(ByRef SourceName As String, ByRef Kind As DocumentKind) Handles FastFilterWindow.Initialized
        SourceName = GetSourceName()
        Kind = SourceKind()
    End Sub

    ''' <summary>
    ''' Forwards the renderer's record event to the same subclass handler the receipt generator's
    ''' FieldTransform uses.
    ''' </summary>
    Private Sub OnRecordWrite(ByRef Id As Int16, ByRef Name As String, ByRef Title As String, ByRef Level As Int16, ByRef Value As String, ByRef Kind As DocumentKind) Handles FPreviewDocument.RecordWrite
        ReadRecordState(Id, Name, Title, Level, Value, Kind)
    End Sub

    Private Sub OnTextTransform(ByRef Text1 As String, ByRef Text2 As String, ByRef Text3 As String, ByRef Text4 As String) Handles FPreviewDocument.TextTransform
        ReadTextState(Text1, Text2, Text3, Text4)
    End Sub

    ''' <summary>
    ''' Reuses or creates the receipt generator, resets it on every call, seeds its data source with
    ''' the full search name, sets test mode from TitleFirstLetterCapitalize, then returns the
    ''' generated text. A run with HaveParameters True releases the generator, so the next call
    ''' starts with a new one.
    ''' </summary>
    Public Function ExecuteQuery(ByVal ReportDocumentRecordSource As String, ByVal HeaderFontSize As Double, ByVal TitleFirstLetterCapitalize As Boolean, ByVal HaveParameters As Boolean, ByVal DisplayPageNumber As Boolean, ByVal NotAllDocumentLoaded As Boolean) As String
        If PreviewDocument Is Nothing Then
            PreviewDocument = New ReceiptGenerator()
        End If
        PreviewDocument.Reset() 'Очистка майстра
        ' The receipt preview gets the full search name (False), whereas ExecuteFilteredQuery
        ' passes True for the abbreviated one.
        PreviewDocument.DataSource().SetSearchName(BuildSearchName(False)) 'Передача параметра в пустий генератор
        PreviewDocument.SetTestMode(TitleFirstLetterCapitalize)
        ExecuteQuery = PreviewDocument.GenerateReceipt(ReportDocumentRecordSource, HeaderFontSize, HaveParameters, DisplayPageNumber, NotAllDocumentLoaded)
        If HaveParameters = True Then
            PreviewDocument = Nothing
        End If

    End Function

    ''' <summary>
    ''' Unlike ExecuteQuery, this initializes the renderer only when it is newly created, so a
    ''' renderer kept from an earlier run without parameters is not cleared. Detail mode is only
    ''' ever switched on, never back off.
    ''' </summary>
    Public Function ExecuteFilteredQuery(ByVal RecordSource As String, ByVal FontSize As Double, ByVal GroupBy As Boolean, ByVal HaveParameters As Boolean, ByVal DisplayPageNumber As Boolean, ByRef FileName As String) As Boolean
        If FPreviewDocument Is Nothing Then
            FPreviewDocument = New BankSlipRenderer()
            FPreviewDocument.InitializeDocument() 'Очистка майстра
        End If
        FPreviewDocument.GetRecordSource().SetSearchName(BuildSearchName(True)) 'Передача параметра в пустий генератор
        FPreviewDocument.SetGroupByMode(GroupBy)
        ' Detail mode is turned on only when the running instance is a ClientLayout subclass.
        If TypeOf Me Is ClientLayout Then
            FPreviewDocument.SetDetailMode(True)
        End If
        ExecuteFilteredQuery = FPreviewDocument.ExportPdf(RecordSource, FontSize, HaveParameters, DisplayPageNumber)
        ' The file name is stored and handed back through FileName whatever ExportPdf returned,
        ' and GetLastResult reads it later.
        _LastResult = FPreviewDocument.GetFileName()
        FileName = _LastResult
        If HaveParameters = True Then
            FPreviewDocument = Nothing
        End If

    End Function

    ''' <summary>
    ''' Gives the file name from the latest ExecuteFilteredQuery, or an empty string before the
    ''' first one.
    ''' </summary>
    Public Function GetLastResult() As String
        Return _LastResult
    End Function

    Private _LastResult As String = String.Empty

End Class
