' Shows one calendar day as a user control: a caption with the date, a list of entries (start,
' end, text, tag and colour) and an optional note box. UserControl_Resize lays these out in one of
' three views chosen from the client size. Load fills every setting with defaults and Clear
' empties the entries. The layout, border and date setters then route through UserControl_Resize
' or lvLimpar, which only do work while AutoRedraw is on or when Refresh switches it on for one
' pass. The context menu is rebuilt on each opening, with each item's Name carrying a numeric code
' that the click handler maps to zoom, new, delete, edit or entry events for the host. Entries can
' be dragged between instances as a text payload of tagged fields, and the source removes its copy
' only when the drop reports a move.
Imports System.ComponentModel

Namespace Visual
<ToolboxBitmap(GetType(MonthCalendar)), System.Security.SecuritySafeCritical()> _
Public NotInheritable Class SoftCalendarDay
Inherits UserControl

#Region " VARIAVEIS PRIVADAS "
    ''' <summary>
    ''' Public flag that lets UserControl_Resize lay out the children even while the control is
    ''' hidden; AutoRedraw must still be on for the layout to run.
    ''' </summary>
    Public bForcarResize As Boolean = False
#End Region

    ''' <summary>
    ''' Set only through ForceNormalView; when on, vEscolheModoVisualizacao picks the normal view
    ''' whatever the client size, from the next layout pass or Refresh onward.
    ''' </summary>
    Private bForceNormalView As Boolean
    ''' <summary>
    ''' Graphics created from the control in Load and used only to measure text while sizing the
    ''' compact-view font; it is disposed and recreated on each Load and disposed again when the
    ''' control is disposed.
    ''' </summary>
    Private cGraphics As Graphics
    Private bAllowNewMenu As Boolean
    Private bAllowDeleteMenu As Boolean
    Private bAllowDragDrop As Boolean
    Private sCaptionOfNewMenuEvent As String
    Private sCaptionOfDeleteMenuEvent As String
    Private sCaptionOfEditMenuEvent As String

#Region " EVENTOS "
    ''' <summary>
    ''' Raised from the context menu with the four fields of an entry in this order: the item text
    ''' (start), its first subitem (end), its second subitem (text) and its tag.
    ''' </summary>
    Public Event MenuEventClick(sStart As String, sEnd As String, sText As String, sTag As String)
    Public Event CreateNewEvent(vCalendarDate As DateTime)
    ''' <summary>
    ''' The host sets bConfirmed to True to let the control remove the selected entry after this
    ''' event returns; if it stays False, the entry is kept.
    ''' </summary>
    Public Event DeleteEvent(vCalendarDate As DateTime, sStart As String, sEnd As String, sText As String, sTag As String, ByRef bConfirmed As Boolean)
    ''' <summary>
    ''' Raised by the Zoom setter with the shown date and the new zoom flag.
    ''' </summary>
    Public Event ChangedZoom(CalendarDateZooned As DateTime, bZoom As Boolean)
    Public Event DragDropEvent(sStart As String, sEnd As String, sText As String, sTag As String)
    ''' <summary>
    ''' Raised by lvLimpar for the shown date; a handler that sets bIsHolliday to True makes the
    ''' caption use the holiday colour instead of the weekday or weekend colour.
    ''' </summary>
    Public Event IsHolliday(vTestDate As Date, ByRef bIsHolliday As Boolean)
#End Region

    Private bAllowZoom As Boolean
    Private bZoom As Boolean
    Private vCalendarDate As DateTime
    Private bBorder As Boolean
    Private bBigBorder As Boolean
    Private vBorderColor As Color
    Private sDateFormat As String
    Private bAllowScrollBars As Boolean
    ''' <summary>
    ''' Chosen by vEscolheModoVisualizacao from the client size; it decides which children
    ''' UserControl_Resize shows and whether lvLimpar writes the formatted date or just the day
    ''' number.
    ''' </summary>
    Private vViewMode As enCalendarView
    ''' <summary>
    ''' While False, UserControl_Resize returns at once and lvLimpar(True) does nothing, so setters
    ''' can be called in a batch; Refresh and a drop switch it on for a single pass and then restore
    ''' it.
    ''' </summary>
    Private bAutoRedraw As Boolean

    ''' <summary>
    ''' Rebuilt on every Opening by bAddItensNoContextMenu; the constructor installs it as the
    ''' control's ContextMenuStrip, so helpers going through either reference reach the same strip.
    ''' </summary>
    Protected WithEvents vContextMenuStrip As New System.Windows.Forms.ContextMenuStrip

