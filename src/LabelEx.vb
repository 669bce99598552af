''' <summary>
''' A label laid on an image button. It is disabled so that clicks reach the button beneath, but
''' its text is still drawn in its own colour, as if enabled.
''' </summary>
Public Class LabelEx
    Inherits Label

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Me.Enabled Then
            MyBase.OnPaint(e)
            Exit Sub
        End If
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
        TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, Me.ForeColor, flags)
    End Sub
End Class
