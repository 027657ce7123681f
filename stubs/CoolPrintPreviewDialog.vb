''' <summary>
''' Stand-in for an outside print preview dialog that is not available here: a window that shows
''' the document in the framework's PrintPreviewControl and prints it to the default printer when
''' its Print button is pressed.
''' </summary>
Public Class CoolPrintPreviewDialog
    Inherits Form

    Private ReadOnly preview As New PrintPreviewControl With {.Dock = DockStyle.Fill}
    Private WithEvents printButton As New ToolStripButton("Print")

    Public Sub New()
        Text = "Print preview"
        Size = New Size(800, 900)
        Controls.Add(preview)
        Dim bar As New ToolStrip
        bar.Items.Add(printButton)
        Controls.Add(bar)
    End Sub

    Public Property Document As System.Drawing.Printing.PrintDocument
        Get
            Return preview.Document
        End Get
        Set(ByVal value As System.Drawing.Printing.PrintDocument)
            preview.Document = value
        End Set
    End Property

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs) Handles printButton.Click
        ' The preview left its own print controller on the document.
        Document.PrintController = New System.Drawing.Printing.StandardPrintController
        Document.Print()
    End Sub
End Class
