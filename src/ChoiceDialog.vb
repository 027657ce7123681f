' Presents a choice among OptionButton controls and records which one was clicked. The caller
' hands a list to SetOptions, which stacks the buttons below a fixed top area and sizes the form
' to fit. Each button's click comes back through OptionButtonClickedHandler, which records the
' choice, sets DialogResult to OK and closes the form. SetCancelButton and SetDetailsVisible keep
' the form's CancelButton, the details panel's visibility and the form height consistent with one
' another. Window activation switches the hover look of every option on and off.
#Region "*** T:ChoiceDialog ***"
Friend NotInheritable Class ChoiceDialog
    Inherits Form

#Region "Fields"

    ''' <summary>
    ''' The buttons currently hosted. SetOptions replaces them as a whole, and this is Nothing after
    ''' SetOptions(Nothing).
    ''' </summary>
    Private m_options As List(Of OptionButton)
    ''' <summary>
    ''' Stays Nothing until an option is clicked, and is read through GetSelectedOption after the
    ''' dialog closes.
    ''' </summary>
    Private m_selectedOption As OptionButton

    ''' <summary>
    ''' Starts True to match a panel that is shown at first, so the first SetDetailsVisible(True)
    ''' does not add height a second time.
    ''' </summary>
    Private m_detailsVisible As Boolean

#End Region

#Region "Constructor & Destructor"

    Public Sub New()

        InitializeComponent()

        Me.m_options = New List(Of OptionButton)()
        Me.m_selectedOption = Nothing

        ' Cancel is the default, so closing the form any way other than an option click reports
        ' Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        ' This must be set before SetCancelButton. When that call sees a change, it calls
        ' SetDetailsVisible(True), which then finds no change and leaves the height alone.
        Me.m_detailsVisible = True
        Me.SetCancelButton(Me._cancelButton)

        AddHandler Me._cancelButton.Click, AddressOf ChoiceDialogCancel

    End Sub

    Public Sub New(ByVal options As List(Of OptionButton))
        Me.New()

        Me.SetOptions(options)

    End Sub

#End Region

