Namespace Visual

    ''' <summary>
    ''' Sinal de situação do registro na tela: o ImageSinal de Visual.WinForms com a interface
    ''' Signal/Start/IsGray/Disabled. Os valores de Flags são os de ImageSinal.enSinais.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class InfoFlag
        Inherits Visual.WinForms.ImageSinal

        Public Enum Flags As Short
            ''' <summary>Registro gravado (verde).</summary>
            Green = Visual.WinForms.ImageSinal.enSinais.vSinal_Verde
            ''' <summary>Registro alterado e não gravado (vermelho).</summary>
            Red = Visual.WinForms.ImageSinal.enSinais.vSinal_Vermelho
            ''' <summary>Registro novo (cinza): alterações não mudam o sinal.</summary>
            Gray = Visual.WinForms.ImageSinal.enSinais.vSinal_Novo
            ''' <summary>Atenção (amarelo).</summary>
            Yellow = Visual.WinForms.ImageSinal.enSinais.vSinal_Atencao
            Verde = Green
            Vermelho = Red
            Cinza = Gray
            Novo = Gray
            ' Names 004 uses (added for 004): saved/up to date green, out of date red, awaiting yellow.
            Gravado = Green
            Atualizado = Green
            Desatualizado = Red
            AguardandoConfirmacao = Yellow
            Amarelo = Yellow
            Atencao = Yellow
            ' Names 004's finance screens use: changed and not saved red, saved or nothing
            ' to save green, deleted back to new (gray).
            NotSaved = Red
            Modified = Red
            Info = Green
            NoData = Green
            Deleted = Gray
            ' Names 004 uses (CertificadoFundoForm): saved, attention, gray (new/unchanged).
            Normal = Green
            Attention = Yellow
            Read_Only = Gray
            ' Names 004's stock screens use: saved/ok green, changed/error red, new/empty gray, warning yellow.
            Saved = Green
            eFlagOK = Green
            sucesso = Green
            Complete = Green
            Nomal = Green
            Unsaved = Red
            Change = Red
            Alterado = Red
            eFlagError = Red
            Falha = Red
            Fail = Red
            Invalido = Red
            cancelado = Red
            Insert = Gray
            NovoCodigo = Gray
            eFlagGray = Gray
            None = Gray
            Nenhum = Gray
            Clear = Gray
            Disabled = Gray
            Inativo = Gray
            ifFormVazio = Gray
            Desconhecido = Gray
            Warning = Yellow
            Action = Yellow
            pertoAutomatico = Yellow
            ParteFile = Yellow
            CampoPrincipal = Yellow
            Blue = Yellow
            ' Names 004's ConfigForm uses: expanded yes green, no red, blinking (gray state) yellow.
            Yes = Green
            No = Red
            Blink = Yellow
            ' Names 004's record editors use. Each editor signals after saving
            ' If(saved, A, If(IsGray, B, C)) and after deleting If(deleted, C, If(IsGray, B, A)):
            ' A is the saved sign (green), B the new-record sign (gray), C the changed sign (red).
            Aguardando = Gray
            Alerta = Yellow
            AllChecked = Green
            Aviso = Gray
            Bloqueado = Gray
            Cancelar = Gray
            Changed = Red
            Consulta = Green
            CrossGreenOnRed = Gray
            DadosEditados = Red
            DadosInvalidos = Gray
            DadosValidos = Green
            Danger = Red
            DataAltera = Red
            DataInclu = Green
            [Del] = Red
            Desligado = Red
            Disable = Gray
            [Down] = Red
            Erro = Red
            [ERROR] = Red
            Existente = Green
            ExitoOk = Red
            Failed = Red
            Flag0 = Green
            Flag1 = Red
            flBlock = Gray
            flError = Red
            flOK = Green
            Inexistente = Red
            Ligado = Green
            Limpo = Red
            Locked = Green
            Neg = Red
            New_ = Gray
            [Off] = Gray
            ok = Green
            Old = Green
            [PARTIAL] = Gray
            Passed = Green
            Pos = Green
            Processando = Gray
            Refused = Red
            Regular = Green
            Success = Green
            [Up] = Green
            Vazio = Green
            Void = Gray
            ' Names 004's record screens use: saved/found green; changed, not saved or
            ' failed red; new, empty or read-only gray; data missing or not coherent yellow.
            Registrado = Green
            Registered = Green
            Committed = Green
            Inserted = Green
            FlagOk = Green
            Status_OK = Green
            Alterando = Red
            Edited = Red
            NaoGravado = Red
            NaoAtualizado = Red
            Err = Red
            FlagRed = Red
            Status_UnableToUpdate = Red
            [Nothing] = Gray
            Neutro = Gray
            EditClear = Gray
            [Readonly] = Gray
            LGray = Gray
            FlagGray = Gray
            Inicializado = Gray
            Incluindo = Gray
            Apagado = Gray
            MissingData = Yellow
            Malformated = Yellow
            Status_NotCoherent = Yellow
        End Enum

        ''' <summary>
        ''' Mostra o sinal dado.
        ''' </summary>
        Public Sub Signal(ByVal Flag As Flags)
            Me.AlteraSinal(CType(Flag, Visual.WinForms.ImageSinal.enSinais))
        End Sub

        ''' <summary>
        ''' Mostra o sinal de registro gravado (verde): a chamada sem sinal que 004 faz depois de
        ''' carregar um registro (added for 004).
        ''' </summary>
        Public Sub Signal()
            Me.Signal(Flags.Green)
        End Sub

        ''' <summary>
        ''' Passa a acompanhar as alterações dos campos do formulário, menos os controles dados.
        ''' </summary>
        Public Sub Start(ByVal ParamArray ControlesIgnorar As System.Windows.Forms.Control())
            Me.Initialize(ControlesIgnorar)
        End Sub

        ''' <summary>
        ''' True enquanto o sinal é o de registro novo (cinza).
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property IsGray() As Boolean
            Get
                Return Me.Novo
            End Get
            Set(ByVal value As Boolean)
                Me.Novo = value
            End Set
        End Property

        ''' <summary>
        ''' True faz as alterações dos campos deixarem o sinal como está (BloqueiaEventoForm).
        ''' </summary>
        <System.ComponentModel.DefaultValue(False)> _
        Public Property Disabled() As Boolean
            Get
                Return Me.BloqueiaEventoForm
            End Get
            Set(ByVal value As Boolean)
                Me.BloqueiaEventoForm = value
            End Set
        End Property

    End Class

End Namespace
