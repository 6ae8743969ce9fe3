''' <summary>
''' Licence activation prompt shown by LicenseManager.RunLoginLoop when the stored licence does
''' not validate: asks the reseller document, licence token, representative number and activation
''' password and activates through ResellerLicense.SyncWebDbAccess. Cancelling refuses the login.
''' </summary>
Friend Class F_Login
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents txtDocumento As System.Windows.Forms.TextBox
    Friend WithEvents txtToken As System.Windows.Forms.TextBox
    Friend WithEvents txtRepres As System.Windows.Forms.TextBox
    Friend WithEvents txtSenha As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    Private f_Confirmado As Boolean

    Public Sub New()
        Me.lblTitulo = New System.Windows.Forms.Label With {.AutoSize = False, .Left = 12, .Top = 12, .Width = 360, .Height = 20, .Text = "Ativação da Licença"}
        Me.txtDocumento = New System.Windows.Forms.TextBox With {.Left = 140, .Top = 44, .Width = 232}
        Me.txtToken = New System.Windows.Forms.TextBox With {.Left = 140, .Top = 72, .Width = 232}
        Me.txtRepres = New System.Windows.Forms.TextBox With {.Left = 140, .Top = 100, .Width = 80}
        Me.txtSenha = New System.Windows.Forms.TextBox With {.Left = 140, .Top = 128, .Width = 232, .UseSystemPasswordChar = True}
        Me.btnOk = New System.Windows.Forms.Button With {.Left = 216, .Top = 164, .Width = 75, .Text = "OK"}
        Me.btnCancelar = New System.Windows.Forms.Button With {.Left = 297, .Top = 164, .Width = 75, .Text = "Cancelar", .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.Controls.Add(Me.lblTitulo)
        AddLabel("CNPJ/CPF:", 47)
        AddLabel("Token:", 75)
        AddLabel("Representante:", 103)
        AddLabel("Senha:", 131)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDocumento, Me.txtToken, Me.txtRepres, Me.txtSenha, Me.btnOk, Me.btnCancelar})
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancelar
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(384, 200)
        Me.Text = "Licença"
    End Sub

    Private Sub AddLabel(ByVal Texto As String, ByVal Topo As Integer)
        Me.Controls.Add(New System.Windows.Forms.Label With {.Left = 12, .Top = Topo, .Width = 124, .Text = Texto})
    End Sub

    Public Sub Inicializa(ByVal IDTipoUsuario As Integer, ByVal CodVendedor As String)
        f_Confirmado = False
        txtRepres.Text = If(IDTipoUsuario > 0, CStr(IDTipoUsuario), String.Empty)
        txtDocumento.Text = CodVendedor
    End Sub

    Public Function LoginConfirmado() As Boolean
        Return f_Confirmado
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        f_Confirmado = ResellerLicense.SyncWebDbAccess(Trim(txtDocumento.Text), Trim(txtToken.Text), CInt(Val(txtRepres.Text)), txtSenha.Text, True)
        If f_Confirmado Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        f_Confirmado = False
    End Sub
End Class
