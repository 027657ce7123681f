''' <summary>
''' Dialog that closes with OK or Cancel as its result, and hands its label, two buttons and two
''' text boxes to code in the same assembly.
''' </summary>
Public Class FormAbbExport

    ''' <summary>
    ''' Setting DialogResult before Close lets a caller that used ShowDialog read the outcome.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each Get function returns the control object itself, so changes made through it show on this
    ''' form.
    ''' </summary>
    Friend Function GetLblDescription() As Label
        Return lblDescription
    End Function

    Friend Function GetBtnAddOk() As Button
        Return btnAddOk
    End Function

    Friend Function GetBtnAddCancel() As Button
        Return btnAddCancel
    End Function

    Friend Function GetTxtBase() As TextBox
        Return txtBase
    End Function

    Friend Function GetTxtTool() As TextBox
        Return txtTool
    End Function

End Class
