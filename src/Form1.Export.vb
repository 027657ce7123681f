' Builds the text of an export file and a clipboard report from the form's two list views, the
' current, measured and target poses, the deviation records and the per-link robot samples. It
' also lets a maintainer edit one row of either list in a dialog. The two editors share the single
' MesrEditForm dialog and write back into the same columns that the builders later read: formatted
' display columns first, raw numeric columns after them. ExportReport saves BuildExportText to a
' file and then offers to copy BuildReportText to the clipboard. The two builders emit the same
' values in different orders and with different separators.
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits Form

#Region " ユーザー変数定義 "

    ' 数値の表示形式

    ' 角度の表示形式

#End Region

#Region " ユーザー関数 "


#End Region

#Region " コントロールイベント処理 "

    ''' <summary>
    ''' Edits the single selected row of the history list through MesrEditForm. The dialog is seeded
    ''' from the row's raw columns 7 to 12 rather than the formatted columns 1 to 6, so an unchanged
    ''' value goes back at full precision. On OK, both column groups are rewritten from the same
    ''' parsed numbers.
    ''' </summary>
    Private Sub EditFirstListItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Both no selection and a multi-selection are ignored, because every later line addresses
        ' SelectedItems(0) as the one row being edited.
        If Me.GetHistoryList().SelectedItems.Count <> 1 Then Exit Sub

        MesrEditForm.Text = Localizer.FormatTranslated(StringTable.abr(534146197), Nothing)
        ' MesrEditForm is shared with EditSecondListItem, which disables these three fields, so
        ' they must be re-enabled here each time or they stay locked after a result-list edit.
        MesrEditForm.CW_LimitTxt.Enabled = True
        MesrEditForm.CCW_LimitTxt.Enabled = True
        MesrEditForm.PilotWidthTxt.Enabled = True
        MesrEditForm.NameTxt.Text = Me.GetHistoryList().SelectedItems(0).Text
        MesrEditForm.TbTxt.Text = Me.GetHistoryList().SelectedItems(0).SubItems(7).Text
        MesrEditForm.FbTxt.Text = Me.GetHistoryList().SelectedItems(0).SubItems(8).Text
        MesrEditForm.ErrorTxt.Text = Me.GetHistoryList().SelectedItems(0).SubItems(9).Text
        ' The column mapping is reversed against the display order: CW comes from 12, CCW from 11
        ' and pilot width from 10, matching the write-back below, where 10/11/12 mirror display
        ' columns 4/5/6.
        MesrEditForm.CW_LimitTxt.Text = Me.GetHistoryList().SelectedItems(0).SubItems(12).Text
        MesrEditForm.CCW_LimitTxt.Text = Me.GetHistoryList().SelectedItems(0).SubItems(11).Text
        MesrEditForm.PilotWidthTxt.Text = Me.GetHistoryList().SelectedItems(0).SubItems(10).Text

        Dim res As DialogResult = MesrEditForm.ShowDialog()

        ' Cancelling the dialog or a failed CalibrationReadyToCheck leaves the row untouched; the
        ' row changes only after both checks pass.
        If res <> Windows.Forms.DialogResult.OK Then Exit Sub
        If Not CalibrationReadyToCheck() Then Exit Sub

        ' The row needs at least 13 subitems (indices 0 to 12), or the subitem accesses throw. A
        ' non-numeric entry makes CDbl throw partway through, after the columns before it have
        ' already been rewritten.
        GetHistoryList().SelectedItems(0).Text = MesrEditForm.NameTxt.Text
        ' Display columns 1 to 3 use _valueFormat and columns 4 to 6 use AngleFormat. Column 4
        ' holds pilot width, 5 CCW and 6 CW.
        GetHistoryList().SelectedItems(0).SubItems.Item(1).Text = Format(CDbl(MesrEditForm.TbTxt.Text), _valueFormat)
        GetHistoryList().SelectedItems(0).SubItems.Item(2).Text = Format(CDbl(MesrEditForm.FbTxt.Text), _valueFormat)
        GetHistoryList().SelectedItems(0).SubItems.Item(3).Text = Format(CDbl(MesrEditForm.ErrorTxt.Text), _valueFormat)
        GetHistoryList().SelectedItems(0).SubItems.Item(4).Text = Format(CDbl(MesrEditForm.PilotWidthTxt.Text), AngleFormat)
        GetHistoryList().SelectedItems(0).SubItems.Item(5).Text = Format(CDbl(MesrEditForm.CCW_LimitTxt.Text), AngleFormat)
        GetHistoryList().SelectedItems(0).SubItems.Item(6).Text = Format(CDbl(MesrEditForm.CW_LimitTxt.Text), AngleFormat)

        ' The raw columns take Double.ToString with the current culture. BuildReportText copies
        ' them as is, and BuildExportText swaps Kinematics.DecimalSeparator in them.
        GetHistoryList().SelectedItems(0).SubItems.Item(7).Text = CDbl(MesrEditForm.TbTxt.Text).ToString
        GetHistoryList().SelectedItems(0).SubItems.Item(8).Text = CDbl(MesrEditForm.FbTxt.Text).ToString
        GetHistoryList().SelectedItems(0).SubItems.Item(9).Text = CDbl(MesrEditForm.ErrorTxt.Text).ToString
        GetHistoryList().SelectedItems(0).SubItems.Item(10).Text = CDbl(MesrEditForm.PilotWidthTxt.Text).ToString
        GetHistoryList().SelectedItems(0).SubItems.Item(11).Text = CDbl(MesrEditForm.CCW_LimitTxt.Text).ToString
        GetHistoryList().SelectedItems(0).SubItems.Item(12).Text = CDbl(MesrEditForm.CW_LimitTxt.Text).ToString

        ' Runs only after a successful edit, once every column of the row holds the new values.
        ResetCalibrationListViews()

    End Sub

    ''' <summary>
    ''' Edits the single selected row of the result list, which has only three numeric values.
    ''' Formatted copies sit in columns 1 to 3 and raw copies in columns 4 to 6.
    ''' </summary>
    Private Sub EditSecondListItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Me.GetResultList().SelectedItems.Count <> 1 Then Exit Sub

        MesrEditForm.Text = Localizer.FormatTranslated(StringTable.abr(534146197), Nothing)
        ' These fields have no counterpart in the result list, so they are disabled and filled
        ' with a fixed StringTable text. Nothing below reads them back.
        MesrEditForm.CW_LimitTxt.Enabled = False
        MesrEditForm.CCW_LimitTxt.Enabled = False
        MesrEditForm.PilotWidthTxt.Enabled = False
        MesrEditForm.CW_LimitTxt.Text = StringTable.abr(534145898)
        MesrEditForm.CCW_LimitTxt.Text = StringTable.abr(534145898)
        MesrEditForm.PilotWidthTxt.Text = StringTable.abr(534145898)
        MesrEditForm.NameTxt.Text = Me.GetResultList().SelectedItems(0).Text

        ' Seeded from the raw columns 4 to 6 so that editing does not lose the precision dropped
        ' by _valueFormat.
        MesrEditForm.TbTxt.Text = Me.GetResultList().SelectedItems(0).SubItems(4).Text
        MesrEditForm.FbTxt.Text = Me.GetResultList().SelectedItems(0).SubItems(5).Text
        MesrEditForm.ErrorTxt.Text = Me.GetResultList().SelectedItems(0).SubItems(6).Text

        Dim res As DialogResult = MesrEditForm.ShowDialog()

        If res <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Same gate as the history editor: the row is rewritten only when the dialog returns OK
        ' and CalibrationReadyToCheck is true.
        If Not CalibrationReadyToCheck() Then Exit Sub

        GetResultList().SelectedItems(0).Text = MesrEditForm.NameTxt.Text
        ' All three values use _valueFormat; AngleFormat is not used here because no angle columns
        ' exist in this list.
        GetResultList().SelectedItems(0).SubItems.Item(1).Text = Format(CDbl(MesrEditForm.TbTxt.Text), _valueFormat)
        GetResultList().SelectedItems(0).SubItems.Item(2).Text = Format(CDbl(MesrEditForm.FbTxt.Text), _valueFormat)
        GetResultList().SelectedItems(0).SubItems.Item(3).Text = Format(CDbl(MesrEditForm.ErrorTxt.Text), _valueFormat)
        ' Raw copies are written with the current culture, so BuildExportText can later replace
        ' the decimal separator in them.
        GetResultList().SelectedItems(0).SubItems.Item(4).Text = CDbl(MesrEditForm.TbTxt.Text).ToString
        GetResultList().SelectedItems(0).SubItems.Item(5).Text = CDbl(MesrEditForm.FbTxt.Text).ToString
        GetResultList().SelectedItems(0).SubItems.Item(6).Text = CDbl(MesrEditForm.ErrorTxt.Text).ToString

        ResetCalibrationListViews()

    End Sub

    ''' <summary>
    ''' Two independent outputs: the file gets BuildExportText, and after a yes/no question the
    ''' clipboard gets BuildReportText.
    ''' </summary>
    Private Sub ExportReport(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The default file name is composed of two StringTable texts around the current text of
        ' GetScaleBox(), so it changes with the selected scale.
        Dim saveDlg As New SaveFileDialog

        'ファイルフィルタをセット
        saveDlg.Filter = Localizer.FormatTranslated(StringTable.abr(534146187), Nothing)

        'ファイル名(デフォルト値)をセット
        saveDlg.FileName = StringTable.abr(534146217) & GetScaleBox().Text & StringTable.abr(534143179)

        '表示
        If saveDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the file write is guarded. An I/O or access error is shown in a message box,
            ' with ProductName as the caption, and the method carries on.
            Try
                File.WriteAllText(saveDlg.FileName, BuildExportText())
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

        ' The clipboard question is asked whether the save dialog was cancelled, the write failed
        ' or the write succeeded.
        If MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534146268), Nothing), Me.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' The clipboard receives a different text from the file, the tab-separated report, and
            ' the confirmation box only follows a Yes answer.
            Clipboard.SetText(BuildReportText())
            MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534147880), Nothing), Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Produces the tab-separated report in this section order: current position; deviation
    ''' summary; measured pose as position, angles X/Y/Z, angles Z/Y/X, spherical, quaternion and
    ''' 3x3 matrix; second deviation summary; target pose; timestamp; history rows; result rows;
    ''' per-link samples.
    ''' </summary>
    Private Function BuildReportText() As String

        ' The builder starts with a StringTable heading, and AppendLine then ends that heading
        ' line.
        Dim stb As New StringBuilder(StringTable.abr(534147956))
        stb.AppendLine()
        ' Three format strings recur throughout: 534138843 for positions, deviations and samples,
        ' 534138820 for angles, and 534138849 for quaternion and matrix entries.
        stb.Append(CurrentPose.PositionX.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(CurrentPose.PositionY.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(CurrentPose.PositionZ.ToString(StringTable.abr(534138843)))
        stb.AppendLine()
        stb.AppendLine()

        stb.AppendLine(StringTable.abr(534147946))
        ' The four values follow in this order: mean, first-error, min, and mean again.
        stb.AppendLine(StringTable.abr(534147968))
        stb.Append(_meanDeviation.Z.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_firstErrorRecord.Z.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_minDeviation.Z.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_meanDeviation.Z.ToString(StringTable.abr(534138843)))
        stb.AppendLine()
        stb.AppendLine()

        ' Measured pose taken from _measurementRecord. The same record feeds the spherical,
        ' quaternion and matrix conversions below, so all of these lines describe one pose.
        stb.AppendLine(StringTable.abr(534148028))
        stb.Append(_measurementRecord.PositionX.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.PositionY.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.PositionZ.ToString(StringTable.abr(534138843)))
        stb.AppendLine()
        ' Each labelled row is the label, a tab, then three tab-separated values; the position row
        ' above has no label.
        stb.Append(StringTable.abr(534148059))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.AngleX.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.AngleY.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.AngleZ.ToString(StringTable.abr(534138820)))
        stb.AppendLine()
        ' The same three angles are repeated in reverse order, Z then Y then X, under their own
        ' label.
        stb.Append(StringTable.abr(534148037))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.AngleZ.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.AngleY.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(_measurementRecord.AngleX.ToString(StringTable.abr(534138820)))
        ' The spherical conversion is written as Azimuth, Polar, Twist under its own label.
        Dim spherical As Kinematics.SphericalPose = Kinematics.ToSphericalPose(_measurementRecord)
        stb.AppendLine()
        stb.Append(StringTable.abr(534148083))
        stb.Append(ControlChars.Tab)
        stb.Append(spherical.Azimuth.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(spherical.Polar.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(spherical.Twist.ToString(StringTable.abr(534138820)))

        ' The quaternion is written scalar first: W, X, Y, Z.
        Dim quatPose As Kinematics.QuaternionPose = Kinematics.ToQuaternionPose(_measurementRecord)
        stb.AppendLine()
        stb.Append(StringTable.abr(534148093))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatW.ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatX.ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatY.ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatZ.ToString(StringTable.abr(534138849)))
        stb.AppendLine()
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534148073))
        ' Only indices 0 to 2 on both axes are written, three rows of three values. Any other
        ' entries the array holds never reach the report.
        Dim matrix As Double(,) = Kinematics.PoseToHomogeneous(_measurementRecord)
        stb.Append(matrix(0, 0).ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(matrix(0, 1).ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(matrix(0, 2).ToString(StringTable.abr(534138849)))
        stb.AppendLine()
        stb.Append(matrix(1, 0).ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(matrix(1, 1).ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(matrix(1, 2).ToString(StringTable.abr(534138849)))
        stb.AppendLine()
        stb.Append(matrix(2, 0).ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(matrix(2, 1).ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(matrix(2, 2).ToString(StringTable.abr(534138849)))
        stb.AppendLine()
        stb.AppendLine()


        ' The second summary reorders the values to min, mean, first-error and adds no repeated
        ' value.
        stb.AppendLine(StringTable.abr(534147587))
        stb.AppendLine(StringTable.abr(534147618))
        stb.Append(_minDeviation.Z.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_meanDeviation.Z.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(_firstErrorRecord.Z.ToString(StringTable.abr(534138843)))
        stb.AppendLine()
        stb.AppendLine()


        ' The target pose is printed in the same layout as the measured pose: position, X/Y/Z
        ' angles, Z/Y/X angles, spherical and quaternion, but without a matrix.
        stb.AppendLine(StringTable.abr(534147673))
        stb.Append(Kinematics.TargetPose.PositionX.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.PositionY.ToString(StringTable.abr(534138843)))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.PositionZ.ToString(StringTable.abr(534138843)))
        stb.AppendLine()
        stb.Append(StringTable.abr(534148059))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.AngleX.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.AngleY.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.AngleZ.ToString(StringTable.abr(534138820)))
        stb.AppendLine()
        stb.Append(StringTable.abr(534148037))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.AngleZ.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.AngleY.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(Kinematics.TargetPose.AngleX.ToString(StringTable.abr(534138820)))
        ' spherical and quatPose are reused for the target pose, so the measured-pose values must already
        ' be appended by this point.
        spherical = Kinematics.ToSphericalPose(Kinematics.TargetPose)
        stb.AppendLine()
        stb.Append(StringTable.abr(534148083))
        stb.Append(ControlChars.Tab)
        stb.Append(spherical.Azimuth.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(spherical.Polar.ToString(StringTable.abr(534138820)))
        stb.Append(ControlChars.Tab)
        stb.Append(spherical.Twist.ToString(StringTable.abr(534138820)))
        quatPose = Kinematics.ToQuaternionPose(Kinematics.TargetPose)
        stb.AppendLine()
        stb.Append(StringTable.abr(534148093))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatW.ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatX.ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatY.ToString(StringTable.abr(534138849)))
        stb.Append(ControlChars.Tab)
        stb.Append(quatPose.QuatZ.ToString(StringTable.abr(534138849)))
        stb.AppendLine()
        stb.AppendLine()
        stb.AppendLine()
        ' DateTime.Now is appended through its default ToString, so the timestamp follows the
        ' current culture.
        stb.AppendLine(StringTable.abr(534147698))
        stb.Append(StringTable.abr(534147716))
        stb.Append(DateTime.Now)
        stb.AppendLine()
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534147744))
        stb.AppendLine()
        ' Each history row starts with a line break, so rows are separated from each other rather
        ' than terminated. The name comes first, then raw columns 7 to 12 as stored text, without
        ' reformatting.
        For Each lvitem As ListViewItem In GetHistoryList().Items
            stb.AppendLine()
            stb.Append(lvitem.Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(7).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(8).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(9).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(10).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(11).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(12).Text)

        Next

        ' Closes the last history row, or adds a blank line when the list is empty, before the
        ' result heading.
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534147796))
        stb.AppendLine()
        ' Result rows follow the same pattern, with the name and then raw columns 4 to 6. Each
        ' item needs at least 7 subitems.
        For Each lvitem As ListViewItem In GetResultList().Items
            stb.AppendLine()
            stb.Append(lvitem.Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(4).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(5).Text)
            stb.Append(ControlChars.Tab)
            stb.Append(lvitem.SubItems(6).Text)
        Next

        ' In the samples section the header line ends before the loop, and each row here is
        ' terminated by AppendLine, unlike the list rows above.
        stb.AppendLine()
        stb.AppendLine()
        stb.Append(StringTable.abr(534147790))
        stb.AppendLine()
        ' The index is 1-based: RobotSamples must have an element at each index from 1 to
        ' LinkCount, and index 0 is never read. With LinkCount = 6, six rows numbered 1 to 6 are
        ' written, each with W, X, Y, Z.
        For i As Integer = 1 To Kinematics.LinkCount
            stb.Append(i.ToString(StringTable.abr(534147384)))
            stb.Append(ControlChars.Tab)
            stb.Append(RobotSamples(i).W.ToString(StringTable.abr(534138843)))
            stb.Append(ControlChars.Tab)
            stb.Append(RobotSamples(i).X.ToString(StringTable.abr(534138843)))
            stb.Append(ControlChars.Tab)
            stb.Append(RobotSamples(i).Y.ToString(StringTable.abr(534138843)))
            stb.Append(ControlChars.Tab)
            stb.Append(RobotSamples(i).Z.ToString(StringTable.abr(534138843)))
            stb.AppendLine()
        Next
        ' Returns the whole report as one string; nothing is written to disk here.
        Return stb.ToString()
    End Function

    ''' <summary>
    ''' Produces the file export. Every separator is StringTable.abr(534147362) instead of a tab,
    ''' and every number has Kinematics.DecimalSeparator replaced by StringTable.abr(534144289).
    ''' Section order differs from the report: timestamp, history rows, result rows, link samples,
    ''' current position, deviations, measured pose with matrix, second deviation summary, target
    ''' pose.
    ''' </summary>
    Private Function BuildExportText() As String

        ' The timestamp block opens the file here, while the report puts it after the poses. It is
        ' not passed through the separator replacement.
        Dim stb As New StringBuilder(StringTable.abr(534147698))
        stb.AppendLine()
        stb.Append(StringTable.abr(534147716))
        stb.Append(DateTime.Now)
        stb.AppendLine()
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534147744))
        stb.AppendLine()
        ' Uses the raw history columns 7 to 12, which were written by Double.ToString, so the
        ' decimal replacement acts on unformatted numbers at full precision.
        For Each lvitem As ListViewItem In GetHistoryList().Items
            stb.AppendLine()
            stb.Append(lvitem.Text)
            stb.Append(StringTable.abr(534147362))
            ' Replace swaps every occurrence of Kinematics.DecimalSeparator in the stored text,
            ' not only the first one.
            stb.Append(lvitem.SubItems(7).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(8).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(9).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(10).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(11).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(12).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        Next

        ' Ends the last history row before the result heading, as in the report.
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534147796))
        stb.AppendLine()
        ' Result rows use raw columns 4 to 6 with the same separator and decimal replacement as
        ' the history rows.
        For Each lvitem As ListViewItem In GetResultList().Items
            stb.AppendLine()
            stb.Append(lvitem.Text)
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(4).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(5).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(lvitem.SubItems(6).Text.Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        Next

        stb.AppendLine()
        stb.AppendLine()
        ' The samples header is appended without a line break, because each sample row below
        ' begins with AppendLine. The last row is closed at the AppendLine after the loop.
        stb.Append(StringTable.abr(534147790))
        For i As Integer = 1 To Kinematics.LinkCount
            stb.AppendLine()
            ' The row number uses format 534147384, as in the report, and is not passed through
            ' the decimal replacement.
            stb.Append(i.ToString(StringTable.abr(534147384)))
            stb.Append(StringTable.abr(534147362))
            ' Each value is first formatted with the position format and then has its decimal
            ' separator replaced, in that order. Replacing before formatting would have no effect,
            ' because a Double carries no separator.
            stb.Append(RobotSamples(i).W.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(RobotSamples(i).X.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(RobotSamples(i).Y.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
            stb.Append(StringTable.abr(534147362))
            stb.Append(RobotSamples(i).Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        Next

        stb.AppendLine()
        stb.AppendLine()

        ' From here on, the pose and deviation sections repeat the report's content, converted to
        ' this file's separator and decimal rules.
        stb.AppendLine(StringTable.abr(534147956))
        stb.Append(CurrentPose.PositionX.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(CurrentPose.PositionY.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(CurrentPose.PositionZ.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534147946))
        ' This sub-heading uses a different StringTable entry from the report's (534147968), while
        ' the four values keep the same order: mean, first-error, min, mean.
        stb.AppendLine(StringTable.abr(534147373))
        stb.Append(_meanDeviation.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_firstErrorRecord.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_minDeviation.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_meanDeviation.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.AppendLine()


        stb.AppendLine(StringTable.abr(534148028))
        stb.Append(_measurementRecord.PositionX.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_measurementRecord.PositionY.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_measurementRecord.PositionZ.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        ' Row labels here are different StringTable entries from the report's (534148059 and the
        ' others), and no separator string is appended after them before the first value.
        stb.Append(StringTable.abr(534147402))
        stb.Append(_measurementRecord.AngleX.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_measurementRecord.AngleY.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_measurementRecord.AngleZ.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.Append(StringTable.abr(534147446))
        stb.Append(_measurementRecord.AngleZ.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_measurementRecord.AngleY.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_measurementRecord.AngleX.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        ' Same conversions as the report: spherical as Azimuth/Polar/Twist and quaternion as
        ' W/X/Y/Z, both from _measurementRecord.
        Dim spherical As Kinematics.SphericalPose = Kinematics.ToSphericalPose(_measurementRecord)
        stb.AppendLine()
        stb.Append(StringTable.abr(534147430))
        stb.Append(spherical.Azimuth.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(spherical.Polar.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(spherical.Twist.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))

        Dim quatPose As Kinematics.QuaternionPose = Kinematics.ToQuaternionPose(_measurementRecord)
        stb.AppendLine()
        stb.Append(StringTable.abr(534147474))
        stb.Append(quatPose.QuatW.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(quatPose.QuatX.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(quatPose.QuatY.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(quatPose.QuatZ.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.AppendLine()
        stb.AppendLine(StringTable.abr(534148073))
        ' As in the report, only the 3x3 block at indices 0 to 2 is exported.
        Dim matrix As Double(,) = Kinematics.PoseToHomogeneous(_measurementRecord)
        stb.Append(matrix(0, 0).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(matrix(0, 1).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(matrix(0, 2).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.Append(matrix(1, 0).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(matrix(1, 1).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(matrix(1, 2).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.Append(matrix(2, 0).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(matrix(2, 1).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(matrix(2, 2).ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.AppendLine()

        ' The second summary uses min, mean, first-error, with a heading entry that differs from
        ' the report's.
        stb.AppendLine(StringTable.abr(534147587))
        stb.AppendLine(StringTable.abr(534147456))
        stb.Append(_minDeviation.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_meanDeviation.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(_firstErrorRecord.Z.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.AppendLine()

        ' The target pose comes last and has no matrix block; the final AppendLine ends its
        ' quaternion row.
        stb.AppendLine(StringTable.abr(534147673))
        stb.Append(Kinematics.TargetPose.PositionX.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(Kinematics.TargetPose.PositionY.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(Kinematics.TargetPose.PositionZ.ToString(StringTable.abr(534138843)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.Append(StringTable.abr(534147402))
        stb.Append(Kinematics.TargetPose.AngleX.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(Kinematics.TargetPose.AngleY.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(Kinematics.TargetPose.AngleZ.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        stb.Append(StringTable.abr(534147446))
        stb.Append(Kinematics.TargetPose.AngleZ.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(Kinematics.TargetPose.AngleY.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(Kinematics.TargetPose.AngleX.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        ' spherical and quatPose are reused for the target pose after the measured-pose lines are written.
        spherical = Kinematics.ToSphericalPose(Kinematics.TargetPose)
        stb.AppendLine()
        stb.Append(StringTable.abr(534147430))
        stb.Append(spherical.Azimuth.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(spherical.Polar.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(spherical.Twist.ToString(StringTable.abr(534138820)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        quatPose = Kinematics.ToQuaternionPose(Kinematics.TargetPose)
        stb.AppendLine()
        stb.Append(StringTable.abr(534147474))
        stb.Append(quatPose.QuatW.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(quatPose.QuatX.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(quatPose.QuatY.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.Append(StringTable.abr(534147362))
        stb.Append(quatPose.QuatZ.ToString(StringTable.abr(534138849)).Replace(Kinematics.DecimalSeparator, StringTable.abr(534144289)))
        stb.AppendLine()
        ' Returns the export text; ExportReport writes it with File.WriteAllText, which replaces
        ' any existing file of the same name.
        Return stb.ToString()

    End Function

#End Region

End Class
