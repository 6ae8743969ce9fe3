' Merges several PDF files into one output file and adds a bookmark for each input that points at
' that input's first page. A first pass opens each file only to count its pages. Any failure
' returns False with the message in ErrosRetorno.
Namespace PDF
Public Class PDFSplit

    Public Structure PdfBookmarkInfo
        Public File As String
        Public Id As String
    End Structure

    Public Shared Function Join(ByVal Files() As PdfBookmarkInfo, ByVal FileDest As String, Optional BookmarkPrefix As String = "", Optional ByRef ErrosRetorno As String = "") As Boolean
        Dim vRes As Syncfusion.Pdf.PdfDocument
        Dim appendix As Syncfusion.Pdf.Parsing.PdfLoadedDocument
        Dim sumPageCount As Integer

        Try

            Dim listFilesPdf As New List(Of String)
            Dim dctpageNumber As New Dictionary(Of String, Integer)

            ' Start pages are 1-based: inputs of 3 and 5 pages map their Ids to 1 and 4.
            sumPageCount = 1
            For Each itemPdf In Files
                Dim fileTransitory = Trim(itemPdf.File)
                Dim fileId = Trim(itemPdf.Id)

                listFilesPdf.Add(fileTransitory)
                ' A repeated trimmed Id makes Add throw, which ends in the Catch.
                dctpageNumber.Add(fileId, sumPageCount)

                appendix = New Syncfusion.Pdf.Parsing.PdfLoadedDocument(fileTransitory)
                sumPageCount += appendix.Pages.Count
                appendix.Close()
                appendix.Dispose()
                appendix = Nothing
            Next

            ' Merge PDF documents.
            vRes = Syncfusion.Pdf.PdfDocument.Merge(listFilesPdf.ToArray)

            Using vRes
                Dim elementPdfDct As KeyValuePair(Of String, Integer)
                For Each elementPdfDct In dctpageNumber
                    ' The stored start is 1-based, hence -1 for the page index; BookmarkPrefix is
                    ' put before each Id.
                    vRes.Bookmarks.Add(BookmarkPrefix & elementPdfDct.Key).Destination = New Syncfusion.Pdf.Interactive.PdfDestination(vRes.Pages(elementPdfDct.Value - 1))
                Next
                vRes.Save(FileDest)
            End Using


            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function
End Class
End Namespace
