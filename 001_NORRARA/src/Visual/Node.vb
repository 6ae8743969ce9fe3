' Defines a simple tree node holding a name, display text, an arbitrary tag and a child
' NodeCollection. GetNode looks children up by name or position, optionally searching the whole
' subtree depth-first. Every constructor starts the node with its own empty child collection.
Namespace Visual

    Public Class Node
        Public Sub New()
            ' Both constructors replace Nodes with a new empty collection, so a fresh node never
            ' has Nothing children. The property stays publicly settable, which is why HasNodes
            ' still guards against Nothing.
            Nodes = Nothing
            InitializeNodes()

            Name = String.Empty
        End Sub

        Public Sub New(Text As String, Optional Name As String = "", Optional Tag As Object = Nothing)
            Nodes = Nothing
            InitializeNodes()

            Me.Text = Text
            Me.Name = Name
            Me.Tag = Tag
        End Sub
        Public Property Name As String
        Public Property Text As String
        Public Property Tag As Object
        Public Property Nodes As NodeCollection
        Private Sub InitializeNodes()
            Nodes = New NodeCollection()
        End Sub

        Public Function GetNode(Name As String, Optional Recursive As Boolean = False) As Node
            For Each aNode As Node In Me.Nodes
                ' The comparison trims and lowercases both sides, so " Root" matches "root". A
                ' child whose Name is Nothing is skipped, while a Nothing search name throws.
                If Not aNode.Name Is Nothing AndAlso aNode.Name.Trim().ToLower().Equals(Name.Trim().ToLower()) Then
                    Return aNode
                End If

                ' Pre-order depth-first: a child's whole subtree is searched before its next
                ' sibling, and the first match wins.
                If Recursive Then
                    Dim tmp As Node = aNode.GetNode(Name, True)

                    If Not tmp Is Nothing Then
                        Return tmp
                    End If
                End If
            Next
            Return Nothing
        End Function
        Public Function GetNode(Index As Integer) As Node
            ' An index at or beyond Count returns Nothing instead of throwing.
            If Nodes.Count > Index Then
                Return Nodes(Index)
            End If

            Return Nothing
        End Function
        ''' <summary>
        ''' Friend, so it can be set elsewhere in the assembly; this class never assigns it, so it
        ''' reads 0 unless that happens.
        ''' </summary>
        Friend _level As Integer
        Public Function GetLevel() As Integer
            Return Me._level
        End Function
        Public ReadOnly Property HasNodes As Boolean
            Get
                Return Not Nodes Is Nothing AndAlso Nodes.Count > 0
            End Get
        End Property


    End Class

End Namespace
