Imports NORRARA.Dados
Imports NORRARA.Utils
Imports NORRARA.Visual.WinForms.Grid
Imports NORRARA.Visual.Utils

Namespace Visual.Telas
Public NotInheritable Class frmSelecionar

    'Classe responsável por uma tela de seleção de dados
    Private aur As Boolean = False
    ''' <summary>
    ''' Set only by ColunaCheck; cmdOk_Click and SelChange read it.
    ''' </summary>
    Private aus As Boolean = False
    Private aut As Boolean

    'Classe responsável por uma tela de seleção de dados
    Sub New()
        ItensAlterados = False

        ' Esta chamada é exigida pelo Windows Form Designer.
        InitializeComponent()
    End Sub

    'Pega ou ajusta se a seleção dos itens foi alterada
    Public Property ItensAlterados() As Boolean
        Get
            Return aut
        End Get
        Set(value As Boolean)
            aut = value
        End Set
    End Property

    'Pega ou ajusta se algum item será obrigatório
    Public Property ObrigarSelecionarUmItem() As Boolean
        Get
            Return aur
        End Get
        Set(value As Boolean)
            aur = value
        End Set
    End Property

    'Pega ou ajusta se o botão utilizado é o OK, indicando alteração
    Public Property Ok() As Boolean
        Get
            ' Yes also counts as confirmation, so a DialogResult of Yes set from outside reads as
            ' OK.
            Return DialogResult = Windows.Forms.DialogResult.OK Or DialogResult = Windows.Forms.DialogResult.Yes
        End Get
        Set(value As Boolean)
            'Retorna se deve alterar algo
            DialogResult = IIf(value, Windows.Forms.DialogResult.OK, Windows.Forms.DialogResult.Cancel)
        End Set
    End Property

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        'Indicado para escutar o click do cmdOk
        'Se não possui item marcado e não possui coluna de seleção ou não possui linhas 
        If aur Then
            ' AndAlso binds tighter than OrElse. With a check column at least one row must be
            ' marked; without one, the grid only needs a row. Setting None undoes the OK result
            ' the button already assigned, so the dialog stays open.
            If Not Me.TemLinhaMarcada AndAlso aus OrElse Me.TotalLinhas <= 0 AndAlso Not aus Then
                'Não permite alterar o resultado do formulário e exibe a mensagem
                Me.DialogResult = Windows.Forms.DialogResult.None
                Geral.MsgBox("É necessário que um item esteja marcado.", MsgBoxStyle.Exclamation, String.Empty)
            End If
        End If
    End Sub

    Public Sub ColunaCheck()
        'Adiciona a coluna de Seleção
        GridSelecao.AddColCheck(String.Empty, False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, True)
        ' Once set, OK needs a marked row instead of any row, and SelChange ignores column 0.
        aus = True
    End Sub

    Public Sub cmdMarcarTodos_Click(sender As System.Object, e As EventArgs) Handles cmdMarcarTodos.Click
        'Marca todos os itens
        MarcarDesmarcarTodos(True)
    End Sub

    Private Sub cmdDesmarcarTodos_Click(sender As Object, e As EventArgs) Handles cmdDesmarcarTodos.Click
        'Desmarca todos os itens
        MarcarDesmarcarTodos(False)
    End Sub

    ''' <summary>
    ''' The form is disabled before DoEvents, so the wait cursor paints and pending clicks reach a
    ''' disabled form instead of starting another action during CheckAll.
    ''' </summary>
    Private Sub MarcarDesmarcarTodos(Marca As Boolean)
        'Alterar o cursor atual
        Forms.Cursor(Cursors.WaitCursor, Nothing)

        'Desabilita o formulário
        Me.Enabled = False

        'Processa todas as mensagens do Windows antes de continuar
        Forms.DoEvents()

        'Marca ou desmarca todos os itens
        GridSelecao.CheckAll(0, Marca)

        'Restaura o cursor anterior
        Forms.Cursor(Nothing, Nothing)

        'Habilita o formulário
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' An empty title or description keeps the designer text. With bSemSelecao only the renamed
    ''' Cancel button remains, so the dialog closes with Cancel and Ok reads False.
    ''' </summary>
    Public Sub ConfiguraForm(sTitulo As String, sDescricao As String, Optional bSemSelecao As Boolean = False, Optional bAdicionaColunaCheck As Boolean = True)
        'Se informou o título
        If sTitulo <> String.Empty Then
            Me.Text = sTitulo
        End If

        'Se informou a descrição
        If sDescricao <> String.Empty Then
            lblDescricao.Text = sDescricao
        End If

        'Se deve adicionar coluna de seleção
        If bAdicionaColunaCheck Then
            Me.ColunaCheck()
        End If

        'Se possui opção sem seleção
        If bSemSelecao Then
            Me.cmdMarcarTodos.Visible = False
            Me.cmdDesmarcarTodos.Visible = False
            Me.cmdOk.Visible = False
            Me.cmdCancelar.Text = "Continuar"
        End If
    End Sub

    Public Function AdicionaColunasGrid(Colunas As Integer) As Integer
        'Retorna o número de colunas
        Dim vNumeroCols As Integer = Me.GridSelecao.Cols
        Dim Loop1 As Integer = vNumeroCols

        ' Exactly Colunas columns are added. With 3 existing columns and
        ' Colunas = 2, columns 3 and 4 are created.
        For Loop1 = vNumeroCols To (vNumeroCols + Colunas - 1)
            Me.GridSelecao.AddColText(String.Empty, TiposDados.Texto, 0, True, String.Empty, 2, True, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.NotSet)
        Next

        ' Returns the column count from before the loop, which is the index of the first added
        ' column.
        AdicionaColunasGrid = vNumeroCols
    End Function

    Public Function PassarSQL(ByRef vBaseDados As BaseDadosX, ByVal Sql As String, Optional AdicionaColunaCheck As Boolean = False) As Boolean
        'Retorna se a carga dos dados do grid foi um sucesso
        GridSelecao.AddSql(vBaseDados, Sql, True, True, False)
        GridSelecao.AutoRedraw = True

        'Se deve adicionar a coluna de seleção
        If AdicionaColunaCheck Then
            'Adiciona a coluna de seleção
            Me.ColunaCheck()
        End If

        PassarSQL = GridSelecao.Rows > 0 AndAlso GridSelecao.Cols > 0
    End Function

    Default Public ReadOnly Property LinhaMarcada(Linha As Integer) As Boolean
        Get
            ' Column 0 is read as the check column, the same column MarcarDesmarcarTodos marks.
            LinhaMarcada = GridSelecao.CellChecked(Linha, 0)
        End Get
    End Property

    Public ReadOnly Property TemLinhaMarcada() As Boolean
        Get
            ' Stops at the first marked row; an empty grid gives False.
            For Loop1 As Integer = 0 To Me.TotalLinhas - 1
                If Me.LinhaMarcada(Loop1) Then
                    TemLinhaMarcada = True
                    Exit Property
                End If
            Next

            TemLinhaMarcada = False
        End Get
    End Property

    Public ReadOnly Property DadosSelecao(Linha As Integer, Coluna As Integer) As String
        Get
            DadosSelecao = GridSelecao(Linha, Coluna)
        End Get
    End Property

    Public ReadOnly Property TotalLinhas() As Integer
        Get
            Return GridSelecao.Rows
        End Get
    End Property

    Public ReadOnly Property LinhasMarcadas() As Integer
        Get
            Dim vNumeroMarcadas As Integer = 0

            For Loop1 As Integer = 0 To Me.TotalLinhas - 1
                If Me.LinhaMarcada(Loop1) Then
                    vNumeroMarcadas = vNumeroMarcadas + 1
                End If
            Next

            Return vNumeroMarcadas
        End Get
    End Property

    Public ReadOnly Property TotalColunas() As Integer
        Get
            Return GridSelecao.Cols
        End Get
    End Property

    Public ReadOnly Property PrimeiroItemMarcado() As Integer
        Get
            For Loop1 As Integer = 0 To Me.TotalLinhas - 1
                If Me.LinhaMarcada(Loop1) Then
                    PrimeiroItemMarcado = Loop1
                    Exit Property
                End If
            Next

            ' Zero is also returned when nothing is marked, so check TemLinhaMarcada first to tell
            ' that apart from row 0.
            PrimeiroItemMarcado = 0
        End Get
    End Property

    'Evento executado ao carregar o formulário
    Private Sub frmSelecionar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Exibe o icone padrão
        Me.Icon = ResLib.RecIcone("ICONE", 0)

        'Exibe os ícones necessários
        Me.imgLogo.Image = ResLib.RecImagem("LOGO_SLA", 32)
        ' These replace the images loaded from the designer resources.
        Me.cmdMarcarTodos.Image = ResLib.RecImagem("SELECIONAR_TODOS", 16)
        Me.cmdDesmarcarTodos.Image = ResLib.RecImagem("DESMARCAR_TODOS", 16)

        'Move formulário para centro da Tela
        Forms.MoveForm(Me, Nothing)
    End Sub

    'Inicializar
    Public Sub Initialize()
        'Limpa as linhas e colunas da grid
        GridSelecao.ClearRows()
        GridSelecao.ClearCols()
    End Sub

    ''' <summary>
    ''' With a check column, cells in column 0 do not count as a change. A cell in any other column
    ''' of a row with Linha &gt;= 0 sets ItensAlterados.
    ''' </summary>
    Private Sub GridSelecao_SelChange(ByVal Linha As Integer, ByVal Coluna As Integer) Handles GridSelecao.SelChange
        'Se selecionou uma linha, houve alteração dos itens
        If Linha >= 0 Then
            'Se identificou que possui coluna de seleção para desconsiderá-la
            If Coluna >= If(Me.aus, 1, 0) Then
                Me.ItensAlterados = True
            End If
        End If
    End Sub
End Class
End Namespace
