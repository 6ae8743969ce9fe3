' Two plain data holders. ItemCheck pairs a checked flag with a description, and its Text and
' Checked properties are second names that read and write the same Descricao and Marcado values.
' ProgressoEventArgs carries an item position, a total and a stage for progress notifications.
Namespace Visual

    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class ItemCheck

        Public Sub New()
            Marcado = False
            Descricao = String.Empty
        End Sub

        Public Property Marcado As Boolean
        Public Property Descricao As String

        Public Property Text As String
            Get
                Return Descricao
            End Get
            Set(value As String)
                Descricao = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Marcado
            End Get
            Set(value As Boolean)
                Marcado = value
            End Set
        End Property

    End Class

    <System.Security.SecuritySafeCritical>
    Public NotInheritable Class ProgressoEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Status defaults to Processando when only Item and Total are given.
        ''' </summary>
        Public Sub New(ByVal Item As Integer, ByVal Total As Integer, Optional ByVal Status As StatusProgresso = StatusProgresso.Processando)
            Me.Item = Item
            Me.Total = Total
            Me.Status = Status
        End Sub

        Public Enum StatusProgresso
            Processando
            Inicio
            Final
            ''' <summary>
            ''' These aliases share values 0, 1 and 2 with the first three members, so Atualizando
            ''' equals Processando in any comparison.
            ''' </summary>
            Atualizando = Processando
            Iniciando = Inicio
            Finalizando = Final
        End Enum

        Public Property Item As Integer
        Public Property Total As Integer
        Public Property Status As StatusProgresso

    End Class

End Namespace
