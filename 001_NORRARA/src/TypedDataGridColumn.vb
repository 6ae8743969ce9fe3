''' <summary>
''' Column de Data Grid View
''' </summary>
<System.Security.SecuritySafeCritical>
Friend NotInheritable Class TypedDataGridColumn
    Inherits Windows.Forms.DataGridViewColumn

    ''' <summary>
    ''' Its cells are FontStyledTextCell. Data type, maximum length and decimal places default to Texto,
    ''' 0 and 0.
    ''' </summary>
    Private _NumeroCasasDecimais As Integer
    Private _cntpd As Integer = 0
    Private _ctd As NORRARA.Visual.TiposDados = NORRARA.Visual.TiposDados.Texto

    Public Sub New()
        MyBase.New(New FontStyledTextCell)
    End Sub

    Public Property MaxLength() As Integer
        Get
            Dim i As Integer = _cntpd
            Return i
        End Get
        Set(ByVal value As Integer)
            _cntpd = value
        End Set
    End Property

    Public Property DataType() As NORRARA.Visual.TiposDados
        Get
            Dim r As NORRARA.Visual.TiposDados = _ctd
            Return r
        End Get
        Set(ByVal value As NORRARA.Visual.TiposDados)
            _ctd = value
        End Set
    End Property

    Public Overrides Property CellTemplate() As Windows.Forms.DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCell)
            ' Nothing is accepted. Otherwise the cell's type must be FontStyledTextCell or a type it
            ' derives from, so a subclass of FontStyledTextCell is rejected.
            If value IsNot Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(FontStyledTextCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value

        End Set
    End Property

    Public Property DecimalPlaces() As Integer
        Get
            Dim i As Integer = _NumeroCasasDecimais
            Return i
        End Get
        Set(ByVal value As Integer)
            _NumeroCasasDecimais = value
        End Set
    End Property

End Class
