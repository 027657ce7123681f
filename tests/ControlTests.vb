''' <summary>
''' Builds the program's custom controls in a plain Form, or on their own, and checks them through
''' their public surface: how OptionButton routes clicks, which result ChoiceDialog ends with, and
''' how the themed controls paint. Tests that need a window show it and pump the message loop with
''' Application.DoEvents, so that handle creation and queued events finish before the asserts run.
''' </summary>
Public Class ControlTests

    <Fact>
    Public Sub OptionButtonSetUpAsTheDesignersDoRaisesClick()
        Using f As New Form()
            Dim b As New OptionButton()
            b.Text = "Open"
            b.Description = "Open a project"
            b.FlatStyle = FlatStyle.System
            b.State = OptionButton.OptionState.Highlighted
            Dim clicks As Integer = 0
            Dim sender As Object = Nothing
            ' There are two listeners: the Click event counts raises, and AddClickHandler records
            ' the sender, which must be the button itself.
            AddHandler b.Click, Sub() clicks += 1
            b.AddClickHandler(Sub(s, e) sender = s)
            f.Controls.Add(b)
            f.Show()
            Application.DoEvents()
            ' PerformClick followed by DoEvents lets any click that goes through the message queue
            ' reach the handlers. Exactly one raise is expected, not one per listener.
            b.PerformClick()
            Application.DoEvents()
            Assert.Equal(1, clicks)
            Assert.Same(b, sender)
        End Using
    End Sub

    <Fact>
    Public Sub OptionButtonWithoutTextGetsAWindow()
        Using b As New OptionButton()
            ' Reading Handle forces the window to be created, so a button with no Text assigned
            ' must still create its window.
            Assert.NotEqual(IntPtr.Zero, b.Handle)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnTheTitleClicksTheOptionButton()
        Using b As New OptionButton(OptionButton.OptionState.Normal, "Open")
            Dim sender As Object = Nothing
            b.AddClickHandler(Sub(s, e) sender = s)
            ' Control.OnClick is Protected, so it is reached by reflection on the title label. The
            ' handler must still see the OptionButton, not the label, as the sender.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(b._titleLabel, New Object() {EventArgs.Empty})
            Assert.Same(b, sender)
        End Using
    End Sub

    <Fact>
    Public Sub ChoiceDialogClosesWithTheClickedOption()
        Dim options As New List(Of OptionButton) From {New OptionButton(OptionButton.OptionState.Normal, "A", "a"), New OptionButton(OptionButton.OptionState.Elevated, "B", "b")}
        Using d As New ChoiceDialog(options)
            d.Show()
            Application.DoEvents()
            ' Clicking the second option must close the dialog with OK and report that same
            ' instance as the selected one.
            options(1).PerformClick()
            Application.DoEvents()
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Assert.Same(options(1), d.GetSelectedOption())
        End Using
    End Sub

    <Fact>
    Public Sub ChoiceDialogWithNoOptionsActivatesAndCloses()
        ' With Nothing as the option list, the dialog must still show, take activation changes and
        ' close.
        Using d As New ChoiceDialog(Nothing)
            d.Show()
            Application.DoEvents()
            ' A bare X server may not activate the window, so the activation change is raised directly.
            For Each name As String In {"OnActivated", "OnDeactivate"}
                GetType(Form).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(d, New Object() {EventArgs.Empty})
            Next
            d.SetOptions(Nothing)
            d.Close()
            Application.DoEvents()
            ' Closing with no option chosen leaves the result at Cancel.
            Assert.Equal(DialogResult.Cancel, d.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub ThemedImagePanelWithoutImageFillsItsFaceInEveryState()
        Using f As New Form()
            ' The blue form sits behind the red panel. A red centre pixel shows that the panel
            ' filled its own face and did not let the form show through.
            f.BackColor = Color.Blue
            Dim p As New ThemedImagePanel()
            p.Size = New Size(30, 20)
            p.BackColor = Color.Red
            f.Controls.Add(p)
            ' Enabled False is the Disabled state (4), the strip's fourth frame.
            For Each enabled As Boolean In New Boolean() {True, False}
                p.Enabled = enabled
                Using bmp As New Bitmap(p.Width, p.Height)
                    ' DrawToBitmap paints through the control's own paint path, which is why the
                    ' form is never shown here.
                    p.DrawToBitmap(bmp, New Rectangle(0, 0, p.Width, p.Height))
                    Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(p.Width \ 2, p.Height \ 2).ToArgb())
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ThemedControlsPaintOffWindows()
        ' Neither control is placed on a form. The test passes as long as painting into a bitmap
        ' throws nothing.
        Dim label As New ImageLabel()
        label.Text = "Title"
        label.SetImage(New Bitmap(16, 16))
        Dim panel As New ThemedPanel()
        panel.SetBlackBackground(True)
        For Each c As Control In New Control() {label, panel}
            Using bmp As New Bitmap(c.Width, c.Height)
                c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
            End Using
            ' Each control is disposed here because no Using block covers the array items.
            c.Dispose()
        Next
    End Sub

End Class
