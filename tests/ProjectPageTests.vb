Imports System.IO
Imports System.Reflection

Public Class ProjectPageTests

    Private Sub ClickLink(ByVal link As LinkLabel)
        ' Raises LinkClicked for the first link through LinkLabel's protected OnLinkClicked, as a
        ' click would. The label must have at least one link.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ' Runs the action, closing each message box it opens; returns how many it opened.
    Private Function MessagesDuring(ByVal action As Action) As Integer
        ' Each 200 ms tick closes and counts every open form other than Form1. It reaches boxes
        ' the action opens modally because those run their own message loop. Disposing the timer
        ' at End Using stops the counting once the action returns.
        Dim count As Integer = 0
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not TypeOf f Is Form1 Then count += 1 : f.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return count
    End Function

    <Fact>
    Public Sub EachBrandFillsItsRobotTypesAndResultMode()
        Dim form As New Form1
        Try
            form.Show()
            ' Each tuple holds a brand radio, the first robot type it must list and the result
            ' mode it must select. Brand A comes last, so the form ends with brand A chosen.
            For Each brand In {(form.OptionRadioB, "Type B1", form.Option4), (form.OptionRadioC, "Type C1", form.Option5),
                               (form.OptionRadioD, "Type D1", form.Option6), (form.OptionRadioA, "Type A1", form.Option3)}
                brand.Item1.Checked = True
                Assert.Equal(3, form.Selector1.Items.Count)
                Assert.Equal(brand.Item2, form.Selector1.Items(0))
                Assert.True(brand.Item3.Checked)
            Next
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub NextIsRefusedWithoutBrandOrRobotName()
        Dim form As New Form1
        Try
            form.Show()
            ' Goes straight to the project page, whose Next must check the brand and robot name
            ' before leaving.
            form.wcMain.ShowPage(form.wpProjectInfo, False)
            Application.DoEvents()
            Dim clickNext As Action = Sub() form.wcMain.nextButton.PerformClick()
            ' With neither set, one message appears and the page stays. With only the brand, still
            ' one. With a name in ScaleBox as well, none appears and the coordinates page shows.
            Assert.Equal(1, MessagesDuring(clickNext))
            Assert.True(form.wpProjectInfo.Visible)
            form.OptionRadioB.Checked = True
            Assert.Equal(1, MessagesDuring(clickNext))
            Assert.True(form.wpProjectInfo.Visible)
            form.ScaleBox.Text = "Robot 1"
            Assert.Equal(0, MessagesDuring(clickNext))
            Assert.True(form.wpCoordinates.Visible)
        Finally
            form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DefaultsSavedAndClearedAreLoadedBackInANewWindow()
        ' GetTempFileName creates an empty file. Both windows are pointed at it through
        ' DefaultsFilePath before any link is clicked.
        Dim defaultsFile As String = Path.GetTempFileName()
        Dim pathField As FieldInfo = GetType(Form1).GetField("DefaultsFilePath", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim first As New Form1
        Try
            first.Show()
            pathField.SetValue(first, defaultsFile)
            first.InputBox.Text = "Customer 1"
            first.WeightBox.Text = "Tracker"
            first.ScaleBox.Text = "Robot 1"
            first.OptionRadioC.Checked = True
            first.Selector1.Text = "Type C2"
            ' Link2 and then Link3 leave InputBox empty, so the values the second window shows can
            ' only come from the file that Link1 reads.
            ClickLink(first.Link2)
            ClickLink(first.Link3)
            Assert.Equal(String.Empty, first.InputBox.Text)
        Finally
            first.Dispose()
        End Try
        Dim second As New Form1
        Try
            second.Show()
            pathField.SetValue(second, defaultsFile)
            ClickLink(second.Link1)
            Assert.Equal("Customer 1", second.InputBox.Text)
            Assert.Equal("Tracker", second.WeightBox.Text)
            Assert.Equal("Robot 1", second.ScaleBox.Text)
            Assert.True(second.OptionRadioC.Checked)
            Assert.Equal("Type C2", second.Selector1.Text)
        Finally
            second.Dispose()
            File.Delete(defaultsFile)
        End Try
    End Sub

End Class
