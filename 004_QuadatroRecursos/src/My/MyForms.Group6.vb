Namespace My

    ''' <summary>
    ''' Names under which the report and query screens (group 6) reach the main window through
    ''' My.Forms (names of the program's older main windows): each is the program's MainForm.
    ''' </summary>
    Partial Friend Module MyProject

        Partial Friend NotInheritable Class MyForms

            Public ReadOnly Property vsy As Global.Quadatro.Recursos.MainForm
                Get
                    Return Me.MainForm
                End Get
            End Property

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
