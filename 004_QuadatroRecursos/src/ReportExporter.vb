' Exports invoice data for a date range in several formats: most routes build the data through
' BuildReport and then hand it to a separate writer type. BuildReport creates a new InvoiceBuilder
' on every call and wires all six of its events to private raisers, so anyone subscribed to this
' class receives progress, status, count, start and stop notifications during each build. The
' writers used by ExportWorkbook and ExportDocument call back into ObtemPeriodoCondominio to read
' a period string from the database. ExportCsv is the only export that does not go through
' BuildReport.
Partial Public NotInheritable Class ReportExporter

#Region "Eventos"

    ''' <summary>
    ''' Only the private notifier methods below raise these events, and those methods run only when
    ''' BuildReport has wired them to a builder.
    ''' </summary>
    Public Event ProgressChanged As ProgressChangedHandler
    Public Event Message As MessageHandler
    Public Event Completed As CompletedHandler
    Public Event CountChanged As CountChangedHandler
    Public Event Started As StartedHandler
    Public Event Stopped As StoppedHandler

    Public Delegate Sub StoppedHandler()
    Public Delegate Sub CompletedHandler()
    Public Delegate Sub CountChangedHandler(ByVal count As Integer)
    Public Delegate Sub StartedHandler()
    Public Delegate Sub ProgressChangedHandler(ByVal progresso As Integer, ByVal status As String)
    Public Delegate Sub MessageHandler(ByVal status As String)

    ''' <summary>
    ''' With two AtualizaStatus overloads, AddHandler binds whichever one matches each builder
    ''' event's delegate signature, so a single name serves both the progress event and the status
    ''' event.
    ''' </summary>
    Private Sub AtualizaStatus(ByVal Progresso As Integer, ByVal Status As String)
        RaiseEvent ProgressChanged(Progresso, Status)
    End Sub

    Private Sub AtualizaStatus(ByVal Status As String)
        RaiseEvent Message(Status)
    End Sub

    Private Sub NotificaConclusao()
        RaiseEvent Completed()
    End Sub

    Private Sub AtualizaContagem(ByVal Contagem As Integer)
        RaiseEvent CountChanged(Contagem)
    End Sub

    ''' <summary>
    ''' BuildReport attaches this to the builder's Finished event, so Started is raised when the
    ''' builder raises Finished, not when BuildReport begins.
    ''' </summary>
    Private Sub NotificaInicio()
        RaiseEvent Started()
    End Sub

    Private Sub NotificaParada()
        RaiseEvent Stopped()
    End Sub

#End Region

#Region "Regras de Funcionamento"

    Public Function BuildReport(ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByVal ConectaLocal As Boolean, ByVal Condominio As Boolean, ByVal SimulaPagamento As Boolean, ByVal OrdenaCondominio As Boolean, ByVal Ignorados As String()) As InvoiceBuilder.InvoiceData
        ' A Nothing list becomes an empty array, so the builder always receives an array.
        If Ignorados Is Nothing Then
            Ignorados = New String() {}
        End If
        ' A fresh builder on each call keeps handlers from piling up across calls. Handlers are
        ' attached before BuildInvoiceData so that events raised during the build are relayed.
        Dim p_gq As New InvoiceBuilder
        AddHandler p_gq.Progress, AddressOf AtualizaStatus
        AddHandler p_gq.Status, AddressOf AtualizaStatus
        AddHandler p_gq.Completed, AddressOf NotificaConclusao
        AddHandler p_gq.Count, AddressOf AtualizaContagem
        AddHandler p_gq.Finished, AddressOf NotificaInicio
        AddHandler p_gq.Closed, AddressOf NotificaParada
        Return p_gq.BuildInvoiceData(DataInicial, DataFinal, ConectaLocal, Condominio, SimulaPagamento, OrdenaCondominio, Ignorados)
    End Function

#End Region

#Region "Funções Privadas"

    Private Sub ObtemPeriodoCondominio(ByVal Condominio As String, ByRef Periodo As String)
        ' Val returns 0 for text with no leading number, so a missing or non-numeric field yields
        ' 0, and the second lookup then uses 0 as its key.
        Dim funcao As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685207), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Condominio & StringResources.GetCachedString(1276645316), False)))
        Periodo = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085833), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & CStr(funcao), False)
    End Sub

    Private Sub ObtemPeriodoCondominio(ByVal Condominio As String, ByVal Funcao As Integer, ByVal MaxFuncao As Integer, ByVal ConexaoInt As Boolean, ByVal NomeDB As String, ByVal OutrasFuncoes As Boolean, ByRef Periodo As String)
        Dim Max As Integer = 0
        ' Max stays 0 unless OutrasFuncoes is set, and the final lookup then uses 0. ConexaoInt
        ' chooses which column is read, and only the other branch adds MaxFuncao to the filter.
        If OutrasFuncoes Then
            If ConexaoInt Then
                Max = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979125), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Condominio & StringResources.GetCachedString(1276870915) & CStr(Funcao), False)))
            Else
                Max = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979125), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & Condominio & StringResources.GetCachedString(1276870915) & CStr(Funcao) & StringResources.GetCachedString(1277052218) & CStr(MaxFuncao), False)))
            End If
        End If
        ' Unlike the two-argument overload, this filter is built from NomeDB and Max rather than
        ' Condominio.
        Periodo = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085833), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & NomeDB & StringResources.GetCachedString(1277086302) & CStr(Max), False)
    End Sub

#End Region

#Region "Funções Públicas"

    Public Function ExportWorkbook(ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByRef Msg As String, ByVal BaseLocal As String, ByVal Exibicao As Boolean, ByVal BaseRemota As String, ByVal QUsuarios As String, ByVal ContraSenha As Boolean, ByVal Condominio As Boolean, ByVal Arquivo As String, ByVal Email As Boolean, ByVal OrdenaCondominio As Boolean) As Boolean
        Try
            ' The builder flags are fixed here: ConectaLocal False, SimulaPagamento False, no
            ' ignored entries. Only Condominio and OrdenaCondominio come from the caller.
            Dim p_Result As InvoiceBuilder.InvoiceData = BuildReport(DataInicial, DataFinal, False, Condominio, False, OrdenaCondominio, New String() {})
            Dim grafica As New TextReportWriter
            ' Both writer callbacks are routed to ObtemPeriodoCondominio, and each event binds the
            ' overload whose parameters match its delegate.
            AddHandler grafica.IdentificarValorSubTrib, AddressOf ObtemPeriodoCondominio
            AddHandler grafica.IdentificarCodCli, AddressOf ObtemPeriodoCondominio
            Return grafica.Generate(p_Result, Msg, BaseLocal, Exibicao, BaseRemota, QUsuarios, ContraSenha, Arquivo, Email)
        Catch ex As Exception
            ' Any failure while building or writing is returned in Msg as the full exception text,
            ' and the method returns False instead of throwing.
            Msg = ex.ToString
            Return False
        End Try
    End Function

    Public Function ExportTextFile(ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByRef Msg As String, ByVal Caminho As String, ByVal OrdenaCondominio As Boolean) As Boolean
        Try
            ' This is the only export that passes ConectaLocal True and SimulaPagamento True, and
            ' it always forces Condominio to False.
            Dim p_Result As InvoiceBuilder.InvoiceData = BuildReport(DataInicial, DataFinal, True, False, True, OrdenaCondominio, New String() {})
            Dim exportador As New FiscalReportExporter2
            Return exportador.Generate(p_Result, Msg, Caminho)
        Catch ex As Exception
            Msg = ex.ToString
            Return False
        End Try
    End Function

    Public Function ExportDocument(ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByVal Layout As FiscalTextExporter.ExportLayout, ByVal Exibicao As Boolean, ByVal BaseLocal As String, ByVal BaseRemota As String, ByVal ContraSenha As Boolean, ByVal Condominio As Boolean, ByVal Email As Boolean, ByVal criarBackup As Boolean, ByRef Msg As String, ByVal OrdenaCondominio As Boolean, ByVal Ignorados As String()) As Boolean
        ' There is no Try here, so exceptions from BuildReport or the exporter reach the caller
        ' rather than being placed in Msg. This is the only public export that passes the caller's
        ' Ignorados list through.
        Dim exportador As New FiscalTextExporter
        Dim p_Result As InvoiceBuilder.InvoiceData = BuildReport(DataInicial, DataFinal, False, Condominio, False, OrdenaCondominio, Ignorados)
        AddHandler exportador.CfopResolver, AddressOf ObtemPeriodoCondominio
        AddHandler exportador.ProductCodeResolver, AddressOf ObtemPeriodoCondominio
        Return exportador.GenerateDocument(p_Result, Layout, Exibicao, BaseLocal, BaseRemota, Email, criarBackup, ContraSenha, Msg, False)
    End Function

    Public Function ExportCsv(ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByVal Condominio As Boolean, ByVal Caminho As String, ByRef Msg As String, ByVal QUsuarios As String) As Boolean
        ' BuildReport is bypassed entirely, so none of this class's events are raised for this
        ' export.
        Return New ReportExporter3().ExportPeriodZip(DataInicial, DataFinal, Condominio, Caminho, Msg, QUsuarios)
    End Function

    Public Function ExportXml(ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByVal BaseLocal As String, ByVal Caminho As String, ByVal Exibicao As Boolean, ByRef Msg As String, ByVal Condominio As Boolean, ByVal ContraSenha As Boolean, ByVal OrdenaCondominio As Boolean) As Boolean
        ' There is also no Try here. DataInicial and DataFinal are passed to the writer a second
        ' time, alongside the data already built from them.
        Dim p_Result As InvoiceBuilder.InvoiceData = BuildReport(DataInicial, DataFinal, False, Condominio, False, OrdenaCondominio, New String() {})
        Return New FiscalReportExporter().WriteFiscalReport(p_Result, BaseLocal, DataInicial, DataFinal, Caminho, Exibicao, Msg, Condominio, ContraSenha)
    End Function

#End Region

End Class
