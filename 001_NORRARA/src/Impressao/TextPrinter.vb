Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.InteropServices

Namespace Impressao

    ''' ////////////////////////////////////
    ''' <summary>
    ''' Impressão via arquivo formato texto. Aceita comandos ESC padrão de formatação
    ''' </summary>
    ''' ////////////////////////////////////
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class TextPrinter
        ''' ***********************************
        ''' <summary>
        ''' Create a New printer And retrieve the handle To the printer.
        ''' </summary>
        ''' <param name="src">Name of the printer (as it appears in Printers Setup).</param>
        ''' <param name="hPrinter">Handle to the printer.</param>
        ''' <param name="pd">Printer Defaults (don't use this).</param>
        ''' <returns>true if succeeds, false if fails.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="OpenPrinterW", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function OpenPrinter(ByVal src As String, ByRef hPrinter As IntPtr, ByVal pd As IntPtr) As Boolean
        End Function

        ''' ***********************************
        ''' <summary>
        ''' Closes the printer Handle acquired with OpenPrinter().
        ''' </summary>
        ''' <param name="hPrinter">Handle to the printer to be closed.</param>
        ''' <returns>true if succeeds, false if fails.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="ClosePrinter", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        ''' ***********************************
        ''' <summary>
        ''' The StartDocPrinter() Function starts a print job on the specified printer
        ''' </summary>
        ''' <param name="hPrinter">Handle to the printer.</param>
        ''' <param name="level">Version of the structure pointed to via pDI.</param>
        ''' <param name="pDI">See documentation in ddk.</param>
        ''' <returns>true if succeeds, false if fails.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="StartDocPrinterW", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal level As Int32, ByRef pDI As DOCINFOW) As Boolean
        End Function

        ''' ***********************************
        ''' <summary>
        ''' The EndDocPrinter() Function ends a print job on the specified printer
        ''' </summary>
        ''' <param name="hPrinter">Handle to the printer.</param>
        ''' <returns>true if succeeds, false if fails.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="EndDocPrinter", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        ''' ***********************************
        ''' <summary>
        ''' Start a page on the specified printer.
        ''' </summary>
        ''' <param name="hPrinter">Handle to the printer.</param>
        ''' <returns>true if succeeds, false if fails.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="StartPagePrinter", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        ''' ***********************************
        ''' <summary>
        ''' End a page on the specified printer.
        ''' </summary>
        ''' <param name="hPrinter">Handle to the printer.</param>
        ''' <returns>true if successful, false if not.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="EndPagePrinter", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Boolean
        End Function

        ''' ***********************************
        ''' <summary>
        ''' Write a rawdata to the specified printer.
        ''' </summary>
        ''' <param name="hPrinter">Handle to the printer.</param>
        ''' <param name="pBytes">Data to be written to the printer.</param>
        ''' <param name="dwCount">The number of bytes to write.</param>
        ''' <param name="dwWritten">Actual number of bytes written.</param>
        ''' <returns>true if successful, false if not successful.</returns>
        ''' ***********************************
        <DllImport("winspool.Drv", EntryPoint:="WritePrinter", CharSet:=CharSet.Unicode, _
           SetLastError:=True, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
        Public Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal pBytes As IntPtr, ByVal dwCount As Int32, ByRef dwWritten As Int32) As Boolean
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Pointer to a string containing the document name, Pointer to a string containing 
        ''' the name of an output file, Pointer to a string containing the types of the data 
        ''' used to record the print job. e.g. "RAW" or "RAW [FF appended]" or "RAW [FF auto]. 
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
        Public Structure DOCINFOW
            ''' <summary>
            ''' Sequential layout with LPWStr fields matches the DOC_INFO_1W structure that
            ''' StartDocPrinterW reads at level 1. Field order must not change.
            ''' </summary>
            <MarshalAs(UnmanagedType.LPWStr)> Public pDocName As String
            ''' <summary>
            ''' Left as Nothing, so the job goes to the printer's port rather than to a file.
            ''' </summary>
            <MarshalAs(UnmanagedType.LPWStr)> Public pOutputFile As String
            ''' <summary>
            ''' "RAW" makes the spooler pass the bytes through unchanged, so ESC control codes reach
            ''' the printer as written.
            ''' </summary>
            <MarshalAs(UnmanagedType.LPWStr)> Public pDataType As String
        End Structure

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Esta variável particular foi utilizada para armazenar determinados comportamentos de 
        ''' impressão e saber qual padrão de impressora está em uso. 
        ''' Não deve ser usada para aplicação.
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Private mvPrinterModel As String = String.Empty
        Private mvPrinterBold As String = String.Empty
        Private mvPrinterItalicOn As String = String.Empty
        Private mvPrinterItalicOff As String = String.Empty
        Private mvPrintUnderOn As String = String.Empty
        Private mvPrintUnderOff As String = String.Empty
        Private mvPrintCondensedOn As String = String.Empty
        Private mvPrintCondensedOff As String = String.Empty
        Private mvPrintDoubleWidthOn As String = String.Empty
        Private mvPrintDoubleWidthOff As String = String.Empty
        Private mvPrintDoubleHeightOn As String = String.Empty
        Private mvPrintDoubleHeightOff As String = String.Empty
        Private mvPrintNegativeOn As String = String.Empty
        Private mvPrintNegativeOff As String = String.Empty
        Private mvPrintCancel As String = String.Empty
        Private mvPrintForm As String = String.Empty
        Private _sPrinterDeviceName As String = String.Empty
        Private mPrintModoFisico As TextPrinterEsc = Nothing


        ''' <summary>
        ''' The name is stored exactly as given and passed to OpenPrinter on every PrintText. It is
        ''' not checked against the installed printers here.
        ''' </summary>
        Public Sub New(ByRef sPrinterDeviceName As String, ByVal vPrinterModel As TextPrinterEsc.PadroesImpressaoModoTexto)
            Me._sPrinterDeviceName = sPrinterDeviceName
            Me.mPrintModoFisico = New TextPrinterEsc(vPrinterModel)
        End Sub

        Public ReadOnly Property PrinterModel As TextPrinterEsc
            Get
                Return Me.mPrintModoFisico
            End Get
        End Property

        Public ReadOnly Property ActivePrinter As String
            Get
                Return Me._sPrinterDeviceName
            End Get
        End Property

        ''' <summary>
        ''' Envia string para a impressora informada, processando caracteres especiais
        ''' </summary>
        ''' <param name="TextToPrint">Dados a serem enviados para impressão</param>
        ''' <param name="CharConvertToASCII">Informar TRUE caso seja necessário realizar a validação de caracteres especiais (valores acima de 127)</param>
        Public Sub PrintText(TextToPrint As String, Optional ByVal CharConvertToASCII As Boolean = True)
            If CharConvertToASCII = True Then
                ' Conversion runs before the length is taken, so the count below matches the
                ' converted text.
                TextToPrint = TextPrinterEsc.ImpConverte(TextToPrint, True)
            End If

            ' The count is in characters. StringToCoTaskMemAnsi writes one byte per character
            ' under a single-byte ANSI code page, so, for example, "ABC" plus ESC gives 4 bytes.
            Dim bcByteCount As Integer = TextToPrint.Length
            ' This unmanaged copy is what WritePrinter reads from. It must stay allocated until
            ' SendBytesToPrinter returns and is freed right after.
            Dim nPtrToByteString As IntPtr = System.Runtime.InteropServices.Marshal.StringToCoTaskMemAnsi(TextToPrint)

            Dim bPrinted As Boolean = SendBytesToPrinter(Me._sPrinterDeviceName, nPtrToByteString, bcByteCount)
            System.Runtime.InteropServices.Marshal.FreeCoTaskMem(nPtrToByteString)
            If Not bPrinted Then
                Throw New InvalidOperationException("Não foi possível imprimir na impressora " & Me._sPrinterDeviceName)
            End If
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Mostra a listagem de impressoras instaladas na maquina
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public Shared Function InstalledPrinters() As System.Drawing.Printing.PrinterSettings.StringCollection
            ' Delegates to Printer, so both classes list the same printer names.
            Return Printer.InstalledPrinters
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Chamando a APIAPI passOS BYTES para a impressora que esta para enviar dados como Impressão.
        ''' </summary>
        ''' <param name="szPrinterName">Impressora Device-name</param>
        ''' --------------------------------------------------------------------------------
        Public Shared Function SendBytesToPrinter(ByVal szPrinterName As String, _
                                                  ByVal pBytes As IntPtr, _
                                                  ByVal dwCount As Int32) As Boolean

            ' Sends dwCount bytes from pBytes as one RAW job with a single page. Returns True only
            ' when WritePrinter reports success, even if dwWritten ends up smaller than dwCount.
            Dim hPrinter As IntPtr = Nothing
            ' O manipulador de impressora.
            Dim di As New DOCINFOW
            ' Descreve o documento (nome, caminho, tipo de dados).
            Dim dwWritten As Integer   ' O número de bytes realmente gravados.
            ' Iniciar a pedir ao dispositivo gráfico-name.

            di.pDocName = "My Document"

            ' Escrevemos crua informação-tipo s (não podemos informar o Guid!).
            di.pDataType = "RAW"

            ' Iniciar o documento de impressão.
            Dim bSuccess As Boolean = False

            ' Assume abertura de falha.
            ' OpenPrinter associados uma lidar com uma impressora.
            If OpenPrinter(szPrinterName, hPrinter, IntPtr.Zero) Then

                ' StartDocPrinter iniciar o processo de impressão.
                If StartDocPrinter(hPrinter, 1, di) Then
                    ' EndPagePrinter runs only for a started page, and EndDocPrinter only for a
                    ' started document. This nesting mirrors the order in which they were opened.
                    If StartPagePrinter(hPrinter) Then
                        ' Finalmente, escrever os dados.
                        bSuccess = WritePrinter(hPrinter, pBytes, dwCount, dwWritten)
                        ' Called whatever the write result, so the page is closed even after a
                        ' failed write.
                        EndPagePrinter(hPrinter)
                    End If

                    ' EndDocPrinter dados de Print Flush e dizer o gerente de spool, se terminou ou não a impressão.
                    EndDocPrinter(hPrinter)
                End If

                ' ClosePrinter verificar tudo - essencial!
                ClosePrinter(hPrinter)

            End If

            ' bSuccess also stays False when OpenPrinter, StartDocPrinter or StartPagePrinter
            ' fails, so any of these failures returns False.
            If (Not bSuccess) Then

                ' Obtém o último erro.

                Dim nError As Integer = Marshal.GetLastWin32Error

            End If

            ' Retornar sucesso / falha de ligar para WritePrinter.
            Return bSuccess

        End Function


    End Class

End Namespace
