' Prints a one-page report of the form's current inputs and a chart, loads point data from files,
' and adds rows through a shared entry dialog. DrawPrintPage lays out, inside the margin bounds, a
' logo, a framed header, rows of labels and values read live from the form's controls, a chart
' rendered offscreen by DrawChart, and two fixed-column rows. Both file handlers show an
' OpenFileDialog and stop if CalibrationReadyToCheck returns False. They then pick a loader from
' the checked option radio or the file extension, and finish with ResetCalibrationListViews. The
' two entry handlers set up the FormAdd instance before showing it, convert its boxes with CDbl,
' and append a row.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' PrintPage handler that draws the whole page in one call and never sets e.HasMorePages, so
    ''' the job ends after this page. Each y value is the bottom line of a row, because text is
    ''' drawn at y minus the font height. Offsets such as 40 or 90 are in the Graphics page unit,
    ''' which is hundredths of an inch under the printer's default unit.
    ''' </summary>
    Private Sub DrawPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PageAreaL As Integer
        Dim PageAreaT As Integer
        Dim PageAreaW As Integer
        Dim PageAreaH As Integer
        Dim NFont As Font
        Dim BFont As Font
        Dim SFont As Font
        Dim HFont As Font
        Dim POFont As Font
        Dim NBrush As SolidBrush
        Dim EBrush As SolidBrush
        Dim ABrush As SolidBrush
        Dim APen As Pen
        Dim x As Integer
        Dim y As Integer

        '### Establish Printing Area ##################################################################################################

        PageAreaL = e.MarginBounds.Left
        PageAreaT = e.MarginBounds.Top
        PageAreaW = e.MarginBounds.Width
        PageAreaH = e.MarginBounds.Height

        '### Fonts Used for Printing ##################################################################################################

        HFont = New Font(StringTable.abr(534146758), 0.3!, FontStyle.Bold, GraphicsUnit.Inch)
        NFont = New Font(StringTable.abr(534146758), 0.17!, FontStyle.Regular, GraphicsUnit.Inch)
        BFont = New Font(StringTable.abr(534146758), 0.15!, FontStyle.Regular, GraphicsUnit.Inch)
        SFont = New Font(StringTable.abr(534146758), 0.15!, FontStyle.Regular, GraphicsUnit.Inch)
        POFont = New Font(StringTable.abr(534146758), 0.2!, FontStyle.Regular, GraphicsUnit.Inch)

        '### Brushes & Pens ###########################################################################################################

        NBrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        EBrush = New SolidBrush(Color.FromArgb(120, 120, 120))
        ABrush = New SolidBrush(Color.FromArgb(170, 170, 170))
        APen = New Pen(ABrush, 1)

        '### Printing #################################################################################################################

        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' The 367 by 80 logo is right-aligned: its left edge is the right margin minus 367, and
        ' its top edge is the top margin.
        e.Graphics.DrawImage(ResourceStrings.GetPrintLogo(), PageAreaL + PageAreaW - 367, PageAreaT, 367, 80)
        ' The header starts 45 units in from the left margin, and its bottom edge sits on the rule
        ' at top+90.
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146802), Nothing), HFont, ABrush, PageAreaL + 45, PageAreaT + 90 - HFont.GetHeight) 'Header
        ' The measured header width sets how far the frame's top edge runs and where its right
        ' side falls.
        Dim XSize As SizeF = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534146802), Nothing), HFont)
        Dim XWidth As Integer = CInt(XSize.Width)
        ' The frame is built from straight lines joined by 10-unit quarter arcs, each with a
        ' radius of 5. The rule runs from the margin to +35, rises at x+40, crosses above the
        ' text, drops at +45+XWidth+5, and continues to the right margin. For example, with XWidth
        ' 200 the top edge spans L+45 to L+245, the right side is at L+250, and the final rule
        ' starts at L+255.
        e.Graphics.DrawLine(APen, PageAreaL, PageAreaT + 90, PageAreaL + 35, PageAreaT + 90)
        e.Graphics.DrawArc(APen, PageAreaL + 30, PageAreaT + 90 - 10, 10, 10, 90, -90)
        e.Graphics.DrawLine(APen, PageAreaL + 40, PageAreaT + 85, PageAreaL + 40, PageAreaT + 85 - HFont.GetHeight)
        e.Graphics.DrawArc(APen, PageAreaL + 40, PageAreaT + 85 - HFont.GetHeight - 5, 10, 10, 180, 90)
        e.Graphics.DrawLine(APen, PageAreaL + 45, PageAreaT + 85 - HFont.GetHeight - 5, PageAreaL + 45 + XWidth, PageAreaT + 85 - HFont.GetHeight - 5)
        e.Graphics.DrawArc(APen, PageAreaL + 45 + XWidth - 5, PageAreaT + 85 - HFont.GetHeight - 5, 10, 10, -90, 90)
        e.Graphics.DrawLine(APen, PageAreaL + 45 + XWidth + 5, PageAreaT + 85 - HFont.GetHeight, PageAreaL + 45 + XWidth + 5, PageAreaT + 85)
        e.Graphics.DrawArc(APen, PageAreaL + 45 + XWidth + 5, PageAreaT + 80, 10, 10, -180, -90)
        e.Graphics.DrawLine(APen, PageAreaL + 45 + XWidth + 10, PageAreaT + 90, PageAreaL + PageAreaW, PageAreaT + 90)

        ' The settings section starts 150 below the top margin, well clear of the 80-unit logo and
        ' the rule at 90.
        x = PageAreaL
        y = PageAreaT + 150
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146797), Nothing), NFont, EBrush, x, y - NFont.GetHeight)
        y = y + 40
        ' Every label/value pair follows the same pattern. The translated label plus a suffix
        ' string is drawn and measured, x moves past it plus 2, the value is drawn, and x moves
        ' past the value plus 6. For example, a 120-wide label at L puts the value at L+122, and a
        ' 50-wide value puts the next label at L+178 (CInt rounds each step).
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139407), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139407), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        ' Values are read from the controls at print time, so the page reflects whatever is on the
        ' form when printing runs.
        e.Graphics.DrawString(GetInputBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetInputBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139902), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139902), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(DatePicker1().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(DatePicker1().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        ' Starting a new row resets x to the left margin and moves y down 40. Nothing wraps within
        ' a row; x just keeps growing by the measured widths.
        x = PageAreaL
        y = y + 40
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139550), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139550), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetOutputBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetOutputBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139493), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139493), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetParameterBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetParameterBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139464), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139464), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetNoteBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetNoteBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        x = PageAreaL
        y = y + 40
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534141886), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534141886), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        ' Only the first checked radio, tested in the order A, B, D, C, prints its fixed text. If
        ' none is checked, no value appears, and the next label follows the option label directly.
        If GetOptionRadioA().Checked = True Then
            e.Graphics.DrawString(StringTable.abr(534139189), SFont, NBrush, x, y - SFont.GetHeight)
            XSize = e.Graphics.MeasureString(StringTable.abr(534139189), SFont)
            x = CInt(x + (XSize.Width + 6))
        ElseIf GetOptionRadioB().Checked = True Then
            e.Graphics.DrawString(StringTable.abr(534139181), SFont, NBrush, x, y - SFont.GetHeight)
            XSize = e.Graphics.MeasureString(StringTable.abr(534139181), SFont)
            x = CInt(x + (XSize.Width + 6))
        ElseIf GetOptionRadioD().Checked = True Then
            e.Graphics.DrawString(StringTable.abr(534139204), SFont, NBrush, x, y - SFont.GetHeight)
            XSize = e.Graphics.MeasureString(StringTable.abr(534139204), SFont)
            x = CInt(x + (XSize.Width + 6))
        ElseIf GetOptionRadioC().Checked = True Then
            e.Graphics.DrawString(StringTable.abr(534139233), SFont, NBrush, x, y - SFont.GetHeight)
            XSize = e.Graphics.MeasureString(StringTable.abr(534139233), SFont)
            x = CInt(x + (XSize.Width + 6))
        End If
        ' These fields continue on the same row as the option value, so its width shifts
        ' everything after it.
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146319), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534146319), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(Selector1().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(Selector1().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534140813), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534140813), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetScaleBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetScaleBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146360), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534146360), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetOffsetBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetOffsetBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534141018), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534141018), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetLimitBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetLimitBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        x = PageAreaL
        y = y + 40
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139868), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139868), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetToleranceBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetToleranceBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        x = PageAreaL
        y = y + 40
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534139784), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534139784), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(GetThresholdBox().Text, SFont, NBrush, x, y - SFont.GetHeight)
        XSize = e.Graphics.MeasureString(GetThresholdBox().Text, SFont)
        x = CInt(x + (XSize.Width + 6))
        x = PageAreaL
        ' A 60-unit step, larger than the usual 40, separates the next section heading in NFont
        ' from the rows above.
        y = y + 60
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534140577), Nothing), NFont, EBrush, x, y - NFont.GetHeight)
        y = y + 40
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534140403), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534140403), Nothing) + StringTable.abr(534146311), BFont)
        ' This label has no value of its own. x advances by only 5, and the next label follows
        ' right after it.
        x = CInt(x + (XSize.Width + 5))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146343), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534146343), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        ' These values use the larger POFont with a suffix string appended. They are drawn 2 units
        ' lower (y - height + 2) so their bottom edge lines up near the smaller labels beside
        ' them.
        e.Graphics.DrawString(Input5().Text + StringTable.abr(534145938), POFont, NBrush, x, y - POFont.GetHeight + 2)
        XSize = e.Graphics.MeasureString(Input5().Text + StringTable.abr(534145938), POFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146391), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534146391), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(Input11().Text + StringTable.abr(534145938), POFont, NBrush, x, y - POFont.GetHeight + 2)
        XSize = e.Graphics.MeasureString(Input11().Text + StringTable.abr(534145938), POFont)
        x = CInt(x + (XSize.Width + 6))
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146375), Nothing) + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        XSize = e.Graphics.MeasureString(Localizer.FormatTranslated(StringTable.abr(534146375), Nothing) + StringTable.abr(534146311), BFont)
        x = CInt(x + (XSize.Width + 2))
        e.Graphics.DrawString(Input12().Text + StringTable.abr(534145938), POFont, NBrush, x, y - POFont.GetHeight + 2)
        XSize = e.Graphics.MeasureString(Input12().Text + StringTable.abr(534145938), POFont)
        x = CInt(x + (XSize.Width + 6))
        x = PageAreaL
        y = y + 40
        ' The chart caption sits on its own row, and the chart starts 10 units below that row's
        ' bottom line.
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534146427), Nothing), BFont, EBrush, x, y - BFont.GetHeight)
        y = y + 10
        ' The chart is drawn off-screen into a bitmap that is 20 narrower than the print area and
        ' 180 tall. DrawChart receives that bitmap's size, and the image is then stretched onto
        ' the page at the same numeric size, offset 20 from the margin.
        Dim graphBitmap As Bitmap = New Bitmap(PageAreaW - 20, 180)
        Dim formGraphics As Graphics = Graphics.FromImage(graphBitmap)
        DrawChart(formGraphics, graphBitmap.Width, graphBitmap.Height)
        e.Graphics.DrawImage(graphBitmap, x + 20, y, PageAreaW - 20, 180)
        ' The bitmap and its Graphics are released as soon as the image is on the page; the page
        ' Graphics no longer needs them.
        formGraphics.Dispose()
        graphBitmap.Dispose()
        x = PageAreaL
        ' The step of 220 covers the 10-unit gap, the 180-tall chart and 30 more units, so this
        ' row's bottom line sits 40 units below the chart.
        y = y + 220
        ' This row uses fixed column offsets instead of measured widths. Labels are at 0, 80, 180,
        ' 280, 380, 480 and 580, and each value is 20 or 25 units to the right of its label, so
        ' long values are not measured before the next label is drawn.
        e.Graphics.DrawString(StringTable.abr(534146454), BFont, EBrush, x, y - BFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146438), BFont, EBrush, x + 80, y - BFont.GetHeight)
        e.Graphics.DrawString(Input6().Text, SFont, NBrush, x + 100, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146481), BFont, EBrush, x + 180, y - BFont.GetHeight)
        e.Graphics.DrawString(Input7().Text, SFont, NBrush, x + 200, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146488), BFont, EBrush, x + 280, y - BFont.GetHeight)
        e.Graphics.DrawString(Input8().Text, SFont, NBrush, x + 300, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146467), BFont, EBrush, x + 380, y - BFont.GetHeight)
        e.Graphics.DrawString(Input9().Text, SFont, NBrush, x + 405, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146477), BFont, EBrush, x + 480, y - BFont.GetHeight)
        e.Graphics.DrawString(Input15().Text, SFont, NBrush, x + 505, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146519), BFont, EBrush, x + 580, y - BFont.GetHeight)
        e.Graphics.DrawString(Input10().Text, SFont, NBrush, x + 605, y - SFont.GetHeight)
        y = y + 40
        ' The second row repeats the first row's labels and offsets, taking its values from the
        ' slope, intercept and Input1, 2, 3 and 4 boxes.
        e.Graphics.DrawString(StringTable.abr(534146497), BFont, EBrush, x, y - BFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146438), BFont, EBrush, x + 80, y - BFont.GetHeight)
        e.Graphics.DrawString(GetSlopeBox().Text, SFont, NBrush, x + 100, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146481), BFont, EBrush, x + 180, y - BFont.GetHeight)
        e.Graphics.DrawString(GetInterceptBox().Text, SFont, NBrush, x + 200, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146488), BFont, EBrush, x + 280, y - BFont.GetHeight)
        e.Graphics.DrawString(Input1().Text, SFont, NBrush, x + 300, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146467), BFont, EBrush, x + 380, y - BFont.GetHeight)
        e.Graphics.DrawString(Input2().Text, SFont, NBrush, x + 405, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146477), BFont, EBrush, x + 480, y - BFont.GetHeight)
        e.Graphics.DrawString(Input3().Text, SFont, NBrush, x + 505, y - SFont.GetHeight)
        e.Graphics.DrawString(StringTable.abr(534146519), BFont, EBrush, x + 580, y - BFont.GetHeight)
        e.Graphics.DrawString(Input4().Text, SFont, NBrush, x + 605, y - SFont.GetHeight)
        x = PageAreaL
        y = y + 60
        ' The heading uses the same string-table entry as the option label in the settings rows,
        ' but without the suffix.
        e.Graphics.DrawString(Localizer.FormatTranslated(StringTable.abr(534141886), Nothing), NFont, EBrush, x, y - NFont.GetHeight)
        y = y + 40
        ' The caption is printed only when radio A or B is checked. The Input14 value at x+80 is
        ' printed either way.
        If GetOptionRadioA().Checked = True Then
            e.Graphics.DrawString(Caption23().Text + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        ElseIf GetOptionRadioB().Checked = True Then
            e.Graphics.DrawString(Caption23().Text + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        End If
        e.Graphics.DrawString(Input14().Text, SFont, NBrush, x + 80, y - SFont.GetHeight)
        x = PageAreaL
        y = y + 40
        ' Same rule as the row above: Caption24 appears for radio A or B only, and Input13 is
        ' always printed.
        If GetOptionRadioA().Checked = True Then
            e.Graphics.DrawString(Caption24().Text + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        ElseIf GetOptionRadioB().Checked = True Then
            e.Graphics.DrawString(Caption24().Text + StringTable.abr(534146311), BFont, EBrush, x, y - BFont.GetHeight)
        End If
        e.Graphics.DrawString(Input13().Text, SFont, NBrush, x + 80, y - SFont.GetHeight)
        ' Releases every font, brush and pen created at the top of the method. The chart bitmap
        ' was already released after it was drawn.
        For Each printTool As IDisposable In New IDisposable() {HFont, NFont, BFont, SFont, POFont, NBrush, EBrush, ABrush, APen}
            printTool.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Click handler that loads points from a file chosen by the user. The dialog filter and the
    ''' loader both depend on which of radio A or radio B is checked. If neither is checked, no
    ''' filter is set and no loader runs, but the list views are still reset.
    ''' </summary>
    Private Sub BrowseAndLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Open As New OpenFileDialog
        If GetOptionRadioA().Checked Then
            Open.Filter = Localizer.FormatTranslated(StringTable.abr(534146545), Nothing)
        ElseIf GetOptionRadioB().Checked Then
            Open.Filter = Localizer.FormatTranslated(StringTable.abr(534146540), Nothing)
        End If
        Open.Multiselect = False
        ' The readiness check runs only after the user confirms a file. If it fails, the chosen
        ' file is ignored and the list views are left as they are.
        If Open.ShowDialog = DialogResult.OK Then
            If CalibrationReadyToCheck() = False Then
                Exit Sub
            End If
            ' The radio state is read again after the dialog closes. Radio A uses the key/value
            ' loader and radio B the labeled-point loader, each called only if the file still
            ' exists.
            If GetOptionRadioA().Checked Then
                If IO.File.Exists(Open.FileName) Then
                    LoadKeyValuePoints(Open.FileName)
                End If
            ElseIf GetOptionRadioB().Checked Then
                If IO.File.Exists(Open.FileName) Then
                    LoadLabeledPoints(Open.FileName)
                End If
            End If
            ResetCalibrationListViews()
        End If
    End Sub
    ''' <summary>
    ''' Click handler that picks a loader from the file's extension. Unlike BrowseAndLoad, it checks
    ''' that the file exists before the readiness check, so a missing file skips both the check and
    ''' the list-view reset.
    ''' </summary>
    Private Sub OpenDataFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Open As New OpenFileDialog
        Open.Filter = Localizer.FormatTranslated(StringTable.abr(534146102), Nothing)
        Open.Multiselect = False
        If Open.ShowDialog = DialogResult.OK Then
            If IO.File.Exists(Open.FileName) Then
                If CalibrationReadyToCheck() = False Then
                    Exit Sub
                End If
                ' Path.GetExtension keeps the leading dot, and the lowercased result is compared
                ' for exact equality with each string-table entry.
                Dim FileExtension As String = Path.GetExtension(Open.FileName).ToLower
                If FileExtension = StringTable.abr(534143198) Then
                    LoadPointTable(Open.FileName)
                ElseIf FileExtension = StringTable.abr(534143179) Then
                    LoadPointFile(Open.FileName)
                ElseIf FileExtension = StringTable.abr(534142996) Then
                    LoadTabDelimitedPoints(Open.FileName)
                Else
                    ' An unrecognised extension only shows a warning, titled with the product
                    ' version. The list views are still reset afterwards.
                    MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534146128), Nothing), Me.ProductVersion, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ResetCalibrationListViews()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Editing reuses the entry dialog with all three extra boxes enabled. EnterNewValues disables
    ''' and presets them, so both paths must set them before every ShowDialog. These settings reach
    ''' the shown dialog only if My.Forms.FormAdd returns the same form on each call.
    ''' </summary>
    Private Sub EditAndSaveValues(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The title uses the same string-table entry that EnterNewValues sets, so both paths show
        ' the same caption.
        ObjectProviders.GetFormsInstance().FormAdd.Text = Localizer.FormatTranslated(StringTable.abr(534146174), Nothing)
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox3().Enabled = True
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox2().Enabled = True
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox1().Enabled = True
        ' Nothing is added unless the dialog returns OK. A failed readiness check after OK also
        ' discards what was typed.
        If ObjectProviders.GetFormsInstance().FormAdd.ShowDialog() = DialogResult.OK Then
            If CalibrationReadyToCheck() = False Then
                Exit Sub
            End If
            ' The name and all six numbers are passed to AddMeasurementRow. CDbl parses with the
            ' current culture and throws if any box holds non-numeric text, in which case no row
            ' is added and the list views are not reset.
            AddMeasurementRow(ObjectProviders.GetFormsInstance().FormAdd.GetNameBox().Text, CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetValueBox1().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetValueBox2().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetValueBox3().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox1().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox2().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox3().Text))
            ResetCalibrationListViews()
        End If
    End Sub
    ''' <summary>
    ''' Entry path that uses only the name and the first three value boxes. The extra boxes are
    ''' disabled and filled so that the dialog is left in a known state for this path.
    ''' </summary>
    Private Sub EnterNewValues(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ObjectProviders.GetFormsInstance().FormAdd.Text = Localizer.FormatTranslated(StringTable.abr(534146174), Nothing)
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox3().Enabled = False
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox2().Enabled = False
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox1().Enabled = False
        ' The disabled extra boxes get a preset from the string table. AddSummaryRow below never
        ' reads them, so the preset matters only for what the dialog shows and what the next use
        ' of the form finds.
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox3().Text = StringTable.abr(534145898)
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox2().Text = StringTable.abr(534145898)
        ObjectProviders.GetFormsInstance().FormAdd.GetExtraBox1().Text = StringTable.abr(534145898)
        If ObjectProviders.GetFormsInstance().FormAdd.ShowDialog() = DialogResult.OK Then
            If CalibrationReadyToCheck() = False Then
                Exit Sub
            End If
            ' Only the name and three converted values reach AddSummaryRow. As in the editing
            ' path, CDbl throws on non-numeric text before anything is added.
            AddSummaryRow(ObjectProviders.GetFormsInstance().FormAdd.GetNameBox().Text, CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetValueBox1().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetValueBox2().Text), CDbl(ObjectProviders.GetFormsInstance().FormAdd.GetValueBox3().Text))
            ResetCalibrationListViews()
        End If
    End Sub

End Class
