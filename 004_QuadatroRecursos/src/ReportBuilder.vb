' Keeps one ESC text printer per report builder, configured at construction from the session's
' default printer.
Option Explicit On
Option Strict Off

Partial Public NotInheritable Class ReportBuilder

#Region "Objetos Privados"
    Private _textPrinter As NORRARA.Impressao.TextPrinterEsc
#End Region

#Region "Construtores"
    Public Sub New()
        ' AppSession.DefaultPrinter must already be set, since its DeviceName selects which
        ' text-print defaults are loaded.
        _textPrinter = New NORRARA.Impressao.TextPrinterEsc(ReportHelper.LoadTextPrintDefault(AppSession.DefaultPrinter.DeviceName, True))

    End Sub
#End Region

End Class
