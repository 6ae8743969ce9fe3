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

            ' Names under which the report and query screens reach the main window through My.Forms (names
            ' of the program's older main windows): each is the program's MainForm.
            Public ReadOnly Property Local_Desktop As Global.Quadatro.Recursos.MainForm
                Get
                    Return Me.MainForm
                End Get
            End Property

            Public ReadOnly Property Acesso As Global.Quadatro.Recursos.MainForm
                Get
                    Return Me.MainForm
                End Get
            End Property

            Public ReadOnly Property MDIPrincipal As Global.Quadatro.Recursos.MainForm
                Get
                    Return Me.MainForm
                End Get
            End Property

            Public ReadOnly Property GerenciadorFW As Global.Quadatro.Recursos.MainForm
                Get
                    Return Me.MainForm
                End Get
            End Property

        End Class

    End Module

End Namespace
