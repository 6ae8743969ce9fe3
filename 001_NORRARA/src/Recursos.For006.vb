' Added for 006_My (RepVendas): the images and icons its screens load from the libraries'
' resources are not in this code (and the resource lookup takes a hidden name part), so a missing
' image or icon is given as a blank placeholder, as the project's rules ask.
Partial Public NotInheritable Class Recursos

    ''' <summary>A blank (transparent) square image of the size asked, 16 when none.</summary>
    Friend Shared Function ImagemEmBranco(ByVal Tamanho As Integer) As Image
        If Tamanho <= 0 Then Tamanho = 16
        Return New Bitmap(Tamanho, Tamanho)
    End Function

    ''' <summary>A blank (transparent) 32-bit icon of the size asked, 16 when none.</summary>
    Friend Shared Function IconeEmBranco(ByVal Tamanho As Integer) As Icon
        If Tamanho <= 0 OrElse Tamanho > 255 Then Tamanho = 16
        Dim mascara As Integer = ((Tamanho + 31) \ 32) * 4 * Tamanho
        Dim cores As Integer = Tamanho * Tamanho * 4
        Using ms As New IO.MemoryStream(), w As New IO.BinaryWriter(ms)
            ' ICONDIR and one ICONDIRENTRY
            w.Write(CShort(0)) : w.Write(CShort(1)) : w.Write(CShort(1))
            w.Write(CByte(Tamanho)) : w.Write(CByte(Tamanho)) : w.Write(CByte(0)) : w.Write(CByte(0))
            w.Write(CShort(1)) : w.Write(CShort(32)) : w.Write(40 + cores + mascara) : w.Write(22)
            ' BITMAPINFOHEADER (height doubled for the AND mask), then colour and mask bits, all zero
            w.Write(40) : w.Write(Tamanho) : w.Write(Tamanho * 2) : w.Write(CShort(1)) : w.Write(CShort(32))
            w.Write(0) : w.Write(cores + mascara) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0)
            w.Write(New Byte(cores + mascara - 1) {})
            w.Flush()
            ms.Position = 0
            Return New Icon(ms)
        End Using
    End Function
End Class
