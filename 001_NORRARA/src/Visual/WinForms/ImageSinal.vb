' Shows a traffic-light icon with a tooltip for a record's edit state, and turns it red when the
' user changes any watched control on the host form. The constructor starts at the yellow
' attention signal. Initialize, called once the control sits on a form, wires every matching
' control's change event to one handler. That handler calls AlteraSinal to go red unless the
' record is flagged new by Novo or BloqueiaEventoForm is set. AlteraSinal is the single place that
' swaps icon, tooltip and Novo together.
Imports System.Reflection
Imports NORRARA.apoio
Imports NORRARA.Recursos
Imports NORRARA.Visual.WinForms.Grid

Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public Class ImageSinal

        ''' <summary>
        ''' Values run 0 to 3 in declaration order, and the ss names are aliases sharing those
        ''' values, so AlteraSinal treats, for example, ssEdicao exactly like vSinal_Atencao.
        ''' </summary>
        Public Enum enSinais As Short
            vSinal_Verde
            vSinal_Vermelho
            vSinal_Novo
            vSinal_Atencao
            ' Names used by 006_My (RepVendas).
            ssNormal = vSinal_Verde
            ssEdicao = vSinal_Atencao
            ssVazio = vSinal_Novo
        End Enum

        Public Sub New()

            Initialize_Component()
            Novo = False
            AlteraSinal(enSinais.vSinal_Atencao)

            Me.SizeMode = Windows.Forms.PictureBoxSizeMode.CenterImage
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso Me.Components IsNot Nothing Then
                    Me.Components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        ''' <summary>
        ''' True only after AlteraSinal(vSinal_Novo), and any other signal resets it; while True,
        ''' edits leave the new-record icon in place instead of turning red.
        ''' </summary>
        Public Shadows Property Novo As Boolean = False

        ''' <summary>
        ''' With no argument it shows the green verified signal. Icons are loaded through RecImagem
        ''' by resource name from the executing assembly, and a value outside the four cases changes
        ''' nothing.
        ''' </summary>
        Public Overloads Sub AlteraSinal(Optional vSinal As enSinais = enSinais.vSinal_Verde)
            Select Case vSinal
                Case enSinais.vSinal_Verde
                    Me.Image = RecImagem("NORRARA.Semaforo_Verde.ico", Assembly.GetExecutingAssembly())
                    __ToolTip.SetToolTip(Me, "Verificado")
                    Novo = False
                Case enSinais.vSinal_Atencao
                    Me.Image = RecImagem("NORRARA.Semaforo_Amarelo.ico", Assembly.GetExecutingAssembly())
                    __ToolTip.SetToolTip(Me, "Atenção")
                    Novo = False
                Case enSinais.vSinal_Vermelho
                    Me.Image = RecImagem("NORRARA.Semaforo_Vermelho.ico", Assembly.GetExecutingAssembly())
                    __ToolTip.SetToolTip(Me, "Alterado")
                    Novo = False
                Case enSinais.vSinal_Novo
                    Me.Image = RecImagem("NORRARA.Semaforo_Novo.ico", Assembly.GetExecutingAssembly())
                    __ToolTip.SetToolTip(Me, "Novo registro")
                    Novo = True
            End Select
        End Sub

        ''' <summary>
        ''' Set only after the handlers are attached. A call made before the control is on a form
        ''' returns early without setting it, so it can be repeated later, while a call after a
        ''' successful one does nothing instead of attaching duplicate handlers.
        ''' </summary>
        Private _init As Boolean
        Public Overloads Sub Initialize(ByVal ParamArray ControlesIgnorar As Windows.Forms.Control())
            If _init Then Exit Sub
            Dim aform = Me.FindForm

            ' The ignore list holds control names, not references; with no arguments it is an
            ' empty array.
            Dim Ign(ControlesIgnorar.Count - 1) As String
            For i As Short = 0 To ControlesIgnorar.Count - 1
                Ign(i) = ControlesIgnorar(i).Name
            Next

            If aform Is Nothing Then Exit Sub
            ' Each search passes the stock control type plus, where one exists, this library's
            ' type of the same name, and the loop variable is typed as the stock control.
            For Each control As Windows.Forms.TextBox In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.TextBox), GetType(TextBox)})
                AddHandler control.TextChanged, AddressOf Me.TextBox_TextChanged
            Next
            For Each control As Windows.Forms.ComboBox In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.ComboBox), GetType(ImageComboBox)})
                AddHandler control.SelectedIndexChanged, AddressOf Me.TextBox_TextChanged
            Next
            For Each control As Windows.Forms.DateTimePicker In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.DateTimePicker), GetType(DatePicker)})
                AddHandler control.ValueChanged, AddressOf Me.TextBox_TextChanged
            Next
            For Each control As Windows.Forms.CheckBox In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.CheckBox), GetType(CheckBox)})
                AddHandler control.CheckedChanged, AddressOf Me.TextBox_TextChanged
            Next
            For Each control As Windows.Forms.RadioButton In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.RadioButton)})
                AddHandler control.CheckedChanged, AddressOf Me.TextBox_TextChanged
            Next
            For Each control As Windows.Forms.ListView In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.ListView), GetType(ListView)})
                AddHandler control.ItemChecked, AddressOf Me.TextBox_TextChanged
            Next
            For Each control As Windows.Forms.ListBox In Screen.RetornaListaControles(aform, Ign, {GetType(Windows.Forms.ListBox)})
                AddHandler control.SelectedValueChanged, AddressOf Me.TextBox_TextChanged
            Next
            ' The grid's Change event carries a row, a column and a flag, so it binds to the
            ' three-argument overload below.
            For Each control As FlexGrid In Screen.RetornaListaControles(aform, Ign, {GetType(FlexGrid)})
                AddHandler control.Change, AddressOf Me.TextBox_TextChanged
            Next

            _init = True
        End Sub

        ''' <summary>
        ''' Every watched change ends here, and it only ever moves the signal to red.
        ''' </summary>
        Private Sub TextBox_TextChanged(sender As Object, e As System.EventArgs)
            If Not __Bloquear AndAlso Not Novo Then AlteraSinal(enSinais.vSinal_Vermelho)
        End Sub
        ''' <summary>
        ''' Ignores the grid's arguments and forwards with Nothing for sender and e.
        ''' </summary>
        Private Sub TextBox_TextChanged(fRow As Integer, fCol As Integer, Index As Boolean)
            If Not __Bloquear Then
                TextBox_TextChanged(Nothing, Nothing)
            End If
        End Sub
        Private __Bloquear As Boolean
        ''' <summary>
        ''' While True, watched control changes leave the signal alone, so changes made in that span
        ''' are not treated as edits.
        ''' </summary>
        Public Property BloqueiaEventoForm As Boolean
            Get
                Return __Bloquear
            End Get
            Set(value As Boolean)
                __Bloquear = value
            End Set
        End Property

    End Class

End Namespace
