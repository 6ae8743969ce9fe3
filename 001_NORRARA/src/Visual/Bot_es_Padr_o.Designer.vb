Imports System.ComponentModel

Namespace Visual

    Partial Class ButtonExcluir

        Dim components As IContainer
        Private WithEvents ToolTip_WF As ToolTip

        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            ToolTip_WF = New ToolTip(components)
            SuspendLayout()
            ' 
            ' nBtnExcluir
            ' 
            Margin = New Padding(0, 0, 3, 0)
            ToolTip_WF.SetToolTip(Me, "Excluir (Ctrl+E)")
            ResumeLayout(False)
        End Sub

    End Class

    Partial Class ButtonFechar

        Dim components As IContainer
        Private WithEvents ToolTip_WF As ToolTip

        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            ToolTip_WF = New ToolTip(components)
            SuspendLayout()
            ' 
            ' nBtnFechar
            ' 
            Margin = New Padding(0, 0, 3, 0)
            ToolTip_WF.SetToolTip(Me, "Fechar (Esc)")
            ResumeLayout(False)
        End Sub

    End Class

    Partial Class ButtonGravar

        Dim components As IContainer
        Private WithEvents ToolTip_WF As ToolTip

        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            ToolTip_WF = New ToolTip(components)
            SuspendLayout()
            ' 
            ' nBtnGravar
            ' 
            Margin = New Padding(0, 0, 3, 0)
            ToolTip_WF.SetToolTip(Me, "Gravar (Ctrl+G)")
            ResumeLayout(False)
        End Sub

    End Class

    Partial Class ButtonImprimir

        Dim components As IContainer
        Private WithEvents ToolTip_WF As ToolTip

        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonImprimir))
            ToolTip_WF = New ToolTip(components)
            SuspendLayout()
            ' 
            ' nBtnImprimir
            ' 
            Margin = New Padding(3, 0, 0, 0)
            ToolTip_WF.SetToolTip(Me, "Imprimir (Ctrl+I)")
            ResumeLayout(False)
        End Sub

    End Class

End Namespace
