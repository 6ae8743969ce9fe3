Imports NORRARA.Visual

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module SettingsAccess

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property AppSettings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Friend NotInheritable Class ComboBoxColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New FlaggedComboCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(FlaggedComboCell)) Then
                Throw New InvalidCastException("Expected a DataGridViewTextBoxCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Public Function GetItems() As DataGridViewComboBoxCell.ObjectCollection
        Return DirectCast(MyBase.CellTemplate, FlaggedComboCell).Items
    End Function

End Class

Friend NotInheritable Class FontStyledTextCell
    Inherits CellBase

    Public Sub New()
        Me.Style.Font = New Font("", 5.0!)
    End Sub

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return ""
        End Get
    End Property

End Class

''' <summary>
''' Coluna de data...
''' </summary>
''' <remarks></remarks>
Friend NotInheritable Class DateTimePickerColumn
    Inherits DataGridViewColumn

    Sub New()
        MyBase.New(New DateTextBoxCell())
        ShowCheckBox(False)
    End Sub

    Dim _TipoDados As TiposDados = TiposDados.Datas
    Dim _Format As DateTimePickerFormat = DateTimePickerFormat.Short
    Dim _CustomFormat As String = String.Empty
    Dim _ShowCheckBox As Boolean

    Public Function ShowCheckBox() As Boolean
        Return _ShowCheckBox
    End Function

    Public Sub ShowCheckBox(ByVal value As Boolean)
        _ShowCheckBox = value
    End Sub

    Public Function Format() As DateTimePickerFormat
        Return _Format
    End Function

    Public Sub Format(ByVal value As DateTimePickerFormat)
        _Format = value
    End Sub

    Public Function CustomFormat() As String
        Return _CustomFormat
    End Function

    Public Sub CustomFormat(ByVal value As String)
        _CustomFormat = value
    End Sub

    Public Function DataType() As TiposDados
        Dim ret As TiposDados = _TipoDados
        Return ret
    End Function

    Public Sub DataType(ByVal value As TiposDados)
        _TipoDados = value
    End Sub



    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(DateTextBoxCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class
