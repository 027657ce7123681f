''' <summary>
''' Checks LicenseCounter on a machine with no dongle. The counter reports through DongleHasChanged
''' with id 0 and refuses to count down, and the upgrade form rejects an offline upgrade code by
''' showing its negative-result box.
''' </summary>
Public Class LicenseTests
    <Fact>
    Public Sub NoDongleIsReportedAndNoCountIsTaken()
        Dim lic As New LicenseCounter
        Dim seen As New System.Threading.ManualResetEventSlim
        Dim dongleId As Integer = -1
        ' The event is awaited with a timeout, so it may arrive from another thread some time
        ' after construction.
        AddHandler lic.DongleHasChanged, Sub(id, count, upgrade)
                                             dongleId = id
                                             seen.Set()
                                         End Sub
        ' Waits five seconds at most; False here means the event never came.
        Assert.True(seen.Wait(5000))
        Assert.Equal(0, dongleId)
        Assert.False(lic.DecreaseCounter(1))
    End Sub

    <Fact>
    Public Sub OfflineUpgradeCodeIsRefused()
        ' Form1's Load gives its default instance a LicenseCounter; the forms read it from there.
        ObjectProviders.GetFormsInstance().Form1.Lic = New LicenseCounter
        Using f As New FormLicenseUpgrade
            f.Show()
            Application.DoEvents()
            f.BtnLuStartOffline2.PerformClick()
            f.TxtLuUpgradeCode.Text = "0123456789abcdef0123456789abcdef"
            Dim caption As String = Nothing
            ' The rejection is a modal box that would block nextButton.PerformClick. The timer
            ' ticks inside that box's message loop, records its caption and closes it, which lets
            ' the click return.
            Dim closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each box As Form In Application.OpenForms
                                            If box IsNot f AndAlso box.Modal Then
                                                caption = box.Text
                                                box.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            f.WcLicenseUpgrade.nextButton.PerformClick()
            closer.Dispose()
            Assert.Equal(Localizer.FormatTranslated("DUALLIC_NEGATIVERESULT_TITLE", Nothing), caption)
            ' After the rejection the form stays on the second offline page.
            Assert.True(f.WpLuOffline2.Visible)
        End Using
    End Sub
End Class
