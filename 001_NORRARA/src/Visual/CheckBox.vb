' Checkbox whose Checked setter still raises CheckedChanged when assigned its current value.
Imports System.Security.Permissions
Imports System.Windows.Forms

Namespace Visual

<System.Security.SecuritySafeCritical()> _
Public Class CheckBox
    Inherits System.Windows.Forms.CheckBox

    Public Overloads Property Checked() As Boolean
        Get
            Return MyBase.Checked
        End Get
        Set(ByVal value As Boolean)
            ' With an equal value the base raises nothing, so OnCheckedChanged is called directly.
            If MyBase.Checked = value Then
                Me.OnCheckedChanged(New EventArgs())
            Else
                MyBase.Checked = value
            End If
        End Set
    End Property
End Class

End Namespace
