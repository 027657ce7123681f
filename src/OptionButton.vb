' A button that shows a title, a description and a state icon in one of two modes, chosen by
' CommandLinkSupport.IsCommandLinkSupported. Where supported, the native window draws everything,
' and the text, description and shield state are pushed to it with window messages. Otherwise,
' child labels and a picture box are shown and OnPaint draws the frame. In both modes clicks end
' up in the handlers registered through AddClickHandler, which receive this button as sender; in
' fallback mode this includes clicks on the child controls. In fallback mode the mouse entering or
' leaving sets an active flag that recolors the text, swaps the Normal-state icon and switches the
' painted background.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

#Region "*** T:OptionButton ***"
Friend NotInheritable Class OptionButton
    Inherits Button

#Region "Fields"

    ''' <summary>
    ''' Elevated shows a shield in command-link mode or its own icon in fallback mode; Highlighted
    ''' shows no shield and, in fallback mode, no icon.
    ''' </summary>
    Public Enum OptionState
        Normal
        Elevated
        Highlighted
    End Enum

    ''' <summary>
    ''' Starts as Normal, the enum's first value, so constructing with OptionState.Normal changes
    ''' nothing in SetState.
    ''' </summary>
    Private m_state As OptionState

    ''' <summary>
    ''' Set by mouse enter and leave in fallback mode; it drives the gradient background, the text
    ''' color and the Normal icon.
    ''' </summary>
    Private m_active As Boolean
    ''' <summary>
    ''' Set only through SetHovered. Painting uses it for the inset frame, which appears only when
    ''' the button is also its form's AcceptButton and is not active.
    ''' </summary>
    Private m_mouseOver As Boolean

    ''' <summary>
    ''' Text color while inactive; m_foreColor2 is used while active. Both keep their default value
    ''' in command-link mode.
    ''' </summary>
    Private m_foreColor As Color
    Private m_foreColor2 As Color

    ''' <summary>
    ''' Backs the Text getter and is written in both modes, so reading Text never goes to the native
    ''' control.
    ''' </summary>
    Private m_text As String = String.Empty
    Private m_description As String

    ''' <summary>
    ''' Multicast delegate built by AddClickHandler and trimmed by RemoveClickHandler; it is Nothing
    ''' when no handler is registered.
    ''' </summary>
    Private m_clickHandler As EventHandler

#End Region

