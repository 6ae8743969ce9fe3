Namespace Visual
''' <summary>
''' Popup menu generic usage.
''' </summary>
<Security.SecuritySafeCritical()>
Public NotInheritable Class PopUpMenu

#Region "Classes"

    Public NotInheritable Class PopUpMenuItem
        Public Property Text As String
        Public Property Visible As Boolean
        Public Property Enabled As Boolean
        Public Property Key As String
        Public Property Checked As Boolean
        Public Property IsCheckBox As Boolean
        Public Property SubMenu As PopUpMenu
    End Class

    Public Delegate Sub MenuCheckedChangeEventHandler(ByRef PopupMenuItemChecked As PopUpMenuItem)

#End Region

#Region "Variáveis/Propriedades/Classes/Eventos"

    ''' <summary>
    ''' Evento que informa que o checked foi alterado em um menu
    ''' </summary>
    Public Event MenuCheckedChange As MenuCheckedChangeEventHandler
    Dim _IsShowingMenu As Boolean = False

    Dim _SelectedMenu As String = String.Empty

    ''' <summary>
    ''' MenuItems of this popup menu
    ''' </summary>
    Private _Items As New System.Collections.Generic.List(Of PopUpMenuItem)

    Private _Title As String = String.Empty
    ''' <summary>
    ''' If a title is set for this menu, the PopUpMenu class add a topper submenu item to this PopUpMenu
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

#End Region

#Region "Funções"

    Private Function GetSubMenu(ByVal MenuItem As PopUpMenuItem) As System.Windows.Forms.ToolStripMenuItem
        Dim _sub As New System.Windows.Forms.ToolStripMenuItem
        With _sub
            If MenuItem.Key <> String.Empty Then .Name = MenuItem.Key
            .Text = MenuItem.Text
            ' The check mark shows only for items marked as checkbox.
            .Checked = (MenuItem.IsCheckBox And MenuItem.Checked)
            .Enabled = MenuItem.Enabled
            .Visible = MenuItem.Visible
            If MenuItem.SubMenu Is Nothing Then
                ' Only leaf items get the click handler. Clicking an item that has a submenu does
                ' not end the wait.
                AddHandler .Click, AddressOf subItem_click
            Else
                For Each _m In MenuItem.SubMenu._Items
                    ' Text "-" becomes a separator at every level, so "-" cannot be used as a
                    ' visible caption.
                    If _m.Text = "-" Then
                        .DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator())
                    Else
                        .DropDownItems.Add(GetSubMenu(_m))
                    End If
                Next
            End If
        End With
        Return _sub
    End Function

    Private Sub subItem_click(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is System.Windows.Forms.ToolStripMenuItem Then _SelectedMenu = DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Name
        _IsShowingMenu = False
    End Sub

    Private Sub PopUpClosed(ByVal sender As Object, ByVal e As EventArgs)
        _IsShowingMenu = False
    End Sub

    ''' <summary>
    ''' Displays this popup menu on desired location. Returns the key of selected menu
    ''' </summary>
    ''' <param name="X">Must be absolute location. If needed, use Screen.CalculaPosicaoAbsoluta</param>
    ''' <param name="Y">Must be absolute location. If needed, use Screen.CalculaPosicaoAbsoluta</param>
    ''' <param name="Acima">Pops up the menu above provided location</param>
    ''' <remarks></remarks>
    Public Function ShowPopupMenu(ByRef control As System.Windows.Forms.Control) As String
        Dim _p = Screen.CalculaPosicaoAbsoluta(control)
        ' Screen.Height is the primary screen's working area. If the control's top is below its
        ' middle, the menu opens upward from that top edge. For example, with height 1040, Y 600
        ' opens above, while Y 400 opens below the control's bottom edge.
        If _p.Y > Screen.Height / 2 Then
            'Exibe o menu acima do controle
            Return ShowPopupMenu(_p.X, _p.Y, True)
        Else
            'Exibe o menu abaixo do controle
            Return ShowPopupMenu(_p.X, _p.Y + control.Height, False)
        End If
    End Function
    Public Function ShowPopupMenu(ByVal X As Integer, ByVal Y As Integer,
                                  Optional ByVal Acima As Boolean = False) As String
        ' A second call while a menu is open returns an empty key at once. That includes a call
        ' from a handler run by DoEvents below.
        If _IsShowingMenu Then Return String.Empty
        _IsShowingMenu = True

        _SelectedMenu = String.Empty

        Dim _cm As New System.Windows.Forms.ContextMenuStrip
        If _Title <> String.Empty Then
            ' The title is a disabled item, so it cannot be clicked and never becomes the result.
            With _cm.Items.Add(_Title)
                .BackColor = System.Drawing.SystemColors.Menu
                .Enabled = False
            End With
        End If
        For Each _m In _Items
            If _m.Text = "-" Then
                _cm.Items.Add(New System.Windows.Forms.ToolStripSeparator())
            Else
                _cm.Items.Add(GetSubMenu(_m))
            End If
        Next

        AddHandler _cm.Closed, AddressOf PopUpClosed
        If Acima Then
            _cm.Show(New System.Drawing.Point(X, Y), System.Windows.Forms.ToolStripDropDownDirection.AboveRight)
        Else
            _cm.Show(New System.Drawing.Point(X, Y))
        End If
        _cm.Focus()

        ' This blocks the caller and pumps messages until a leaf item is clicked or the strip
        ' closes. Both handlers clear the flag.
        While _IsShowingMenu
            Forms.DoEvents()
        End While
        _cm.Dispose()

        ' The key comes back as it was added (as WinForms.PopUpMenu gives it): 002 and 004 compare
        ' it with the key they added, 004 and 006 also lower-case it themselves. An item added
        ' without a Key returns an empty string, the same as closing without a choice.
        Return _SelectedMenu
    End Function

    Public Function GetMenu(ByVal Key As String) As PopUpMenuItem
        For Each _m In _Items
            ' Keys are compared case-insensitively; with duplicate keys the first item wins.
            If _m.Key.Equals(Key, StringComparison.InvariantCultureIgnoreCase) Then Return _m
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Add a sub menu to an existing MenuItem 
    ''' </summary>
    ''' <param name="KeyOfMenuToAdd"></param>
    ''' <param name="SubMenu"></param>
    ''' <remarks></remarks>
    Public Sub AdicionaSubMenu(ByVal KeyOfMenuToAdd As String, ByRef SubMenu As PopUpMenu)
        GetMenu(KeyOfMenuToAdd).SubMenu = SubMenu
    End Sub

    ''' <summary>
    ''' Número de menus registrados
    ''' </summary>
    Public ReadOnly Property MenuCount As Integer
        Get
            Return _Items.Count
        End Get
    End Property

    ''' <summary>
    ''' Add a separator
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddSep()
        AddMenu("-")
    End Sub

    ''' <summary>
    ''' Add a menu item
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddMenu(ByVal Text As String,
                       Optional ByVal Key As String = "",
                       Optional ByVal IsCheckBox As Boolean = False,
                       Optional ByVal [Checked] As Boolean = False,
                       Optional ByVal [Enabled] As Boolean = True,
                       Optional ByVal [Visible] As Boolean = True,
                       Optional ByRef SubMenu As PopUpMenu = Nothing)
        ' Impedir dois separadores juntos ou no topo do menu
        If Text = "-" Then
            ' Separators are refused at the top of the menu or right after another separator. This
            ' rule is applied only when adding.
            If (_Items.Count <= 0 OrElse (_Items(_Items.Count - 1).Text = "-")) Then Exit Sub
        End If
        Dim _i As New PopUpMenuItem
        With _i
            .Text = Text
            .Key = Key
            .Enabled = [Enabled]
            .Visible = [Visible]
            .IsCheckBox = IsCheckBox
            .Checked = [Checked]
            .SubMenu = SubMenu
        End With
        _Items.Add(_i)
    End Sub

    Default Public ReadOnly Property MenuItem(ByVal Index As Object) As PopUpMenuItem
        Get
            Return _Items(Index)
        End Get
    End Property

    Public Sub Remove(ByVal Index As Integer)
        _Items.RemoveAt(Index)
    End Sub
    Public Sub Remove(ByVal Item As PopUpMenuItem)
        _Items.Remove(Item)
    End Sub
    Public Sub Remove(ByVal Key As String)
        Dim _m = GetMenu(Key)
        If _m IsNot Nothing Then _Items.Remove(_m)
    End Sub

#End Region

End Class
End Namespace
