Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace Visual.WinForms
''' <summary>
''' Button whose tooltip can switch to a balloon with a title, and whose Click is re-raised without
''' arguments.
''' </summary>
<Security.SecuritySafeCritical()> _
Public NotInheritable Class AlertButton

    Public Event Click()

    Public Sub New()
        MyBase.New()
        Call InitializeComponent()
    End Sub

    ''' <summary>
    ''' The component container is disposed before the base class, which is always disposed even if
    ''' that throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Me._Components IsNot Nothing Then
                Me._Components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public ReadOnly Property Ballon() As ToolTip
        Get
            Return _Toltip
        End Get
    End Property

    Public Property Picture() As Drawing.Image
        Get
            Return MyBase.Image
        End Get
        Set(ByVal value As Drawing.Image)
            MyBase.Image = value
        End Set
    End Property

    ''' <summary>
    ''' Line breaks are normalised to CR, so "a" &amp; vbCrLf &amp; "b" becomes "a" &amp; vbCr &amp;
    ''' "b"; ShowAlways is on only for non-empty text.
    ''' </summary>
    Public Sub SetTipText(ByVal Value As String)
        'Neutraliza os Pulos de linha e/ou paragrafos (enter, cr/lf, etc..)
        _Toltip.SetToolTip(Me, Replace(Replace(Value, vbCrLf, vbCr), vbLf, vbCr))
        _Toltip.ShowAlways = CBool(Value <> String.Empty)
    End Sub

    ''' <summary>
    ''' A non-empty title turns on balloon style with the Info icon; an empty one turns both off.
    ''' </summary>
    Public Sub SetTitle(ByVal Value As String)
        _Toltip.ToolTipTitle = Value
        _Toltip.IsBalloon = CBool(Value <> String.Empty)
        If Value <> String.Empty Then
            _Toltip.ToolTipIcon = ToolTipIcon.Info
        Else
            _Toltip.ToolTipIcon = ToolTipIcon.None
        End If
    End Sub

    Private Sub _ClickInternal(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

End Class
End Namespace
