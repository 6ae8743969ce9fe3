' RecordEditorForm5: what its pieces and the other screens need that no piece holds.
Partial Public NotInheritable Class RecordEditorForm5

    ' The sources hold no InitializeComponent for this form: the controls are
    ' made and placed by MissingDesigners.MakeControls (InnerTabOne/Two in InnerTabs); the save and
    ' delete buttons go to the handlers whose bodies save (OnSaveClicked) and delete (OnSaveClick) this
    ' screen's record (screen #1276646232).
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me._components)
        MissingDesigners.MakeControls(Me, Me._components, "MainTabs", "InnerTabs", {"InnerTabOne", "InnerTabTwo"})
        AddHandler Me.SaveButton.Click, AddressOf Me.OnSaveClicked
        AddHandler Me.DeleteButton.Click, AddressOf Me.OnSaveClick
    End Sub

    ' Boxes the pieces read and write by these names (no designer declares them).
    Friend WithEvents GetTextSearch As New NORRARA.Visual.TextBox
    Friend WithEvents GetTextName As New NORRARA.Visual.TextBox
    Friend WithEvents GetTextAlias As New NORRARA.Visual.TextBox
    Friend WithEvents GetTextCode As New NORRARA.Visual.TextBox
    Friend WithEvents GetTextDescription As New NORRARA.Visual.TextBox
    Friend WithEvents GetTextPath As New NORRARA.Visual.TextBox
    Friend WithEvents GetTextFilter As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraTextA As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraTextB As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraTextC As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraTextD As New NORRARA.Visual.TextBox
    Friend WithEvents ExtraTextE As New NORRARA.Visual.TextBox
    Friend WithEvents GetLabelValue As New System.Windows.Forms.Label

    ' The record's key: LoadRecordData reads RecordKeyBox, the save writes under KeyCodeBox and the
    ' delete removes the row of the same table and key field under txtF_IDTabelaPreco (the save and the
    ' load use the two names for the same client's addresses and alert icon).
    Friend ReadOnly Property KeyCodeBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Friend ReadOnly Property txtF_IDTabelaPreco As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    ' The names other screens fill after opening this screen (title #1276646232): its key.
    Public ReadOnly Property ReferenceTextBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property CodigoRegistro As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property Id As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property TB_CodigoPesq As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property NumberText As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property SearchCodeBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property TelefoneProdutor As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property txtContratoFin As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property RecordCodeBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property txtCodigo As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property txtCodEmpresa As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property CustomerBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property CustomerCodeBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property Tex_Des As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property CodigoBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property RecordCode As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property Code As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property TextBoxCode As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property PartnerCodeBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public ReadOnly Property IdTextBox As NORRARA.Visual.TextBox
        Get
            Return RecordKeyBox
        End Get
    End Property

    Public Function GetFilterNameTextBox() As NORRARA.Visual.TextBox
        Return RecordKeyBox
    End Function

    ' ReloadRecord: the parameterless load no piece calls (as RecordEditForm3.ReloadRecord calls its
    ' LoadRecord). ExecuteGridAction(row, col, command): the grid command handler of the same shape.
    Private Sub ReloadRecord()
        LoadRecordData()
    End Sub

    Private Sub ExecuteGridAction(ByVal row As Integer, ByVal col As Integer, ByVal action As String)
        FillLookupFromGrid(row, col, action)
    End Sub

    ' No piece holds the form's set-up, its new-record action or its automatic load.
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        Throw New NotSupportedException("RecordEditorForm5.Initialize: no piece of the form holds its set-up")
    End Sub

    Public Sub NewRecord(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotSupportedException("RecordEditorForm5.NewRecord: no piece of the form holds its new-record action")
    End Sub

    Private Sub AutoLoadData()
        Throw New NotSupportedException("RecordEditorForm5.AutoLoadData: no piece of the form holds its automatic load")
    End Sub

End Class
