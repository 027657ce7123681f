''' <summary>
''' Puts the product name in the window caption and shows the product name with its version.
''' </summary>
Public Class AboutForm
    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Me.ProductName
        Me.lblProduct.Text = Me.ProductName & " " & Me.ProductVersion
    End Sub
End Class
