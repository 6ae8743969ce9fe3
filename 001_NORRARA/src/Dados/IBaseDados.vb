' Declares a memberless class whose public parameterless constructor does nothing.
Namespace Dados
	Public Class IBaseDados

		Public Sub New()

		End Sub

	End Class
End Namespace
