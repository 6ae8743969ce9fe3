Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports NORRARA.Visual

Namespace Visual.WinForms
''' <summary>
''' Classe User Control que representa um calendário do estilo Google Calendar.
''' </summary>
''' <remarks>
''' </remarks>
<System.Drawing.ToolboxBitmap(GetType(MonthCalendar))>
<System.Security.SecuritySafeCritical()> Public NotInheritable Class SoftCalendarDay
    Inherits UserControl

#Region "Variáveis"
    ''' <summary>
    ''' WithEvents lets the Opening and ItemClicked handlers below bind to this menu.
    ''' </summary>
    Protected WithEvents vContextMenuStrip As ContextMenuStrip
    ''' <summary>
    ''' This lets layout run while the control is hidden, but layout still requires AutoRedraw to be
    ''' on.
    ''' </summary>
    Public bForcarResize As Boolean = False
    Private bForcarNormalView As Boolean

    ''' <summary>
    ''' This is created in Calendar_Load and used only to measure text in the compact layout. A
    ''' compact layout pass therefore needs Load to have run first. It is disposed in
    ''' Calendar_Disposed.
    ''' </summary>
    Private vGFX As Graphics
    Private bAllowNew, bAllowDelete As Boolean
    Private strMessageCaption_NewMenu, strMessageCaption_DeleteMenu, strMessageCaption_EditMenu As String
#End Region

    ''' <summary>
    ''' The menu is created and assigned before InitializeComponent. VariaveisMenuInit then empties
    ''' it, because VariaveisMenu fills it on every opening.
    ''' </summary>
    Public Sub New()
        vContextMenuStrip = New ContextMenuStrip()
        Me.ContextMenuStrip = vContextMenuStrip
        Me.ContextMenuStrip.RenderMode = ToolStripRenderMode.Professional
        ' The check margin is needed for Menu_Check to show its tick.
        Me.ContextMenuStrip.ShowCheckMargin = True
        Me.ContextMenuStrip.ShowImageMargin = False
        Me.ContextMenuStrip.ShowItemToolTips = True
        VariaveisMenuInit()
        InitializeComponent()
    End Sub

#Region "Eventos"

    ''' <summary>
    ''' Evento que sinaliza a acionalização de algum item do menu contextual. 
    ''' </summary>
    ''' <param name="sStart">Strign com o horário de início do evento selecionado.</param>
    ''' <param name="sEnd">String com o horário final do evento selecionado.</param>
    ''' <param name="sText">Strign com o texto do evento selecionado.</param>
    ''' <param name="sTag">String com o tag original atribuído ao evento.</param>
    ''' <remarks></remarks>
    Public Event MenuEventClick(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String)

    ''' <summary>
    ''' Evento que sinaliza quando o menu contextual solicitou a criação de um novo evento. 
    ''' </summary>
    ''' <param name="vCalendarDate">Data base do evento que será criado, seguindo o valor existente na propriedade CalendarDate do componente.</param>
    ''' <remarks></remarks>
    Public Event CreateNewEvent(ByVal vCalendarDate As Date)

    ''' <summary>
    ''' Evento que sinaliza quando o menu contextual solicitou a exclusão de um registo. 
    ''' A quebra do evento pode interromper a exclusão do registro, transferindo a responsabilidade ao programador.
    ''' </summary>
    ''' <param name="vCalendarDate">Data base do evento que será excluído, seguindo o valor existente na propriedade CalendarDate do componente.</param>
    ''' <param name="sStart">Strign com o horário de início do evento selecionado.</param>
    ''' <param name="sEnd">String com o horário final do evento selecionado.</param>
    ''' <param name="sText">Strign com o texto do evento selecionado.</param>
    ''' <param name="sTag">String com o tag original atribuído ao evento.</param>
    ''' <param name="bConfirmed">Boolean passado por referência informando se o registro poderá ser excluído pelo componente (True) ou se a exclusão será feita através de processamento próprio.</param>
    ''' <remarks></remarks>
    Public Event DeleteEvent(ByVal vCalendarDate As Date, ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, ByVal sTag As String, ByRef bConfirmed As Boolean)

    ''' <summary>
    ''' Evento que sinaliza quando o nível de zoom foi alterado.
    ''' </summary>
    ''' <param name="CalendarDateZooned">Data base do componente.</param>
    ''' <param name="bZoom">Boolean informando se o zoom está ativo ou não.</param>
    ''' <remarks>Necessário implementar toda a rotina de redesenho do componente quando existezm controles internos, já que é no momento do evento que o componente redesenha toda a sua área interna.</remarks>
    Public Event ChangedZoom(ByVal CalendarDateZooned As Date, ByVal bZoom As Boolean)

    ''' <summary>
    ''' Evento que ocorre ao finalizar o drag and drop de um item do calendário.
    ''' </summary>
    ''' <param name="sStart">Strign com o horário de início do evento selecionado.</param>
    ''' <param name="sEnd">String com o horário final do evento selecionado.</param>
    ''' <param name="sText">Strign com o texto do evento selecionado.</param>
    ''' <param name="sTag">String com o tag original atribuído ao evento.</param>
    ''' <remarks></remarks>
    Public Event DragDropEvent(sStart As String, sEnd As String, sText As String, sTag As String)


    ''' <summary>
    ''' Evento que solicita o estado do feriado. Para que o efeito de feriado seja acionado, deve haver a interação do programador respondendo pelo código.
    ''' </summary>
    ''' <param name="vTestDate">Data que está sendo testada.</param>
    ''' <param name="bIsHolliday">Boolean passado por referência informando o estado do feriado.</param>
    ''' <remarks></remarks>
    Public Event IsHolliday(ByVal vTestDate As Date, ByRef bIsHolliday As Boolean)
#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Habilita ou desabilita a opção de drag and drop.
    ''' </summary>
    Public Property AllowDragDrop As Boolean
        Set(value As Boolean)
            ' Only the list and the title label get AllowDrop here. The control's own AllowDrop is
            ' left as it is.
            bAllowDragging = value

            If bAllowDragging Then
                lsEventos.AllowDrop = True
                lbTopico.AllowDrop = True
            Else
                lsEventos.AllowDrop = False
                lbTopico.AllowDrop = False
            End If
        End Set
        Get
            Return bAllowDragging
        End Get
    End Property

    ''' <summary>
    ''' Habilita ou desabilita a opção do menu contextual para aumente o zoom do componente.
    ''' </summary>
    Public Property AllowZoom As Boolean
        Set(value As Boolean)
            ' Turning zoom permission off goes through the Zoom setter. That raises ChangedZoom
            ' and redoes the layout even if zoom was already off.
            bAllowZoom = value
            If bAllowZoom = False Then
                Me.Zoom = False
            End If
        End Set
        Get
            Return bAllowZoom
        End Get
    End Property

    ''' <summary>
    ''' Informa e configura o nível de zoom do componente. Para a configuração do nível de zoom
    ''' ativa o redesenho do componente.
    ''' </summary>
    ''' <remarks>Caso queira configurar o zoom sem o redesenho, utilize o método ZoomOnly().</remarks>
    Public Property Zoom As Boolean
        Set(value As Boolean)
            ' The event is raised even when the value is unchanged. It is raised before the layout
            ' pass, so the layout uses whatever size the handler leaves.
            bZoom = value
            RaiseEvent ChangedZoom(Me.CalendarDate, bZoom)
            Me.Calendar_Resize(Nothing, Nothing)
        End Set
        Get
            Return bZoom
        End Get
    End Property

    ''' <summary>
    ''' Configura o estado do zoom sem provocar o redesenho do componente.
    ''' </summary>
    ''' <param name="bOnZoom">Boolean definindo o estado do zoom.</param>
    ''' <remarks>Caso queira configurar o zoom e redesenhar automaticamente o componente deve-se respeitar os pré-requisitos da propriedade Zoom.</remarks>
    Public Sub ZoomOnly(ByVal bOnZoom As Boolean)
        ' No event and no relayout happen here. The stored flag only affects the next menu text
        ' and toggle.
        Me.bZoom = bOnZoom
    End Sub

    ''' <summary>
    ''' Ativa ou desativa o controle interno para desligar o redesenho da área interna do calendário. Ao ser configurada para False só será redesenhado depois da primeira mudança de estado.
    ''' <example>Caso o estado do componente altere do zoom para normal, sem redesenho interno, muitos eventos da propriedade não serão disparados como CalendarDate.</example>
    ''' </summary>
    Public Property AutoRedraw As Boolean
        Set(value As Boolean)
            ' Turning AutoRedraw off leaves the current layout in place. Later property changes
            ' are not drawn until it is turned on again or Refresh is called.
            vAutoRedraw = value
            'Redesenho para não perder a mudança de estado.
            If vAutoRedraw Then
                Me.Calendar_Resize(Nothing, Nothing)
            End If
        End Set
        Get
            Return vAutoRedraw
        End Get
    End Property

    ''' <summary>
    ''' OBSERVAÇÃO utilizando no menu contextual e que pode ser configurada pelo programador. Somente
    ''' exibe informações e não é enviada ao banco de dados.
    ''' </summary>
    Public Property Obs As String
        Set(value As String)
            ' The note's presence changes how height is split between the title, the list and the
            ' note. A note made only of spaces counts as empty and is hidden.
            txtObs.Text = value
            Me.Calendar_Resize(Nothing, Nothing)
        End Set
        Get
            Return txtObs.Text
        End Get
    End Property

    ''' <summary>
    ''' Propriedade que armazena o texto do item menu contextual configurado para a inserção de um novo evento.
    ''' </summary>
    ''' <remarks>Para que o evento de inclusão aconteça é necessário que a propriedade de habilitação AllowNewMenu esteja verdadeira e que o evento CreateNewEvent também esteja implementado.<para>Esta propriedade pode ser usada para customizar o texto utilizado para cada idioma por exemplo.</para></remarks>
    Public Property CaptionOfNewMenuEvent As String
        Set(value As String)
            Me.strMessageCaption_NewMenu = value
        End Set
        Get
            Return Me.strMessageCaption_NewMenu
        End Get
    End Property

    ''' <summary>
    ''' Propriedade que armazena o texto do item menu contextual configurado para a exclusão de um evento selecionado.
    ''' </summary>
    ''' <remarks>Para que o evento de exclusão aconteça é necessário que a propriedade de habilitação AllowDeleteMenu esteja verdadeira e que o evento DeleteEvent também esteja implementado.<para>Esta propriedade pode ser usada para customizar o texto utilizado para cada idioma por exemplo.</para></remarks>
    Public Property CaptionOfDeleteMenuEvent As String
        Set(value As String)
            Me.strMessageCaption_DeleteMenu = value
        End Set
        Get
            Return Me.strMessageCaption_DeleteMenu
        End Get
    End Property

    ''' <summary>
    ''' Propriedade que armazena o texto do item menu contextual configurado para a exibição dinâmica de um evento selecionado.
    ''' </summary>
    ''' <remarks>Esta propriedade pode ser usada para customizar o texto utilizado para cada idioma por exemplo.</remarks>
    Public Property CaptionOfEditMenuEvent As String
        Set(value As String)
            Me.strMessageCaption_EditMenu = value
        End Set
        Get
            Return Me.strMessageCaption_EditMenu
        End Get
    End Property

    ''' <summary>
    ''' Habilita ou desabilita a inserção de um novo item de evento no calendário através do menu contextual.
    ''' </summary>
    ''' <remarks>Para que o evento de inclusão aconteça é necessário que a propriedade de habilitação AllowNewMenu esteja verdadeira e que o evento CreateNewEvent também esteja implementado.</remarks>
    Public Property AllowNewMenu As Boolean
        Set(value As Boolean)
            bAllowNew = value
        End Set
        Get
            Return bAllowNew
        End Get
    End Property


    ''' <summary>
    ''' Habilita ou desabilita a deleção de um item de eventos selecionado do calendário através do menu contextual.
    ''' </summary>
    ''' <remarks>Para que o evento de exclusão aconteça é necessário que a propriedade de habilitação AllowDeleteMenu esteja verdadeira e que o evento DeleteEvent também esteja implementado.</remarks>
    Public Property AllowDeleteMenu As Boolean
        Set(value As Boolean)
            bAllowDelete = value
        End Set
        Get
            Return bAllowDelete
        End Get
    End Property

    ''' <summary>
    ''' Informa se o calendário está configurado em modo normal ou não.
    ''' </summary>
    Public ReadOnly Property ViewNormal As Boolean
        Get
            ' This reflects the last mode detection, not necessarily the current size.
            Return vMyCalendarView = enCalendarView.CalView_Normal
        End Get
    End Property

    ''' <summary>
    ''' Informa se o calendário está configurado em modo Reduzido ou não.
    ''' </summary>
    Public ReadOnly Property ViewReduced As Boolean
        Get
            Return vMyCalendarView = enCalendarView.CalView_Reduced
        End Get
    End Property


    ''' <summary>
    ''' Informa se o calendário está configurado em modo compacto ou não.
    ''' </summary>
    Public ReadOnly Property ViewCompact As Boolean
        Get
            Return vMyCalendarView = enCalendarView.CalView_Compact
        End Get
    End Property

    ''' <summary>
    ''' Ativa ou desativa o scroll para o filtro de atendimento no estado de zoom, quando forçado pelo usuário.
    ''' </summary>
    Public Property AllowScrollBars As Boolean
        Set(value As Boolean)
            vAllowScrollBars = value
            'Redesenho para não perder a mudança de estado.
            Me.Calendar_Resize(Nothing, Nothing)
        End Set
        Get
            Return vAllowScrollBars
        End Get
    End Property

    ''' <summary>
    ''' Ativa ou desativa o uso da linha compacta do rodapé do calendário (similar a uma linha).
    ''' </summary>
    Public Property BigBorder As Boolean
        Set(value As Boolean)
            bBigBorder = value
            RedesenharCalendario(True)
        End Set
        Get
            Return bBigBorder
        End Get
    End Property

    ''' <summary>
    ''' Ativa ou desativa o rodapé do calendário.
    ''' </summary>
    Public Property Border As Boolean
        Set(value As Boolean)
            bDrawBorder = value
            RedesenharCalendario(True)
        End Set
        Get
            Return bDrawBorder
        End Get
    End Property

    ''' <summary>
    ''' Define uma cor para o rodapé do calendário.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property BorderColor As Color
        Set(value As Color)
            vBorderColor = value
            RedesenharCalendario(True)
        End Set
        Get
            Return vBorderColor
        End Get
    End Property

    Private vDateDay As DateTime

    ''' <summary>
    ''' Informa e configura a data base de trabalho do calendário. Com a configuração desta propriedade
    ''' todos os processos de redesenho interno é ativado e o calendário usado para a data informada.
    ''' </summary>
    Public Property CalendarDate As DateTime
        Set(value As DateTime)
            ' While AutoRedraw is off, this only stores the date. The title and colours follow at
            ' the next Refresh or layout pass.
            vDateDay = value
            'Como o calendário foi ajustado, é necessário o redsenho
            RedesenharCalendario(True)
        End Set
        Get
            Return vDateDay
        End Get
    End Property

#Region "DragDrop"
    ''' <summary>
    ''' This accepts only text payloads whose marker tag equals the value written by
    ''' lsEventos_MouseDown. It rebuilds the row from the same tag keys used there, so the key lists
    ''' on both sides must stay in step.
    ''' </summary>
    Private Sub Calendar_DragDropEx(e As System.Windows.Forms.DragEventArgs)
        Dim lsAdd As ListViewItem
        ' The effect starts as None, so any other payload is refused and the source keeps its row.
        e.Effect = DragDropEffects.None
        If bAllowDragging AndAlso e.Data.GetDataPresent(DataFormats.Text) Then
            Dim vText As String = Validacoes.NaoNulo(e.Data.GetData(DataFormats.Text), String.Empty, False).ToString()
            If XHtml.LerTag(aw.ld(538182454), vText, False, String.Empty, False) = aw.ld(538245988) Then
                'Configurando o item como arrastável
                e.Effect = DragDropEffects.Move
                Dim ToolTip As String = XHtml.LerTag(aw.ld(538182467), vText, False, String.Empty, False)
                lsAdd = lsEventos.Items.Add(XHtml.LerTag(aw.ld(538182485), vText, False, String.Empty, False))
                With lsAdd
                    ' The colour travels as the integer from Color.ToArgb, for example -65536 for
                    ' opaque red, and FromArgb turns it back into the same colour.
                    .ForeColor = Color.FromArgb(Numeros.ValInt(XHtml.LerTag(aw.ld(538182497), vText, False, String.Empty, False)))
                    .Tag = XHtml.LerTag(aw.ld(538191702), vText, False, String.Empty, False)
                    .ToolTipText = ToolTip
                    .SubItems.Add(XHtml.LerTag(aw.ld(538182513), vText, False, String.Empty, False)).ForeColor = .ForeColor
                    .SubItems.Add(XHtml.LerTag(aw.ld(538182523), vText, False, String.Empty, False)).ForeColor = .ForeColor
                End With
                ' The event is raised after the row is added and before the redraw and sort, so
                ' handlers see the new row in the list.
                RaiseEvent DragDropEvent(lsAdd.Text, lsAdd.SubItems(1).Text, lsAdd.SubItems(2).Text, lsAdd.Tag)
                If vAutoRedraw Then
                    Calendar_Resize(Nothing, Nothing)
                    RedesenharCalendario(True)
                Else
                    ' A drop always redraws, even with AutoRedraw off. The flag is switched on for
                    ' this one pass and then restored, so the caller's setting is kept.
                    vAutoRedraw = True
                    Calendar_Resize(Nothing, Nothing)
                    RedesenharCalendario(True)
                    'Desativando novamente o redesenho automático
                    vAutoRedraw = False
                End If
                ReOrderItems()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This uses the same acceptance test as Calendar_DragDropEx, so the cursor shows Move only
    ''' where a drop would actually be taken.
    ''' </summary>
    Private Sub Calendar_DragOverEx(e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.None
        If bAllowDragging AndAlso e.Data.GetDataPresent(DataFormats.Text) Then
            'Indicando para o parente que está em suas dependências e que possível de arraste
            Dim strText As String = e.Data.GetData(DataFormats.Text)

            If XHtml.LerTag(aw.ld(538182454), strText, False, String.Empty, False) = aw.ld(538245988) Then
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub
#End Region

    Private vDateFormat As String
    ''' <summary>
    ''' Informações como uma configuração de formatador de data para o topico, não editável via propriedades.
    ''' </summary>
    Public Property DateFormat As String
        Set(value As String)
            vDateFormat = value
            RedesenharCalendario(True)
        End Set
        Get
            Return vDateFormat
        End Get
    End Property


    Private Sub Calendar_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        lsEventos.Enabled = Me.Enabled
        If Me.Enabled Then
            lbTopico.Font = New Font(lbTopico.Font, FontStyle.Regular)
        Else
            ' RedesenharCalendario replaces the font style, so the strikeout lasts only until the
            ' next title redraw.
            lbTopico.Font = New Font(lbTopico.Font, FontStyle.Strikeout)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' These defaults run when the control loads. Values given earlier to AllowNewMenu, AllowZoom,
    ''' AutoRedraw, DateFormat, the captions, CalendarDate or the border properties are replaced
    ''' here, and Clear() empties the event list.
    ''' </summary>
    Private Sub Calendar_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'Gerando uma nova janela grafica
        If vGFX IsNot Nothing Then vGFX.Dispose()
        vGFX = Me.CreateGraphics
        Me.Visible = True

        'Formatador de data para o calendário
        vDateFormat = "as"
        bDrawBorder = True
        bBigBorder = False
        vBorderColor = Color.Black

        ' CalendarDate keeps this value until the owner sets it.
        vDateDay = #1/1/1753#

        vAllowScrollBars = False
        vMyCalendarView = enCalendarView.CalView_Normal
        vAutoRedraw = False
        bAllowZoom = False
        bZoom = False
        AllowDragDrop = False
        bAllowNew = False
        bAllowDelete = False
        strMessageCaption_NewMenu = "Novo"
        strMessageCaption_DeleteMenu = "Excluir"
        strMessageCaption_EditMenu = "Editar"

        'limpando
        Clear()
    End Sub

    ''' <summary>
    ''' Limpa o calendário todos os eventos agendados.
    ''' </summary>
    Public Sub Clear()
        ' With AutoRedraw off, the title is not redrawn here.
        lsEventos.Items.Clear()
        RedesenharCalendario(True)
    End Sub

    ''' <summary>
    ''' Inclui um evento de calendário que será visível quando o nível de zoom estiver ativado.
    ''' </summary>
    ''' <param name="sStart">String com a data e hora de início do evento.</param>
    ''' <param name="sEnd">String com a data e hora final do evento.</param>
    ''' <param name="sText">String com o texto que será exibido do evento.</param>
    ''' <param name="vForeColor">Cor do texto do evento considerando as constantes existentes para o caso.</param>
    ''' <param name="vBackColor">Cor de fundo do item considerando as constantes relacionadas à cores dispnibilizadas no framework.</param>
    ''' <param name="sToolTipText">Dica de ajuda que será exibida quando o mouse passar por cima do evento. O valor padrão (String.Empty), cria uma dica de ajuda simples com a data e hora de início e fim do evento e o texto configurado em sText.</param>
    ''' <param name="sTag">String com um valor que definirá uma marca tag para uso do programador para cada evento.</param>
    ''' <remarks>Após a configuração de todos os eventos para esse calendário é necessário chamar o método Refresh() para atualizar o estado da área interna do calendário.</remarks>
    Public Sub AddEvent(ByVal sStart As String, ByVal sEnd As String, ByVal sText As String, Optional ByVal vForeColor As KnownColor = KnownColor.Black, Optional ByVal vBackColor As KnownColor = KnownColor.White, Optional ByVal sToolTipText As String = "", Optional ByVal sTag As String = "", Optional ByVal bFinished As Boolean = False)
        'Gerando o tooltip (dica) padrão, caso não esteja definido
        If sToolTipText = String.Empty Then
            ' The default tooltip joins start, end and text with a fixed separator.
            sToolTipText = sStart & aw.ld(538225691) & sEnd & aw.ld(538225691) & sText
        End If
        'Inserindo o item na listview de eventos
        Dim lsAdd As ListViewItem = lsEventos.Items.Add(sStart)
        With lsAdd
            ' With this set, the subitems take the item's colours.
            .UseItemStyleForSubItems = True
            .ForeColor = Color.FromKnownColor(vForeColor)
            .Tag = sTag
            .SubItems.Add(sEnd).ForeColor = Color.FromKnownColor(vForeColor)
            .SubItems.Add(sText).ForeColor = Color.FromKnownColor(vForeColor)
            .ToolTipText = sToolTipText
            ' Only the first event added to an empty selection gets selected, so later additions
            ' do not move the selection.
            If lsEventos.SelectedItems.Count <= 0 Then
                .Selected = True
            End If
        End With

        'Ordenando a Listview
        ReOrderItems()
    End Sub

    ''' <summary>
    ''' The ListView's default sorter compares the first-column text, which holds the start time, as
    ''' plain strings. Start times therefore sort chronologically only if they share a fixed width:
    ''' "09:00" comes before "10:00", but "9:00" sorts after it.
    ''' </summary>
    Private Sub ReOrderItems()

        'Ordenando a listview para exibição de acordo com o seu horário de start
        lsEventos.Sorting = SortOrder.Ascending
        lsEventos.Sort()

    End Sub
    ''' <summary>
    ''' Retorna o texto do título do calendário.
    ''' </summary>
    Public ReadOnly Property Caption As String
        Get
            Return lbTopico.Text
        End Get
    End Property

    ''' <summary>
    ''' Either dimension alone decides the mode. For example, 178x154 is normal, 80x120 is reduced
    ''' because the width is 90 or less, and 120x40 is compact because the height is 50 or less.
    ''' Forcing normal view overrides the size.
    ''' </summary>
    Private Sub DetectCalendarViewMode()
        If bForcarNormalView Then
            vMyCalendarView = enCalendarView.CalView_Normal
        ElseIf Me.ClientSize.Width <= 50 Or Me.ClientSize.Height <= 50 Then
            vMyCalendarView = enCalendarView.CalView_Compact
        ElseIf Me.ClientSize.Width <= 90 Or Me.ClientSize.Height <= 90 Then
            vMyCalendarView = enCalendarView.CalView_Reduced
        Else
            vMyCalendarView = enCalendarView.CalView_Normal
        End If
    End Sub


#Region "Desenho"
    ''' <summary>
    ''' Layout runs only when the control is visible or bForcarResize is set, and only while
    ''' vAutoRedraw is True. Every branch ends by redrawing the title.
    ''' </summary>
    Private Sub Calendar_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        If (Me.Visible Or bForcarResize) AndAlso vAutoRedraw Then
            DetectCalendarViewMode()

            If vMyCalendarView = enCalendarView.CalView_Compact Then
                'Se eu forçar a escrita nesse local, na versão compacta esconder todos os objetos, sem instaciamento
                lsEventos.Enabled = False
                lsEventos.Visible = False
                txtObs.Visible = False
                lbTopico.Left = Me.ClientRectangle.Left + 1
                lbTopico.Top = Me.ClientRectangle.Top + 1

                'Testando se possui um valor aceitável para o calculo
                'Este valor aceitável é o próprio ancho da área cliente do controle
                'até havere algum controle filho.
                Dim vCalcInLine As Double = (Me.ClientRectangle.Width - 3)
                ' A client area 3 pixels wide or narrower would give a zero or negative width.
                ' Width is kept at 1 or more so the fit test stays meaningful.
                If vCalcInLine <= 0 Then
                    'Primeira inlinagem de seguranca
                    vCalcInLine = 1
                End If
                Dim vClientWidth As Integer = vCalcInLine
                Dim vClientHeight As Integer = (Me.ClientRectangle.Height - lbTopico.Top - 2)

                'Aplicando a Fonte apropriada para a versão compacta
                Dim vVetFontSize As Single() = {8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72}
                Dim iPadraoCompacto As Integer = UBound(vVetFontSize)
                Dim Fnt As New Font(Me.Font, Me.Font.Style)
                Dim iLinhas As Integer = lsEventos.Items.Count
                Dim vFntAnterior As Font = Fnt
                Fnt = New Font(vFntAnterior.FontFamily, vVetFontSize(iPadraoCompacto))
                vFntAnterior.Dispose()
                ' This tries sizes from 72 pt downward until the sample text fits the width and
                ' the font height fits the height. It stops at index 0 (8 pt) even if that still
                ' does not fit. For example, a 40-pixel-wide client area allows 37 pixels of
                ' width.
                Do While (vGFX.MeasureString(aw.ld(538217844), Fnt).Width > vClientWidth) OrElse (Fnt.Height > vClientHeight)
                    iPadraoCompacto = iPadraoCompacto - 1
                    iLinhas = lsEventos.Items.Count
                    vFntAnterior = Fnt
                    Fnt = New Font(vFntAnterior.FontFamily, vVetFontSize(iPadraoCompacto))
                    vFntAnterior.Dispose()
                    If iPadraoCompacto <= 0 Then
                        Exit Do
                    End If
                Loop
                ' Compact mode changes the control's own Font. The reduced and normal branches set
                ' it back to 8 pt, so switching views restores it.
                Me.Font = New Font(Fnt, Fnt.Style)
                lbTopico.Font = New Font(Me.Font, Me.Font.Style)
                lbTopico.Width = vClientWidth
                lbTopico.Height = vClientHeight
                Fnt.Dispose()
                Fnt = Nothing

            ElseIf vMyCalendarView = enCalendarView.CalView_Reduced Then
                'Se eu forçar a escrita nesse local, na versão reduzida esconder a listview
                lsEventos.Enabled = False
                lsEventos.Visible = False
                ' In reduced view the list is hidden, so a bold title is the only sign that the
                ' day has appointments.
                Dim vFont As New Font(Me.Font.FontFamily, 8, CType(IIf((lsEventos.Items.Count > 0), FontStyle.Bold, FontStyle.Regular), System.Drawing.FontStyle))
                Me.Font = vFont
                'Caso tenha algum elemento na lista de eventos, então colocar em negrito
                lbTopico.Font = New Font(Me.Font, Me.Font.Style)

                lbTopico.Left = Me.ClientRectangle.Left + 1
                lbTopico.Top = Me.ClientRectangle.Top + 1
                lbTopico.Height = lbTopico.Font.Height
                lbTopico.Width = (Me.ClientRectangle.Width - 2)
                If lbTopico.Width <= 0 Then
                    lbTopico.Width = 1
                End If
                If Trim(txtObs.Text) = String.Empty Then
                    txtObs.Visible = False
                    lbTopico.Height = Me.ClientRectangle.Height - lbTopico.Top - 1
                    If lbTopico.Height <= 0 Then
                        lbTopico.Height = 1
                    End If
                Else
                    txtObs.Visible = True
                    ' The note takes its height from the label. For example, a client height of
                    ' 60, label top 1 and note height 13 give a label height of 60 - 1 - 13 - 2 =
                    ' 44.
                    lbTopico.Height = (Me.ClientRectangle.Height - lbTopico.Top - txtObs.Height - 2)
                    If lbTopico.Height <= 0 Then
                        lbTopico.Height = 1
                    End If
                    txtObs.Top = lbTopico.Top + lbTopico.Height + 1
                    txtObs.Left = lbTopico.Left
                    txtObs.Width = lbTopico.Width
                End If
            Else
                'Na maior das visões o elemento não escondido no menu

                'Trazendo a fonte original
                Dim vFont As New Font(Me.Font.FontFamily, 8, (FontStyle.Regular))
                Me.Font = vFont
                lbTopico.Font = New Font(Me.Font, Me.Font.Style)
                lbTopico.Left = Me.ClientRectangle.Left + 1
                lbTopico.Top = Me.ClientRectangle.Top + 1
                lbTopico.Height = lbTopico.Font.Height

                'Posicionando o listview
                lbTopico.Width = (Me.ClientRectangle.Width - 2)
                If lbTopico.Width <= 0 Then
                    lbTopico.Width = 1
                End If
                lsEventos.Left = lbTopico.Left
                lsEventos.Width = lbTopico.Width
                lsEventos.Top = lbTopico.Top + lbTopico.Height + 1

                If Trim(txtObs.Text) = String.Empty Then
                    txtObs.Visible = False
                    lsEventos.Height = Me.ClientRectangle.Height - lsEventos.Top - 1
                    If lsEventos.Height <= 0 Then
                        lsEventos.Height = 1
                    End If
                Else
                    txtObs.Visible = True
                    ' For example, a client height of 154, list top 16 and note height 13 give a
                    ' list height of 154 - 16 - 13 - 3 = 122, with the note placed 1 pixel below
                    ' the list.
                    lsEventos.Height = Me.ClientRectangle.Height - lsEventos.Top - txtObs.Height - 3
                    If lsEventos.Height <= 0 Then
                        lsEventos.Height = 1
                    End If
                    txtObs.Top = lsEventos.Top + lsEventos.Height + 1

                    txtObs.Left = lsEventos.Left
                    txtObs.Width = lsEventos.Width
                End If

                'Ajustando o tamanho da coluna de hora em relação ao tamanho da ListView
                lsEventos.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                If lsEventos.Columns(0).Width < 40 Then
                    lsEventos.Columns(0).Width = 40
                End If
                If lsEventos.Columns(1).Width < lsEventos.Columns(0).Width Then
                    lsEventos.Columns(1).Width = lsEventos.Columns(0).Width
                End If
                Dim lrControl As Double = (lsEventos.Width - (lsEventos.Columns(0).Width + lsEventos.Columns(1).Width))
                ' With scroll bars allowed, the text column is at least as wide as the start
                ' column, even if that overflows the list and needs horizontal scrolling.
                If vAllowScrollBars AndAlso lrControl < lsEventos.Columns(0).Width Then
                    lrControl = lsEventos.Columns(0).Width
                End If
                If lsEventos.Columns(2).Width < CInt(IIf(lrControl <= 0, 1, lrControl)) Then
                    lsEventos.Columns(2).Width = CInt(IIf(lrControl <= 0, 1, lrControl))
                End If

                lsEventos.Enabled = True
                lsEventos.Visible = True
            End If

            'Redesenha o calendário sem alterar a data base
            RedesenharCalendario(True)

        End If

    End Sub

    ''' <summary>
    ''' The menu is emptied on dispose as well as on each opening.
    ''' </summary>
    Private Sub Calendar_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If vGFX IsNot Nothing Then
            vGFX.Dispose()
        End If
        vGFX = Nothing
        lsEventos.Items.Clear()
        VariaveisMenuInit()
    End Sub

    ''' <summary>
    ''' Redesenha a área cliente do calendário.
    ''' </summary>
    Public Overrides Sub Refresh()
        'Este método é usado para redesenhar a área interna do calendário
        DetectCalendarViewMode()
        ' Passing False bypasses the AutoRedraw gate, so the title is always updated here.
        RedesenharCalendario(False)

        ' Layout is forced once even with AutoRedraw off, and the caller's setting is restored
        ' afterwards.
        If Not vAutoRedraw Then
            vAutoRedraw = True
            Calendar_Resize(Nothing, Nothing)
            vAutoRedraw = False
        Else
            Calendar_Resize(Nothing, Nothing)
        End If

    End Sub
#End Region

#Region "Métodos Auxiliares"
    ''' <summary>
    ''' When bOnlyDay is True, nothing happens while AutoRedraw is off. Only Refresh passes False to
    ''' bypass that gate.
    ''' </summary>
    Private Sub RedesenharCalendario(ByVal bOnlyDay As Boolean)

        If Not vAutoRedraw And bOnlyDay Then
            Exit Sub
        End If

        'Modulo para adequar a escrita do dia de acordo com vCalendarView e adequar a visão no calendário
        Select Case vMyCalendarView
            Case enCalendarView.CalView_Compact
                ' Compact view has room only for the day number.
                lbTopico.Text = StrConv(vDateDay.Day.ToString, VbStrConv.ProperCase)

            Case Else
                'Configurando a StringFormat para adequar com base em vCalendarView
                If InStr(1, vDateFormat, "as", CompareMethod.Binary) Then
                    lbTopico.Text = Replace(vDateFormat, "as", String.Empty, 1, -1, CompareMethod.Binary)
                Else
                    lbTopico.Text = StrConv(Format(vDateDay, vDateFormat), VbStrConv.ProperCase)
                End If
        End Select

        Dim oArgHdy As Boolean = False
        ' This is raised on every title redraw. Without a handler the flag stays False and weekday
        ' colours apply.
        RaiseEvent IsHolliday(vDateDay, oArgHdy)
        If oArgHdy Then
            lbTopico.BackColor = Imagens.ColorFromHTML("#FFEC87")
        Else
            'Pintando o fundo para identificar o dia correto
            Select Case Val(Weekday(vDateDay))
                ' Weekday uses the default first day, Sunday, so 1 is Sunday and 7 is Saturday.
                Case 1
                    lbTopico.BackColor = Imagens.ColorFromHTML("#CBFDA4")
                Case 7
                    lbTopico.BackColor = Imagens.ColorFromHTML("#CCDFF6")
                Case Else
                    lbTopico.BackColor = Imagens.ColorFromHTML("#C2DDFA")
            End Select
        End If

        'Testando se é data do sitema
        'Assim destacar mais informações

        If vDateDay.Date = Now.Date OrElse (vMyCalendarView = enCalendarView.CalView_Reduced AndAlso lsEventos.Items.Count > 0) Then
            ' The new style replaces the old one, so this also clears the strikeout set while
            ' disabled.
            lbTopico.Font = New Font(lbTopico.Font, FontStyle.Bold)
        Else
            lbTopico.Font = New Font(lbTopico.Font, FontStyle.Regular)
        End If

    End Sub

    Public ReadOnly Property EventCount As Integer
        Get
            Return lsEventos.Items.Count
        End Get
    End Property

    ''' <summary>
    ''' The index follows the current sorted order. An index outside 0 to EventCount - 1 throws from
    ''' the ListView item collection.
    ''' </summary>
    Default Public ReadOnly Property EventStart(Index As Integer) As String
        Get
            Return lsEventos.Items.Item(Index).Text()
        End Get
    End Property

    Public ReadOnly Property EventEnd(Index As Integer) As String
        Get
            Return lsEventos.Items.Item(Index).SubItems.Item(1).Text()
        End Get
    End Property

    Public ReadOnly Property EventText(Index As Integer) As String
        Get
            Return lsEventos.Items.Item(Index).SubItems.Item(2).Text()
        End Get
    End Property

    Public ReadOnly Property EventTag(Index As Integer) As String
        Get
            Return lsEventos.Items.Item(Index).Tag
        End Get
    End Property
#End Region

#Region "MenuContextual"
    Protected Sub Append_Separator(Optional ByVal Index As String = "")
        'Cria um separador no menu
        Dim vSpaper As New System.Windows.Forms.ToolStripSeparator()
        vSpaper.Name = Index & String.Empty
        Me.ContextMenuStrip.Items.Add(vSpaper)
    End Sub

    ''' <summary>
    ''' The index is stored as the item Name, and ItemClicked reads it back with Numeros.ValInt.
    ''' Negative values are commands and non-negative values are event rows.
    ''' </summary>
    Protected Sub Append_Menu(ByVal Index As Integer, ByVal sText As String, Optional ByVal bActivate As Boolean = True, Optional ByVal sToolTip As String = "")
        'Cria um menu sem ícone
        Dim vNewMenu As New ToolStripMenuItem(sText)
        vNewMenu.ToolTipText = sToolTip
        vNewMenu.Enabled = bActivate
        vNewMenu.Name = Index & String.Empty
        vContextMenuStrip.Items.Add(vNewMenu)
    End Sub


    ''' <summary>
    ''' The item must already have been appended under this Index. The lookup is by Name, and an
    ''' absent key yields Nothing.
    ''' </summary>
    Protected Sub Menu_Activate(ByVal Index As Integer, Optional ByVal sText As String = "", Optional ByVal bActivate As Boolean = True)
        'Ativa ou desativa um menu
        If sText <> String.Empty Then
            Me.ContextMenuStrip.Items(Index & String.Empty).Text = sText
        End If
        Me.ContextMenuStrip.Items(Index & String.Empty).Enabled = bActivate
    End Sub

    Protected Sub Menu_Visible(ByVal Index As Integer, Optional ByVal bVisible As Boolean = True)
        'Exibe ou esconde um menu
        Me.ContextMenuStrip.Items(Index & String.Empty).Visible = bVisible
    End Sub

    Protected Sub Menu_Check(ByVal Index As Integer, Optional ByVal bCheck As Boolean = True)
        'Marca ou desmarca um menu
        CType(Me.ContextMenuStrip.Items(Index & String.Empty), ToolStripMenuItem).Checked = bCheck
    End Sub
#End Region

    Private Sub VariaveisMenuInit()
        If (Me.ContextMenuStrip IsNot Nothing) Then
            Me.ContextMenuStrip.Items.Clear()
        End If
    End Sub

    Private Function lsEventosSelected() As ListViewItem
        ' This returns Nothing when no row is selected.
        If lsEventos.SelectedItems.Count <= 0 Then
            Return Nothing
        Else
            Return lsEventos.SelectedItems(0)
        End If
    End Function

    Private Sub lsEventos_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lsEventos.MouseDown
        'Se foi pressionado o botão esquerdo sobre um item, iniciar o arraste
        Dim lSel As ListViewItem = lsEventosSelected()
        If bAllowDragging AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso Not lSel Is Nothing Then
            ' Every field of the selected row, including its tooltip and ARGB colour, is packed
            ' into tagged text. This is the same format that Calendar_DragDropEx parses on the
            ' receiving day.
            Dim sValue As String = XHtml.GravarTag(aw.ld(538182454), aw.ld(538245988), False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538182485), lSel.Text, False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538182513), lSel.SubItems.Item(1).Text, False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538182523), lSel.SubItems.Item(2).Text, False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538191702), lSel.Tag, False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538182467), lSel.ToolTipText, False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538182497), lSel.ForeColor.ToArgb.ToString, False, String.Empty) &
                                    XHtml.GravarTag(aw.ld(538182710), lSel.ForeColor.ToArgb.ToString, False, String.Empty)

            ' The drop handler runs synchronously inside DoDragDrop, so a drop on this same
            ' control adds the copy first and only then removes the original. The source row is
            ' removed only when the target reports Move, which happens only for payloads it
            ' accepts.
            If lsEventos.DoDragDrop(sValue, DragDropEffects.Move) = DragDropEffects.Move Then
                lsEventos.Items.Remove(lSel)
            End If

        End If
    End Sub


    ''' <summary>
    ''' The item Name carries the command id. The ids are -99 for the note or edit entry, -2 for
    ''' new, -3 for delete, -4 for zoom, -5 for edit, -1 for the disabled date header, and
    ''' non-negative values for event rows listed in compact menus.
    ''' </summary>
    Private Sub vContextMenuStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles vContextMenuStrip.ItemClicked
        'Testando o menu pressionado e acionando a primitiva correta de desenvolvimento do programador
        Dim iTestIndex As Integer = Numeros.ValInt(e.ClickedItem.Name)
        ' The menu is hidden before any event is raised, so handlers that open dialogs do not
        ' leave it on screen.
        vContextMenuStrip.Hide()

        If iTestIndex = -99 Then
            'Verificar primeiro se foi o filtro de informações
            If lsEventos.SelectedItems.Count > 0 Then
                RaiseEvent MenuEventClick(lsEventos.SelectedItems(0).Text, lsEventos.SelectedItems(0).SubItems.Item(1).Text, lsEventos.SelectedItems(0).SubItems.Item(2).Text, lsEventos.SelectedItems(0).Tag)
            End If

        ElseIf iTestIndex >= 0 AndAlso e.ClickedItem.Name <> String.Empty Then
            RaiseEvent MenuEventClick(lsEventos.Items.Item(iTestIndex).Text, lsEventos.Items.Item(iTestIndex).SubItems.Item(1).Text, lsEventos.Items.Item(iTestIndex).SubItems.Item(2).Text, lsEventos.Items.Item(iTestIndex).Tag)

        ElseIf iTestIndex = -4 Then
            'Zoom
            Me.Zoom = CBool(IIf(bZoom, False, True))

        ElseIf iTestIndex = -2 Then
            'INSERIR UM NOVO EVENTO NO CALENDÁRIO
            RaiseEvent CreateNewEvent(vDateDay)

        ElseIf iTestIndex = -5 Then
            'Enviar para edição
            RaiseEvent MenuEventClick(lsEventosSelected.Text, lsEventosSelected.SubItems.Item(1).Text, lsEventosSelected.SubItems.Item(2).Text, lsEventosSelected.Tag)

        ElseIf iTestIndex = -3 Then
            'ENVIAR PARA EXCLUSÃO
            Dim bExclui As Boolean
            ' bExclui starts False, so the row is removed only if a DeleteEvent handler sets it to
            ' True. Otherwise removal is left to the handler.
            RaiseEvent DeleteEvent(vDateDay, lsEventosSelected.Text, lsEventosSelected.SubItems.Item(1).Text, lsEventosSelected.SubItems.Item(2).Text, lsEventosSelected.Tag, bExclui)
            If bExclui Then
                'Remover o item do calendário caso o usuário tenha realmente excluído o item
                lsEventos.Items.Remove(lsEventosSelected)

            End If

        End If
    End Sub

    ''' <summary>
    ''' The menu is rebuilt on every opening, and it is cancelled when VariaveisMenu reports nothing
    ''' to show.
    ''' </summary>
    Private Sub vContextMenuStrip_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles vContextMenuStrip.Opening
        'Configuraando as variáveis
        e.Cancel = Not VariaveisMenu()
    End Sub

    ''' <summary>
    ''' Reduced view counts as compact here. In that mode delete and edit entries are not offered,
    ''' and events are listed as menu rows instead.
    ''' </summary>
    Private Function VariaveisMenu() As Boolean

        Dim bExists As Boolean = False

        Dim bCompacto As Boolean = (vMyCalendarView = enCalendarView.CalView_Compact Or vMyCalendarView = enCalendarView.CalView_Reduced)

        'Configurando o estado das variáveis existentes no menu contextual
        VariaveisMenuInit()

        ' The menu is skipped when there are no events, no new entry, and delete is not
        ' applicable. The default return value of False then cancels the opening.
        If lsEventos.Items.Count <= 0 And Not bAllowNew And Not (Not bCompacto And bAllowDelete) Then
            Exit Function
        End If

        ' This disabled header shows the date and is never dispatched by ItemClicked.
        Append_Menu(-1, Formatacao.TextoCaixaAlta(Format(vDateDay, "dd/MM/yyyy")), False)

        If bCompacto Then
            If Trim(txtObs.Text) <> String.Empty Then
                Append_Menu(-99, "Observação: " & Trim(txtObs.Text), False)
            End If
        End If

        If (bAllowDelete And Not bCompacto) Or bAllowNew Then
            Append_Separator()

            If bAllowNew And Trim(strMessageCaption_NewMenu) <> String.Empty Then
                Append_Menu(-2, aw.ld(538221202) & strMessageCaption_NewMenu)
            End If

            'Menus para o estado normal do calendário
            If bAllowDelete And Not bCompacto Then
                If lsEventosSelected() IsNot Nothing Then
                    Append_Menu(-3, aw.ld(538221202) & strMessageCaption_DeleteMenu)
                    ' The edit entry shares id -99 with the note line. ItemClicked only raises
                    ' MenuEventClick for it when an event is selected.
                    Append_Menu(-99, aw.ld(538221202) & strMessageCaption_EditMenu)
                End If
            End If
        End If

        If bAllowZoom Then
            Append_Separator()

            If bZoom Then
                Append_Menu(-4, "Normalizar", True)
            Else
                Append_Menu(-4, "Visualizar detalhes", True)
            End If
        End If

        If lsEventos.Items.Count > 0 Then

            If bCompacto Then

                Append_Separator()

                Dim strFrom As String
                For iCont As Integer = 0 To lsEventos.Items.Count - 1
                    strFrom = lsEventos.Items.Item(iCont).Text() & aw.ld(538230029) & lsEventos.Items.Item(iCont).SubItems.Item(1).Text() & aw.ld(538230029) & lsEventos.Items.Item(iCont).SubItems.Item(2).Text()
                    ' Each row's menu Name is its current list index, so it points at the sorted
                    ' position at the moment the menu was built.
                    Append_Menu(iCont, strFrom, True)
                Next
            End If
        End If

        ' Any of these flags makes the menu show, even if only the date header was added.
        If bCompacto Or bAllowDelete Or bAllowNew Or bAllowZoom Then
            'Testando se o menu exibe todos os seus registro nesse momento
            bExists = True
        End If

        Return bExists
    End Function

    Public ReadOnly Property CalendarWeekDay As Integer
        Get
            Return Weekday(vDateDay)
        End Get
    End Property
    Public ReadOnly Property CalendarWeekYear As Integer
        Get
            ' This uses the default week rule, in which the week containing January 1 is week 1.
            Return DatePart(DateInterval.WeekOfYear, vDateDay)
        End Get
    End Property

    ''' <summary>
    ''' Retorna o texto HTML configurável do resumos dos eventos presentes no calendário.
    ''' </summary>
    Public ReadOnly Property HTML(Optional ByVal vViewMode As enCalendarView = enCalendarView.CalView_Normal, Optional ByVal bBorder As Boolean = True) As String
        Get
            'Início da tabela e cabeçalho com o título do dia
            Dim strCalendar As String = aw.ld(538182794) & If(bBorder, aw.ld(538222910), aw.ld(538222918)) & aw.ld(538182839)
            ' A transparent title background cannot be given as a colour code, so a fixed
            ' alternative is written instead.
            strCalendar = strCalendar & aw.ld(538182895) & If(lbTopico.BackColor = Color.Transparent, aw.ld(538182914), Imagens.ColorToHTML(lbTopico.BackColor)) & aw.ld(538182927) & lbTopico.Text & aw.ld(538182989)

            'Observação do dia
            If Trim(txtObs.Text) <> String.Empty Then
                strCalendar &= aw.ld(538183012)
                strCalendar = strCalendar & aw.ld(538183023) & txtObs.Text & aw.ld(538183098)
                strCalendar &= aw.ld(538183117)
            End If

            'Eventos do dia
            If vViewMode = enCalendarView.CalView_Normal Then
                Dim strColor As String
                For iCont As Integer = 0 To lsEventos.Items.Count - 1
                    strColor = aw.ld(538183129) & Imagens.ColorToHTML(lsEventos.Items.Item(iCont).ForeColor) & aw.ld(538225691)
                    strCalendar &= aw.ld(538183012)
                    strCalendar = strCalendar & aw.ld(538183143) & strColor & aw.ld(538183198) & lsEventos.Items.Item(iCont).Text & aw.ld(538183098)
                    strCalendar = strCalendar & aw.ld(538183143) & strColor & aw.ld(538183227) & lsEventos.Items.Item(iCont).SubItems.Item(1).Text & aw.ld(538183098)
                    strCalendar = strCalendar & aw.ld(538183255) & strColor & aw.ld(538183227) & lsEventos.Items.Item(iCont).SubItems.Item(2).Text & aw.ld(538183098)
                    strCalendar &= aw.ld(538183117)
                Next
            End If
            strCalendar &= aw.ld(538183308)

            'Retornando o desenvolvimento do calendário
            Return strCalendar
        End Get
    End Property

#Region "Calendario"

    Private Sub Calendar_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsEventos.KeyDown
        'Detecta o acionamento do botpara apresentação do menu contextual
        If e.KeyCode = Keys.RWin And e.Modifiers = Keys.None Then
            lsEventos_MouseDown(Nothing, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub Event_DragOver_VB(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles lsEventos.DragOver
        Calendar_DragOverEx(e)
    End Sub

    Private Sub Event_DragDrop_VB(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles lsEventos.DragDrop
        Calendar_DragDropEx(e)
    End Sub

    Private Sub lsEventos_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles lsEventos.GiveFeedback
    End Sub

    Private Sub Event_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Calendar_DragDropEx(e)
    End Sub

    ''' <summary>
    ''' This handles DragOver, not DragEnter.
    ''' </summary>
    Private Sub Event_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        Calendar_DragOverEx(e)
    End Sub

    Private Sub Calendar_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles MyBase.GiveFeedback
    End Sub
#End Region

#Region "Desenho do Calendário"
#Region "Borda"
    Private vBorderColor As Color
    Private bBigBorder, bDrawBorder As Boolean

    ''' <summary>
    ''' Big border fills the whole client area with the border colour, and child controls cover most
    ''' of it. The rectangle is 1 pixel smaller in each size so that its right and bottom edges fall
    ''' inside the client area. For example, 178x154 draws a 177x153 rectangle.
    ''' </summary>
    Private Sub Calendar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.Clear(Me.BackColor)
        If bDrawBorder Then
            'Desenhando a moldura do calendário com base na borda a ser utilizada
            If bBigBorder Then
                'Quadro totalmente preenchido, sem mostrar a moldura normal utilizada nas janelas do windows
                e.Graphics.Clear(vBorderColor)
                Using vPen As New Pen(vBorderColor)
                    e.Graphics.DrawRectangle(vPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, (Me.ClientRectangle.Width - 1), (Me.ClientRectangle.Height - 1))
                End Using
            Else
                Using vPen As New Pen(vBorderColor)
                    e.Graphics.DrawRectangle(vPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, (Me.ClientRectangle.Width - 1), (Me.ClientRectangle.Height - 1))
                End Using
            End If
        End If
    End Sub

#End Region

#Region "Evento Paint"
    Private vMyCalendarView As enCalendarView
    Private bAllowZoom As Boolean
    Private bAllowDragging As Boolean
    Private bZoom As Boolean
    Private vAllowScrollBars As Boolean
    Private vAutoRedraw As Boolean

    ''' <summary>
    ''' Calendar_Resize skips layout while the control is hidden, so becoming visible triggers the
    ''' pending layout.
    ''' </summary>
    Private Sub Calendar_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Calendar_Resize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Calling this reruns every default in Calendar_Load, which clears the events and resets the
    ''' properties.
    ''' </summary>
    Friend Sub Calendar_Load()
        Calendar_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' This toggles zoom only while AllowZoom is set.
    ''' </summary>
    Private Sub lbTopico_DoubleClick(sender As Object, e As EventArgs) Handles lbTopico.DoubleClick
        If bAllowZoom Then Me.Zoom = Not Me.bZoom
    End Sub
#End Region

#Region "Passagem entre eventos de controle"
    Private Sub lbTopico_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles lbTopico.DragDrop
        Calendar_DragDropEx(e)
    End Sub

    Private Sub lbTopico_DragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles lbTopico.DragOver
        Calendar_DragOverEx(e)
    End Sub

    Private Sub lbTopico_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles lbTopico.GiveFeedback
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' This takes effect at the next mode detection, in Calendar_Resize or Refresh.
    ''' </summary>
    Public Sub ForceNormalView(ByVal Force As Boolean)
        bForcarNormalView = Force
    End Sub
End Class
End Namespace
