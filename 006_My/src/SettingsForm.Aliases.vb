Partial Public NotInheritable Class SettingsForm

    ' ConsultaForm names the quote code box CodeBox.
    Public ReadOnly Property CodeBox As NORRARA.Visual.WinForms.TextBox
        Get
            Return txtCodigo
        End Get
    End Property
End Class
