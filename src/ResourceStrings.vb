Friend Module ResourceStrings
    ' Export templates; Form1 replaces the Export... and mainSRC tokens.
    Friend Function GetString6() As String
        Return "; ExportName" & vbCrLf & "BASE[ExportKonstantenSet] = ExportDestanteTRF" & vbCrLf & "TOOL[ExportConstRC] = ExportTRF" & vbCrLf
    End Function

    Friend Function GetString3() As String
        Return "MODULE ExportName" & vbCrLf & "  ExportKonstantenSet := ExportTRF;" & vbCrLf & "  ExportConstRC := ExportDestanteTRF;" & vbCrLf & "ENDMODULE" & vbCrLf
    End Function

    Friend Function GetString5() As String
        Return "; mainSRC" & vbCrLf & "TOOL[ExportToolNo] = {ExportTool}" & vbCrLf
    End Function

    Friend Function GetString4() As String
        Return "; mainSRC" & vbCrLf & "BASE[ExportBaseNo] = {ExportBase}" & vbCrLf
    End Function

    ' Robot types of brands A to D, one a line.
    Friend Function GetString8() As String
        Return "Type A1" & vbCrLf & "Type A2" & vbCrLf & "Type A3"
    End Function

    Friend Function GetString1() As String
        Return "Type B1" & vbCrLf & "Type B2" & vbCrLf & "Type B3"
    End Function

    Friend Function GetString7() As String
        Return "Type C1" & vbCrLf & "Type C2" & vbCrLf & "Type C3"
    End Function

    Friend Function GetString2() As String
        Return "Type D1" & vbCrLf & "Type D2" & vbCrLf & "Type D3"
    End Function

    ' Blank placeholders: the program's pictures are not in the sources.
    ' Button and copy icons, and the icon beside a caption.
    Friend Function GetBitmap1() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetBitmap2() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetBitmap3() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetBitmap4() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    ' The empty-list picture, drawn 100 by 100.
    Friend Function GetBitmap5() As Bitmap
        Return New Bitmap(100, 100)
    End Function

    Friend Function GetBitmap6() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    Friend Function GetBitmap7() As Bitmap
        Return New Bitmap(16, 16)
    End Function

    ' The print logo, drawn 367 by 80.
    Friend Function GetBitmap8() As Bitmap
        Return New Bitmap(367, 80)
    End Function

    Friend Function GetBitmap9() As Bitmap
        Return New Bitmap(16, 16)
    End Function
End Module
