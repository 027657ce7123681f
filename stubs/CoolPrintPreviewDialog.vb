''' <summary>
''' Stand-in for an outside print preview dialog that is not available here: the framework's own
''' PrintPreviewDialog shows the document.
''' </summary>
Public Class CoolPrintPreviewDialog
    Inherits PrintPreviewDialog
End Class
