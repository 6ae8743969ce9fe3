' Queues pages of text, each with its own font and color, and prints each entry as one physical
' page through Printer. Callers add pages with NewPage before calling Print. When a job begins,
' StartPrint resets mPageCount; each DrawPage then draws the entry at that index and advances it.
' The list is never cleared, so another Print repeats every queued page.
Namespace Impressao

    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class SimplePrinter

        Private WithEvents mPrinter As Printer = Nothing
        Private mPages As New List(Of PageItem)
        ''' <summary>
        ''' Index of the next queued page to draw; only StartPrint resets it.
        ''' </summary>
        Private mPageCount As Integer = 0

        Private Structure PageItem
            Dim _text As String
            Dim _font As Font
            Dim _color As Color
        End Structure

        Public Sub New()
            mPages = New List(Of PageItem)
            mPrinter = New Printer
        End Sub

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Propriedade de alto nível apontando para a classe utilizada para impressão
        ''' </summary>
        ''' --------------------------------------------------------------------------------
        Public ReadOnly Property Printer As Printer
            Get
                Return mPrinter
            End Get
        End Property

        Public Sub Print()
            Printer.Print()
        End Sub

        Public Sub NewPage(Text As String, Font As Font, _
                           Optional ForeColor As KnownColor = KnownColor.Black)
            Dim vInfo As New PageItem
            vInfo._text = Text
            vInfo._font = Font
            vInfo._color = Color.FromKnownColor(ForeColor)
            mPages.Add(vInfo)
        End Sub

        Private Sub Printer_DrawPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mPrinter.DrawPage
            ' With three pages queued, mPageCount 0 and 1 set HasMorePages because they are below
            ' 2, and 2 clears it, ending the job; with none queued nothing is drawn and
            ' HasMorePages keeps its default.
            If mPageCount <= (mPages.Count - 1) Then
                Dim vInfo As PageItem = mPages(mPageCount) ''criei a variável para otimizar a codificação
                ' Text wraps inside the full page bounds, ignoring margins.
                Dim r As New RectangleF(0, 0, e.PageBounds.Width, e.PageBounds.Height)

                Using vBrush As New SolidBrush(vInfo._color)
                    e.Graphics.DrawString(vInfo._text, vInfo._font, vBrush, r)
                End Using

                vInfo = Nothing

                'Esta última página? Tem mais?
                e.HasMorePages = (mPageCount < (mPages.Count - 1))

                'Ok, pula para próxima página
                mPageCount += 1
            End If
        End Sub

        Private Sub Printer_StartPrint() Handles mPrinter.StartPrint
            mPageCount = 0
        End Sub

    End Class

End Namespace
