' Names the pieces of ReportForm (written against other versions of the screen) and its callers use
' for the report list, cboReport (the list Initialize fills with the numbered reports):
' - _reportTypeTextBox (ReportForm.ReportSelection, ReportSelectionChanged): read with Val for the same report
'   numbers GenerateReport reads from cboReport (0 to 38, 99), and its rebuild runs only while the box is
'   enabled, as Initialize disables cboReport while it fills it and calls ReportSelectionChanged(cboReport)
'   after enabling it.
' - ReportTypeComboBox (ReportForm.Criteria, SelectRecord): Val of it picks the grid columns per report number.
' - ReportComboBox (GridForm): the caller opens this screen and selects a report by index.
' ResultGrid (ReportForm.Criteria, SelectRecord: the row and columns it reads depend on the report number) is
' grdResults, the grid Initialize gives the report runner (GridBinder) that the reports fill.
Partial Public Class ReportForm

    Friend ReadOnly Property _reportTypeTextBox As System.Windows.Forms.ComboBox
        Get
            Return Me.cboReport
        End Get
    End Property

    Friend ReadOnly Property ReportTypeComboBox As System.Windows.Forms.ComboBox
        Get
            Return Me.cboReport
        End Get
    End Property

    Public ReadOnly Property ReportComboBox As System.Windows.Forms.ComboBox
        Get
            Return Me.cboReport
        End Get
    End Property

    Friend ReadOnly Property ResultGrid As NORRARA.Visual.FlexGrid
        Get
            Return Me.grdResults
        End Get
    End Property

    ' MainForm.OpenSelectedEntry calls it after setting cboOrdenado, txtPesquisa and cboPesquisar (names of another
    ' version of this screen); no piece holds its body and no code shows what it loads.
    Public Sub Prc_Carrega_Dados_Arquivo()
        Throw New NotSupportedException("ReportForm.Prc_Carrega_Dados_Arquivo: in no source of this screen")
    End Sub

End Class
