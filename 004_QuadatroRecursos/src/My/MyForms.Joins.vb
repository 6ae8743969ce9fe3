Namespace My

    Partial Friend Module MyProject

        Partial Friend NotInheritable Class MyForms

            ''' <summary>
            ''' The query screen the dispatch opens for ClientRecordForm's code (#1276646129) under a
            ''' name no file declares: FreightReportForm, which nothing else opens, is that screen. It
            ''' is a query screen as the dispatch's others are (vConsultaOk, Initialize(Boolean)), and
            ''' its grid's double-click opens ClientRecordForm under that code, empty for no row, as
            ''' QueryForm4 opens RecordForm5 under their shared code.
            ''' </summary>
            Public ReadOnly Property QueryForm26 As Global.Quadatro.Recursos.FreightReportForm
                Get
                    Return Me.FreightReportForm
                End Get
            End Property

        End Class

    End Module

End Namespace
