' Holds the controls of this sealed Windows Forms form as fields: NORRARA.Visual buttons, a status
' flag, a check box, link labels, plain labels, a text box and a group box.
Partial Public NotInheritable Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is WithEvents, so any method of this class with a Handles clause on it is
    ''' attached to the new control whenever the field is assigned, and detached when it is set to
    ''' Nothing.
    ''' </summary>
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents EnableCheck As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' Within this class, an unqualified InputBox resolves to this text box field, not to the
    ''' Visual Basic InputBox function.
    ''' </summary>
    Friend WithEvents InputBox As System.Windows.Forms.TextBox
    Friend WithEvents AlertButton As NORRARA.Visual.ButtonAlerta
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ScopeLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ReportLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NoteLabel2 As System.Windows.Forms.Label
    Friend WithEvents ExtraLabel As System.Windows.Forms.Label

End Class
