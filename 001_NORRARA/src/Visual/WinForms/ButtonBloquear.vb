' Checkable lock control that shows the locked state by coloring its parent: checking paints the
' parent red, unchecking restores the system control color. NaoDestacarBloqueado, set to False in
' the constructor, turns this coloring off so the caller can handle it instead. The caption is
' always empty.
Namespace Visual.WinForms

    <System.Security.SecuritySafeCritical()> _
    Public Class ButtonBloquear

        Private mblnNaoDestacarBloqueado As Boolean

        Public Sub New()
            Me.NaoDestacarBloqueado = False
            InitializeComponent()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso Me.components IsNot Nothing Then
                    Me.components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        '
        ' Summary:
        '     Propriedade que controla se o Form deve ser destacado de forma diferenciada
        '     na tela quando estiver em status 'Bloqueado'. True significa que a rotina
        '     padrão não será usada e o programador deve tratar isso de forma independente
        Public Property NaoDestacarBloqueado() As Boolean
            Get
                Return mblnNaoDestacarBloqueado
            End Get
            Set(ByVal value As Boolean)
                mblnNaoDestacarBloqueado = value
            End Set
        End Property

        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal Value As String)
                MyBase.Text = String.Empty
            End Set
        End Property

        '
        ' Summary:
        '     Gera um click
        Public Shadows Sub PerformClick()

            ' Raises Click through OnClick directly; since it Shadows rather than overrides, a
            ' call through a base-class reference runs the base PerformClick instead.
            MyBase.OnClick(New System.EventArgs)

        End Sub

        Private Sub ButtonBloquear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CheckedChanged

            ' Without a parent nothing happens; colors are assigned only when they differ, and the
            ' parent is refreshed only when returning to the normal color.
            If Not Me.NaoDestacarBloqueado AndAlso Me.Parent IsNot Nothing Then
                Dim objParent As Windows.Forms.Control = Me.Parent
                If Checked Then
                    Dim corBloqueado As Color = Color.FromKnownColor(KnownColor.Red)
                    If objParent.BackColor <> corBloqueado Then objParent.BackColor = corBloqueado
                Else
                    If objParent.BackColor <> SystemColors.Control Then
                        objParent.BackColor = SystemColors.Control
                        objParent.Refresh()
                    End If
                End If
                objParent = Nothing
            End If

        End Sub

    End Class
End Namespace
