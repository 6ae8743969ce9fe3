''' <summary>
''' The address dialog the record editors open (My.Forms.ClientRecord, also AppHost.AppSession.AddressEditor /
''' AddressEditor): it is filled with one address (CarregaEndereco and its other names), edited, and
''' read back field by field once Confirmado. Written from its callers: no class of the sources
''' holds it.
''' </summary>
Partial Public Class ClientRecord

    Private _confirmado As Boolean

    ''' <summary>Clears the boxes and the confirmation before the dialog is filled again.</summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        _confirmado = False
        For Each caixa As System.Windows.Forms.TextBox In New System.Windows.Forms.TextBox() {RuaBox, NumeroBox, ComplementoBox, BairroBox, CidadeBox, CEPBox, UFBox, PaisBox, ObsBox, IBGEBox}
            caixa.Text = String.Empty
        Next
    End Sub

    ''' <summary>Fills the dialog with the address to edit; the title goes to the caption.</summary>
    Public Sub CarregaEndereco(ByVal pRua As String, ByVal pNumero As String, ByVal pComplemento As String, ByVal pBairro As String, ByVal pCidade As String, ByVal pCEP As String, ByVal pUF As String, ByVal pPais As String, ByVal pObs As String, ByVal pCodigoIBGE As Integer, ByVal pTitulo As String)
        _confirmado = False
        RuaBox.Text = pRua
        NumeroBox.Text = pNumero
        ComplementoBox.Text = pComplemento
        BairroBox.Text = pBairro
        CidadeBox.Text = pCidade
        CEPBox.Text = pCEP
        UFBox.Text = pUF
        PaisBox.Text = If(String.IsNullOrEmpty(pPais), NORRARA.Enderecos.PaisPadrao, pPais)
        ObsBox.Text = pObs
        IBGEBox.Text = If(pCodigoIBGE = 0, String.Empty, CStr(pCodigoIBGE))
        If Not String.IsNullOrEmpty(pTitulo) Then Me.Text = pTitulo
    End Sub

    Public Sub LoadAddress(ByVal street As String, ByVal number As String, ByVal complement As String, ByVal district As String, ByVal city As String, ByVal zipCode As String, ByVal state As String, ByVal country As String, ByVal notes As String, ByVal ibgeCode As Integer, ByVal title As String)
        CarregaEndereco(street, number, complement, district, city, zipCode, state, country, notes, ibgeCode, title)
    End Sub

    Public Sub SetAddress(ByVal street As String, ByVal number As String, ByVal complement As String, ByVal district As String, ByVal city As String, ByVal zipCode As String, ByVal state As String, ByVal country As String, ByVal notes As String, ByVal ibgeCode As Integer, ByVal title As String)
        CarregaEndereco(street, number, complement, district, city, zipCode, state, country, notes, ibgeCode, title)
    End Sub

    ''' <summary>True once the user confirmed the edit with OK.</summary>
    Public ReadOnly Property Confirmado As Boolean
        Get
            Return _confirmado
        End Get
    End Property
    Public ReadOnly Property Confirmed As Boolean
        Get
            Return _confirmado
        End Get
    End Property
    Public ReadOnly Property Confirmou As Boolean
        Get
            Return _confirmado
        End Get
    End Property
    Public Function IsConfirmed() As Boolean
        Return _confirmado
    End Function

    ' The edited fields, under each name the callers read them by.
    Public ReadOnly Property Rua As String
        Get
            Return RuaBox.Text
        End Get
    End Property
    Public ReadOnly Property Numero As String
        Get
            Return NumeroBox.Text
        End Get
    End Property
    Public ReadOnly Property Complemento As String
        Get
            Return ComplementoBox.Text
        End Get
    End Property
    Public ReadOnly Property Bairro As String
        Get
            Return BairroBox.Text
        End Get
    End Property
    Public ReadOnly Property Cidade As String
        Get
            Return CidadeBox.Text
        End Get
    End Property
    Public ReadOnly Property CEP As String
        Get
            Return CEPBox.Text
        End Get
    End Property
    Public ReadOnly Property UF As String
        Get
            Return UFBox.Text
        End Get
    End Property
    Public ReadOnly Property Pais As String
        Get
            Return PaisBox.Text
        End Get
    End Property
    Public ReadOnly Property Obs As String
        Get
            Return ObsBox.Text
        End Get
    End Property
    Public ReadOnly Property CodigoIBGE As Integer
        Get
            Return CInt(Val(IBGEBox.Text))
        End Get
    End Property

    Public ReadOnly Property Street As String
        Get
            Return Rua
        End Get
    End Property
    Public ReadOnly Property Number As String
        Get
            Return Numero
        End Get
    End Property
    Public ReadOnly Property Complement As String
        Get
            Return Complemento
        End Get
    End Property
    Public ReadOnly Property District As String
        Get
            Return Bairro
        End Get
    End Property
    Public ReadOnly Property City As String
        Get
            Return Cidade
        End Get
    End Property
    Public ReadOnly Property ZipCode As String
        Get
            Return CEP
        End Get
    End Property
    Public ReadOnly Property State As String
        Get
            Return UF
        End Get
    End Property
    Public ReadOnly Property Country As String
        Get
            Return Pais
        End Get
    End Property
    Public ReadOnly Property Notes As String
        Get
            Return Obs
        End Get
    End Property
    Public ReadOnly Property IbgeCode As Integer
        Get
            Return CodigoIBGE
        End Get
    End Property

    Public Function RetRua() As String
        Return Rua
    End Function
    Public Function RetNumero() As String
        Return Numero
    End Function
    Public Function RetComplemento() As String
        Return Complemento
    End Function
    Public Function RetBairro() As String
        Return Bairro
    End Function
    Public Function RetCidade() As String
        Return Cidade
    End Function
    Public Function RetCEP() As String
        Return CEP
    End Function
    Public Function RetUF() As String
        Return UF
    End Function
    Public Function RetPais() As String
        Return Pais
    End Function
    Public Function RetObs() As String
        Return Obs
    End Function
    Public Function RetCodigoIBGE() As Integer
        Return CodigoIBGE
    End Function

    Public Function vub() As String
        Return Rua
    End Function
    Public Function kzo() As String
        Return CEP
    End Function
    Public Function kzp() As String
        Return UF
    End Function
    Public Function kzr() As String
        Return Obs
    End Function

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        _confirmado = True
        Me.Close()
    End Sub

    Private Sub CancelarButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelarButton.Click
        _confirmado = False
        Me.Close()
    End Sub

End Class
