' Dialogs the stock screens open through My.Forms and no class of the sources declares (looked for
' under other names: none has the members the callers use). Each is written from its callers:
' SearchForm4 (InvoiceDetailsForm, ActivationDialog, RegistrationForm) and ProductForm (FormHolder).

''' <summary>A small OK/Cancel dialog laid out as a column of captioned fields.</summary>
Public Class FieldDialog
    Inherits System.Windows.Forms.Form

    Protected ReadOnly Fields As New System.Windows.Forms.TableLayoutPanel
    Protected WithEvents OkButton As New System.Windows.Forms.Button
    Protected WithEvents CancelDialogButton As New System.Windows.Forms.Button
    Private _confirmed As Boolean

    Public Sub New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Fields.ColumnCount = 2
        Fields.AutoSize = True
        Fields.Dock = System.Windows.Forms.DockStyle.Fill
        Fields.Padding = New System.Windows.Forms.Padding(8)
        OkButton.Text = "OK"
        OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        CancelDialogButton.Text = "Cancelar"
        CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim buttons As New System.Windows.Forms.FlowLayoutPanel With {.AutoSize = True, .Dock = System.Windows.Forms.DockStyle.Bottom, .FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft}
        buttons.Controls.Add(CancelDialogButton)
        buttons.Controls.Add(OkButton)
        Me.Controls.Add(Fields)
        Me.Controls.Add(buttons)
        Me.AcceptButton = OkButton
        Me.CancelButton = CancelDialogButton
    End Sub

    Protected Function AddField(Of T As System.Windows.Forms.Control)(ByVal caption As String, ByVal control As T) As T
        Fields.Controls.Add(New System.Windows.Forms.Label With {.Text = caption, .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left})
        control.Width = 260
        Fields.Controls.Add(control)
        Return control
    End Function

    ''' <summary>True when the dialog was closed with OK.</summary>
    Public ReadOnly Property Confirmed As Boolean
        Get
            Return _confirmed
        End Get
    End Property

    Private Sub OnOk(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        _confirmed = True
    End Sub

    Private Sub OnShown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        _confirmed = False
    End Sub

End Class

''' <summary>The authorisation data of a cancelled document (SearchForm4.EditFilter).</summary>
Public Class InvoiceDetailsForm
    Inherits FieldDialog

    Private ReadOnly _number As System.Windows.Forms.TextBox = AddField("Número", New System.Windows.Forms.TextBox)
    Private ReadOnly _issueDate As System.Windows.Forms.DateTimePicker = AddField("Emissão", New System.Windows.Forms.DateTimePicker)
    Private ReadOnly _authorizationDate As System.Windows.Forms.DateTimePicker = AddField("Autorização", New System.Windows.Forms.DateTimePicker)
    Private ReadOnly _accessKey As System.Windows.Forms.TextBox = AddField("Chave de acesso", New System.Windows.Forms.TextBox)
    Private ReadOnly _protocol As System.Windows.Forms.TextBox = AddField("Protocolo", New System.Windows.Forms.TextBox)
    Private ReadOnly _total As System.Windows.Forms.TextBox = AddField("Total", New System.Windows.Forms.TextBox)
    Private ReadOnly _status As System.Windows.Forms.TextBox = AddField("Situação", New System.Windows.Forms.TextBox)
    Private ReadOnly _tax As System.Windows.Forms.TextBox = AddField("Imposto", New System.Windows.Forms.TextBox)
    Private ReadOnly _environment As System.Windows.Forms.TextBox = AddField("Ambiente", New System.Windows.Forms.TextBox)

    Public Sub Initialize(ByVal reload As Boolean)
        If reload Then
            For Each c As System.Windows.Forms.Control In Fields.Controls
                If TypeOf c Is System.Windows.Forms.TextBox Then c.Text = String.Empty
            Next
        End If
    End Sub

    Public Sub LoadValues(ByVal number As String, ByVal issueDate As Date, ByVal authorizationDate As Date, ByVal accessKey As String, ByVal protocol As String, ByVal total As Double, ByVal status As Integer, ByVal tax As Double, ByVal environment As Integer, ByVal title As String)
        Me.Text = title
        _number.Text = number
        _issueDate.Value = ClampDate(issueDate)
        _authorizationDate.Value = ClampDate(authorizationDate)
        _accessKey.Text = accessKey
        _protocol.Text = protocol
        _total.Text = CStr(total)
        _status.Text = CStr(status)
        _tax.Text = CStr(tax)
        _environment.Text = CStr(environment)
    End Sub

    Private Shared Function ClampDate(ByVal value As Date) As Date
        If value < System.Windows.Forms.DateTimePicker.MinimumDateTime Then Return System.Windows.Forms.DateTimePicker.MinimumDateTime
        Return value
    End Function

    Public ReadOnly Property Number As String
        Get
            Return _number.Text
        End Get
    End Property
    Public ReadOnly Property IssueDate As Date
        Get
            Return _issueDate.Value
        End Get
    End Property
    Public ReadOnly Property AuthorizationDate As Date
        Get
            Return _authorizationDate.Value
        End Get
    End Property
    Public ReadOnly Property AccessKey As String
        Get
            Return _accessKey.Text
        End Get
    End Property
    Public ReadOnly Property Protocol As String
        Get
            Return _protocol.Text
        End Get
    End Property
    Public ReadOnly Property Total As Double
        Get
            Return NORRARA.Numeros.Val(_total.Text)
        End Get
    End Property
    Public ReadOnly Property Status As Integer
        Get
            Return CInt(NORRARA.Numeros.Val(_status.Text))
        End Get
    End Property
    Public ReadOnly Property Tax As Double
        Get
            Return NORRARA.Numeros.Val(_tax.Text)
        End Get
    End Property
    Public ReadOnly Property Environment As Integer
        Get
            Return CInt(NORRARA.Numeros.Val(_environment.Text))
        End Get
    End Property

End Class

''' <summary>The activation data of a record (SearchForm4.SaveDocument): active, deleted, created
''' at/by, gift, expiry and notes, with the dates of the record's grid for reference.</summary>
Public Class ActivationDialog
    Inherits FieldDialog

    Private ReadOnly _isActive As System.Windows.Forms.CheckBox = AddField("Ativo", New System.Windows.Forms.CheckBox)
    Private ReadOnly _isDeleted As System.Windows.Forms.CheckBox = AddField("Excluído", New System.Windows.Forms.CheckBox)
    Private ReadOnly _createdAt As System.Windows.Forms.DateTimePicker = AddField("Data", New System.Windows.Forms.DateTimePicker)
    Private ReadOnly _createdBy As System.Windows.Forms.TextBox = AddField("Responsável", New System.Windows.Forms.TextBox)
    Private ReadOnly _gift As System.Windows.Forms.CheckBox = AddField("Brinde entregue", New System.Windows.Forms.CheckBox)
    Private ReadOnly _expiresAt As System.Windows.Forms.DateTimePicker = AddField("Validade", New System.Windows.Forms.DateTimePicker)
    Private ReadOnly _notes As System.Windows.Forms.TextBox = AddField("Observações", New System.Windows.Forms.TextBox)
    Private ReadOnly _rowDates As System.Windows.Forms.ListBox = AddField("Datas", New System.Windows.Forms.ListBox)

    ''' <summary>The date the screen works on; the record's date starts there.</summary>
    Public Property ReferenceDate As Date
    ''' <summary>The sort value the screen passes along (kept for the caller).</summary>
    Public Property SortValue As Double

    Public Sub Initialize(ByVal reload As Boolean)
        _rowDates.Items.Clear()
        _createdAt.Value = Clamp(Now.Date)
    End Sub

    Public Sub SetRowDate(ByVal row As Integer, ByVal value As String)
        _rowDates.Items.Add(CStr(row) & ": " & value)
    End Sub

    Private Shared Function Clamp(ByVal value As Date) As Date
        If value < System.Windows.Forms.DateTimePicker.MinimumDateTime Then Return System.Windows.Forms.DateTimePicker.MinimumDateTime
        Return value
    End Function

    Public Property IsActive As Boolean
        Get
            Return _isActive.Checked
        End Get
        Set(value As Boolean)
            _isActive.Checked = value
        End Set
    End Property
    Public Property IsDeleted As Boolean
        Get
            Return _isDeleted.Checked
        End Get
        Set(value As Boolean)
            _isDeleted.Checked = value
        End Set
    End Property
    Public Property CreatedAt As Date
        Get
            Return _createdAt.Value
        End Get
        Set(value As Date)
            _createdAt.Value = Clamp(value)
        End Set
    End Property
    Public Property CreatedBy As String
        Get
            Return _createdBy.Text
        End Get
        Set(value As String)
            _createdBy.Text = value
        End Set
    End Property
    Public Property Gift As GiftStatus
        Get
            Return If(_gift.Checked, GiftStatus.BrindeEntregue, GiftStatus.SemBrinde)
        End Get
        Set(value As GiftStatus)
            _gift.Checked = (value = GiftStatus.BrindeEntregue)
        End Set
    End Property
    Public Property ExpiresAt As Date
        Get
            Return _expiresAt.Value
        End Get
        Set(value As Date)
            _expiresAt.Value = Clamp(value)
        End Set
    End Property
    Public Property Notes As String
        Get
            Return _notes.Text
        End Get
        Set(value As String)
            _notes.Text = value
        End Set
    End Property

End Class

''' <summary>Registers a key/value pair of a record (SearchForm4: type, key, value, notes).</summary>
Public Class RegistrationForm
    Inherits FieldDialog

    Private ReadOnly _type As System.Windows.Forms.ComboBox = AddField("Tipo", New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList})
    Private ReadOnly _key As System.Windows.Forms.TextBox = AddField("Chave", New System.Windows.Forms.TextBox)
    Private ReadOnly _value As System.Windows.Forms.TextBox = AddField("Valor", New System.Windows.Forms.TextBox)
    Private ReadOnly _notes As System.Windows.Forms.TextBox = AddField("Observações", New System.Windows.Forms.TextBox)

    Public Sub Initialize(ByVal title As String, ByVal reload As Boolean)
        Me.Text = title
        If _type.Items.Count = 0 Then _type.Items.Add(title)
    End Sub

    Public Function GetTypeComboBox() As System.Windows.Forms.ComboBox
        Return _type
    End Function
    Public Function GetKeyBox() As System.Windows.Forms.TextBox
        Return _key
    End Function
    Public Function GetValueBox() As System.Windows.Forms.TextBox
        Return _value
    End Function
    Public Function GetNotesBox() As System.Windows.Forms.TextBox
        Return _notes
    End Function

