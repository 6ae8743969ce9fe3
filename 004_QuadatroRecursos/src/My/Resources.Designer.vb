Namespace My.Resources

    ''' <summary>
    ''' The program's string resources (My/Resources.resx): the entries the screens name, each with its
    ''' plainest value (an empty text), as no file of the program holds their original values.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Quadatro.Recursos.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property PorCurso() As String
            Get
                Return ResourceManager.GetString("PorCurso")
            End Get
        End Property

        Friend ReadOnly Property DtHora1() As String
            Get
                Return ResourceManager.GetString("DtHora1")
            End Get
        End Property

        Friend ReadOnly Property Coluna3() As String
            Get
                Return ResourceManager.GetString("Coluna3")
            End Get
        End Property

        Friend ReadOnly Property Data() As String
            Get
                Return ResourceManager.GetString("Data")
            End Get
        End Property

        Friend ReadOnly Property CampoDeBusca() As String
            Get
                Return ResourceManager.GetString("CampoDeBusca")
            End Get
        End Property

        Friend ReadOnly Property ResumoDoEvento() As String
            Get
                Return ResourceManager.GetString("ResumoDoEvento")
            End Get
        End Property

        Friend ReadOnly Property rndz() As String
            Get
                Return ResourceManager.GetString("rndz")
            End Get
        End Property

        Friend ReadOnly Property FlxD_6E1EBFAFE84D9ED52B49() As String
            Get
                Return ResourceManager.GetString("FlxD_6E1EBFAFE84D9ED52B49")
            End Get
        End Property

        Friend ReadOnly Property areas_juridicas() As String
            Get
                Return ResourceManager.GetString("areas_juridicas")
            End Get
        End Property

    End Module

End Namespace
