Friend Module ResourceStrings
    ' Export templates; Form1 replaces the Export... and mainSRC tokens.
    Friend Function GetDtgTemplate() As String
        Return "; ExportName" & vbCrLf & "BASE[ExportKonstantenSet] = ExportDestanteTRF" & vbCrLf & "TOOL[ExportConstRC] = ExportTRF" & vbCrLf
    End Function

    Friend Function GetModTemplate() As String
        Return "MODULE ExportName" & vbCrLf & "  ExportKonstantenSet := ExportTRF;" & vbCrLf & "  ExportConstRC := ExportDestanteTRF;" & vbCrLf & "ENDMODULE" & vbCrLf
    End Function

    Friend Function GetSrcTemplate() As String
        Return "; mainSRC" & vbCrLf & "TOOL[ExportToolNo] = {ExportTool}" & vbCrLf
    End Function

    Friend Function GetDatTemplate() As String
        Return "; mainSRC" & vbCrLf & "BASE[ExportBaseNo] = {ExportBase}" & vbCrLf
    End Function

    ' Robot types of brands A to D, one a line.
    Friend Function GetRobotTypesA() As String
        Return "Type A1" & vbCrLf & "Type A2" & vbCrLf & "Type A3"
    End Function

    Friend Function GetRobotTypesB() As String
        Return "Type B1" & vbCrLf & "Type B2" & vbCrLf & "Type B3"
    End Function

    Friend Function GetRobotTypesC() As String
        Return "Type C1" & vbCrLf & "Type C2" & vbCrLf & "Type C3"
    End Function

    Friend Function GetRobotTypesD() As String
        Return "Type D1" & vbCrLf & "Type D2" & vbCrLf & "Type D3"
    End Function

    ' Blank placeholders: the program's pictures are not in the sources.
    ' Button and copy icons, and the icon beside a caption.
    Friend Function GetAddImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetCoordLabelImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetClearImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetCopyImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    ' The empty-list picture, drawn 100 by 100.
    Friend Function GetEmptyListImage() As Bitmap
        Return New Bitmap(100, 100)
    End Function

    Friend Function GetOpenImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetRemoveImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    ' The print logo, drawn 367 by 80.
    Friend Function GetPrintLogo() As Bitmap
        Return New Bitmap(367, 80)
    End Function

    Friend Function GetSaveImage() As Bitmap
        Return New Bitmap(16, 16)
    End Function
End Module
