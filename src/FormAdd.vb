Public Class FormAdd
    Private Sub FormAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs on Load, so translated captions replace the designer text before first display.
        Localizer.TranslateControls(Me, True)
    End Sub
End Class