#Region "Public Properties"

    Public Sub New()

        Me.InitializeComponent()

        ' In both modes the button's own Click is forwarded to the handlers registered through
        ' AddClickHandler, with this button as sender.
        AddHandler Me.Click, AddressOf OnClickHandler

        ' The mode is chosen here, and the same check is repeated in the methods below that touch
        ' the native control or the fallback children.
        If (CommandLinkSupport.IsCommandLinkSupported()) Then
            Me.FlatStyle = System.Windows.Forms.FlatStyle.System

            ' The native command link draws the title, description and shield itself, so the
            ' fallback children are hidden.
            Me._titleLabel.Visible = False
            Me._descriptionLabel.Visible = False
            Me._iconPictureBox.Visible = False

        Else
            Me.FlatStyle = System.Windows.Forms.FlatStyle.Standard

            AddHandler Me.MouseEnter, AddressOf OnMouseEnterHandler
            AddHandler Me.MouseLeave, AddressOf OnMouseLeaveHandler
            ' The children cover most of the button, so a leave from any of them is handled like a
            ' leave from the button itself. The handler then decides from the cursor position
            ' whether the button is still active.
            AddHandler Me._descriptionLabel.MouseLeave, AddressOf OnMouseLeaveHandler
            AddHandler Me._titleLabel.MouseLeave, AddressOf OnMouseLeaveHandler
            AddHandler Me._iconPictureBox.MouseLeave, AddressOf OnMouseLeaveHandler
            ' A click on a child would not otherwise reach the button; RaiseClickEvent turns it
            ' into the button's own Click, which OnClickHandler forwards.
            AddHandler Me._descriptionLabel.Click, AddressOf RaiseClickEvent
            AddHandler Me._titleLabel.Click, AddressOf RaiseClickEvent
            AddHandler Me._iconPictureBox.Click, AddressOf RaiseClickEvent

            Me._iconPictureBox.Image = CType(ImageResources.GetResource(Me.GetType(), StringTable.GetString(534132644)), System.Drawing.Image)
            If (Me.Parent IsNot Nothing) Then
                Me.BackColor = Me.Parent.BackColor
            End If

            Me.m_foreColor = Color.FromArgb(21, 28, 85)
            Me.m_foreColor2 = Color.FromArgb(7, 74, 229)
            Me._titleLabel.ForeColor = m_foreColor
            Me._descriptionLabel.ForeColor = m_foreColor

            ' Both flags are already False here, so these calls record the state without
            ' repainting.
            Me.SetActive(False)
            Me.SetMouseOver(False)
        End If

    End Sub

    Public Sub New(ByVal state As OptionState)
        Me.New()

        Me.SetState(state)
    End Sub

    Public Sub New(ByVal state As OptionState, ByVal [text] As String)
        Me.New(state)

        Me.Text = [text]
    End Sub

    Public Sub New(ByVal state As OptionState, ByVal [text] As String, ByVal description As String)
        Me.New(state, [text])

        Me.SetDescription(description)
    End Sub


    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim baseParams As System.Windows.Forms.CreateParams = MyBase.CreateParams
            If (CommandLinkSupport.IsCommandLinkSupported()) Then
                ' Extra style bits are ORed in only in command-link mode. CreateParams is read
                ' when the window handle is created, which is when the native control's style is
                ' fixed.
                baseParams.Style = baseParams.Style Or 14
            End If

            Return baseParams
        End Get
    End Property

    <DefaultValue("Lorem Ipsum")> _
    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    <Bindable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    Public Overrides Property [Text]() As String
        Get
            Return Me.m_text
        End Get
        Set(ByVal value As String)
            ' Command-link mode sets the window text, while fallback mode writes the title label
            ' instead of the base Text.
            If (CommandLinkSupport.IsCommandLinkSupported()) Then
                MyBase.Text = value
            Else
                Me._titleLabel.Text = value
            End If

            Me.m_text = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.GetDescription()
        End Get
        Set(ByVal value As String)
            Me.SetDescription(value)
        End Set
    End Property

    Public Property State() As OptionState
        Get
            Return Me.GetState()
        End Get
        Set(ByVal value As OptionState)
            Me.SetState(value)
        End Set
    End Property

    Public Function GetDescription() As String
        Return Me.m_description
    End Function

    Public Sub SetDescription(ByVal value As String)

        If (CommandLinkSupport.IsCommandLinkSupported()) Then
            ' Reading Handle creates the window if it does not exist yet, so the description
            ' reaches the native control even when set before the button is shown.
            CommandLinkSupport.SendMessage(Me.Handle, 5641UI, IntPtr.Zero, value)
        Else
            Me._descriptionLabel.Text = value
        End If

        Me.m_description = value
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Synchronized locks on this instance, so concurrent add and remove calls do not lose each
    ''' other's updates to m_clickHandler.
    ''' </summary>
    <MethodImpl(MethodImplOptions.Synchronized)> _
    Public Sub AddClickHandler(ByVal handler As EventHandler)
        ' Combining with a Nothing field just yields handler, so the first registration needs no
        ' special case.
        Me.m_clickHandler = DirectCast([Delegate].Combine(Me.m_clickHandler, handler), EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.Synchronized)> _
    Public Sub RemoveClickHandler(ByVal handler As EventHandler)
        ' Removes the last matching registration. Once the list is empty the field becomes Nothing
        ' again, which OnClickHandler checks.
        Me.m_clickHandler = DirectCast([Delegate].Remove(Me.m_clickHandler, handler), EventHandler)
    End Sub

    Public Function GetState() As OptionState
        Return Me.m_state
    End Function

    ''' <summary>
    ''' Acts only when the state actually changes. In command-link mode the shield message is sent
    ''' on every change, setting the shield for Elevated and clearing it otherwise. The fallback
    ''' picks the icon by state, and for Normal also by active; any other state clears the icon.
    ''' </summary>
    Public Sub SetState(ByVal value As OptionState)
        Dim changed As Boolean = False
        If (Me.m_state <> value) Then changed = True
        Me.m_state = value

        If (changed) Then
            If (CommandLinkSupport.IsCommandLinkSupported()) Then

                ' BCM_SETSHIELD: lParam 1 shows the shield, 0 clears it again when the button
                ' leaves Elevated.
                CommandLinkSupport.SendMessage(Me.Handle, 5644UI, 0, If(Me.m_state = OptionState.Elevated, 1, 0))

            Else
                ' FlatStyle is forced back to Standard, which OnPaint also checks, so the
                ' owner-drawn look is kept.
                Me.FlatStyle = System.Windows.Forms.FlatStyle.Standard

                Select Case (Me.m_state)
                    Case OptionState.Normal
                        ' For example, a Normal button the mouse is over gets the active icon, and
                        ' SetActive later restores the inactive icon once the mouse leaves.
                        If (Me.m_active = True) Then
                            Me._iconPictureBox.Image = CType(ImageResources.GetResource(Me.GetType(), StringTable.GetString(534132673)), System.Drawing.Image)
                        Else
                            Me._iconPictureBox.Image = CType(ImageResources.GetResource(Me.GetType(), StringTable.GetString(534132644)), System.Drawing.Image)
                        End If

                    Case OptionState.Elevated
                        Me._iconPictureBox.Image = CType(ImageResources.GetResource(Me.GetType(), StringTable.GetString(534132731)), System.Drawing.Image)

                    Case Else
                        Me._iconPictureBox.Image = Nothing
                End Select

                Me.Invalidate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the hover flag changes; the active state and colors stay as they are. ChoiceDialog
    ''' calls this for all options when its window gains or loses activation.
    ''' </summary>
    Public Sub SetHovered(ByVal hovered As Boolean)
        Me.SetMouseOver(hovered)
    End Sub

#End Region

#Region "Private Properties"

#Region "Private methods"

    ''' <summary>
    ''' True when this button is its form's AcceptButton, which OnPaint requires before drawing the
    ''' hovered frame.
    ''' </summary>
    Private Function IsDefault() As Boolean
        Dim owner As Form = Me.FindForm()

        Return (Object.ReferenceEquals(owner.AcceptButton, Me))
    End Function

#End Region

#Region "Private Properties"

    Private Function GetActive() As Boolean
        Return Me.m_active
    End Function

    Private Sub SetActive(ByVal value As Boolean)
        Dim changed As Boolean = False
        ' m_active is updated in both modes, but only fallback mode reacts, and only when the
        ' value changed.
        If (Me.m_active <> value) Then changed = True

        Me.m_active = value

        If (Not CommandLinkSupport.IsCommandLinkSupported()) Then
            If (changed = False) Then Return

            If (Me.m_active = True) Then
                Me._titleLabel.ForeColor = Me.m_foreColor2
                Me._descriptionLabel.ForeColor = Me.m_foreColor2

                ' Only Normal swaps icons with activity; Elevated keeps its icon and Highlighted
                ' keeps none.
                If (Me.GetState() = OptionState.Normal) Then
                    Me._iconPictureBox.Image = CType(ImageResources.GetResource(Me.GetType(), StringTable.GetString(534132673)), System.Drawing.Image)
                End If
            Else
                Me._titleLabel.ForeColor = Me.m_foreColor
                Me._descriptionLabel.ForeColor = Me.m_foreColor

                If (Me.GetState() = OptionState.Normal) Then
                    Me._iconPictureBox.Image = CType(ImageResources.GetResource(Me.GetType(), StringTable.GetString(534132644)), System.Drawing.Image)
                End If
            End If

            Me.Invalidate()
        End If

    End Sub

    Private Function GetMouseOver() As Boolean
        Return Me.m_mouseOver
    End Function

    ''' <summary>
    ''' Repaints only on a real change, so repeated activation events do not trigger redundant
    ''' invalidation.
    ''' </summary>
    Private Sub SetMouseOver(ByVal value As Boolean)
        Dim changed As Boolean = False
        If (Me.m_mouseOver <> value) Then changed = True
        Me.m_mouseOver = value

        If (changed) Then
            Me.Invalidate()
        End If
    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If (CommandLinkSupport.IsCommandLinkSupported()) Then
            MyBase.OnPaint(e)
            Return
        End If

        If (Me.FlatStyle <> System.Windows.Forms.FlatStyle.Standard) Then
            Me.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        End If

        Dim outerPen As Pen = Nothing
        Dim rect As Rectangle = Me.ClientRectangle
        Dim brush As Brush = Nothing

        ' Shrinking by one keeps the right and bottom lines inside the client area. A 100 by 40
        ' button gets a frame spanning x 0 to 99 and y 0 to 39.
        rect.Width -= 1
        rect.Height -= 1

        ' Active wins over hovered: an active button gets a gray frame and a vertical gradient
        ' from BackColor to a near-white shade, and the hovered frame is drawn only when the
        ' button is not active.
        If (Me.GetActive()) Then
            outerPen = New Pen(Color.FromArgb(198, 198, 198))
            ' The gradient covers the full client rectangle even though the frame uses the
            ' shrunken one.
            brush = New System.Drawing.Drawing2D.LinearGradientBrush(Me.ClientRectangle, Me.BackColor, Color.FromArgb(246, 246, 246), System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        ElseIf (Me.GetMouseOver() = True AndAlso Me.IsDefault()) Then
            outerPen = New Pen(Color.FromArgb(198, 244, 255))
            ' The hovered frame is inset by one pixel on every side.
            rect.Width -= 2
            rect.Height -= 2
            rect.X += 1
            rect.Y += 1
        End If

        ' Without a gradient, the whole client area is filled with BackColor, so every paint
        ' covers the full area.
        If (brush Is Nothing) Then
            Using backBrush As New SolidBrush(Me.BackColor)
                e.Graphics.FillRectangle(backBrush, Me.ClientRectangle)
            End Using
        Else
            e.Graphics.FillRectangle(brush, Me.ClientRectangle)
            brush.Dispose()
        End If

        If (outerPen IsNot Nothing) Then
            outerPen.LineJoin = System.Drawing.Drawing2D.LineJoin.Round

            ' Eight lines trace an outline whose corners are cut by two pixels: four straight
            ' edges joined by short diagonals. With rect 0, 0, 99, 39, the top edge runs from x 2
            ' to 97 and the right edge from y 2 to 37.
            e.Graphics.DrawLine(outerPen, rect.X + 2, rect.Y, rect.X + rect.Width - 2, rect.Y)
            e.Graphics.DrawLine(outerPen, rect.X + rect.Width - 2, rect.Y, rect.X + rect.Width, rect.Y + 2)
            e.Graphics.DrawLine(outerPen, rect.X + rect.Width, rect.Y + 2, rect.X + rect.Width, rect.Y + rect.Height - 2)
            e.Graphics.DrawLine(outerPen, rect.X + rect.Width, rect.Y + rect.Height - 2, rect.X + rect.Width - 2, rect.Y + rect.Height)
            e.Graphics.DrawLine(outerPen, rect.X + rect.Width - 2, rect.Y + rect.Height, rect.X + 2, rect.Y + rect.Height)
            e.Graphics.DrawLine(outerPen, rect.X + 2, rect.Y + rect.Height, rect.X, rect.Y + rect.Height - 2)
            e.Graphics.DrawLine(outerPen, rect.X, rect.Y + rect.Height - 2, rect.X, rect.Y + 2)
            e.Graphics.DrawLine(outerPen, rect.X, rect.Y + 2, rect.X + 2, rect.Y)

            outerPen.Dispose()
        End If

    End Sub

#End Region

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Calls the base OnClick directly, which raises Click and so reaches OnClickHandler; the child
    ''' that sent the click is not passed on.
    ''' </summary>
    Private Sub RaiseClickEvent(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.OnClick(e)
    End Sub

    Private Sub OnClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        If (Me.m_clickHandler IsNot Nothing) Then
            ' Registered handlers receive this button as sender, not the child that was clicked,
            ' and always get EventArgs.Empty.
            Me.m_clickHandler.Invoke(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub OnMouseEnterHandler(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetActive(True)
    End Sub

    Private Sub OnMouseLeaveHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' MouseLeave from a child can fire while the cursor is still inside the button, so
        ' activity is decided by the cursor's current position in client coordinates.
        Dim mousePos As Point = Me.PointToClient(Control.MousePosition)
        Me.SetActive(Me.ClientRectangle.Contains(mousePos))
        Me.Invalidate()
    End Sub

#End Region

End Class
#End Region
