' Part of a search form that links form state to its controls. The SuppressRefresh flag is read by
' AreTimersPaused and written by SetTimersPaused, which also stops or restarts the timers of two
' text boxes so they follow the flag. Each checkbox handler first saves the box's checked state
' through the session logger's SetSetting as "1" or "0", keyed by the form name and the checkbox
' name, then shows or hides a fixed set of grid columns. The date checkbox handler shows the
' pickers and fills them with the current date and time, or hides them and resets them to fixed
' values.
Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBoxDates As System.Windows.Forms.GroupBox
    Friend WithEvents RadioToday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPeriod As System.Windows.Forms.Label
    Friend WithEvents TextBoxPeriod As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCode As NORRARA.Visual.TextBox
    Friend WithEvents LinkClearCode As NORRARA.Visual.LinkLabel
    Friend WithEvents TextBoxName As NORRARA.Visual.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents TextBoxCity As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCityCode As NORRARA.Visual.TextBox
    Friend WithEvents LinkClearCity As NORRARA.Visual.LinkLabel
    Friend WithEvents GridColumns As NORRARA.Visual.FlexGrid
    Friend WithEvents TextBoxFrom As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxTo As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxAmount As NORRARA.Visual.TextBox
    Friend WithEvents TextBoxSearch As NORRARA.Visual.TextBox

#Region " * War"

    ''' <summary>
    ''' Retorna Verdadeiro se o Formulário está em processo de carga de dados
    ''' </summary>
    Public Function AreTimersPaused() As Boolean
        ' Reports the flag last set by SetTimersPaused without touching the timers.
        Return SuppressRefresh
    End Function

    ''' <summary>
    ''' Desativa o IsReady do Formulário
    ''' </summary>
    Public Sub SetTimersPaused(ByVal paused As Boolean)

        ' The flag is stored before the timers change, so AreTimersPaused already reports the new
        ' state while both text boxes are being switched.
        SuppressRefresh = paused
        If SuppressRefresh Then

            ' Both text boxes are stopped together so neither is left running while the flag is
            ' set.
            SearchKeyTextBox.DesativaTimer()
            ValueTextBox.DesativaTimer()

        Else

            ' Clearing the flag calls AtivaTimer on both boxes with the same argument of 500.
            SearchKeyTextBox.AtivaTimer(500)
            ValueTextBox.AtivaTimer(500)

        End If

    End Sub

#End Region

#Region " * Retornar Envio Eletronico"

    Private Sub OnDateCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' When checked, both pickers become visible and take today's date and the current time of
        ' day as text.
        If CheckBoxDate.Checked Then

            DateTimePicker1.Visible = True
            DateTimePicker1.Value = Today
            DatePicker1.Visible = True
            DatePicker1.SetTime(CStr(TimeOfDay))
        Else
            ' Unchecking hides both pickers and resets them to fixed values, an early fixed date
            ' and a cached resource string, so the previous choice is not kept.
            DateTimePicker1.Visible = False
            DateTimePicker1.Value = New Date(1753, 1, 1)
            DatePicker1.Visible = False
            DatePicker1.SetTime(StringResources.GetCachedString(1276940329))
        End If

    End Sub

#End Region

#Region " * Coletar Tipo Cadastro "

    ''' <summary>
    ''' Retorna se o tipo selecionado
    ''' </summary>
    Public Function OwnerForm() As OutputKind
        ' Returns FormMode unchanged as an OutputKind.
        Return FormMode
    End Function


#End Region

#Region " * Exibir Valores Lançados "

    Private Sub ToggleSalesColumns(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The setting is saved before the columns change. The two trailing Boolean arguments are
        ' passed the same way in all five toggle handlers.
        AppSession.Session.Logger.SetSetting(Me.Name, CheckBoxSales.Name, CStr(If(CheckBoxSales.Checked, 1, 0)), True, False)

        ' Example: checking the box shows columns 21, 23, 30, 50 and 51, and unchecking hides the
        ' same five. Other columns keep their visibility.
        GridColumns.ColVisible(21) = CheckBoxSales.Checked
        GridColumns.ColVisible(23) = CheckBoxSales.Checked
        GridColumns.ColVisible(30) = CheckBoxSales.Checked
        GridColumns.ColVisible(50) = CheckBoxSales.Checked
        GridColumns.ColVisible(51) = CheckBoxSales.Checked

    End Sub

    Private Sub ToggleCostColumns(ByVal sender As Object, ByVal e As System.EventArgs)

        AppSession.Session.Logger.SetSetting(Me.Name, CheckBoxCosts.Name, CStr(If(CheckBoxCosts.Checked, 1, 0)), True, False)

        ' Covers columns 24 through 29. The order does not matter because each column gets the
        ' same value.
        GridColumns.ColVisible(28) = CheckBoxCosts.Checked
        GridColumns.ColVisible(29) = CheckBoxCosts.Checked
        GridColumns.ColVisible(27) = CheckBoxCosts.Checked
        GridColumns.ColVisible(25) = CheckBoxCosts.Checked
        GridColumns.ColVisible(26) = CheckBoxCosts.Checked
        GridColumns.ColVisible(24) = CheckBoxCosts.Checked

    End Sub

    Private Sub ToggleTaxColumns(ByVal sender As Object, ByVal e As System.EventArgs)

        AppSession.Session.Logger.SetSetting(Me.Name, CheckBoxTaxes.Name, CStr(If(CheckBoxTaxes.Checked, 1, 0)), True, False)

        ' Covers columns 31, 32, 33 and 35. Column 34 is not changed by this box.
        GridColumns.ColVisible(33) = CheckBoxTaxes.Checked
        GridColumns.ColVisible(35) = CheckBoxTaxes.Checked
        GridColumns.ColVisible(32) = CheckBoxTaxes.Checked
        GridColumns.ColVisible(31) = CheckBoxTaxes.Checked

    End Sub

    Private Sub ToggleStockColumns(ByVal sender As Object, ByVal e As System.EventArgs)

        AppSession.Session.Logger.SetSetting(Me.Name, CheckBoxStock.Name, CStr(If(CheckBoxStock.Checked, 1, 0)), True, False)

        ' Covers the contiguous columns 36 through 39.
        GridColumns.ColVisible(39) = CheckBoxStock.Checked
        GridColumns.ColVisible(38) = CheckBoxStock.Checked
        GridColumns.ColVisible(37) = CheckBoxStock.Checked
        GridColumns.ColVisible(36) = CheckBoxStock.Checked

    End Sub

    Private Sub ToggleBalanceColumns(ByVal sender As Object, ByVal e As System.EventArgs)

        AppSession.Session.Logger.SetSetting(Me.Name, CheckBoxBalance.Name, CStr(If(CheckBoxBalance.Checked, 1, 0)), True, False)

        ' Covers all eight columns from 40 through 47, set in two groups of four.
        GridColumns.ColVisible(42) = CheckBoxBalance.Checked
        GridColumns.ColVisible(40) = CheckBoxBalance.Checked
        GridColumns.ColVisible(41) = CheckBoxBalance.Checked
        GridColumns.ColVisible(46) = CheckBoxBalance.Checked

        GridColumns.ColVisible(44) = CheckBoxBalance.Checked
        GridColumns.ColVisible(45) = CheckBoxBalance.Checked
        GridColumns.ColVisible(43) = CheckBoxBalance.Checked
        GridColumns.ColVisible(47) = CheckBoxBalance.Checked

    End Sub

#End Region

End Class
