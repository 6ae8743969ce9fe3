Partial Public NotInheritable Class AddressSearchForm

    ' Controls InitializeComponent creates that no file declared.
    Friend WithEvents FinishButton As System.Windows.Forms.Button
    Friend WithEvents CancelActionButton As NORRARA.Visual.ButtonCancelar

    ' Accessors the code pieces call.
    Public Function GetResultGrid() As NORRARA.Visual.FlexGrid
        Return Me.ResultGrid
    End Function

    Public Function GetFooterLabel() As System.Windows.Forms.Label
        Return Me.FooterLabel
    End Function

    Public Function GetFieldOne() As NORRARA.Visual.CampoVariavel
        Return Me.FieldOne
    End Function

    Public Function GetFieldTwo() As NORRARA.Visual.CampoVariavel
        Return Me.FieldTwo
    End Function

    Public Function GetFieldThree() As NORRARA.Visual.CampoVariavel
        Return Me.FieldThree
    End Function

    Public Function GetFieldFour() As NORRARA.Visual.CampoVariavel
        Return Me.FieldFour
    End Function

    Public Function GetFieldFive() As NORRARA.Visual.CampoVariavel
        Return Me.FieldFive
    End Function

    Public Function GetFieldSix() As NORRARA.Visual.CampoVariavel
        Return Me.FieldSix
    End Function

    Public Function GetFieldSeven() As NORRARA.Visual.CampoVariavel
        Return Me.FieldSeven
    End Function

    Public Function GetFieldEight() As NORRARA.Visual.CampoVariavel
        Return Me.FieldEight
    End Function

    Public Function GetFieldNine() As NORRARA.Visual.CampoVariavel
        Return Me.FieldNine
    End Function

    Public Function GetFieldTen() As NORRARA.Visual.CampoVariavel
        Return Me.FieldTen
    End Function

    Public Function GetFieldEleven() As NORRARA.Visual.CampoVariavel
        Return Me.FieldEleven
    End Function

    ''' <summary>The address search by state, city and street (SearchByCode's first try).</summary>
    Private Function ConfirmSearch() As Boolean
        Return SearchAddresses()
    End Function

End Class