#Region " CONSTRUTOR & DESTRUTOR "
    ''' <summary>
    ''' Cria uma nova instancia da classe
    ''' </summary>
    Sub New()
        ' The menu is attached before InitializeComponent runs and emptied here; each opening
        ' empties and refills it again.
        Me.ContextMenuStrip = vContextMenuStrip
        Me.ContextMenuStrip.RenderMode = ToolStripRenderMode.Professional
        Me.ContextMenuStrip.ShowCheckMargin = True
        Me.ContextMenuStrip.ShowImageMargin = False
        Me.ContextMenuStrip.ShowItemToolTips = True
        '
        Me.Menu_Clear()
        '
        '' Este código é requerido pelo Designer do Windows Form
        InitializeComponent()
    End Sub

#End Region

#Region " PROPRIEDADES "
    ''' <summary>
    ''' Drops are accepted on both the list and the caption, so both AllowDrop flags follow this
    ''' setting; the drag source in vSegurarArrastar checks the same field.
    ''' </summary>
    Public Property AllowDragDrop() As Boolean
        Get
            Return bAllowDragDrop
        End Get
        Set(v As Boolean)
            bAllowDragDrop = v
            If bAllowDragDrop Then
                Me.lvCalendar.AllowDrop = True
                Me.lblCaption.AllowDrop = True
            Else
                Me.lvCalendar.AllowDrop = False
                Me.lblCaption.AllowDrop = False
            End If
        End Set
    End Property

    Public Property AllowZoom() As Boolean
        Get
            Return bAllowZoom
        End Get
        Set(v As Boolean)
            bAllowZoom = v
            ' Turning zoom permission off also clears any active zoom through the Zoom setter,
            ' which raises ChangedZoom and reruns the layout.
            If Not v Then Zoom = False
        End Set
    End Property

    Public Property Zoom() As Boolean
        Get
            Return bZoom
        End Get
        Set(v As Boolean)
            bZoom = v
            RaiseEvent ChangedZoom(Me.CalendarDate, bZoom)
            Me.UserControl_Resize(Nothing, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Changes the zoom flag alone, without raising ChangedZoom and without a layout pass; the
    ''' context menu and caption double-click read this flag when they toggle.
    ''' </summary>
    Public Sub ZoomOnly(bOnZoom As Boolean)
        bZoom = bOnZoom
    End Sub

    Public Property AutoRedraw() As Boolean
        Get
            Return bAutoRedraw
        End Get
        Set(v As Boolean)
            bAutoRedraw = v
            ' Switching redraw on immediately applies the layout that earlier setter calls
            ' skipped.
            If bAutoRedraw Then UserControl_Resize(Nothing, Nothing)
        End Set
    End Property

    Public Property Obs() As String
        Get
            Return Me.txtObs.Text
        End Get
        Set(v As String)
            Me.txtObs.Text = v
            ' The note box takes room from the caption or the list, so the layout is redone
            ' whenever the text changes.
            Me.UserControl_Resize(Nothing, Nothing)
        End Set
    End Property

    Public Property CaptionOfNewMenuEvent() As String
        Get
            Return Me.sCaptionOfNewMenuEvent
        End Get
        Set(v As String)
            Me.sCaptionOfNewMenuEvent = v
        End Set
    End Property

    Public Property CaptionOfDeleteMenuEvent() As String
        Get
            Return Me.sCaptionOfDeleteMenuEvent
        End Get
        Set(v As String)
            Me.sCaptionOfDeleteMenuEvent = v
        End Set
    End Property

    Public Property CaptionOfEditMenuEvent() As String
        Get
            Return Me.sCaptionOfEditMenuEvent
        End Get
        Set(v As String)
            Me.sCaptionOfEditMenuEvent = v
        End Set
    End Property

    Public Property AllowNewMenu() As Boolean
        Get
            Return Me.bAllowNewMenu
        End Get
        Set(v As Boolean)
            Me.bAllowNewMenu = v
        End Set
    End Property

    Public Property AllowDeleteMenu() As Boolean
        Get
            Return Me.bAllowDeleteMenu
        End Get
        Set(v As Boolean)
            Me.bAllowDeleteMenu = v
        End Set
    End Property

    ''' <summary>
    ''' The three view properties reflect the mode chosen at the last vEscolheModoVisualizacao call,
    ''' which runs only inside a layout pass or Refresh.
    ''' </summary>
    Public ReadOnly Property ViewNormal() As Boolean
        Get
            Return Me.vViewMode = enCalendarView.CalView_Normal
        End Get
    End Property

    Public ReadOnly Property ViewReduced() As Boolean
        Get
            Return Me.vViewMode = enCalendarView.CalView_Reduced
        End Get
    End Property

    Public ReadOnly Property ViewCompact() As Boolean
        Get
            Return Me.vViewMode = enCalendarView.CalView_Compact
        End Get
    End Property
    ''' <summary>
    ''' Determina na ojanela é exibido BarrasDeRolagem
    ''' </summary>
    Public Property AllowScrollBars() As Boolean
        Get
            Return Me.bAllowScrollBars
        End Get
        Set(v As Boolean)
            Me.bAllowScrollBars = v
            ' Scroll bars change how the text column is widened, so the layout is redone.
            Call UserControl_Resize(Nothing, Nothing)
        End Set
    End Property

    Public Property BigBorder() As Boolean
        Get
            Return Me.bBigBorder
        End Get
        Set(v As Boolean)
            Me.bBigBorder = v
            ' lvLimpar(True) refreshes the caption only while AutoRedraw is on; the border itself
            ' is drawn by UserControl_Paint from these fields.
            Call Me.lvLimpar(True)
        End Set
    End Property
    ''' <summary>
    ''' Retorna ou define um estilo se o controle será exibido com borda de 1 pixel
    ''' </summary>
    Public Property Border() As Boolean
        Get
            Return Me.bBorder
        End Get
        Set(v As Boolean)
            Me.bBorder = v
            Call Me.lvLimpar(True)
        End Set
    End Property
    ''' <summary>
    ''' Retorna ou define a cor que será utilizada nas bordas do Controle
    ''' </summary>
    Public Property BorderColor() As Color
        Get
            Return vBorderColor
        End Get
        Set(v As Color)
            Me.vBorderColor = v
            Call Me.lvLimpar(True)
        End Set
    End Property
    ''' <summary>
    ''' Retorna ou define a data apresentada
    ''' </summary>
    Public Property CalendarDate() As DateTime
        Get
            Return Me.vCalendarDate
        End Get
        Set(v As DateTime)
            Me.vCalendarDate = v
            ' As with the other date and border setters, the caption text and colour are refreshed
            ' through lvLimpar(True), which does nothing while AutoRedraw is off.
            Me.lvLimpar(True)
        End Set
    End Property

    ''' <summary>
    ''' Shared by the list, caption and control drop handlers. The effect starts at None and becomes
    ''' Move only for a text payload whose ITEM tag equals the marker written in vSegurarArrastar;
    ''' that Move result is what tells the source to delete its copy.
    ''' </summary>
    Private Sub vDragDropEvent(ByVal b As System.Windows.Forms.DragEventArgs)
        '' Definindo o Tipo de Efeito
        b.Effect = DragDropEffects.None
        If Me.bAllowDragDrop Then
            If b.Data.GetDataPresent(DataFormats.Text) Then
                Dim s As String
                Dim sTexto As String
                Dim i As ListViewItem
                s = Validacoes.NaoNulo(b.Data.GetData(DataFormats.Text), String.Empty, False).ToString
                If XHtml.LerTag(Tags.ITEM, s, False, String.Empty, False) = "SoftCalendarDay" Then
                    ''' Movimento autorizado
                    b.Effect = DragDropEffects.Move
                    sTexto = XHtml.LerTag(Tags.TOOLTIP, s, False, String.Empty, False)
                    ' Fields are read back by the same tags vSegurarArrastar wrote them under:
                    ' TEXTO becomes the start column, VALUE the end column and AUXVALUE the text
                    ' column.
                    i = Me.lvCalendar.Items.Add(XHtml.LerTag(Tags.TEXTO, s, False, String.Empty, False))
                    ' The colour travels as the decimal ARGB integer produced by ToArgb on the
                    ' source side and is rebuilt here with FromArgb, then copied to both subitems.
                    i.ForeColor = Color.FromArgb(Numeros.ValInt(XHtml.LerTag(Tags.FORECOLOR, s, False, String.Empty, False)))
                    i.Tag = XHtml.LerTag(Tags.TAG, s, False, String.Empty, False)
                    i.ToolTipText = sTexto
                    i.SubItems.Add(XHtml.LerTag(Tags.VALUE, s, False, String.Empty, False)).ForeColor = i.ForeColor
                    i.SubItems.Add(XHtml.LerTag(Tags.AUXVALUE, s, False, String.Empty, False)).ForeColor = i.ForeColor
                    ' Raised after the new entry has been added, carrying its fields, so the host
                    ' can record the move.
                    RaiseEvent DragDropEvent(i.Text, i.SubItems(1).Text, i.SubItems(2).Text, i.Tag)
                    ' When AutoRedraw is off, it is switched on for one layout and caption pass
                    ' and then restored, so a dropped entry always shows on screen.
                    If Me.bAutoRedraw Then
                        UserControl_Resize(Nothing, Nothing)
                        lvLimpar(True)
                    Else
                        Me.bAutoRedraw = True
                        UserControl_Resize(Nothing, Nothing)
                        Me.lvLimpar(True)
                        Me.bAutoRedraw = False
                    End If
                    ''\\ Recolocando na Ordem Alfabetica
                    vSorting()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gives the same verdict the drop will give: Move only for a text payload carrying the
    ''' control's ITEM marker, and None for any other data, so foreign drags show the no-drop
    ''' cursor.
    ''' </summary>
    Private Sub vDragOverEvent(ByVal b As System.Windows.Forms.DragEventArgs)
        '' Definindo o Tipo de Efeito
        b.Effect = DragDropEffects.None
        If bAllowDragDrop Then
            If b.Data.GetDataPresent(DataFormats.Text) Then
                Dim s As String
                s = b.Data.GetData(DataFormats.Text)
                If XHtml.LerTag(Tags.ITEM, s, False, String.Empty, False) = "SoftCalendarDay" Then
                    ''' Movimento autorizado
                    b.Effect = DragDropEffects.Move
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Configura ou retorna o formato de apresentação da data conforme formatação do Visual Basic
    ''' </summary>
    Public Property DateFormat() As String
        Get
            Return Me.sDateFormat
        End Get
        Set(v As String)
            Me.sDateFormat = v
            Me.lvLimpar(True)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Keeps the list's enabled state in step with the control and strikes out the caption font
    ''' while the control is disabled.
    ''' </summary>
    Private Sub UserControl_EnabledChanged(ByVal e As Object, ByVal a As System.EventArgs) Handles Me.EnabledChanged
        Me.lvCalendar.Enabled = Me.Enabled
        If Me.Enabled Then
            Me.lblCaption.Font = New Font(Me.lblCaption.Font, FontStyle.Regular)
        Else
            Me.lblCaption.Font = New Font(Me.lblCaption.Font, FontStyle.Strikeout)
        End If
    End Sub

