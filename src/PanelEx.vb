''' <summary>
''' The header and footer panels of scrContentsBase: a panel that takes the focus, so that a click
''' on it leaves no other control focused.
''' </summary>
Public Class PanelEx
    Inherits Panel

    Public Sub New()
        Me.SetStyle(ControlStyles.Selectable, True)
        Me.DoubleBuffered = True
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Me.Focus()
        MyBase.OnMouseDown(e)
    End Sub
End Class
