Imports System.IO
Imports System.Reflection

Public Class MainFormTests

    <Fact>
    Public Sub FirstStartOpensOnTheLanguagePage()
        Dim form As New Form1
        ' The settings path is read from the private field by reflection, so the test uses
        ' whatever path Form1 chose.
        Dim settingsFile As String = CStr(GetType(Form1).GetField("_licenseFilePath", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
        Dim kept As String = settingsFile & ".kept"
        ' Any existing settings file is moved aside and restored in Finally, so the first form
        ' starts with no settings at all.
        If File.Exists(settingsFile) Then File.Move(settingsFile, kept)
        Try
            form.Show()
            Application.DoEvents()
            Assert.True(form.wpLanguage.Visible)
            Assert.False(form.wpStart.Visible)
            ' A settings file that can't be read starts the same way.
            File.WriteAllText(settingsFile, "not a settings file")
            ' This second form starts from the unreadable file written above.
            Using second As New Form1
                second.Show()
                Application.DoEvents()
                Assert.True(second.wpLanguage.Visible)
            End Using
        Finally
            form.Dispose()
            File.Delete(settingsFile)
            If File.Exists(kept) Then File.Move(kept, settingsFile)
        End Try
    End Sub

End Class
