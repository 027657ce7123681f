''' <summary>
''' Tests the ControlHost wizard on a plain form with three CommitLabel pages named page1 to page3.
''' ShowWizard adds the pages between BeginInit and EndInit and then shows the form, and Shown names
''' the single visible page. The tests cover Next and Back order, a page's Owner as the Next target
''' with Back following the pages actually shown, cancelling in LinkActivated, AllowEmpty holding
''' Next back, Finish on a highlighted last page, and Title becoming the caption.
''' </summary>
Public Class WizardTests

    ' Builds a form holding a wizard of three pages, as a designer does, and shows it.
    Private Function ShowWizard(ByRef host As ControlHost) As Form
        Dim form As New Form
        host = New ControlHost
        CType(host, System.ComponentModel.ISupportInitialize).BeginInit()
        For i As Integer = 1 To 3
            host.Pages.Add(New CommitLabel With {.Name = "page" & i})
        Next
        form.Controls.Add(host)
        CType(host, System.ComponentModel.ISupportInitialize).EndInit()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Function Shown(ByVal host As ControlHost) As String
        ' Single throws unless exactly one page is visible, so each check also proves that only
        ' one page shows.
        Return host.Pages.Single(Function(p) p.Visible).Name
    End Function

    <Fact>
    Public Sub NextAndBackGoThroughThePages()
        Dim host As ControlHost = Nothing
        Using form As Form = ShowWizard(host)
            Assert.Equal("page1", Shown(host))
            host.nextButton.PerformClick()
            Assert.Equal("page2", Shown(host))
            host.nextButton.PerformClick()
            Assert.Equal("page3", Shown(host))
            host.OnBackClick(Nothing, EventArgs.Empty)
            Assert.Equal("page2", Shown(host))
        End Using
    End Sub

    <Fact>
    Public Sub NextGoesToOwnerAndBackToThePageShownBefore()
        Dim host As ControlHost = Nothing
        Using form As Form = ShowWizard(host)
            ' page1's Owner is page3, so Next skips page2. Back then returns to page1, the page
            ' shown before, not to page2.
            host.Pages(0).Owner = host.Pages(2)
            host.nextButton.PerformClick()
            Assert.Equal("page3", Shown(host))
            host.OnBackClick(Nothing, EventArgs.Empty)
            Assert.Equal("page1", Shown(host))
        End Using
    End Sub

    <Fact>
    Public Sub CancelInLinkActivatedKeepsThePage()
        Dim host As ControlHost = Nothing
        Using form As Form = ShowWizard(host)
            ' A handler that cancels keeps Next from leaving page1.
            AddHandler host.Pages(0).LinkActivated, Sub(s, e) e.Cancel = True
            host.nextButton.PerformClick()
            Assert.Equal("page1", Shown(host))
        End Using
    End Sub

    <Fact>
    Public Sub NextIsEnabledByTheShownPage()
        Dim host As ControlHost = Nothing
        Using form As Form = ShowWizard(host)
            ' With AllowEmpty False, Next stays on page1. Setting it True lets the same click move
            ' on.
            host.Pages(0).AllowEmpty = False
            host.nextButton.PerformClick()
            Assert.Equal("page1", Shown(host))
            host.Pages(0).AllowEmpty = True
            host.nextButton.PerformClick()
            Assert.Equal("page2", Shown(host))
        End Using
    End Sub

    <Fact>
    Public Sub FinishClosesTheForm()
        Dim host As ControlHost = Nothing
        Using form As Form = ShowWizard(host)
            ' The highlighted last page, shown directly, turns Next into the finish button.
            ' Clicking it sets DialogResult to OK and hides the form.
            host.Pages(2).Highlighted = True
            host.ShowPage(host.Pages(2), False)
            Assert.Equal(host.FinishButtonText, host.nextButton.Text)
            host.nextButton.PerformClick()
            Application.DoEvents()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.False(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TitleIsTheWindowCaption()
        Dim host As ControlHost = Nothing
        Using form As Form = ShowWizard(host)
            ' Setting Title changes the hosting form's Text at once.
            host.Title = "project - TalmeTo 1.0"
            Assert.Equal("project - TalmeTo 1.0", form.Text)
        End Using
    End Sub

End Class
