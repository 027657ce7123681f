''' <summary>
''' A dialog with two buttons that each set the form's DialogResult, OK or Cancel, and close it, so
''' ShowDialog returns that choice.
''' </summary>
Public Class FormComauExport

    Private Sub btnAddOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddOk.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnAddCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
