' Builds a context menu from a list of item descriptions and shows it so the caller gets back the
' chosen item's key as if the call blocked, while the message loop keeps running. ShowPopupMenu
' turns the stored items into a fresh ContextMenuStrip, recursing into submenus through CriaMenu.
' It then loops on Base.DoEvents until MenuClick or MenuClose clears the shared flag bMenuExibido.
' MenuClick stores the clicked item's Name in sKeyMenuChecked, which becomes the return value.
' Items are added with AddMenu or AddSep, and submenus are attached by key.
Namespace Visual.WinForms
''' <summary>
''' Exibe um menu pop-up APARENTEMENTE síncrono, mas não bloqueante
''' </summary>
<System.Security.SecuritySafeCritical()> _
Public NotInheritable Class PopUpMenu
    ''' <summary>
    ''' Representa o conteúdo de um item de menu
    ''' </summary>
    Public NotInheritable Class PopUpMenuItem
        Public Property Text() As String
        Public Property Visible() As Boolean
        Public Property Enabled() As Boolean
        Public Property Key() As String
        Public Property [Checked]() As Boolean
        Public Property IsCheckBox() As Boolean
        Public Property SubMenu() As PopUpMenu
    End Class

    Public Event MenuCheckedChange(ByRef PopupMenuItemChecked As PopUpMenuItem)

    Private bMenuExibido As Boolean = False

    Private sKeyMenuChecked As String = String.Empty

    Private oItensMenu As New Collections.Generic.List(Of PopUpMenuItem)

    Private sTitulo As String = String.Empty

    Public Property Title() As String
        Get
            Return sTitulo
        End Get
        Set(ByVal value As String)
            sTitulo = value
        End Set
    End Property

    Private Sub MenuClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Name is set only when the item has a non-empty Key (see CriaMenu), so clicking an item
        ' without a key returns an empty string, the same as closing the menu with no choice.
        If TypeOf sender Is ToolStripMenuItem Then sKeyMenuChecked = CType(sender, ToolStripMenuItem).Name
        bMenuExibido = False
    End Sub

    Private Sub MenuClose(ByVal sender As Object, ByVal e As EventArgs)
        bMenuExibido = False
    End Sub

    Private Function CriaMenu(ByVal am As PopUpMenuItem) As ToolStripMenuItem
        Dim iMenu As New ToolStripMenuItem
        With iMenu
            If am.Key <> String.Empty Then .Name = am.Key
            .Text = am.Text
            ' The check mark appears only when the item is a checkbox and is also marked Checked.
            .Checked = am.IsCheckBox And am.Checked
            .Enabled = am.Enabled
            .Visible = am.Visible
            ' Only items without a submenu get the click handler, so only those items can produce
            ' a return value.
            If am.SubMenu Is Nothing Then
                AddHandler .Click, AddressOf MenuClick
            Else
                ' Reads the child PopUpMenu's private list directly. An item whose text is "-"
                ' becomes a separator at any depth.
                For Each filho As PopUpMenuItem In am.SubMenu.oItensMenu
                    If filho.Text = "-" Then
                        .DropDownItems.Add(New ToolStripSeparator)
                    Else
                        .DropDownItems.Add(CriaMenu(filho))
                    End If
                Next
            End If
        End With
        Return iMenu
    End Function
    Public Function ShowPopupMenu(ByRef control As Control) As String
        Dim oPosicao As Point = Screen.CalculaPosicaoAbsoluta(control)
        ' Opens upward from the control's top edge when its absolute Y is past half of
        ' Screen.Height, and otherwise opens below its bottom edge. For example, with a height of
        ' 1000 and Y of 600, the menu opens above the point (X, 600).
        If oPosicao.Y > (Screen.Height) / 2 Then
            Return ShowPopupMenu(oPosicao.X, oPosicao.Y, True)
        Else
            Return ShowPopupMenu(oPosicao.X, oPosicao.Y + control.Height, False)
        End If
    End Function
    Public Function ShowPopupMenu(ByVal X As Integer, ByVal Y As Integer, Optional ByVal Acima As Boolean = False) As String
        ' The wait loop lets other events run, so a second call while a menu is still open returns
        ' an empty string at once.
        If bMenuExibido Then
            Return String.Empty
        End If

        bMenuExibido = True
        ' Cleared on each call so that a previous choice is never returned again.
        sKeyMenuChecked = String.Empty

        Dim iContextMenu As New ContextMenuStrip

        If sTitulo <> String.Empty Then
            ' The title is shown as a disabled first item, so it cannot be clicked.
            With iContextMenu.Items.Add(sTitulo)
                .BackColor = System.Drawing.SystemColors.Menu
                .Enabled = False
            End With
        End If

        For Each am As PopUpMenuItem In oItensMenu
            If am.Text = "-" Then
                iContextMenu.Items.Add(New ToolStripSeparator)
            Else
                iContextMenu.Items.Add(CriaMenu(am))
            End If
        Next
        ' Closed fires whether or not an item was clicked. This ensures the wait loop below always
        ' ends, even when the menu is dismissed.
        AddHandler iContextMenu.Closed, New ToolStripDropDownClosedEventHandler(AddressOf MenuClose)
        If Acima Then
            iContextMenu.Show(New Point(X, Y), ToolStripDropDownDirection.AboveRight)
        Else
            iContextMenu.Show(New Point(X, Y))
        End If

        iContextMenu.Focus()
        'Aqui suspende temporariamente o processamento do form
        'até que seja feito uma escolha no menu
        Do While bMenuExibido
            Base.DoEvents()
        Loop
        iContextMenu.Dispose()

        Return sKeyMenuChecked
    End Function

    Public Function GetMenu(ByVal Key As String) As PopUpMenuItem
        For Each filho As PopUpMenuItem In oItensMenu
            ' Searches only the top-level items and returns the first key that matches
            ' case-insensitively. It returns Nothing when no item matches.
            If filho.Key.Equals(Key, System.StringComparison.InvariantCultureIgnoreCase) Then
                Return filho
            End If
        Next
        Return Nothing
    End Function

    Public Sub AdicionaSubMenu(ByVal KeyOfMenuToAdd As String, ByRef SubMenu As PopUpMenu)
        ' The key must exist at the top level. Otherwise GetMenu returns Nothing and this line
        ' throws a NullReferenceException.
        GetMenu(KeyOfMenuToAdd).SubMenu = SubMenu
    End Sub

    Public ReadOnly Property MenuCount() As Integer
        Get
            Return oItensMenu.Count()
        End Get
    End Property

    Public Sub AddSep()
        AddMenu("-")
    End Sub

    Public Sub AddMenu(ByVal Text As String, Optional ByVal Key As String = "", Optional ByVal IsCheckBox As Boolean = False, _
                       Optional ByVal [Checked] As Boolean = False, Optional ByVal Enabled As Boolean = True, _
                       Optional ByVal Visible As Boolean = True, Optional ByRef SubMenu As PopUpMenu = Nothing)

        ' A separator is added only after a non-separator item. For example, AddSep on an empty
        ' menu does nothing, and two AddSep calls in a row add one separator.
        If Text <> "-" OrElse (oItensMenu.Count > 0 AndAlso oItensMenu(oItensMenu.Count - 1).Text <> "-") Then
            Dim tmpItem As New PopUpMenuItem

            With tmpItem
                .Text = Text
                .Key = Key
                .Enabled = Enabled
                .Visible = Visible
                .IsCheckBox = IsCheckBox
                .Checked = [Checked]
                .SubMenu = SubMenu
            End With

            oItensMenu.Add(tmpItem)
        End If
    End Sub

    Default Public ReadOnly Property MenuItem(ByVal Index) As PopUpMenuItem
        Get
            Return oItensMenu(Index)
        End Get
    End Property

    Public Sub Remove(ByVal Index As Integer)
        oItensMenu.RemoveAt(Index)
    End Sub

    Public Sub Remove(ByVal Item As PopUpMenuItem)
        oItensMenu.Remove(Item)
    End Sub

    ''' <summary>
    ''' Removes only the first case-insensitive match. An unknown key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal Key As String)
        Dim Item As PopUpMenuItem = GetMenu(Key)
        If Not Item Is Nothing Then oItensMenu.Remove(Item)
    End Sub

End Class

End Namespace
