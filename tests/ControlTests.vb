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
            AddHandler b.Click, Sub() clicks += 1
            b.AddClickHandler(Sub(s, e) sender = s)
            f.Controls.Add(b)
            f.Show()
            Application.DoEvents()
            b.PerformClick()
            Application.DoEvents()
            Assert.Equal(1, clicks)
            Assert.Same(b, sender)
        End Using
    End Sub

    <Fact>
    Public Sub OptionButtonWithoutTextGetsAWindow()
        Using b As New OptionButton()
            Assert.NotEqual(IntPtr.Zero, b.Handle)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnTheTitleClicksTheOptionButton()
        Using b As New OptionButton(OptionButton.OptionState.Normal, "Open")
            Dim sender As Object = Nothing
            b.AddClickHandler(Sub(s, e) sender = s)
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
            options(1).PerformClick()
            Application.DoEvents()
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Assert.Same(options(1), d.GetSelectedOption())
        End Using
    End Sub

    <Fact>
    Public Sub ThemedControlsPaintOffWindows()
        Dim label As New ImageLabel()
        label.Text = "Title"
        label.SetImage(New Bitmap(16, 16))
        Dim panel As New ThemedPanel()
        panel.SetBlackBackground(True)
        For Each c As Control In New Control() {label, panel}
            Using bmp As New Bitmap(c.Width, c.Height)
                c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
            End Using
            c.Dispose()
        Next
    End Sub

End Class
