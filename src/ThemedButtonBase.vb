Imports System.Windows.Forms.VisualStyles

''' <summary>
''' Button base whose whole face is painted by DrawThemedBackground, given the state to draw.
''' </summary>
Friend MustInherit Class ThemedButtonBase
    Inherits ButtonBase

    Private m_mouseOver As Boolean
    Private m_mouseDown As Boolean

    Protected MustOverride Sub DrawThemedBackground(ByVal g As System.Drawing.Graphics, ByVal clipRect As System.Drawing.Rectangle)

    Protected Function GetButtonState() As PushButtonState
        If (Not Me.Enabled) Then Return PushButtonState.Disabled
        If (Me.m_mouseDown) Then Return PushButtonState.Pressed
        If (Me.m_mouseOver) Then Return PushButtonState.Hot
        If (Me.IsDefault) Then Return PushButtonState.Default
        Return PushButtonState.Normal
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Me.DrawThemedBackground(e.Graphics, e.ClipRectangle)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        Me.m_mouseOver = True
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        Me.m_mouseOver = False
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If (e.Button = MouseButtons.Left) Then Me.m_mouseDown = True
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        Me.m_mouseDown = False
        MyBase.OnMouseUp(e)
    End Sub

End Class
