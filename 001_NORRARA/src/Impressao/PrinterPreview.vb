Namespace Impressao

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' A classe PrinterPreview pode ser utilizada para exibição no preview de impressão 
    ''' para a classe Printer deste mesmo namespace.
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    <System.Security.SecuritySafeCritical()> _
    <System.Drawing.ToolboxBitmapAttribute(GetType(System.Windows.Forms.PrintPreviewDialog))> _
    Public NotInheritable Class PrinterPreview
        Inherits PrintPreviewDialog

    End Class

End Namespace
