''' <summary>
''' Closes the form with an OK or Cancel result, one per button, so the code that opened it can read
''' which was pressed.
''' </summary>
Public Class FormKukaExport

    '
    '   Button click event
    '
    Private Sub AddOkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddOkButton.Click

        ' The result is set before Close so it is already recorded when the form shuts.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    '
    '   Button click event
    '
    Private Sub AddCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCancelButton.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
