''' <summary>
''' Names ReportGridForm2 sets before it shows this screen as a dialog: Caption is the
''' window's title (Text); ShowAll, Filter and Detail are options of another version of the screen
''' that no code of this one reads.
''' </summary>
Partial Public NotInheritable Class InquiryForm

    Public ShowAll As Boolean
    Public Filter As String
    Public Detail As String

    Public Property Caption As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

End Class
