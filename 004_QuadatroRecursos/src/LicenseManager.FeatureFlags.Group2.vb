Partial Public NotInheritable Class LicenseManager

    ' FeatureFlags names the fiscal exports (group 2: InvoiceBuilder, FiscalTextExporter) use.
    ' Guess (no caller decides it): both gate an optional block of the fiscal export (the billed
    ' items' limits, the export batches) and hand on to the default access check, as group 5's
    ' IsAppendixEnabled does.

    Public Function IsLimitControlEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

    Public Function IsExportEnabled() As Boolean
        Return Me.CheckDefaultAccess()
    End Function

End Class