End Class

''' <summary>
''' Finds the address of a ZIP code for ProductForm (the text passed is "phone" &amp; separator &amp;
''' "ZIP"; the ZIP is its last part) through NORRARA.Enderecos.BuscarEnderecoWeb.
''' </summary>
Public Class FormHolder
    Inherits System.Windows.Forms.Form

    Private _address As NORRARA.Enderecos.DadosEndereco

    Public Sub Initialize(ByVal reload As Boolean)
        _address = NORRARA.Enderecos.LimpaEndereco()
    End Sub

    Public Function SelectAddress(ByVal text As String, ByRef context As AddressInfo) As Boolean
        Dim zip As String = NORRARA.Formatacao.So_Numeros(If(text, String.Empty))
        If zip.Length > 8 Then zip = zip.Substring(zip.Length - 8)
        If zip.Length <> 8 Then Return False
        Dim errors As String = String.Empty
        If Not NORRARA.Enderecos.BuscarEnderecoWeb(_address, zip, errors) Then Return False
        _address.CEP = zip
        Return True
    End Function

    Public Function SelectedStreet() As String
        Return _address.Rua
    End Function
    Public Function SelectedCity() As String
        Return _address.Cidade
    End Function
    Public Function SelectedZipCode() As String
        Return _address.CEP
    End Function

End Class
