' Holds one record's descriptive values (text, size, a count, a kind and four flags) as plain
' get/set properties with no validation, conversion or change notification, so each read returns
' exactly the last value assigned, or the field's default if it was never set.
Partial Public NotInheritable Class RecordState
#Region " Properties "
    Private _title As String ' Titulo
    Private _width As Double ' Tamanho na horizontal
    Private _height As Double ' Tamanho na vertical
    ''' <summary>
    ''' String fields default to Nothing rather than an empty string, so callers that concatenate or
    ''' measure Title or Label should allow for Nothing.
    ''' </summary>
    Private _label As String
    ''' <summary>
    ''' Any Integer is accepted, including zero and negatives, because the setter applies no bounds.
    ''' </summary>
    Private _count As Integer
    ''' <summary>
    ''' Boolean fields default to False, so a new instance is hidden, disabled, optional and
    ''' unselected until each flag is set.
    ''' </summary>
    Private _visible As Boolean
    Private _enabled As Boolean
    Private _required As Boolean
    ''' <summary>
    ''' Until Kind is assigned, it holds the RecordKind member whose value is zero.
    ''' </summary>
    Private _kind As RecordKind
    Private _selected As Boolean

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property
    Public Property Width() As Double
        Get
            Return _width
        End Get
        Set(ByVal value As Double)
            _width = value
        End Set
    End Property
    Public Property Height() As Double
        Get
            Return _height
        End Get
        Set(ByVal value As Double)
            _height = value
        End Set
    End Property
    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal value As String)
            _label = value
        End Set
    End Property
    Public Property Count() As Integer
        Get
            Return _count
        End Get
        Set(ByVal value As Integer)
            _count = value
        End Set
    End Property
    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
        End Set
    End Property
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
        End Set
    End Property
    Public Property Required() As Boolean
        Get
            Return _required
        End Get
        Set(ByVal value As Boolean)
            _required = value
        End Set
    End Property
    Public Property Kind() As RecordKind
        Get
            Return _kind
        End Get
        Set(ByVal value As RecordKind)
            _kind = value
        End Set
    End Property
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            _selected = value
        End Set
    End Property
#End Region
End Class
