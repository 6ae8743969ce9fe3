''' <summary>
''' Tela de escolha de um item numa lista (Visual.Forms.EscolherItem): título, descrição, a lista
''' ckEscolher e os botões OK e Cancelar.
''' </summary>
Friend NotInheritable Class ItemPickerDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblDescricao As System.Windows.Forms.Label
    Friend WithEvents ckEscolher As System.Windows.Forms.ComboBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelControl As System.Windows.Forms.Button

    Private Confirmado As Boolean = False

    Public Sub New()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.ckEscolher = New System.Windows.Forms.ComboBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelControl = New System.Windows.Forms.Button()
        Me.SuspendLayout()

        Me.lblDescricao.AutoSize = False
        Me.lblDescricao.Dock = DockStyle.Top
        Me.lblDescricao.Height = 40
        Me.lblDescricao.Padding = New Padding(8, 8, 8, 0)

        Me.ckEscolher.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ckEscolher.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Me.ckEscolher.SetBounds(12, 48, 360, 21)

        Me.OkButton.Text = "OK"
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.OkButton.SetBounds(216, 88, 75, 23)

        Me.CancelControl.Text = "Cancelar"
        Me.CancelControl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelControl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.CancelControl.SetBounds(297, 88, 75, 23)

        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CancelControl
        Me.ClientSize = New Size(384, 123)
        Me.Controls.Add(Me.ckEscolher)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelControl)
        Me.Controls.Add(Me.lblDescricao)
        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Public Sub DefinirTextos(ByVal Titulo As String, ByVal Descricao As String)
        Me.Text = Titulo
        Me.lblDescricao.Text = Descricao
    End Sub

    Public Sub AdicionarItem(ByVal Item As String)
        Me.ckEscolher.Items.Add(Item)
    End Sub

    ''' <summary>
    ''' True quando a tela foi fechada com OK e havia um item escolhido.
    ''' </summary>
    Public Function FoiConfirmado() As Boolean
        Return Confirmado
    End Function

    Public Function ItemEscolhido() As String
        Return If(Me.ckEscolher.SelectedItem Is Nothing, String.Empty, CStr(Me.ckEscolher.SelectedItem))
    End Function

    Public Function IndiceEscolhido() As Integer
        Return Me.ckEscolher.SelectedIndex
    End Function

    Private Sub ItemPickerDialog_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Confirmado = (Me.DialogResult = System.Windows.Forms.DialogResult.OK AndAlso Me.ckEscolher.SelectedIndex >= 0)
    End Sub

End Class
