Option Explicit On
Option Infer Off
Option Strict On

Imports System.Drawing.Printing
Imports System.Management
Imports System.Security

Namespace Impressao


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Impressão via PrintDocument
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    <SecuritySafeCritical>
    Public NotInheritable Class Printer
        ''' <summary>
        ''' Raised from BeginPrint, so StartPrint always comes before any DrawPage of the same job,
        ''' and handlers can reset per-job state there.
        ''' </summary>
        Public Event StartPrint()
        ''' <summary>
        ''' Handlers draw one page into e.Graphics and set e.HasMorePages. After Cancel has been
        ''' called, this event is not raised for the rest of that job.
        ''' </summary>
        Public Event DrawPage(ByVal e As PrintPageEventArgs)
        Public Event EndPrint()

        ''' <summary>
        ''' Declared WithEvents so the BeginPrint, EndPrint and PrintPage handlers below can forward
        ''' its events to this class's own events.
        ''' </summary>
        Private WithEvents mprtDoc As New PrintDocument
        Private WithEvents mprtPreview As New PrinterPreview

        Private mPrintAction As PrintAction
        Private mCancelPrint As Boolean

        Public Sub New()
            MyBase.New
            ' The preview and Print share this one document, so they use the same printer settings
            ' and the same DrawPage handlers.
            mprtPreview.Document = mprtDoc
        End Sub

        Private Sub mprtDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mprtDoc.BeginPrint
            mCancelPrint = False
            RaiseEvent StartPrint()
        End Sub

        Private Sub mprtDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mprtDoc.EndPrint
            ' Copies the cancel flag into the end-of-job arguments. EndPrint is still raised after
            ' a cancelled job.
            e.Cancel = mCancelPrint
            RaiseEvent EndPrint()
        End Sub

        Private Sub mprtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mprtDoc.PrintPage
            ' After Cancel, the rest of this job stops here; BeginPrint clears the flag for the next job.
            If mCancelPrint Then
                e.Cancel = True
                Return
            End If

            RaiseEvent DrawPage(e)
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Obtém o objeto PrintDocument que será impresso.
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public ReadOnly Property GetDrawHandle() As PrintDocument
            Get
                ' Returns the live document, so changes made by the caller affect both Print and
                ' the preview.
                Return mprtDoc
            End Get
        End Property

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Obtém as Informações da impressora: Nome, Driver, Port...
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public ReadOnly Property GetPrinterInfo() As PrinterSettings
            Get
                ' Returns the document's current settings object. SelectPrinter can replace it, so
                ' re-read this property after a selection instead of holding an old reference.
                Return mprtDoc.PrinterSettings
            End Get
        End Property

        ''' <summary>
        ''' Left empty, so every page uses the document's default page settings.
        ''' </summary>
        Private Sub mprtDoc_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles mprtDoc.QueryPageSettings
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Cancela um documento que está sendo impresso
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub Cancel()
            ' Only sets a flag. The job stops at the next PrintPage, so a page already being drawn
            ' still finishes.
            mCancelPrint = True
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Cancela um documento que está sendo impresso. Este método é um alias para o método Cancel.
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub KillDoc()
            Cancel()
        End Sub
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Envia o documento para a impressora
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub Print()
            Try
                ' Errors are shown through Geral.ExibeErros and are not rethrown. The caller
                ' cannot tell from this method whether the job failed.
                mprtDoc.Print()
            Catch ex As Exception
                Geral.ExibeErros(ex, "Erro Printer.Print")
            End Try
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Envia o documento para a impressora. 
        ''' Este método é um alias para o método Print.
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub EndDoc()
            Print()
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Exibe a janela de preview de impressão.
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub ShowPreview()
            ' Zoom 1 shows the page at 100% each time the preview opens, whatever zoom was used
            ' the last time.
            mprtPreview.PrintPreviewControl.Zoom = 1
            mprtPreview.ShowDialog()
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Gera um arquivo com a extensão txt que contém os dados que seriam impressos
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub PrintToFilePS(Optional ByVal sFileName As String = "")
            ' Set before the dialog so the Print below goes to a file. The cancel exit resets it,
            ' so normal printing is not left redirected.
            mprtDoc.PrinterSettings.PrintToFile = True

            If sFileName.Trim = String.Empty Then
                Dim sfdDialog As New System.Windows.Forms.SaveFileDialog

                'Define as propriedades do Dialog 
                With sfdDialog
                    .Title = "Arquivo ASCII"
                    .FileName = "Arquivo1.txt"

                    'Cria o filtro que será exibido no dialog 
                    ' - no primeiro campo é exibido o texto que será visualizado 
                    ' - no segundo campo são definidas as extensões visualizadas 
                    .Filter = "Arquivo com a extensão (*.txt)|*.txt|Arquivos de Dados (*.dat)|*.dat|Todos os Arquivos (*.*)|*.*"

                    .FilterIndex = 1 'Define filtro default 
                    .AddExtension = False 'Define para não adicionar uma extensão caso não seja digitada uma extensão para o arquivo 
                    .OverwritePrompt = True 'Pede confirmação se a pessoa estiver tentando sobrescrever um arquivo existente. 
                    .ValidateNames = True 'Ativa a verificação de nomes inválidos tais como aqueles que possuem uma /, &, *,...) 
                    .DefaultExt = ".txt" 'Define a extensão padrão como .txt caso não seja definida nenhuma. 
                    .CheckPathExists = True
                    .CheckFileExists = False 'não exige que o arquivo selecionado já exista. 
                End With

                ' Exibe o Dialog e verifica o resultado
                Select Case sfdDialog.ShowDialog
                    ' Any other result, such as Cancel, leaves sFileName empty, and the check
                    ' below ends the method.
                    Case DialogResult.OK, DialogResult.Yes
                        sFileName = sfdDialog.FileName
                End Select

                sfdDialog.Dispose()
                sfdDialog = Nothing

                ' The dialog was cancelled: printing goes back to the printer and nothing is
                ' printed.
                If sFileName.Trim = String.Empty Then
                    mprtDoc.PrinterSettings.PrintToFile = False
                    Exit Sub
                End If
            End If

            ' A name whose extension is not .txt (any case) gets .txt appended. For example,
            ' "relatorio.dat" becomes "relatorio.dat.txt" and "notas" becomes "notas.txt".
            If My.Computer.FileSystem.GetFileInfo(sFileName).Extension.Trim.ToLower <> ".txt" Then sFileName += ".txt"

            ' An existing file with the final name is deleted without asking, even when the name
            ' came from the caller and no overwrite prompt was shown.
            If My.Computer.FileSystem.FileExists(sFileName) Then
                My.Computer.FileSystem.DeleteFile(sFileName)
            End If

            mprtDoc.PrinterSettings.PrintFileName = sFileName
            ' This call has no Try, unlike Print, so a print failure reaches the caller.
            mprtDoc.Print()

            mprtDoc.PrinterSettings.PrintToFile = False
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Exibe uma tela com as configurações de impressão
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Function SelectPrinter(Optional ByRef Copies As Integer = 1, Optional ByRef Landscape As Boolean = False) As Boolean
            Dim dlgDialog As New System.Windows.Forms.PrintDialog
            ' CShort throws OverflowException for values outside -32768..32767 before the dialog
            ' opens.
            dlgDialog.PrinterSettings.Copies = CShort(Copies)
            dlgDialog.PrinterSettings.DefaultPageSettings.Landscape = Landscape

            ' Exibe o Dialog e verifica o resultado
            Select Case dlgDialog.ShowDialog
                Case DialogResult.OK, DialogResult.Yes
                    ' The dialog's settings object replaces the document's, bringing along the
                    ' printer, copies and orientation. On cancel the document keeps its old
                    ' settings and the ByRef arguments stay unchanged.
                    Me.mprtDoc.PrinterSettings = dlgDialog.PrinterSettings
                    Copies = dlgDialog.PrinterSettings.Copies
                    Landscape = dlgDialog.PrinterSettings.DefaultPageSettings.Landscape
                    ' Refreshes the preview so it shows the newly chosen printer and orientation.
                    Me.mprtPreview.Refresh()

                    SelectPrinter = True
                Case Else
                    SelectPrinter = False
            End Select

            ' Disposed on both outcomes. On OK its settings object has already been given to the
            ' document.
            dlgDialog.Dispose()
            dlgDialog = Nothing
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Exibe uma tela com as configurações de impressão
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Function SelectPrinter(ByRef Printer As PrinterInfo, _
                                      Optional ByRef Copies As Integer = 1, _
                                      Optional ByRef Landscape As Boolean = False, _
                                      Optional ExibirErros As Boolean = True, _
                                      Optional ByRef ErrosRetorno As String = "") As Boolean

            ' Stays empty when no installed printer matches, which leads to the error return
            ' below.
            Dim sNomeImp As String = String.Empty

            ''Nome da impressora pode vir em branco dependendo da instalacao realizada
            ''tenta uma forma mais segura de descobrir as impressoras validas
            For Each sLinha As String In InstalledPrinters()
                ' Checks both DeviceName and Name, ignoring case, against the installed list. The
                ' installed list's spelling is the name that gets stored.
                If (sLinha.Equals(Printer.DeviceName, StringComparison.InvariantCultureIgnoreCase) OrElse
                    sLinha.Equals(Printer.Name, StringComparison.InvariantCultureIgnoreCase)) Then
                    sNomeImp = sLinha
                    Exit For
                End If
            Next

            ' ErrosRetorno is only assigned on this failure path. On success it keeps whatever the
            ' caller passed in.
            If sNomeImp.Length = 0 Then
                ErrosRetorno = "Erro Printer.SelectPrinter: Nome da Impressora não foi definido pelo chamador ou não foi possível identificar corretamente o nome da impressora"
                If ExibirErros Then
                    Geral.ExibeErros(ErrosRetorno)
                End If
                Return False
            End If

            ' No dialog is shown here. Printer, copies and orientation are applied directly, and
            ' CShort overflows for copies above 32767.
            mprtDoc.PrinterSettings.PrinterName = sNomeImp
            mprtDoc.PrinterSettings.Copies = CShort(Copies)
            mprtDoc.PrinterSettings.DefaultPageSettings.Landscape = Landscape

            mprtPreview.Refresh()
            Return True
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Destruidor dos objetos print e print preview
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Sub Dispose()
            ' Each field is set to Nothing after disposal, so a second call does nothing. After
            ' this call the instance can no longer print or preview.
            If Not (Me.mprtDoc Is Nothing) Then
                Me.mprtDoc.Dispose()
                Me.mprtDoc = Nothing
            End If

            If Not (Me.mprtPreview Is Nothing) Then
                Me.mprtPreview.Dispose()
                Me.mprtPreview = Nothing
            End If
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Mostra a listagem de impressoras instaladas na maquina
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Shared Function InstalledPrinters() As PrinterSettings.StringCollection
            ' Shared, so it can be used without an instance. SelectPrinter and PrinterExists
            ' compare names against this list.
            Return PrinterSettings.InstalledPrinters
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Define determinada impressora como padrão da rede.
        ''' </summary>
        ''' <param name="newDefaultPrinterName">Impressora que se deseja definir como padrão</param>
        ''' <param name="ErrorMessage">Definido somente em eventuais erros</param>
        ''' <returns>True caso o procedimento seja executado com sucesso e False caso haja alguma inconsistência</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function SetDefaultPrinter(ByVal newDefaultPrinterName As String, Optional ByRef ErrorMessage As String = "") As Boolean
            Try
                Dim mgmtQry As ManagementObjectSearcher = New ManagementObjectSearcher("Select * From Win32_Printer")
                ' mgmtQuery - is created to search for Printer objects
                Dim PrinterList As ManagementObjectCollection = mgmtQry.Get
                ' PrintList is a collection of objects returned by the above query

                Dim PrintDialog As PrintDialog = New PrintDialog()
                Dim DefaultPrinterName As String = PrintDialog.PrinterSettings.PrinterName

                ' Loop through the enumerators of PrintList 
                For Each objPrinter As ManagementObject In PrinterList
                    ' The comparison trims and ignores case. Only the first matching printer is
                    ' made default, and the method returns right after the WMI call.
                    If LCase$(Trim$(CStr(objPrinter.Item("Name")))) = LCase$(Trim$(newDefaultPrinterName)) Then
                        ' Call InvokeMethod to perform the method - SetDefaultPrinter
                        Dim args As Object() = New [Object](1) {}
                        ' The WMI method's return value is not inspected. True means a matching
                        ' printer was found and the call did not throw.
                        objPrinter.InvokeMethod("SetDefaultPrinter", args)
                        Return True
                    End If
                Next

            Catch ex As Exception
                ' Process can fail - so ensure error is caught
                ErrorMessage = "Failed to set Default Printer. Error: " + ex.Message
            End Try

            ' Reached when no name matches, with ErrorMessage left unchanged, or after a WMI
            ' exception.
            Return False
        End Function

        ''' <summary>
        ''' Obtém informação da impressora informada 
        ''' </summary>
        ''' <param name="printerName">Impressora de interesse; informe "default" para obter a impressora padrão do Windows</param>
        ''' <returns></returns>
        Public Shared Function GetPrinterInfoEx(printerName As String) As PrinterInfo
            ' Matches a Win32_Printer entry by name, trimmed and ignoring case, or the Windows
            ' default when printerName is "default". Returns the first match, or Nothing when none
            ' matches.
            ' Under Mono, WMI (System.Management) throws NotImplementedException: the printers of
            ' System.Drawing.Printing answer instead (added for 004, whose start asks the default printer).
            Try
            Dim printerInfoSearch As New ManagementObjectSearcher("SELECT * FROM Win32_Printer")
            ' informações das impressoras
            If printerInfoSearch Is Nothing = False Then
                ' OK, nenhum problema com o objeto de coleção
                Dim printers As ManagementObjectCollection
                Try
                    printers = printerInfoSearch.[Get]()
                Catch ex As NotImplementedException
                    ' No WMI (Mono): the printers the print system knows, without driver or port.
                    Return GetPrinterInfoSemWmi(printerName)
                End Try
                If printers Is Nothing = False Then
                    ' mais de uma leitura
                    '/---------------------------------------------------
                    For Each objPrinter As ManagementObject In printers
                        ' inspecionar as propriedades da impressora sob as informações da objPrinter
                        If LCase$(Trim$(CStr(objPrinter.Item("Name")))) = LCase$(Trim$(printerName)) OrElse
                           (LCase$(Trim$(printerName)) = "default" And CBool(objPrinter.Item("Default"))) Then

                            Dim sPrinterInfo As New PrinterInfo
                            With sPrinterInfo
                                ' DeviceName gets the WMI DriverName, not the queue name. Only
                                ' Name holds the name the spooler knows.
                                .Name = CStr(objPrinter.Item("Name"))
                                .DeviceName = CStr(objPrinter.Item("DriverName"))
                                .Port = CStr(objPrinter.Item("Port"))
                            End With

                            ' The first match wins, so when matching "default" the loop stops at
                            ' the printer that is flagged Default.
                            Return sPrinterInfo

                        End If

                    Next
                    '/---------------------------------------------------
                End If
            End If
            Catch ex As NotImplementedException
                Dim settings As New System.Drawing.Printing.PrinterSettings()
                For Each installed As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    settings.PrinterName = installed
                    If LCase$(Trim$(installed)) = LCase$(Trim$(printerName)) OrElse
                       (LCase$(Trim$(printerName)) = "default" AndAlso settings.IsDefaultPrinter) Then
                        Dim sPrinterInfo As New PrinterInfo
                        sPrinterInfo.Name = installed
                        sPrinterInfo.DeviceName = installed
                        sPrinterInfo.Port = String.Empty
                        Return sPrinterInfo
                    End If
                Next
            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Obtem informações de impressora
        ''' </summary>
        ''' <returns>informações da impressora padrão do Windows</returns>
        Private Shared Function GetPrinterInfoSemWmi(printerName As String) As PrinterInfo
            Dim ajustes As New System.Drawing.Printing.PrinterSettings()
            Dim nome As String = If(LCase$(Trim$(printerName)) = "default", ajustes.PrinterName, printerName)
            For Each instalada As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If LCase$(Trim$(instalada)) = LCase$(Trim$(nome)) Then
                    Dim sPrinterInfo As New PrinterInfo
                    sPrinterInfo.Name = instalada
                    sPrinterInfo.DeviceName = String.Empty
                    sPrinterInfo.Port = String.Empty
                    Return sPrinterInfo
                End If
            Next
            Return Nothing
        End Function

        Public Shared Function GetDefaultWindowsPrinter() As PrinterInfo
            ' Relies on the "default" keyword. An installed printer actually named "default" would
            ' match by name as well.
            Return GetPrinterInfoEx("default")
        End Function

        ''' <summary>
        ''' Diz se determinada impressora está instalada
        ''' </summary>
        ''' <returns>True para sim, False para não</returns>
        Public Shared Function PrinterExists(ByVal PrinterName As String) As Boolean
            ' PrinterName must not be Nothing, because calling Equals on it would throw
            ' NullReferenceException. The check ignores case but does not trim.
            For Each sLinha As String In InstalledPrinters()
                If PrinterName.Equals(sLinha, StringComparison.InvariantCultureIgnoreCase) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Exibe uma tela com as impressoras instaladas para que o usuário escolha. 
        ''' </summary>
        ''' <param name="PrinterInfo"></param>
        ''' <returns></returns>
        Public Shared Function SelectPrinter2(ByRef PrinterInfo As PrinterInfo) As Boolean

            Dim PrintDialog As New System.Windows.Forms.PrintDialog

            ' The dialog only picks a printer. Selection, page-range and print-to-file options are
            ' hidden.
            PrintDialog.AllowSelection = False
            PrintDialog.AllowPrintToFile = False
            ' No caso de impressão em ticket não podia imprimir malucamente em arquivo....
            PrintDialog.AllowCurrentPage = False
            PrintDialog.AllowSomePages = False

            '// Exibe o Dialog e verifica o resultado 
            Select Case PrintDialog.ShowDialog
                Case DialogResult.OK, DialogResult.Yes
                    ' Returns True even when no WMI entry matches the chosen name; in that case
                    ' PrinterInfo becomes Nothing.
                    PrinterInfo = GetPrinterInfoEx(PrintDialog.PrinterSettings.PrinterName)
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class


End Namespace
