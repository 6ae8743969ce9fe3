' Constructing an instance creates the text printer from the default print settings of the
' session's default printer.
Option Strict On
Option Explicit On

Imports NORRARA.Impressao

Partial Public NotInheritable Class ReportBuilder3

    ''' <summary>
    ''' Set by the constructor, so it is already assigned when other instance members run.
    ''' </summary>
    Private _textPrinter As TextPrinterEsc

    Public Sub New()
        Me._textPrinter = New TextPrinterEsc(ReportHelper.LoadTextPrintDefault(AppSession.DefaultPrinter.DeviceName, True))
    End Sub
End Class