#Region " UserControl_Initialize "
    ''' <summary>
    ''' Runs on first load and again through RedrawCalendar. It resets every setting below to its
    ''' default and empties the entries, so values assigned to these fields before it runs are
    ''' replaced.
    ''' </summary>
    Private Sub UserControl_Load(ByVal e As Object, ByVal a As System.EventArgs) Handles MyBase.Load
        If Me.cGraphics IsNot Nothing Then Me.cGraphics.Dispose()
        ' Any earlier Graphics is released before a new one is made.
        Me.cGraphics = Me.CreateGraphics
        Me.Visible = True
        ''\\ Definir Formato inicial com atributos baixos
        Me.sDateFormat = "dd/MM/yyyy"
        Me.bBorder = True
        Me.bBigBorder = False
        Me.vBorderColor = Color.Black
        Me.vCalendarDate = #1/1/1753#
        Me.bAllowScrollBars = False
        Me.vViewMode = enCalendarView.CalView_Normal
        Me.bAutoRedraw = False
        Me.bAllowZoom = False
        Me.bZoom = False
        Me.AllowDragDrop = False
        Me.bAllowNewMenu = False
        Me.bAllowDeleteMenu = False
        ''\\ Captions do Menu
        Me.sCaptionOfNewMenuEvent = "Criar uma nova data"
        Me.sCaptionOfDeleteMenuEvent = "Desativar a data "
        Me.sCaptionOfEditMenuEvent = "Alterar a data selecionada"
        ' AutoRedraw was just set to False, so the lvLimpar(True) inside Clear leaves the caption
        ' untouched until a later Refresh or redraw.
        Me.Clear()
    End Sub
#End Region
#Region " UserControl_Terminate "
    ''' <summary>
    ''' Destroi os iten internos para liberar memória
    ''' </summary>
    Private Sub UserControl_Disposed(ByVal e As Object, ByVal a As System.EventArgs) Handles MyBase.Disposed
        ' Releases the measuring Graphics and empties the list and menu when the control is
        ' disposed.
        If Me.cGraphics IsNot Nothing Then Me.cGraphics.Dispose()
        Me.cGraphics = Nothing
        Me.lvCalendar.Items.Clear()
        Call Menu_Clear()
    End Sub
#End Region

#Region " Limpar "
    ''' <summary>
    ''' Remove todos valores
    ''' </summary>
    Public Sub Clear()
        ' Removes every entry; the caption refresh that follows only happens while AutoRedraw is
        ' on.
        Me.lvCalendar.Items.Clear()
        Call Me.lvLimpar(True)
    End Sub
#End Region

#Region " AddEvent "
    ''' <summary>
    ''' Adiciona uma linha no evento
    ''' </summary>
    Public Sub AddEvent(sStart As String, sEnd As String, sText As String, Optional vForeColor As KnownColor = KnownColor.Black, Optional vBackColor As KnownColor = KnownColor.White, Optional sToolTipText As String = "", Optional sTag As String = "", Optional bFinished As Boolean = False)
        Dim v As ListViewItem
        ' An empty tooltip is replaced by the three fields joined with ' - ', for example '08:00 -
        ' 09:00 - Meeting'.
        If sToolTipText = String.Empty Then sToolTipText = sStart & " - " & sEnd & " - " & sText
        v = Me.lvCalendar.Items.Add(sStart)
        ' Subitems take the item's style, so the colour set on the item governs the whole row.
        v.UseItemStyleForSubItems = True
        v.ForeColor = Color.FromKnownColor(vForeColor)
        v.Tag = sTag
        v.SubItems.Add(sEnd).ForeColor = Color.FromKnownColor(vForeColor)
        v.SubItems.Add(sText).ForeColor = Color.FromKnownColor(vForeColor)
        v.ToolTipText = sToolTipText
        ' The first entry added to a list with no selection becomes selected, which gives the
        ' menu's delete and edit options a target.
        If Me.lvCalendar.SelectedItems.Count <= 0 Then v.Selected = True
        ''\\ Recolocando na Ordem Alfabetica
        vSorting()
    End Sub

    ''' <summary>
    ''' Sorts ascending after every add and drop. With the ListView's default comparison this orders
    ''' by item text, which is the start column, so times compare as text: '10:00' sorts before
    ''' '9:00'.
    ''' </summary>
    Private Sub vSorting()
        Me.lvCalendar.Sorting = SortOrder.Ascending
        lvCalendar.Sort()
    End Sub
#End Region

    ''' <summary>
    ''' Retorna o título do controle
    ''' </summary>
    Public ReadOnly Property Caption() As String
        Get
            Return Me.lblCaption.Text
        End Get
    End Property
