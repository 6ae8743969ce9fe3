''' <summary>
''' A wait form that cancels every attempt to close it until SetClosingAllowed(True) is called. It
''' shows its status label only while the label holds non-blank text. Load resets the permission to
''' False, so permission has to be granted after the form has loaded and before Close is called.
''' </summary>
Friend NotInheritable Class WaitForm

#Region "Fields"

    Private closingAllowed As Boolean

#End Region


#Region "Constructors"

    Public Sub New()

        Me.InitializeComponent()

    End Sub

#End Region

#Region "Methods"

#Region "Public"

    Public Function IsClosingAllowed() As Boolean

        Return Me.closingAllowed

    End Function

    Public Sub SetClosingAllowed(estado As Boolean)

        Me.closingAllowed = estado

    End Sub

#End Region

#Region "Private"

    Private Sub StatusLabel_TextChanged(sender As [Object], e As EventArgs) Handles StatusLabel.TextChanged

        ' Trim ignores spaces at either end, so a label holding only spaces is hidden.
        Me.StatusLabel.Visible = Trim(Me.StatusLabel.Text) <> String.Empty

    End Sub

    Private Sub WaitForm_FormClosing(sender As [Object], e As FormClosingEventArgs) Handles Me.FormClosing

        ' This applies to every close request, whether from Close or from the user.
        If Me.IsClosingAllowed() Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub WaitForm_Load(sender As [Object], e As EventArgs) Handles Me.Load

        ' A SetClosingAllowed(True) made before the form loads is lost here.
        Me.SetClosingAllowed(False)
        Me.Icon = NORRARA.ResLib.RecIcone("norraraDadoFac_16.ico", 0)

    End Sub

#End Region

#End Region

End Class
