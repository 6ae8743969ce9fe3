Imports NORRARA

''' <summary>
''' The generic slip layout (DocumentKind.Generico): a slip of no bank. ReportBuilder2 picks it for
''' the generic kind, ReceiptPrinter renders it and DataAccessBase shows its renderer in detail
''' mode; no file declared it, so it is written from those callers. With no bank there is no
''' barcode, typed line or CNAB file: the slip carries the document number as its number.
''' </summary>
Public NotInheritable Class ClientLayout
    Inherits DataAccessBase

    Public Sub New()
        SwitchWriters(False)
    End Sub

    Public Overrides Function GetFieldText(ByVal Texto As String, ByVal Numero As Integer) As String
        Return Texto & CStr(Numero)
    End Function

    Public Overrides Function GetSourceName() As String
        Return String.Empty
    End Function

    Public Overrides Function SourceKind() As DocumentKind
        Return DocumentKind.Generico
    End Function

    Public Overrides Function BuildSearchName(Optional ByVal Abbreviated As Boolean = False) As String
        Return String.Empty
    End Function

    Public Overrides Function DataSourceType() As String
        Return CStr(0)
    End Function

    Public Overrides Function GroupLevel() As String
        Return CStr(0)
    End Function

    Public Overrides Function IsSecondaryOption() As Boolean
        Return False
    End Function

    Public Overrides Function UseFastFilter() As Boolean
        Return False
    End Function

    ' No CNAB file for a slip of no bank: return lines give nothing, numbers get no check digit
    ' and keep the form they were given.
    Protected Overrides Sub RunQuery(ByVal Linha As String, ByVal Prefixo As String, ByRef Nosso_Numero_Out As String, ByRef Campo_Out As String)
        Nosso_Numero_Out = String.Empty
        Campo_Out = String.Empty
    End Sub

    Protected Overrides Sub ValidateEntry(ByVal Numero As String, ByVal Modalidade As Boolean, ByRef Digito As String)
        Digito = String.Empty
    End Sub

    Protected Overrides Sub SubmitRecord(ByVal Codigo As String, ByVal Nosso_Numero As String, ByVal Com_Digito As Boolean, ByVal Carteira As Short, ByRef Nosso_Numero_Out As String, ByVal CarteiraTexto As String, ByVal Agencia As String, ByVal Conta As String, ByVal NumeroDocumento As Double)
        Nosso_Numero_Out = Nosso_Numero
    End Sub

    Protected Overrides Sub ProcessQuery(ByVal Linha As String, ByVal Prefixo As String, ByRef Nosso_Numero_Out As String, ByRef Campo_Out As String)
        RunQuery(Linha, Prefixo, Nosso_Numero_Out, Campo_Out)
    End Sub

    Protected Overrides Sub ProcessEntry(ByVal Numero As String, ByVal Modalidade As Boolean, ByRef Digito As String)
        ValidateEntry(Numero, Modalidade, Digito)
    End Sub

    Protected Overrides Sub ProcessRecord(ByVal Codigo As String, ByVal Nosso_Numero As String, ByVal Com_Digito As Boolean, ByVal Carteira As Short, ByRef Nosso_Numero_Out As String, ByVal CarteiraTexto As String, ByVal Agencia As String, ByVal Conta As String, ByVal NumeroDocumento As Double)
        SubmitRecord(Codigo, Nosso_Numero, Com_Digito, Carteira, Nosso_Numero_Out, CarteiraTexto, Agencia, Conta, NumeroDocumento)
    End Sub

    Protected Overrides Sub ReadRecordState(ByRef Codigo As Short, ByRef Nome As String, ByRef Sigla As String, ByRef Indice As Short, ByRef Extra As String, ByRef Tipo As DocumentKind)
        Codigo = 0
        Tipo = DocumentKind.Generico
    End Sub

    Protected Overrides Sub ReadTextState(ByRef Nosso_Numero As String, ByRef Linha_Digital As String, ByRef Codigo_de_Barras As String, ByRef Agencia_Conta As String)
        Nosso_Numero = ResolveContext().GetDocumentNumber()
        Linha_Digital = String.Empty
        Codigo_de_Barras = String.Empty
    End Sub

End Class
