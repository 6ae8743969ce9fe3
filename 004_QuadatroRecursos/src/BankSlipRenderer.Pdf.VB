Option Explicit On
Option Infer On 

Imports NORRARA


Partial Public NotInheritable Class BankSlipRenderer

#Region "Privadas"

#End Region


#Region "Métodos"

    Private Function GetScaledPageHeight() As Integer
        Return CInt(PdfCreator().PDFGetPageHeight_OnScale / GetRowsPerPage())
    End Function
    Private Function GetRoundedPageHeight() As Decimal
        Return Math.Round(CDec(PdfCreator().PDFGetPageHeight_OnScale / GetRowsPerPage()), 2)
    End Function

    Private Function GetExtraPageHeight() As Integer
        Dim lAltura As Double = GetScaledPageHeight()
        Return CInt(lAltura * _pageCount - lAltura)
    End Function
    Private Function GetExtraPageHeightDecimal() As Decimal
        Dim dbAltura As Double = GetRoundedPageHeight()
        Return CDec((dbAltura * _pageCount) - dbAltura)
    End Function

    Public Function ExportPdf(ByVal tela As String, ByVal zoom As Double, ByVal doublePage As Boolean, ByVal numericScale As Boolean) As Boolean
        Dim msg As String = String.Empty 'Mensagem devolvida pela fonte de registros.
        ExportPdf = False

        If RecordSource().LoadRecord(tela, zoom, _isGroupByMode, msg) Then
            ExportPdf = TryWriteRecord(doublePage, msg, numericScale)
            If Not ExportPdf AndAlso Not Trim(msg) = String.Empty Then Geral.ExibeErros(msg)
        Else
            If Not Trim(msg) = String.Empty Then Geral.ExibeErros(msg)
        End If
    End Function

#End Region

End Class