#Region " vEscolheModoVisualizacao "
    ''' <summary>
    ''' Escolhe qual o nível de modo de visualização será exibido
    ''' </summary>
    Private Sub vEscolheModoVisualizacao()
        ' Forced normal view takes priority. Otherwise the smaller side decides: either side at
        ' most 50 pixels gives compact, and at most 90 gives reduced. Example: an 80 by 120 client
        ' gives reduced, 40 by 200 gives compact, and 100 by 100 gives normal.
        If bForceNormalView = True Then
            vViewMode = enCalendarView.CalView_Normal
        ElseIf Me.ClientSize.Width <= 50 Or Me.ClientSize.Height <= 50 Then
            vViewMode = enCalendarView.CalView_Compact
        ElseIf Me.ClientSize.Width <= 90 Or Me.ClientSize.Height <= 90 Then
            vViewMode = enCalendarView.CalView_Reduced
        Else
            vViewMode = enCalendarView.CalView_Normal
        End If
    End Sub
#End Region

#Region " UserControl_Resize "
    ''' <summary>
    ''' Dispara quando o Objeto é redimensionado
    ''' </summary>
    Private Sub UserControl_Resize(ByVal b As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout runs only when the control is visible or bForcarResize is set, and only while
        ' AutoRedraw is on; the property setters, VisibleChanged, Refresh and the Resize event all
        ' route through here.
        If Not Me.Visible And Not bForcarResize Then Exit Sub
        If bAutoRedraw = False Then Exit Sub
        Call vEscolheModoVisualizacao()
        Dim dLimite As Double
        Select Case vViewMode
            ' Compact view shows the caption alone and sizes its font to fit. Both iWidth and
            ' iHeight are the client size less 3 pixels, and the width is floored at 1.
            Case enCalendarView.CalView_Compact
                Me.lvCalendar.Enabled = False
                Me.lvCalendar.Visible = False
                Me.txtObs.Visible = False
                Me.lblCaption.Left = Me.ClientRectangle.Left + 1
                Me.lblCaption.Top = Me.ClientRectangle.Top + 1
                dLimite = Me.ClientRectangle.Width - 3
                Dim iWidth As Integer = If(dLimite <= 0, 1, dLimite)
                Dim iHeight As Integer = Me.ClientRectangle.Height - Me.lblCaption.Top - 2
                ' Sizes are tried from the largest down until the letter X fits the width and the
                ' font height fits the height. At index 0 (8 points) the loop stops even if
                ' nothing fits. With a 40 by 40 client both limits are 37 pixels, so larger sizes
                ' are rejected until one fits both.
                Dim vTamanhos() As Single = {8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72}
                Dim iUltimoItem As Integer = UBound(vTamanhos)
                Dim cFontToResize As New Font(Me.Font, Me.Font.Style)
                Dim cFontAnterior As Font = cFontToResize
                cFontToResize = New Font(cFontAnterior.FontFamily, vTamanhos(iUltimoItem))
                ' Each font replaced in the loop is disposed as soon as its successor exists; the
                ' final one is copied into Me.Font and then disposed too.
                cFontAnterior.Dispose()
                Do Until Me.cGraphics.MeasureString("X", cFontToResize).Width <= iWidth AndAlso cFontToResize.Height <= iHeight
                    iUltimoItem -= 1
                    cFontAnterior = cFontToResize
                    cFontToResize = New Font(cFontAnterior.FontFamily, vTamanhos(iUltimoItem))
                    cFontAnterior.Dispose()
                    If iUltimoItem <= 0 Then Exit Do
                Loop
                Me.Font = New Font(cFontToResize, cFontToResize.Style)
                Me.lblCaption.Font = New Font(Me.Font, Me.Font.Style)
                Me.lblCaption.Width = iWidth
                Me.lblCaption.Height = iHeight
                cFontToResize.Dispose()
                cFontToResize = Nothing
            ' Reduced view hides the list and shows the caption in 8 points, bold when there are
            ' entries, with the note box below it when the note is not blank.
            Case enCalendarView.CalView_Reduced
                Me.lvCalendar.Enabled = False
                Me.lvCalendar.Visible = False
                Me.Font = New Font(Me.Font.FontFamily, 8, If(Me.lvCalendar.Items.Count > 0, FontStyle.Bold, FontStyle.Regular))
                Me.lblCaption.Font = New Font(Me.Font, Me.Font.Style)
                Me.lblCaption.Left = Me.ClientRectangle.Left + 1
                Me.lblCaption.Top = Me.ClientRectangle.Top + 1
                Me.lblCaption.Height = Me.lblCaption.Font.Height
                dLimite = Me.ClientRectangle.Width - 2
                Me.lblCaption.Width = If(dLimite <= 0, 1, dLimite)
                If Trim(Me.txtObs.Text) = String.Empty Then
                    Me.txtObs.Visible = False
                    dLimite = Me.ClientRectangle.Height - Me.lblCaption.Top - 1
                    Me.lblCaption.Height = If(dLimite <= 0, 1, dLimite)
                Else
                    Me.txtObs.Visible = True
                    ' Caption height is what remains after the 1-pixel top offset, the note box
                    ' and a 2-pixel gap. For an 80-pixel client and a 20-pixel note box that is 80
                    ' - 1 - 20 - 2 = 57.
                    dLimite = Me.ClientRectangle.Height - Me.lblCaption.Top - Me.txtObs.Height - 2
                    Me.lblCaption.Height = If(dLimite <= 0, 1, dLimite)
                    Me.txtObs.Top = Me.lblCaption.Top + Me.lblCaption.Height + 1
                    Me.txtObs.Left = Me.lblCaption.Left
                    Me.txtObs.Width = Me.lblCaption.Width
                End If
            ' Normal view places the caption one font line high at the top, the list 1 pixel below
            ' it, and the note box, when not blank, under the list. All three are as wide as the
            ' client less 2 pixels.
            Case Else
                Me.Font = New Font(Me.Font.FontFamily, 8, FontStyle.Regular)
                Me.lblCaption.Font = New Font(Me.Font, Me.Font.Style)
                Me.lblCaption.Left = Me.ClientRectangle.Left + 1
                Me.lblCaption.Top = Me.ClientRectangle.Top + 1
                Me.lblCaption.Height = Me.lblCaption.Font.Height
                dLimite = Me.ClientRectangle.Width - 2
                Me.lblCaption.Width = If(dLimite <= 0, 1, dLimite)
                Me.lvCalendar.Left = Me.lblCaption.Left
                Me.lvCalendar.Width = Me.lblCaption.Width
                Me.lvCalendar.Top = Me.lblCaption.Top + Me.lblCaption.Height + 1
                If Trim(Me.txtObs.Text) = String.Empty Then
                    Me.txtObs.Visible = False
                    dLimite = Me.ClientRectangle.Height - Me.lvCalendar.Top - 1
                    Me.lvCalendar.Height = If(dLimite <= 0, 1, dLimite)
                Else
                    Me.txtObs.Visible = True
                    ' With a 200-pixel client, a 13-pixel caption and a 20-pixel note box, the
                    ' list starts at 15 and gets 200 - 15 - 20 - 3 = 162 pixels.
                    dLimite = Me.ClientRectangle.Height - Me.lvCalendar.Top - Me.txtObs.Height - 3
                    Me.lvCalendar.Height = If(dLimite <= 0, 1, dLimite)
                    Me.txtObs.Top = Me.lvCalendar.Top + Me.lvCalendar.Height + 1
                    Me.txtObs.Left = Me.lvCalendar.Left
                    Me.txtObs.Width = Me.lvCalendar.Width
                End If
                ' Columns are first fitted to their content. The start column is then held to at
                ' least 40 pixels and the end column to at least the start column's width, and the
                ' text column is widened to the rest. Example: a 200-pixel list with fitted widths
                ' 30 and 35 gives 40 and 40, leaving 120 for the text column if it is narrower.
                Me.lvCalendar.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                If Me.lvCalendar.Columns(0).Width < 40 Then Me.lvCalendar.Columns(0).Width = 40
                If Me.lvCalendar.Columns(1).Width < Me.lvCalendar.Columns(0).Width Then Me.lvCalendar.Columns(1).Width = Me.lvCalendar.Columns(0).Width
                dLimite = Me.lvCalendar.Width - (Me.lvCalendar.Columns(0).Width + Me.lvCalendar.Columns(1).Width)
                ' With scroll bars allowed, the text column is kept at least as wide as the start
                ' column even when that exceeds the space left, so the list scrolls sideways
                ' instead of squeezing it.
                If Me.bAllowScrollBars Then If dLimite < Me.lvCalendar.Columns(0).Width Then dLimite = Me.lvCalendar.Columns(0).Width
                ' The text column is only ever widened here, never narrowed below its fitted
                ' content width.
                If Me.lvCalendar.Columns(2).Width < (If(dLimite <= 0, 1, dLimite)) Then Me.lvCalendar.Columns(2).Width = (If(dLimite <= 0, 1, dLimite))
                Me.lvCalendar.Enabled = True
                Me.lvCalendar.Visible = True
        End Select
        ' Every layout pass ends with a caption refresh, and that refresh runs because AutoRedraw
        ' is on at this point.
        Me.lvLimpar(True)
    End Sub
#End Region

#Region " Refresh "
    ''' <summary>
    ''' Recalcula as informações na tela
    ''' </summary>
    Public Overrides Sub Refresh()
        ' The mode is chosen and the caption refreshed with bBorda False, which runs even while
        ' AutoRedraw is off; then one layout pass is forced by switching AutoRedraw on for its
        ' duration.
        Call vEscolheModoVisualizacao()
        Call Me.lvLimpar()
        If Not Me.bAutoRedraw Then
            Me.bAutoRedraw = True
            UserControl_Resize(Nothing, Nothing)
            Me.bAutoRedraw = False
        Else
            UserControl_Resize(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region " lvLimpar "
    ''' <summary>
    ''' Apresenta as informações limpas na tela
    ''' </summary>
    Private Sub lvLimpar(Optional bBorda As Boolean = False)
        ' The caption is skipped only when bBorda is True and AutoRedraw is off; calls without the
        ' argument, such as the one from Refresh, always update it.
        If Not (Not Me.bAutoRedraw And bBorda) Then
            If Me.vViewMode = enCalendarView.CalView_Compact Then
                ' Compact view shows only the day number, for example '7'.
                Me.lblCaption.Text = StrConv(Me.vCalendarDate.Day.ToString, vbProperCase)
            Else
                ' A format containing 'ddd' has that part removed and the rest trimmed, so 'ddd
                ' dd/MM' shows as 'dd/MM'. Other formats are shown with each word capitalized by
                ' StrConv, so a lower-case month name gains a capital first letter.
                If InStr(1, Me.sDateFormat, "ddd") <> 0 Then
                    Me.lblCaption.Text = Trim(Format(Me.vCalendarDate, Replace(Me.sDateFormat, "ddd", String.Empty)))
                Else
                    Me.lblCaption.Text = StrConv(Format(Me.vCalendarDate, Me.sDateFormat), vbProperCase)
                End If
            End If
            ' A holiday reported by a handler overrides the weekend and weekday colours.
            Dim b As Boolean = False
            RaiseEvent IsHolliday(Me.vCalendarDate, b)
            If b Then
                Me.lblCaption.BackColor = Imagens.ColorFromHTML(Cores.ColumnVertical)
            Else
                ' With Sunday as the first day, Weekday gives 1 for Sunday and 7 for Saturday,
                ' which are the values of vbSunday and vbSaturday.
                Select Case Val(Weekday(Me.vCalendarDate, FirstDayOfWeek.Sunday))
                    Case vbSunday
                        Me.lblCaption.BackColor = Imagens.ColorFromHTML(Cores.aCal.BackDay_Sunday)
                    Case vbSaturday
                        Me.lblCaption.BackColor = Imagens.ColorFromHTML(Cores.aCal.BackDay_Saturday)
                    Case Else
                        Me.lblCaption.BackColor = Imagens.ColorFromHTML(Cores.aCal.BackDay_Weekday)
                End Select
            End If
            ' Compares the date part only, against the local clock. The reduced view keeps the bold
            ' that marks a day with entries.
            If Me.vCalendarDate.Date = Now.Date OrElse (Me.vViewMode = enCalendarView.CalView_Reduced AndAlso Me.lvCalendar.Items.Count > 0) Then
                Me.lblCaption.Font = New Font(Me.lblCaption.Font, FontStyle.Bold)
            Else
                Me.lblCaption.Font = New Font(Me.lblCaption.Font, FontStyle.Regular)
            End If
        End If
    End Sub
#End Region

#Region " EventCount "
    ''' <summary>
    ''' Retorna a quantidade de eventos na data
    ''' </summary>
    Public ReadOnly Property EventCount() As Integer
        Get
            ' Counts the list's entries, so it is zero right after Load or Clear.
            EventCount = Me.lvCalendar.Items.Count
        End Get
    End Property
#End Region

#Region " Event - Data Inicio da tarefa "
    ''' <summary>
    ''' Retorna o advento de Data Inicio
    ''' </summary>
    Default Public ReadOnly Property EventStart(Index As Integer) As String
        Get
            ' Default property, so ctl(0) returns the first entry's start text. Entries are in
            ' sorted order, and an index outside 0 to EventCount - 1 throws from the ListView
            ' collection.
            Return Me.lvCalendar.Items(Index).Text
        End Get
    End Property
#End Region

#Region " Event - Data Fim da tarefa "
    ''' <summary>
    ''' Retorna o advento de Data Termino
    ''' </summary>
    Public ReadOnly Property EventEnd(Index As Integer) As String
        Get
            Return Me.lvCalendar.Items(Index).SubItems(1).Text
        End Get
    End Property
#End Region

#Region " Event - Texto da tarefa "
    ''' <summary>
    ''' Retorna o texto do evento
    ''' </summary>
    Public ReadOnly Property EventText(Index As Integer) As String
        Get
            EventText = Me.lvCalendar.Items(Index).SubItems(2).Text
        End Get
    End Property
#End Region

#Region " Event - TAG "
    Public ReadOnly Property EventTag(Index As Integer) As String
        Get
            ' The tag is held as Object on the item and converted to String on return.
            EventTag = Me.lvCalendar.Items(Index).Tag
        End Get
    End Property
#End Region


#Region " Append_Separator "

    ''' <summary>
    ''' Acrescenta Separador Horizontal ao Menu de Contexto
    ''' </summary>
    Protected Sub Append_Separator(Optional Index As String = "")

        ' A separator takes the Index text as its Name; with the default empty name, the non-empty
        ' Name check in the click handler keeps it out of the entry branch.
        Dim v As New ToolStripSeparator()

        '' Atribuindo Caption no Objeto
        v.Name = Index & ""

        '' Adicionando Objeto ao Menu de Contexto
        Me.ContextMenuStrip.Items.Add(v)

    End Sub

#End Region

#Region " Append_Menu_Item "

    ''' <summary>
    ''' Acrescenta Item Simples ao Menu de Contexto
    ''' </summary>
    Protected Sub Append_Menu(Index As Integer, sText As String, Optional bActivate As Boolean = True, Optional sToolTip As String = "")

        ' Each item's Name is its numeric code as text. vcContextMenu_MenuItemClick parses it back
        ' to choose the action, and Menu_Activate, Menu_Visible and Menu_Check use it as the
        ' lookup key.
        Dim v As New ToolStripMenuItem(sText)

        '' Atribuindo Caption no Objeto
        v.ToolTipText = sToolTip
        v.Enabled = bActivate
        v.Name = Index & ""

        '' Adicionando Objeto ao Menu de Contexto
        Me.vContextMenuStrip.Items.Add(v)

    End Sub

#End Region

#Region " Menu_Activate "

    ''' <summary>
    ''' Ativar o Menu
    ''' </summary>
    Protected Sub Menu_Activate(Index As Integer, Optional sText As String = "", Optional bActivate As Boolean = True)

        '' Verifica se o Texto foi foi alterado
        If sText <> String.Empty Then Me.ContextMenuStrip.Items(CStr(Index) & "").Text = sText

        '' Define as propriedades de atividade ou não
        Me.ContextMenuStrip.Items(CStr(Index) & "").Enabled = bActivate

    End Sub

#End Region

#Region " Menu_Visible "

    ''' <summary>
    ''' Visibilidade do Menu
    ''' </summary>
    Protected Sub Menu_Visible(Index As Integer, Optional bVisible As Boolean = True)

        '' Define as propriedades de atividade ou não
        Me.ContextMenuStrip.Items(CStr(Index) & "").Visible = bVisible

    End Sub

#End Region

#Region " Menu_Check "
    ''' <summary>
    ''' The item found by the code must be a ToolStripMenuItem, since the DirectCast fails on a
    ''' separator.
    ''' </summary>
    Protected Sub Menu_Check(Index As Integer, Optional bCheck As Boolean = True)

        '' Define as propriedades de Marcação ou não
        DirectCast(Me.ContextMenuStrip.Items(CStr(Index) & ""), ToolStripMenuItem).Checked = bCheck

    End Sub

#End Region

#Region " Menu_Clear "

    ''' <summary>
    ''' Excluir o Menu
    ''' </summary>
    Private Sub Menu_Clear()

        ' The null check covers a ContextMenuStrip property that has been set to Nothing.
        If Me.ContextMenuStrip IsNot Nothing Then Me.ContextMenuStrip.Items.Clear()

    End Sub

#End Region

#Region " Indice_SelecionarPadrao "

    ''' <summary>
    ''' Selecionar o Item Clicado
    ''' </summary>
    ''' <returns>Uma instância de ListViewItem com o índice configurado</returns>
    Private Function Indice_SelecionarPadrao() As ListViewItem

        'Selecionando o Item Clicado
        If Me.lvCalendar.SelectedItems.Count <= 0 Then
            ' Returns Nothing when no entry is selected; vSegurarArrastar and
            ' bAddItensNoContextMenu test for that before reading any fields.
            Return Nothing
        Else
            ' With several entries selected, the first one in the selection is used.
            Return Me.lvCalendar.SelectedItems(0)
        End If

    End Function

#End Region

#Region " vSegurarArrastar "
    ''' <summary>
    ''' On a left press over the list, the selected entry is packed into one string of tagged
    ''' fields, the first marking it as a calendar entry, and dragged as text. DoDragDrop returns
    ''' only when the drag ends. A Move result means a SoftCalendarDay accepted it, so the entry is
    ''' removed here, including when it is dropped back on this control.
    ''' </summary>
    Private Sub vSegurarArrastar(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvCalendar.MouseDown

        Dim j As ListViewItem = Indice_SelecionarPadrao()
        If bAllowDragDrop Then
            If e.Button = MouseButtons.Left Then
                If j IsNot Nothing Then
                    Dim Line As String
                    Dim vArray(7) As String
                    '' Parametros
                    vArray(0) = XHtml.GravarTag(Tags.ITEM, "SoftCalendarDay", False, String.Empty)
                    vArray(1) = XHtml.GravarTag(Tags.TEXTO, j.Text, False, String.Empty)
                    vArray(2) = XHtml.GravarTag(Tags.VALUE, j.SubItems(1).Text, False, String.Empty)
                    vArray(3) = XHtml.GravarTag(Tags.AUXVALUE, j.SubItems(2).Text, False, String.Empty)
                    vArray(4) = XHtml.GravarTag(Tags.TAG, CStr(j.Tag), False, String.Empty)
                    vArray(5) = XHtml.GravarTag(Tags.TOOLTIP, j.ToolTipText, False, String.Empty)
                    vArray(6) = XHtml.GravarTag(Tags.FORECOLOR, j.ForeColor.ToArgb.ToString, False, String.Empty)
                    vArray(7) = XHtml.GravarTag(Tags.BACKCOLOR, j.ForeColor.ToArgb.ToString, False, String.Empty)
                    '' Montando Linha
                    Line = String.Concat(vArray)
                    If Me.lvCalendar.DoDragDrop(Line, DragDropEffects.Move) = DragDropEffects.Move Then
                        Me.lvCalendar.Items.Remove(j)
                    End If
                End If
            End If
        End If

    End Sub
#End Region

#Region " vcContextMenu_MenuItemClick "

    ''' <summary>
    ''' Item names carry codes. A non-negative number is an entry's index from the compact list, -99
    ''' is the edit option, -2 is new, -3 is delete and -4 is zoom. The -1 date header and the -99
    ''' note line are added disabled. The menu is hidden before any event is raised.
    ''' </summary>
    Private Sub vcContextMenu_MenuItemClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles vContextMenuStrip.ItemClicked
        Dim Index As Integer = Numeros.ValInt(e.ClickedItem.Name)
        vContextMenuStrip.Hide()
        If Index = -99 Then
            If Me.lvCalendar.SelectedItems.Count > 0 Then RaiseEvent MenuEventClick(Me.lvCalendar.SelectedItems(0).Text, Me.lvCalendar.SelectedItems(0).SubItems(1).Text, Me.lvCalendar.SelectedItems(0).SubItems(2).Text, Me.lvCalendar.SelectedItems(0).Tag)
        ElseIf Index >= 0 AndAlso e.ClickedItem.Name <> String.Empty Then
            ' The index is the entry's position in the list at the time the menu was built.
            RaiseEvent MenuEventClick(Me.lvCalendar.Items(Index).Text, Me.lvCalendar.Items(Index).SubItems(1).Text, Me.lvCalendar.Items(Index).SubItems(2).Text, Me.lvCalendar.Items(Index).Tag)
        ElseIf Index = -4 Then
            '' Mudar ZOOM no Calendario
            Me.Zoom = Not bZoom
            Exit Sub
        ElseIf Index = -2 Then
            '' Criar um novo -MenuEvento
            RaiseEvent CreateNewEvent(vCalendarDate)
        ElseIf Index = -5 Then
            '' Organizar um -MenuEvento
            RaiseEvent MenuEventClick(Indice_SelecionarPadrao.Text, Indice_SelecionarPadrao.SubItems(1).Text, Indice_SelecionarPadrao.SubItems(2).Text, Indice_SelecionarPadrao.Tag)
        ElseIf Index = -3 Then
            '' Excluir um -MenuEvento
            Dim bConfirmado As Boolean
            ' The delete option is only offered while an entry is selected; the entry is removed
            ' only if a DeleteEvent handler sets the confirmation flag.
            RaiseEvent DeleteEvent(vCalendarDate, Indice_SelecionarPadrao.Text, Indice_SelecionarPadrao.SubItems(1).Text, Indice_SelecionarPadrao.SubItems(2).Text, Indice_SelecionarPadrao.Tag, bConfirmado)
            If bConfirmado Then
                Me.lvCalendar.Items.Remove(Indice_SelecionarPadrao)
            End If
        End If
    End Sub

#End Region

#Region " vcContextMenu_MenuItemValidate "

    ''' <summary>
    ''' Opening is cancelled whenever the builder returns False, so the menu is rebuilt and checked
    ''' on each opening.
    ''' </summary>
    Private Sub vcContextMenu_MenuItemValidate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles vContextMenuStrip.Opening
        ''\\ Reforça a Validação do Menu
        e.Cancel = Not bAddItensNoContextMenu()
    End Sub

#End Region

#Region " bAddItensNoContextMenu "

    ''' <summary>
    ''' Adiciona itens ao menu de contexto
    ''' </summary>
    Private Function bAddItensNoContextMenu() As Boolean

        '' Pré-definição de Retorno Falso para Permitir ou não Mostrar o Menu
        bAddItensNoContextMenu = False
        ' Reduced counts as compact here because the list is hidden in both: entries are offered
        ' as menu items, and delete and edit are not offered.
        Dim bCompactView As Boolean = (Me.vViewMode = enCalendarView.CalView_Compact Or Me.vViewMode = enCalendarView.CalView_Reduced)
        Me.Menu_Clear()
        ' With no entries, no new option and no delete option possible in this view, the menu is
        ' left empty and the function returns False.
        If Me.lvCalendar.Items.Count <= 0 And Not Me.bAllowNewMenu And Not (Not bCompactView And Me.bAllowDeleteMenu) Then Exit Function
        ' A disabled header showing the date in a fixed long format, independent of DateFormat.
        Append_Menu(-1, Formatacao.TextoCaixaAlta(Format(vCalendarDate, "dddd, dd/MM/yyyy")), False)
        If bCompactView Then
            If Trim(Me.txtObs.Text) <> String.Empty Then Append_Menu(-99, "OBS: " & Trim(Me.txtObs.Text), False)
        End If
        ' And binds tighter than Or, so this reads as (delete allowed in normal view) or (new
        ' allowed).
        If Me.bAllowDeleteMenu And Not bCompactView Or Me.bAllowNewMenu Then
            Append_Separator()
            If Me.bAllowNewMenu And Trim(Me.sCaptionOfNewMenuEvent) <> String.Empty Then Append_Menu(-2, ChrW(183) & Me.sCaptionOfNewMenuEvent)
            If Me.bAllowDeleteMenu And Not bCompactView Then
                If Indice_SelecionarPadrao() IsNot Nothing Then
                    Call Append_Menu(-3, ChrW(183) & Me.sCaptionOfDeleteMenuEvent)
                    Call Append_Menu(-99, ChrW(183) & Me.sCaptionOfEditMenuEvent)
                End If
            End If
        End If
        ' When zoomed, the item offers 'Tamanho Reduzido', otherwise 'Tamanho Normal'; both use
        ' code -4, which toggles Zoom.
        If Me.bAllowZoom Then
            Append_Separator()
            If Me.bZoom Then
                Call Append_Menu(-4, "Tamanho Reduzido")
            Else
                Call Append_Menu(-4, "Tamanho Normal")
            End If
        End If
        If Me.lvCalendar.Items.Count > 0 Then
            If bCompactView Then
                Append_Separator()
                Dim sHora As String
                ' In compact and reduced views each entry becomes an item named by its index and
                ' shown as start - end - text.
                For indice As Integer = 0 To (Me.lvCalendar.Items.Count - 1)
                    sHora = Me.lvCalendar.Items(indice).Text & " - " & Me.lvCalendar.Items(indice).SubItems(1).Text & " - " & Me.lvCalendar.Items(indice).SubItems(2).Text
                    Call Append_Menu(indice, sHora)
                Next
            End If
        End If
        ' In normal view the menu needs the new, delete or zoom option to be allowed. Compact and
        ' reduced views still show it, since the list is hidden there.
        If Not bCompactView And Not bAllowDeleteMenu And Not bAllowNewMenu And Not bAllowZoom Then Exit Function
        '' Definode Retorno como Verdadeiro para Permitir Mostrar o Menu
        bAddItensNoContextMenu = True

    End Function

#End Region

#Region " Properties "
    ''\\ Número Sequencial do Dia da Semana
    Public ReadOnly Property CalendarWeekDay() As Integer
        Get
            ' Weekday with its default Sunday start returns 1 for Sunday through 7 for Saturday.
            Dim vDiaDaSemana As Integer = CInt(Microsoft.VisualBasic.Weekday(vCalendarDate))
            Return vDiaDaSemana
        End Get
    End Property
    ''\\ Número Sequencial da Semana no Ano
    Public ReadOnly Property CalendarWeekYear() As Integer
        Get
            ' Week 1 is the week containing January 1 and weeks start on Sunday, so the first
            ' Sunday after January 1 begins week 2.
            Dim vSemanaDoAno As Integer = CInt(Microsoft.VisualBasic.DatePart(DateInterval.WeekOfYear, vCalendarDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1))
            Return vSemanaDoAno
        End Get
    End Property
#End Region
#Region " Html "

    ''' <summary>
    ''' Exibe o conteúdo do Objeto em Formato Html
    ''' </summary>
    Public ReadOnly Property HTML(Optional vViewMode As enCalendarView = enCalendarView.CalView_Normal, Optional bBorder As Boolean = True) As String
        Get
            ' The arguments shadow the fields of the same names, so the output follows vViewMode
            ' and bBorder as passed, not the control's current view or border. Caption text and
            ' background come from the label as lvLimpar last set them; a transparent background
            ' gives an empty bgcolor.
            Dim sReturn As String
            sReturn = Chr(13) & "<!-- Inicio do Calenddário //--> " & Chr(13)
            sReturn = sReturn & "<table border=" & If(bBorder, """1""", """0""") & " width=""100%"" align=""center"" cellpadding=0 cellspacing=0 >" & Chr(13)
            '' Caption
            sReturn = sReturn & "<tr><td align=""left"" width=""100%"" bgcolor=""" & If(Me.lblCaption.BackColor = Color.Transparent, "", Imagens.ColorToHTML(Me.lblCaption.BackColor)) & """ class=""HTMLTransparent"" valign=""middle"">" & Me.lblCaption.Text & "</td></tr>" & Chr(13)
            '' Obs
            If Trim(Me.txtObs.Text) <> String.Empty Then
                sReturn = sReturn & "<tr><td align=""left"" width=""100%"" class=""HTMLTransparent"" valign=""middle""><table id=""Table3"" cellspacing=""1"" cellpadding=""1"" width=""100%"" border=""0"">" & Chr(13)
                sReturn = sReturn & "<tr><td align=""left""  width=""100%"" class=""HTMLTransparent"" valign=""middle"">" & Me.txtObs.Text & "</td></tr>" & Chr(13)
                sReturn = sReturn & "</table></td></tr>" & Chr(13)
            End If
            ' Entries appear only for the normal view argument, each as a nested table of three
            ' rows in the entry's colour.
            If vViewMode = enCalendarView.CalView_Normal Then
                Dim sFTColor As String
                For indice As Integer = 0 To (Me.lvCalendar.Items.Count - 1)
                    sFTColor = "<font color=""" & Imagens.ColorToHTML(Me.lvCalendar.Items(indice).ForeColor) & """>"
                    sReturn = sReturn & "<tr><td align=""left"" width=""100%"" class=""HTMLTransparent"" valign=""middle""><table id=""Table3"" cellspacing=""1"" cellpadding=""1"" width=""100%"" border=""0"">" & Chr(13)
                    sReturn = sReturn & "<tr><td align=""left""  width=""20%"" class=""HTMLTransparent"" valign=""middle"">" & sFTColor & Me.lvCalendar.Items(indice).Text & "</td></tr>" & Chr(13)
                    sReturn = sReturn & "<tr><td align=""left""  width=""20%"" class=""HTMLTransparent"" valign=""middle"">" & sFTColor & Me.lvCalendar.Items(indice).SubItems(1).Text & "</td></tr>" & Chr(13)
                    sReturn = sReturn & "<tr><td align=""left""  width=""40%"" class=""HTMLTransparent"" valign=""middle"">" & sFTColor & Me.lvCalendar.Items(indice).SubItems(2).Text & "</td></tr>" & Chr(13)
                    sReturn = sReturn & "</table></td></tr>" & Chr(13)
                Next
            End If
            sReturn = sReturn & "</table>" & Chr(13)
            sReturn = sReturn & "<!-- Fim do Calendário //-->  " & Chr(13)
            Return sReturn
        End Get
    End Property
#End Region

#Region " Teclado "
    ''' <summary>
    ''' Bound to KeyDown. The right Windows key pressed without modifiers calls the mouse-down
    ''' handler with a right-button argument.
    ''' </summary>
    Private Sub vKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvCalendar.KeyDown
        If e.KeyCode = Keys.RWin And e.Modifiers = Keys.None Then vSegurarArrastar(Nothing, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
    End Sub
#End Region

#Region " Eventos Arrastar e Segurar - ListView "
    Private Sub lvCalendar_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvCalendar.DragOver
        vDragOverEvent(e)
    End Sub
    Private Sub lvCalendar_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvCalendar.DragDrop
        vDragDropEvent(e)
    End Sub
    Private Sub lvCalendar_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles lvCalendar.GiveFeedback
    End Sub
    Private Sub UserControl_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        vDragDropEvent(e)
    End Sub
    Private Sub UserControl_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        vDragOverEvent(e)
    End Sub
    Private Sub UserControl_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback
    End Sub
#End Region

#Region " Pintar Borda "
    Private Sub UserControl_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' The client area is first cleared to BackColor. With BigBorder the whole surface is then
        ' filled with the border colour, so every pixel not covered by a child, such as the
        ' 1-pixel gaps the layout leaves, shows that colour.
        e.Graphics.Clear(Me.BackColor)
        If bBorder Then
            If bBigBorder Then
                e.Graphics.Clear(vBorderColor)
                Using vPen As New Pen(vBorderColor)
                    ' Width and height are reduced by 1 because DrawRectangle covers one pixel
                    ' more than its size; this keeps the right and bottom edges inside the client
                    ' area.
                    e.Graphics.DrawRectangle(vPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                End Using
            Else
                Using vPen As New Pen(vBorderColor)
                    e.Graphics.DrawRectangle(vPen, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                End Using
            End If
        End If
    End Sub
#End Region

#Region " Evento - Mudar Visibilidade "
    Private Sub UserControl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Showing or hiding the control reruns the layout, which the Visible check in
        ' UserControl_Resize lets through once the control is visible.
        UserControl_Resize(Nothing, Nothing)
    End Sub
#End Region

#Region " vRecalcular "
    ''' <summary>
    ''' Reruns the Load handler, so it restores every default, empties the entries and recreates the
    ''' measuring Graphics.
    ''' </summary>
    Friend Sub RedrawCalendar()
        Call UserControl_Load(Nothing, Nothing)
    End Sub
#End Region

    Private Sub lblCaption_DoubleClick(sender As Object, e As EventArgs) Handles lblCaption.DoubleClick
        ' Double-clicking the caption toggles zoom through the Zoom setter, but only when zoom is
        ' allowed.
        If Me.bAllowZoom Then Me.Zoom = Not bZoom
    End Sub

    Private Sub lblCaption_DragDrop(sender As Object, e As DragEventArgs) Handles lblCaption.DragDrop
        Call vDragDropEvent(e)
    End Sub

    Private Sub lblCaption_DragOver(sender As Object, e As DragEventArgs) Handles lblCaption.DragOver
        Call vDragOverEvent(e)
    End Sub

    Private Sub lblCaption_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles lblCaption.GiveFeedback

    End Sub

    ''' <summary>
    ''' Takes effect at the next layout pass or Refresh, not immediately.
    ''' </summary>
    Public Sub ForceNormalView(Force As Boolean)
        bForceNormalView = Force
    End Sub

End Class
End Namespace
