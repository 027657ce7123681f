Imports System.Windows.Forms.VisualStyles

Partial Friend Module VisualStyleRendererExtensions

    ' Each Draw receives the memory HDC of DrawWithBuffer, whose bitmap starts at the top-left of
    ' Bounds, so they draw at (0, 0) with the size of Bounds.

    Partial Private NotInheritable Class DrawBackgroundArgs
        Public Sub Draw(ByVal hdc As IntPtr)
            Dim area As New IntRect(0, 0, Me.Bounds.Width, Me.Bounds.Height)
            Dim clip As Rectangle = Me.ClipBounds
            clip.Offset(-Me.Bounds.X, -Me.Bounds.Y)
            Dim clipArea As New IntRect(clip)
            DrawThemeBackground(Me.Renderer.Handle, hdc, Me.Renderer.Part, Me.Renderer.State, area, clipArea)
        End Sub
    End Class

    Partial Private NotInheritable Class DrawImageListArgs
        Public Sub Draw(ByVal hdc As IntPtr)
            Dim area As New IntRect(0, 0, Me.Bounds.Width, Me.Bounds.Height)
            DrawThemeIcon(Me.Renderer.Handle, hdc, Me.Renderer.Part, Me.Renderer.State, area, Me.ImageList.Handle, Me.ImageIndex)
        End Sub
    End Class

    Partial Private NotInheritable Class DrawImageArgs
        Public Sub Draw(ByVal hdc As IntPtr)
            Using g As Graphics = Graphics.FromHdc(hdc)
                g.DrawImage(Me.Image, 0, 0, Me.Bounds.Width, Me.Bounds.Height)
            End Using
        End Sub
    End Class

    Partial Private NotInheritable Class DrawTextArgs
        Public Sub Draw(ByVal hdc As IntPtr)
            Dim area As New IntRect(0, 0, Me.Bounds.Width, Me.Bounds.Height)
            Dim options As New TextDrawOptions(True)
            Using selectedFont As New SelectedObjectHandle(hdc, Me.Font.ToHfont())
                DrawThemeTextEx(Me.Renderer.Handle, hdc, Me.Renderer.Part, Me.Renderer.State, Me.Text, Me.Text.Length, CInt(Me.Flags), area, options)
            End Using
        End Sub
    End Class

End Module
