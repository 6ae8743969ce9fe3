Imports NORRARA

Partial Public NotInheritable Class MainForm
    Inherits Form

#Region "Controles dos Eventos de Atualização"
    Private _isResizing As Boolean

    Private Sub ResizeColumnsToFit(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not _isResizing Then
            _isResizing = True

            Try
                If ContentList.Columns.Count > 1 Then
                    ContentList.SuspendLayout()
                    ContentList.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                    ContentList.Columns(1).Width -= 3
                    ContentList.Invalidate()
                    ContentList.ResumeLayout()
                End If
            Catch
            End Try

            _isResizing = False
        End If

    End Sub

    Private Sub OnOpenButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetDeleteButton().PerformClick()
    End Sub

    Private Sub OnCancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetSaveAsButton().PerformClick()
    End Sub

    Private Sub OnRefreshClick2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectTreeNode(False)
    End Sub

    Private Sub OnRefreshAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectTreeNode(True)
    End Sub

    Private Sub OnListMouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        OnMouseActionDone(ContentPanel, New System.EventArgs())
    End Sub

    Private Sub OnMouseActionDone(ByVal sender As Object, ByVal e As EventArgs)
        ToggleMainWindow(False)
    End Sub

    Private Sub OnSupportLinkClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CloseForm(CloseButton, New System.EventArgs())
    End Sub

    Public Sub RefreshFormList(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)

        Try
            If AppRuntime.Config.IsBusy Then Exit Sub

            Dim index As Integer = 0
            If Not keepList Then
                AppRuntime.Config.IsBusy = True
                index = cbVersoes.SelectedIndex
                If index < 0 Then
                    index = 0
                End If

                ContentList.Items.Clear()

                For formIndex As Integer = 0 To Application.OpenForms.Count - 1
                    With Application.OpenForms(formIndex)
                        If .Enabled Or .Visible Then
                            Select Case LCase(.Name)
                                Case ResourceStrings.Lookup(735144348), ResourceStrings.Lookup(735144334)
                                Case Else
                                    Dim szTexto As String = .Text
                                    Dim szClassName As String = .GetType().ToString()

                                    With ContentList.Items.Add(CStr(formIndex))
                                        .Tag = szClassName
                                        .SubItems.Add(szTexto)
                                    End With
                            End Select
                        End If
                    End With
                Next formIndex

                AppRuntime.Config.IsBusy = False
            End If

            If formText <> String.Empty Then
                formText = LCase(Trim(formText))
                formType = LCase(Trim(formType))

                Dim Proc As ListViewItem

                For itemIndex As Integer = 0 To ContentList.Items.Count - 1
                    Proc = ContentList.Items(itemIndex)

                    If LCase(Trim(CStr(Proc.Tag))) = formType AndAlso LCase(Trim(Proc.SubItems(1).Text)) = formText Then
                        Proc.Selected = True
                        Exit Sub
                    End If
                    Proc = Nothing
                Next itemIndex
            Else
                If ContentList.Items.Count > index AndAlso index >= 0 Then
                    ContentList.Items(index).Selected = True
                End If
            End If


        Catch ex As Exception
            AppRuntime.Config.IsBusy = False
            Geral.ExibeErros(ex, String.Empty)
        End Try


        ResizeColumnsToFit(Nothing, Nothing)
    End Sub

    Private Sub OpenSupportSite2(ByVal sender As Object, ByVal e As EventArgs)
        Geral.ExecutarCMD(New Licencas.Suporte(AppRuntime.Config.BaseMDF.CodigoUnico(), AppRuntime.Config.BaseMDF.MD5()).SiteSuporte(True), String.Empty, False, True)
    End Sub
#End Region

End Class
