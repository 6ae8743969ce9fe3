' Names RecordForm8's pieces (and RecordEditForm4.Menu) use for the designer's boxes (RecordForm8.Layout.designer.vb), and
' handlers the pieces call under other names.
Partial Public NotInheritable Class RecordForm8

    ''' <summary>TxCod_Cliente: Configura'd with SearchButton (made beside it) and ReportLink; field #1276682548,
    ''' which LoadRecord reads into PartnerBox and SaveRecord writes from StatusCodeBox.</summary>
    Private ReadOnly Property PartnerBox As NORRARA.Visual.TextBox
        Get
            Return TxCod_Cliente
        End Get
    End Property

    Private ReadOnly Property StatusCodeBox As NORRARA.Visual.TextBox
        Get
            Return TxCod_Cliente
        End Get
    End Property

    ''' <summary>TextBox2: the read-only box made after SearchButton, beside TxCod_Cliente.</summary>
    Private ReadOnly Property PartnerNameBox As System.Windows.Forms.TextBox
        Get
            Return TextBox2
        End Get
    End Property

    ''' <summary>TextBox5: Configura'd with ExtraSearchButton and HelpLink (made beside them); field #1276682506,
    ''' which LoadRecord reads into ProfessionalBox and SaveRecord writes from RightsCodeBox.</summary>
    Private ReadOnly Property ProfessionalBox As NORRARA.Visual.TextBox
        Get
            Return TextBox5
        End Get
    End Property

    Private ReadOnly Property RightsCodeBox As NORRARA.Visual.TextBox
        Get
            Return TextBox5
        End Get
    End Property

    Private ReadOnly Property LookupCodeBox As NORRARA.Visual.TextBox
        Get
            Return TextBox5
        End Get
    End Property

    ''' <summary>LinkLabel5: made right after GetSecondaryBox, beside GetSearchBox.</summary>
    Private ReadOnly Property SearchLink As NORRARA.Visual.LinkLabel
        Get
            Return LinkLabel5
        End Get
    End Property

    ''' <summary>GetSecondaryBox: the read-only box beside GetSearchBox (name of the #1276698553 code).</summary>
    Private ReadOnly Property SecondaryBox As System.Windows.Forms.TextBox
        Get
            Return GetSecondaryBox
        End Get
    End Property

    ''' <summary>NameBox: LoadDescriptionForCode fills it with the name of ClientBox's client.</summary>
    Public ReadOnly Property ClientNameBox As System.Windows.Forms.TextBox
        Get
            Return NameBox
        End Get
    End Property

    ''' <summary>RecordEditForm4.Menu fills it with its notes; no box of this form can be placed for it.</summary>
    Public ReadOnly Property NotesBox As System.Windows.Forms.TextBox
        Get
            Throw New NotSupportedException("RecordForm8.NotesBox: no control of the form is known under this name")
        End Get
    End Property

    ''' <summary>The new-number handler under the names Initialize, LoadRecord and RecordEditForm4.Menu use.</summary>
    Private Sub NewRecordOnClick(ByVal sender As Object, ByVal e As EventArgs)
        GenerateNewCode(sender, e)
    End Sub

    Public Sub OnNewClicked(ByVal sender As Object, ByVal e As EventArgs)
        GenerateNewCode(sender, e)
    End Sub

    ''' <summary>The save (IsInserting cleared, then set to the header save's result; IsEditing read).</summary>
    Private Sub OpenManualEntry(ByVal skipAccessCheck As Boolean)
        SaveRecord(skipAccessCheck)
    End Sub

    ''' <summary>Called by ReloadSelectionGrid (wired to nothing); no member of the sources is known under this name.</summary>
    Private Sub Acrescenta(ByVal value As Boolean)
        Throw New NotSupportedException("RecordForm8.Acrescenta: no member of the sources is known under this name")
    End Sub

    Partial Private Structure GridRow
        Public Shared Function FromList(ByVal rows As List(Of GridRow)) As GridRow()
            Return rows.ToArray()
        End Function
    End Structure

End Class
