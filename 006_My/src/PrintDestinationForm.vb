' Shows a modal dialog for choosing how and where to print, and stores the user's choices in the
' application's INI file. ShowPrintOptions sets keyGroup first and sets up the mode checkboxes.
' Then the Load handler fills the printer list, and LoadChanges and CheckTab restore the ltGav
' checks and pick the visible tabs. FormClosing hides the form instead of closing it, so its
' controls can still be read after ShowDialog returns. ShowPrintOptions then reads those controls
' and disposes the form.
Imports QUAVOTRA.Project
Imports QUAVOTRA.Visual
Imports NORRARA.Geral
Imports NORRARA.Impressao
Imports QUAVOTRA.ResLib

Public Class PrintDestinationForm

    ''' <summary>
    ''' INI section suffix; every read and write builds the section from Name, and only adds the
    ''' looked-up separator and this value when it is non-empty.
    ''' </summary>
    Private keyGroup As String = String.Empty

    ''' <summary>
    ''' Either OK or Yes counts as confirmation; any other result makes ShowPrintOptions return
    ''' Nenhum.
    ''' </summary>
    Public Function WasConfirmed() As Boolean

        Return DialogResult = DialogResult.OK Or DialogResult = DialogResult.Yes

    End Function

    Public Function ShowPrintOptions(ByRef Printer As Boolean, ByRef Prnt As Boolean, _
                                ByRef Defa As Object, _
                                ByRef _keyGroup As String) As ModosImpressao

        keyGroup = _keyGroup
        ' Val gives 0 for a missing or non-numeric value, so only a stored 1 takes the first
        ' branch below.
        Dim v As Integer : v = Val(AppRuntime.Paths.IniFile.GetKeyValue(Name & If(keyGroup = String.Empty, String.Empty, ResourceStrings.Lookup(735081062) & keyGroup), ResourceStrings.Lookup(735142361), False))

        If AppRuntime.OutputKind = TiposSaida.Folder Then
            tabImpDetalhes.Text = ResourceStrings.Lookup(735142338) : Text = ResourceStrings.Lookup(735142285)
        Else
            tabImpDetalhes.Text = ResourceStrings.Lookup(735142255) : Text = ResourceStrings.Lookup(735142203)
        End If

        ckAskMode.Enabled = Printer
        ckDefaultMode.Enabled = Prnt

        ' With a stored 1, default mode is checked when Prnt allows it, otherwise ask mode.
        ' Without it, ask mode is preferred when Printer is True; for example, Printer=False and
        ' v=0 fall through to default mode.
        If v = 1 Then
            If Prnt Then
                ckDefaultMode.Checked = True
            Else
                ckAskMode.Checked = True
            End If
        ElseIf Printer Then
            ckAskMode.Checked = True
        Else
            ckDefaultMode.Checked = True
        End If


        MyBase.Select()
        If ckAskMode.Checked Then
            ckAskMode.Select() : ckAskMode.Focus()
        Else
            ckDefaultMode.Select() : ckDefaultMode.Focus()
        End If

        Call LoadChanges()
        Call CheckTab()

        ShowDialog()

        ' The chosen printer becomes the application default only on confirmation, for printer
        ' output, with a list item selected.
        If WasConfirmed() AndAlso AppRuntime.OutputKind = TiposSaida.Printer AndAlso lvImp.SelectedItem IsNot Nothing Then

            AppRuntime.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(lvImp.SelectedItem.Name)

        End If


        ' Defa is filled with a 1 or 0 per ltGav item whether or not the dialog was confirmed, and
        ' is left untouched when the list is empty.
        If ltGav.Items.Count > 0 Then


            ReDim Defa(ltGav.Items.Count - 1)
            For i As Integer = 0 To ltGav.Items.Count - 1
                Defa(i) = If(ltGav.GetItemChecked(i), 1, 0)

            Next i
        End If

        Dim r As ModosImpressao = ModosImpressao.Nenhum
        If WasConfirmed() Then
            If ckAskMode.Checked Then
                r = ModosImpressao.Perguntar

            ElseIf ckDefaultMode.Checked Then

                r = ModosImpressao.Diretamente

            End If


        End If

        ' The form cannot be reused after this, because FormClosing only hid it.
        Dispose()
        Return r

    End Function


    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click

        Hide()

    End Sub


    Public Sub OnOkClicked(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles cmdImpressora.Click

        Hide()

    End Sub


    Private Sub FrmPrinter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Icon = RecIcone(ResourceStrings.Lookup(735142175))

        ckAskMode.Image = RecImagem(ResourceStrings.Lookup(735142147))

        ckDefaultMode.Image = RecImagem(ResourceStrings.Lookup(735142633))

        If AppRuntime.OutputKind = TiposSaida.Printer Then
            With lvImp
                .LargeImageList = AppHost.Instance.lsGuia.LstGrandes
                .SmallImageList = AppHost.Instance.lsGuia.LstGrandes

                .Items.Clear()
                ' The installed printer matching the current default's name is shown with its
                ' DeviceName and a distinct image key, and is pre-selected.
                For Each i As Object In Printer.InstalledPrinters()

                    If i = AppRuntime.DefaultPrinter.Name Then
                        .Items.Add(AppRuntime.DefaultPrinter.Name, AppRuntime.DefaultPrinter.DeviceName, ResourceStrings.Lookup(735142606)).Selected = True

                    Else
                        .Items.Add(CStr(i), CStr(i), ResourceStrings.Lookup(735088872))

                    End If

                Next

                ' An empty printer list only produces a warning; the dialog still opens.
                If .Items.Count <= 0 Then
                    MsgBox(ResourceStrings.Lookup(735142582), MsgBoxStyle.Exclamation, String.Empty)

                End If

                .Visible = True

            End With

            tabImpresso.SelectedIndex = 0

        Else
            lvImp.Visible = True

        End If

    End Sub

    Private Sub FrmPrinter_FormClosing(ByVal sender As Object, ByVal eventArgs As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Cancelling the first close keeps the form's controls alive for ShowPrintOptions; once
        ' the form is hidden, the close proceeds.
        If Visible Then
            Hide()
            eventArgs.Cancel = True

        Else
            eventArgs.Cancel = False

        End If

        ' Runs on every FormClosing event, so the ltGav checks are written even when the dialog is
        ' cancelled.
        SaveChanges()


    End Sub

    Private Sub LoadChanges()

        ' Each ltGav item's text is its INI key; a stored value of 1 checks the item.
        For t As Integer = 0 To ltGav.Items.Count - 1
            ltGav.SetItemChecked(t, _
                                 Val(AppRuntime.Paths.IniFile.GetKeyValue(Name & If(keyGroup = String.Empty, String.Empty, ResourceStrings.Lookup(735081062) & keyGroup), _
                                      CStr(ltGav.Items(t)),
                                      False)) = 1)
        Next

    End Sub

    Private Sub SaveChanges()

        For t As Integer = 0 To ltGav.Items.Count - 1
            ' The value argument and the trailing True are used here to store each item's state as
            ' 1 or 0.
            AppRuntime.Paths.IniFile.GetKeyValue(Name & If(keyGroup = String.Empty, String.Empty, ResourceStrings.Lookup(735081062) & keyGroup), _
                                     CStr(ltGav.Items(t)), CStr(If(ltGav.GetItemChecked(t), 1, 0)), True)

        Next

    End Sub

    Private Sub CheckTab()

        Dim bPrint As Boolean = AppRuntime.OutputKind = TiposSaida.Printer

        ' Tab 0 is shown only for printer output; tab 1 only when ltGav has items.
        tabImpresso.TabPages(0).Visible = bPrint

        bPrint = (ltGav.Items.Count > 0)

        tabImpresso.TabPages(1).Visible = bPrint

    End Sub

    Private Sub ckDefaultMode_CheckedChanged(sender As Object, e As EventArgs) Handles ckDefaultMode.CheckedChanged
        ' Forwarded so that a change in either checkbox stores the same flag.
        ckAskMode_CheckedChanged(Me, New System.EventArgs())

    End Sub

    Private Sub ckAskMode_CheckedChanged(sender As Object, e As EventArgs) Handles ckAskMode.CheckedChanged
        ' Stores 1 when default mode is checked, which ShowPrintOptions reads back as v = 1.
        AppRuntime.Paths.IniFile.GetKeyValue(Name & If(keyGroup = String.Empty, String.Empty, ResourceStrings.Lookup(735081062) & keyGroup), _
            ResourceStrings.Lookup(735142361), CStr(If(ckDefaultMode.Checked, 1, 0)), True)

    End Sub

End Class
