' Checked list that reports, after every item check, whether any item will be checked and which
' indices.
Imports System
Imports System.Security.Permissions
Imports System.Windows.Forms

Namespace Visual

Public Class CheckedListBox
    Inherits System.Windows.Forms.CheckedListBox

    Public Event AfterItemCheck(ByVal hasCheckedItems As Boolean, ByVal listOfCheckedIndex() As Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before CheckedIndices changes, so the indices are copied and e.Index is
    ''' added or removed by e.NewValue to give the new set. Indeterminate counts as unchecked.
    ''' </summary>
    Private Sub CheckedListBox_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles Me.ItemCheck
        Dim vIndexCheck As New List(Of Integer)
        For Ciclo As Integer = 0 To Me.CheckedIndices.Count - 1
            vIndexCheck.Add(Me.CheckedIndices(CInt(Ciclo)))
        Next
        If vIndexCheck.Contains(e.Index) Then
            If e.NewValue <> CheckState.Checked Then vIndexCheck.Remove(e.Index)
        Else
            If e.NewValue = CheckState.Checked Then vIndexCheck.Add(e.Index)
        End If
        RaiseEvent AfterItemCheck(vIndexCheck.Count > 0, vIndexCheck.ToArray())
    End Sub

End Class
End Namespace
