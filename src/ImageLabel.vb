Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles

<DefaultProperty("Text")> _
Friend NotInheritable Class ImageLabel
    Inherits Label

    Private Shared isVistaOrLater As Boolean = (Environment.OSVersion.Version.Major >= 6)

    Public Sub New()
        MyBase.New()
        ' UserPaint with AllPaintingInWmPaint sends all drawing through OnPaint.
        ' SupportsTransparentBackColor must be on before the next line, because WinForms rejects a
        ' transparent BackColor on a control without that style.
        Me.SetStyle((((ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer) Or ControlStyles.AllPaintingInWmPaint) Or ControlStyles.SupportsTransparentBackColor) Or ControlStyles.UserPaint, True)
        Me.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Overridden to carry this DefaultValue, so the designer treats Transparent, the value the
    ''' constructor sets, as the default and doesn't serialize it.
    ''' </summary>
    <DefaultValue(GetType(Color), "Transparent")> _
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    Public Function GetImage() As System.Drawing.Image
        Return MyBase.Image
    End Function

    ''' <summary>
    ''' Clearing ImageIndex and ImageList after assigning the image keeps OnPaint off its ImageList
    ''' branch, which runs only while an ImageList is set.
    ''' </summary>
    Public Sub SetImage(ByVal value As System.Drawing.Image)
        MyBase.Image = value
        MyBase.ImageIndex = -1
        MyBase.ImageList = Nothing
    End Sub

    ''' <summary>
    ''' Adds 10 pixels of width to the base size whenever there is text, so an auto-sized label
    ''' grows 10 pixels wider than the base layout asks for. With empty text the base size is
    ''' returned unchanged.
    ''' </summary>
    Public Overloads Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
        Dim preferredSize As Size = MyBase.GetPreferredSize(proposedSize)
        If (MyBase.Text.Length > 0) Then
            preferredSize.Width = (preferredSize.Width + 10)
        End If
        Return preferredSize
    End Function

    ''' <summary>
    ''' Shrinks a rectangle by a padding on every side. For area (0, 0, 100, 40) with padding 5 left
    ''' and right and 2 top and bottom, the result is (5, 2, 90, 36). Nothing is clamped, so padding
    ''' wider than the area gives a negative width.
    ''' </summary>
    Friend Shared Function DeflateByPadding(ByVal area As Rectangle, ByVal margin As Padding) As Rectangle
        area.X = (area.X + margin.Left)
        area.Y = (area.Y + margin.Top)
        area.Width = (area.Width - margin.Horizontal)
        area.Height = (area.Height - margin.Vertical)
        Return area
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If MyBase.Visible Then
            Dim renderer As VisualStyleRenderer = Nothing
            ' The parent background is painted first so transparent areas show what lies behind
            ' the label. Without visual styles nothing is drawn under the content.
            If (Application.RenderWithVisualStyles OrElse ThemeSupport.IsThemed()) Then
                renderer = New VisualStyleRenderer(VisualStyleElement.Window.Caption.Active)
                renderer.DrawParentBackground(e.Graphics, MyBase.ClientRectangle, Me)
            End If
            Dim imageBounds As Rectangle = ImageLabel.DeflateByPadding(MyBase.ClientRectangle, MyBase.Padding)
            If (Me.GetImage() IsNot Nothing) Then
                ' Bounds are narrowed to the image's rendered size and position for ImageAlign,
                ' mirrored for right-to-left layouts.
                imageBounds = MyBase.CalcImageRenderBounds(Me.GetImage(), imageBounds, MyBase.RtlTranslateAlignment(MyBase.ImageAlign))
                ' The ImageList path is taken only for index 0. Any other index with an ImageList
                ' set falls through to drawing the Image property.
                If ((MyBase.ImageList IsNot Nothing) AndAlso (MyBase.ImageIndex = 0)) Then
                    If ((renderer IsNot Nothing) And (DesignModeCheck.IsInDesignMode(Me) = False) And ThemeSupport.IsThemed()) Then
                        VisualStyleRendererExtensions.DrawImageListIcon(renderer, e.Graphics, imageBounds, MyBase.ImageList, MyBase.ImageIndex)
                    Else
                        MyBase.ImageList.Draw(e.Graphics, imageBounds.X, imageBounds.Y, imageBounds.Width, imageBounds.Height, MyBase.ImageIndex)
                    End If
                ElseIf ((renderer IsNot Nothing) And (DesignModeCheck.IsInDesignMode(Me) = False) And ThemeSupport.IsThemed()) Then
                    VisualStyleRendererExtensions.DrawImage(renderer, e.Graphics, imageBounds, Me.GetImage())
                Else
                    e.Graphics.DrawImage(Me.GetImage(), imageBounds)
                End If
            End If
            If (MyBase.Text.Length > 0) Then
                ' These flags are used only by the themed DrawText call below. The DrawString
                ' fallback lays the text out in the client rectangle with default formatting.
                Dim flags As System.Windows.Forms.TextFormatFlags = Me.GetTextFormatFlags(MyBase.TextAlign, MyBase.AutoEllipsis, MyBase.UseMnemonic)
                If ((DesignModeCheck.IsInDesignMode(Me) = True) OrElse (renderer Is Nothing) OrElse (ThemeSupport.IsThemed() = False)) Then
                    Dim textBrush As Brush
                    If ThemeSupport.IsThemed() Then
                        textBrush = SystemBrushes.ActiveCaptionText
                    Else
                        textBrush = SystemBrushes.ControlText
                    End If
                    e.Graphics.DrawString(MyBase.Text, MyBase.Font, textBrush, MyBase.ClientRectangle)
                Else
                    VisualStyleRendererExtensions.DrawText(renderer, e.Graphics, MyBase.ClientRectangle, MyBase.Text, MyBase.Font, MyBase.ForeColor, flags)
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        ' The base handler runs first, and its result for message 132 is then overwritten with -1.
        ' Every other message keeps the base result.
        If (m.Msg = 132) Then
            m.Result = New IntPtr(-1)
        End If
    End Sub

    ''' <summary>
    ''' Maps ContentAlignment to text flags by bit masks: 1792 is the bottom row, 112 the middle
    ''' row, 1092 the right column and 546 the center column. MiddleRight (64) matches 112 and 1092,
    ''' giving SingleLine, VerticalCenter and Right. TopLeft (1) matches none, so top and left come
    ''' from the absent flags.
    ''' </summary>
    Private Function GetTextFormatFlags(ByVal alignment As ContentAlignment, ByVal ellipsis As Boolean, ByVal mnemonic As Boolean) As System.Windows.Forms.TextFormatFlags
        Dim value As System.Windows.Forms.TextFormatFlags = TextFormatFlags.SingleLine
        If ((CInt(alignment) And 1792) <> 0) Then
            value = value Or TextFormatFlags.Bottom
        End If
        If ((CInt(alignment) And 112) <> 0) Then
            value = value Or TextFormatFlags.VerticalCenter
        End If
        If ((CInt(alignment) And 1092) <> 0) Then
            value = value Or TextFormatFlags.Right
        End If
        If ((CInt(alignment) And 546) <> 0) Then
            value = value Or TextFormatFlags.HorizontalCenter
        End If
        If (ellipsis = True) Then
            value = value Or TextFormatFlags.EndEllipsis
        End If
        If (MyBase.RightToLeft = System.Windows.Forms.RightToLeft.Yes) Then
            value = value Or TextFormatFlags.RightToLeft
        End If
        ' With mnemonics off, the & prefix is not processed and the keyboard-cue check is skipped.
        ' Otherwise the prefix is hidden only while keyboard cues are off.
        If (mnemonic = False) Then
            Return value Or TextFormatFlags.NoPrefix
        End If
        If (MyBase.ShowKeyboardCues = False) Then
            value = value Or TextFormatFlags.HidePrefix
        End If
        Return value
    End Function

End Class
