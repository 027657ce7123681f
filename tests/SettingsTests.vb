''' <summary>
''' Covers what Form1 does outside the fit: remembering the first-start choice in its settings file,
''' and opening a new mail message. The first test removes the settings file, passes the language
''' page, saves as closing would and checks a second window, then restores the file's earlier bytes.
''' The second puts a script named exactly as the expected mailto address first on PATH and waits
''' for it to run.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub FirstStartChoiceOpensTheNextStartOnTheStartPage()
        Dim first As New Form1
        ' The path is read from a form not yet shown. Any existing file is kept in memory, so the
        ' Finally block restores it or deletes the one the test made.
        Dim settingsPath As String = CStr(GetType(Form1).GetField("_licenseFilePath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(first))
        Dim saved As Byte() = If(IO.File.Exists(settingsPath), IO.File.ReadAllBytes(settingsPath), Nothing)
        IO.File.Delete(settingsPath)
        Try
            first.Show()
            Application.DoEvents()
            Assert.True(first.wpLanguage.Visible)
            ' This button leaves the language page for the start page.
            first.ActionButton6.PerformClick()
            Assert.True(first.wpStart.Visible)
            ' What closing the form does before it ends the program.
            GetType(Form1).GetMethod("SaveSettings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(first, Nothing)
            first.Dispose()

            ' The language is reset so that Ger can only come back from the saved settings.
            Localizer.CurrentLanguage = Localizer.DisplayLanguage.Internal
            Using second As New Form1
                second.Show()
                Application.DoEvents()
                Assert.True(second.wpStart.Visible)
                Assert.Equal(Localizer.DisplayLanguage.Ger, Localizer.CurrentLanguage)
                Assert.Equal(0, second.Selector2.SelectedIndex)
            End Using
        Finally
            first.Dispose()
            Localizer.CurrentLanguage = Localizer.DisplayLanguage.Internal
            If saved Is Nothing Then IO.File.Delete(settingsPath) Else IO.File.WriteAllBytes(settingsPath, saved)
        End Try
    End Sub

    <Fact>
    Public Sub MailAddressCarriesSubjectAndBody()
        ' Process.Start runs a program named exactly as the address when one is first on PATH.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Dim seen As String = IO.Path.Combine(dir, "seen")
        ' The expected address encodes CRLF as %0D%0A and & as %26, so "one" CRLF "two&three"
        ' becomes one%0D%0Atwo%26three.
        Dim opener As String = IO.Path.Combine(dir, "mailto:team@example.org?subject=Log&body=one%0D%0Atwo%26three")
        IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "touch " & seen & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & opener & """").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The folder is put first with ":" as separator, so the script is found before anything
        ' else on PATH.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Try
            Using form As New Form1
                form.NeueNachricht("team@example.org", "Log", "one" & vbCrLf & "two&three")
            End Using
            Dim waited As Integer = 0
            ' Polls every 100 ms for at most 5 seconds for the script's marker file.
            While Not IO.File.Exists(seen) AndAlso waited < 5000
                Threading.Thread.Sleep(100)
                waited += 100
            End While
            Assert.True(IO.File.Exists(seen))
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

End Class