#Region "Public Properties"

    Public Function GetTitle() As String
        Return Me._titleLabel.Text
    End Function

    Public Sub SetTitle(ByVal value As String)
        Me._titleLabel.Text = value
    End Sub

    Public Function GetMessage() As String
        Return Me._messageLabel.Text
    End Function

    Public Sub SetMessage(ByVal value As String)
        Me._messageLabel.Text = value
    End Sub

    Public Function GetSelectedOption() As OptionButton
        Return m_selectedOption
    End Function

    Public Function GetOptions() As List(Of OptionButton)
        Return m_options
    End Function

    Public Sub SetOptions(ByVal options As List(Of OptionButton))

        ' m_options is Nothing after an earlier SetOptions(Nothing).
        If (Me.m_options IsNot Nothing) Then
            ' Each old button loses this dialog's handler and is taken off the form before the new
            ' list is installed. A button that appears again in the new list is therefore re-added
            ' with exactly one handler.
            For Each oldOption As OptionButton In Me.m_options
                oldOption.RemoveClickHandler(AddressOf OptionButtonClickedHandler)
                Me.Controls.Remove(oldOption)
            Next
        End If

        Me.m_options = options
        ' An empty or Nothing list leaves the form height as it was.
        If (Me.m_options Is Nothing OrElse Me.m_options.Count = 0) Then Return

        ' Buttons start 16 pixels from the left and 100 down, and each later button sits directly
        ' below the previous one. Point is a structure, so each Location receives its own copy.
        Dim optionLocation As New Point(16, 100)
        Dim optionHeight As Integer = -1
        For Each optionButton As OptionButton In Me.m_options
            Me.Controls.Add(optionButton)

            optionButton.AddClickHandler(AddressOf OptionButtonClickedHandler)

            optionButton.Location = optionLocation
            optionLocation.Y += optionButton.Height

            ' Only the first button's height is used to size the form.
            If (optionHeight = -1) Then optionHeight = optionButton.Height
        Next
        ' One extra button height of room is left below the stack. For example, three buttons 40
        ' pixels high give 100 + 4 * 40 = 260, before the details panel is added.
        Dim newHeight As Integer = 100 + (Me.m_options.Count + 1) * optionHeight

        If (Me.IsDetailsVisible()) Then newHeight += _detailsPanel.Height

        Me.Height = newHeight
    End Sub

    Public Function IsDetailsVisible() As Boolean
        Return m_detailsVisible
    End Function

    Public Sub SetDetailsVisible(ByVal value As Boolean)
        Dim toVisible As Boolean = True
        Const toInvisible As Boolean = False

        Dim changed As Boolean = False
        If (m_detailsVisible <> value) Then changed = True

        Me.m_detailsVisible = value

        ' Height and panel change only on a real toggle, so repeated calls with the same value do
        ' not keep growing or shrinking the form by 41.
        If (changed) Then

            Select Case (m_detailsVisible)
                Case toInvisible
                    Me.Height -= 41
                    _detailsPanel.Visible = False
                    ' Only the dialog's own cancel button is cleared; a different CancelButton set
                    ' by the caller stays in place.
                    If (Object.ReferenceEquals(Me.CancelButton, _cancelButton)) Then
                        Me.CancelButton = Nothing
                    End If

                Case toVisible
                    Me.Height += 41
                    _detailsPanel.Visible = True
                    ' The property is set directly rather than through SetCancelButton, which
                    ' would call back into this method.
                    Me.CancelButton = _cancelButton

            End Select

            Me.Invalidate()
        End If

    End Sub

    Public Function GetCancelButton() As System.Windows.Forms.IButtonControl
        Return Me.CancelButton
    End Function

    Public Sub SetCancelButton(ByVal value As System.Windows.Forms.IButtonControl)
        Dim changed As Boolean = False
        ' Assigning the same button again does nothing, so details visibility is not forced.
        If (Not Object.ReferenceEquals(Me.CancelButton, value)) Then changed = True

        Me.CancelButton = value

        If (changed) Then
            ' The details panel follows the cancel button: the dialog's own button shows it, and
            ' any other button or Nothing hides it.
            If (Object.ReferenceEquals(Me.CancelButton, _cancelButton)) Then
                Me.SetDetailsVisible(True)
            Else
                Me.SetDetailsVisible(False)
            End If

            Me.Invalidate()
        End If

    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
        ' Every option shows its hover look while the dialog is the active window and loses it
        ' when another window is activated.
        Me.ChoiceDialogSetActive(True)
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)
        MyBase.OnDeactivate(e)
        Me.ChoiceDialogSetActive(False)
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' AddressOf builds a new delegate each time, but Delegate.Remove matches on target and
        ' method, so the handlers added in SetOptions are found. SetOptions accepts Nothing.
        If (Me.m_options IsNot Nothing) Then
            For Each optionButton As OptionButton In Me.m_options
                optionButton.RemoveClickHandler(AddressOf OptionButtonClickedHandler)
            Next
        End If

        MyBase.OnClosed(e)
    End Sub

#End Region

#Region "Private Methods"

#Region "Event handlers"

    Private Sub ChoiceDialogPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Draws a one-pixel light separator along the top edge of the client area.
        Dim separatorPen As New Pen(Color.FromArgb(223, 223, 223))
        e.Graphics.DrawLine(separatorPen, Me.ClientRectangle.X, Me.ClientRectangle.Y, Me.ClientRectangle.X + Me.ClientRectangle.Width, Me.ClientRectangle.Y)
        separatorPen.Dispose()
    End Sub

#End Region

    Private Sub ChoiceDialogCancel(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ChoiceDialogSetActive(ByVal active As Boolean)
        ' SetOptions accepts Nothing, which leaves no buttons to update.
        If (Me.m_options Is Nothing) Then Return

        For Each optionButton As OptionButton In Me.m_options
            optionButton.SetHovered(active)
        Next

    End Sub

    Private Sub OptionButtonClickedHandler(ByVal sender As Object, ByVal e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' A sender that is not an OptionButton still closes the form with OK but leaves the
        ' previous selection, which may be Nothing.
        If (sender IsNot Nothing AndAlso TypeOf sender Is OptionButton) Then
            Me.m_selectedOption = DirectCast(sender, OptionButton)
        End If

        Me.Close()
    End Sub

#End Region

End Class
#End Region
