''' <summary>
''' List from which the user picks one entry (ReportFormatting.SelectRecordFromList): shows the
''' entries put in ItemsList and returns the index chosen, or -1 when cancelled.
''' </summary>
Public Class ListSelectorForm
    Inherits System.Windows.Forms.Form

    Public WithEvents ItemsList As System.Windows.Forms.ListBox
    Friend WithEvents LegendLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button

    Public Sub New()
        Me.LegendLabel = New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 20}
        Me.ItemsList = New System.Windows.Forms.ListBox With {.Dock = System.Windows.Forms.DockStyle.Fill, .IntegralHeight = False}
        Dim botoes As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Bottom, .Height = 34, .FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft}
        Me.CancelDialogButton = New System.Windows.Forms.Button With {.Text = "Cancelar", .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.OkButton = New System.Windows.Forms.Button With {.Text = "OK", .DialogResult = System.Windows.Forms.DialogResult.OK}
        botoes.Controls.Add(Me.CancelDialogButton)
        botoes.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.ItemsList)
        Me.Controls.Add(Me.LegendLabel)
        Me.Controls.Add(botoes)
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CancelDialogButton
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(360, 280)
    End Sub

    Public Sub Initialize(ByVal Force As Boolean)
        ItemsList.SelectionMode = System.Windows.Forms.SelectionMode.One
    End Sub

    ''' <summary>Shows the list; returns the index chosen (Indice gets it too) or -1 when cancelled.</summary>
    Public Function SelectItem(ByVal Itens As Array, ByRef Lista As Array, ByVal Titulo As String, ByRef Indice As Integer, ByRef Coluna As Integer, ByVal Legenda As String, ByVal MultiSelecao As Boolean) As Integer
        Me.Text = Titulo
        LegendLabel.Text = Legenda
        ItemsList.SelectionMode = If(MultiSelecao, System.Windows.Forms.SelectionMode.MultiExtended, System.Windows.Forms.SelectionMode.One)
        If ItemsList.Items.Count > 0 Then
            ItemsList.SelectedIndex = If(Indice >= 0 AndAlso Indice < ItemsList.Items.Count, Indice, 0)
        End If
        If ShowDialog() <> System.Windows.Forms.DialogResult.OK OrElse ItemsList.SelectedIndex < 0 Then
            AppRuntime.Paths.OperationCancelled = True
            Return -1
        End If
        Indice = ItemsList.SelectedIndex
        Return Indice
    End Function

    Private Sub ItemsList_DoubleClick(sender As Object, e As EventArgs) Handles ItemsList.DoubleClick
        If ItemsList.SelectedIndex >= 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
