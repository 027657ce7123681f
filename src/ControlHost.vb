Imports System.ComponentModel

''' <summary>
''' A wizard frame that stacks CommitLabel pages in one content area and shows one at a time, under
''' a header with a back arrow and title and above a Next/Finish and Cancel strip. ShowPage and a
''' history stack do the moving, and UpdateButtons copies the shown page's flags onto the buttons.
''' </summary>
Friend Class ControlHost
    Inherits Control
    Implements ISupportInitialize

    ''' <summary>
    ''' Used below as a two-column table: a fixed 40-pixel column for the back arrow and the rest
    ''' for the title.
    ''' </summary>
    Private ReadOnly header As New ThemedPanel
    Friend WithEvents backButton As New ThemedImagePanel
    Private ReadOnly titleLabel As New ImageLabel
    Private ReadOnly content As New Panel
    Private ReadOnly pageLabel As New Label
    Private ReadOnly buttonStrip As New FlowLayoutPanel
    Friend WithEvents nextButton As New Button
    Friend WithEvents cancelButton As New Button
    Private ReadOnly toolTip As New ToolTip
    ''' <summary>
    ''' Holds pages left by forward moves, so Back returns them in reverse order.
    ''' </summary>
    Private ReadOnly history As New Stack(Of CommitLabel)
    ''' <summary>
    ''' Stays Nothing until EndInit or the first ShowPage, and UpdateButtons does nothing meanwhile.
    ''' </summary>
    Private current As CommitLabel
    Private _titleIcon As Icon
    Private _nextText As String = "&Next"
    Private _finishText As String = "&Finish"

    ''' <summary>
    ''' The list order is the default Next order, and only pages in the list when EndInit runs are
    ''' added to the content area here.
    ''' </summary>
    Public ReadOnly Property Pages As New List(Of CommitLabel)

    Public Sub New()
        Dock = DockStyle.Fill
        header.Dock = DockStyle.Top
        header.Height = 40
        header.ColumnCount = 2
        header.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 40))
        header.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        backButton.Size = New Size(30, 30)
        backButton.Margin = Padding.Empty
        ' With 30x30 frames the button gets a 30x150 strip of five stacked frames.
        backButton.SetBackgroundImage(BackArrows(backButton.Size))
        titleLabel.Dock = DockStyle.Fill
        header.Controls.Add(backButton, 0, 0)
        header.Controls.Add(titleLabel, 1, 0)
        pageLabel.Dock = DockStyle.Top
        pageLabel.Height = 32
        pageLabel.Font = New Font(Font.FontFamily, 12)
        content.Dock = DockStyle.Fill
        ' Pages are brought to front later, so they dock after this label and fill only the space
        ' below it.
        content.Controls.Add(pageLabel)
        buttonStrip.Dock = DockStyle.Bottom
        buttonStrip.AutoSize = True
        ' Cancel is added first, so right-to-left flow puts it at the right edge with Next to its
        ' left.
        buttonStrip.FlowDirection = FlowDirection.RightToLeft
        cancelButton.Text = "&Cancel"
        buttonStrip.Controls.Add(cancelButton)
        buttonStrip.Controls.Add(nextButton)
        ' Content is added first, so it is frontmost and docked last, taking what the header and
        ' button strip leave.
        Controls.Add(content)
        Controls.Add(buttonStrip)
        Controls.Add(header)
        BackButtonToolTipText = "Back"
    End Sub

    ' The title is shown in the header and is the caption of the form holding the wizard.
    Public Property Title As String
        Get
            Return titleLabel.Text
        End Get
        Set(ByVal value As String)
            titleLabel.Text = value
            ' FindForm is Nothing until the control is on a form, so a title set earlier reaches
            ' only the label.
            If FindForm() IsNot Nothing Then FindForm().Text = value
        End Set
    End Property

    Public Property TitleIcon As Icon
        Get
            Return _titleIcon
        End Get
        Set(ByVal value As Icon)
            _titleIcon = value
            ' Nothing clears the picture; otherwise the icon is converted to a bitmap on each set.
            titleLabel.SetImage(If(value Is Nothing, Nothing, value.ToBitmap()))
        End Set
    End Property

    Public Property BackButtonToolTipText As String
        Get
            Return toolTip.GetToolTip(backButton)
        End Get
        Set(ByVal value As String)
            toolTip.SetToolTip(backButton, value)
        End Set
    End Property

    Public Property NextButtonText As String
        Get
            Return _nextText
        End Get
        Set(ByVal value As String)
            _nextText = value
            ' Takes effect at once if a non-finish page is shown.
            UpdateButtons()
        End Set
    End Property

    Public Property CancelButtonText As String
        Get
            Return cancelButton.Text
        End Get
        Set(ByVal value As String)
            cancelButton.Text = value
        End Set
    End Property

    Public Property FinishButtonText As String
        Get
            Return _finishText
        End Get
        Set(ByVal value As String)
            _finishText = value
            UpdateButtons()
        End Set
    End Property

    ''' <summary>
    ''' Does nothing, so all setup waits for EndInit.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    ' The pages are placed in the content area here, after the designer has added them all.
    Public Sub EndInit() Implements ISupportInitialize.EndInit
        For Each page As CommitLabel In Pages
            page.Visible = False
            page.Dock = DockStyle.Fill
            content.Controls.Add(page)
            page.BringToFront()
        Next
        ' With an empty list nothing is shown and the buttons keep their defaults.
        If Pages.Count > 0 Then ShowPage(Pages(0), True)
    End Sub

    ''' <summary>
    ''' Shows the page. Unless the move goes back, the page shown before is kept for Back.
    ''' </summary>
    Public Sub ShowPage(ByVal page As CommitLabel, ByVal isBack As Boolean)
        ' Re-showing the current page pushes nothing, so a page whose Owner is itself stays put
        ' without growing history.
        If page Is current Then Return
        ' Going A to B to C pushes A then B. Back pops B with isBack True, so C is not pushed and
        ' only A remains.
        If current IsNot Nothing AndAlso Not isBack Then history.Push(current)
        ' The new page is made visible before the old one is hidden.
        page.Visible = True
        If current IsNot Nothing Then current.Visible = False
        current = page
        UpdateButtons()
    End Sub

    Friend Sub UpdateButtons()
        If current Is Nothing Then Return
        pageLabel.Text = current.Text
        ' Back needs both the page's AllowEdit and something to return to.
        backButton.Enabled = current.AllowEdit AndAlso history.Count > 0
        nextButton.Text = If(current.Highlighted, _finishText, _nextText)
        nextButton.Enabled = current.AllowEmpty
        nextButton.Visible = current.AllowCut
        cancelButton.Enabled = current.AllowPaste
        cancelButton.Visible = current.ShowLabel
    End Sub

    Friend Sub OnBackClick(ByVal sender As Object, ByVal e As EventArgs) Handles backButton.Click
        If history.Count > 0 Then ShowPage(history.Pop(), True)
    End Sub

    ''' <summary>
    ''' The page may keep the wizard where it is by setting Cancel. A finish page ends the wizard,
    ''' any other goes on to its Owner or else to the next page in Pages.
    ''' </summary>
    Private Sub OnNextClick(ByVal sender As Object, ByVal e As EventArgs) Handles nextButton.Click
        ' The page is captured before the event, so navigation follows it even if a handler shows
        ' another page.
        Dim page As CommitLabel = current
        Dim args As New CancelableEventArgs
        page.OnLinkActivated(args)
        If args.Cancel Then Return
        If page.Highlighted Then
            CloseForm(DialogResult.OK)
        ElseIf page.Owner IsNot Nothing Then
            ShowPage(page.Owner, False)
        ElseIf Pages.IndexOf(page) < Pages.Count - 1 Then
            ShowPage(Pages(Pages.IndexOf(page) + 1), False)
        End If
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles cancelButton.Click
        CloseForm(DialogResult.Cancel)
    End Sub

    ' The back button's picture: an arrow in each of the five button states, one frame under the
    ' other, grey when disabled (state 4).
    Private Shared Function BackArrows(ByVal frame As Size) As Bitmap
        Dim strip As New Bitmap(frame.Width, frame.Height * 5)
        Using g As Graphics = Graphics.FromImage(strip)
            For state As Integer = 0 To 4
                ' Y is the vertical middle of the frame. For 30-pixel frames, state 2 gives 60 +
                ' 15 = 75.
                Dim y As Integer = frame.Height * state + frame.Height \ 2
                Using pen As New Pen(If(state = 3, SystemColors.GrayText, SystemColors.ControlText), 3)
                    ' A shaft from x 6 to width minus 6, with the head's tip at x 6 and its arms 8
                    ' pixels up and down, points the arrow left.
                    g.DrawLine(pen, 6, y, frame.Width - 6, y)
                    g.DrawLines(pen, New Point() {New Point(14, y - 8), New Point(6, y), New Point(14, y + 8)})
                End Using
            Next
        End Using
        Return strip
    End Function

    Private Sub CloseForm(ByVal result As DialogResult)
        Dim form As Form = FindForm()
        ' On a modal form, setting DialogResult already ends the dialog, so only a modeless form
        ' is closed explicitly.
        form.DialogResult = result
        If Not form.Modal Then form.Close()
    End Sub

End Class
