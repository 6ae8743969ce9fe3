Partial Public NotInheritable Class SearchForm4

    ''' <summary>
    ''' ReportFilterForm2 drives this screen as its delinquency calculator and names a
    ''' calculation-type combo and a process handler that SearchForm4 does not have (no control or
    ''' handler of the screen matches them): they fail when used.
    ''' </summary>
    Friend ReadOnly Property CBTipoCalculo As System.Windows.Forms.ComboBox
        Get
            Throw New NotSupportedException("SearchForm4.CBTipoCalculo: no such combo on SearchForm4")
        End Get
    End Property

    Friend Sub ProcessButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotSupportedException("SearchForm4.ProcessButton_Click: no such handler on SearchForm4")
    End Sub

End Class
