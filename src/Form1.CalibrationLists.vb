' Manages the two calibration point lists: clearing the project, importing dropped files into
' either list, drawing a placeholder picture in an empty list, and checking the lists before an
' alignment is started. Every path that changes the lists ends in ResetCalibrationListViews. That
' method rebuilds the captions and placeholders, checks the point counts, and copies the list
' cells into the Kinematics arrays and the form's slot arrays. It then starts RunAlignment in the
' background. The flags _isFitting and _cancelRequested are shared with that background run.
Imports System.IO

Partial Public Class Form1
    Inherits Form

    Friend WithEvents remainingMeasurementsBox As TextBox
    Friend WithEvents printDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents printPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents testMenuItem As ToolStripMenuItem
    Friend WithEvents testMenuItem1 As ToolStripMenuItem
    Friend WithEvents backButton As Button
    Friend WithEvents coordLabel As Label


#Region " Control Events "
    ''' <summary>
    ''' Clears the whole project, then shows the data-source page on the side panel.
    ''' </summary>
    Private Sub AdministratorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResetProject()
        GetDataSource.ShowPage(GetSidePanel, False)
    End Sub

    ''' <summary>
    ''' Clear all project fields and both point lists
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetProject()
        ' The fields are reset and both lists are emptied before the list refresh runs. The
        ' refresh therefore sees zero items on each side: it draws both placeholders, hides
        ' coordLabel and starts no alignment.
        ResetCalibrationFields()
        GetResultList.Items.Clear()
        GetHistoryList.Items.Clear()
        ResetCalibrationListViews()
        ResetCalibrationFields()
        ReportPath = Localizer.FormatTranslated(StringTable.abr(534143428), Nothing)
        UpdateTitle()

        ' Saving is enabled again so the emptied project can be written out.
        btnSave.Enabled = True
        btnSaveAs.Enabled = True
    End Sub

    ''' <summary>
    ''' Clear all project fields
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetCalibrationFields()
        ' The threshold box is not left blank; it is filled from GetNameSuffix, while every other
        ' field is emptied.
        DatePicker1.Value = Today
        GetThresholdBox.Text = GetNameSuffix()
        GetInputBox.Text = String.Empty
        GetNoteBox.Text = String.Empty
        GetOutputBox.Text = String.Empty
        GetCommentBox.Text = String.Empty
        GetScaleBox.Text = String.Empty
        GetOffsetBox.Text = String.Empty
        Selector1.Text = String.Empty
        GetParameterBox.Text = String.Empty
        GetLimitBox.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Respond to drop files in the point ListViews
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CalibrationLV_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' If the user declines to discard existing results, a method named in the string table is
        ' called on the source list by late binding. The handler then leaves before any reordering
        ' or importing.
        If Not CalibrationReadyToCheck() Then
            CallByName(sender, StringTable.abr(534143476), CallType.Method)
            Exit Sub
        End If

        Dim lvData As ListView = CType(sender, ListView)
        ' Reordering is applied first, so a drag of items within the list is handled even when no
        ' files were dropped.
        ListViewDragReorder.ReorderDroppedItems(lvData, e)

        ' GetData returns Nothing when the drop does not carry this format, as in a plain item
        ' reorder; only the list refresh is then needed.
        Dim strListViewFiles As String() = CType(e.Data.GetData(StringTable.abr(534143463), False), String())
        If strListViewFiles Is Nothing Then
            ResetCalibrationListViews()
            Exit Sub
        End If

        'Check File type and add.
        If sender Is GetHistoryList Then
            For f As Integer = 0 To strListViewFiles.Length - 1
                ' GetExtension includes the leading dot, and the result is lowercased before
                ' matching. A file whose extension matches no case is skipped without a message.
                Select Case Path.GetExtension(strListViewFiles(f).ToString).ToLower
                    Case StringTable.abr(534142996)
                        If Not GetOptionRadioA.Checked Then
                            If MessageBox.Show(
                                Localizer.FormatTranslated(StringTable.abr(534142977), New String() {StringTable.abr(534139189), StringTable.abr(534139189)}),
                                ProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                        End If

                        LoadKeyValuePoints(strListViewFiles(f).ToString)
                    Case StringTable.abr(534143115), StringTable.abr(534143156)
                        If Not GetOptionRadioB.Checked Then
                            If MessageBox.Show(
                                Localizer.FormatTranslated(StringTable.abr(534142977), New String() {StringTable.abr(534139181), StringTable.abr(534139181)}),
                                ProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                        End If

                        LoadLabeledPoints(strListViewFiles(f).ToString)
                    Case StringTable.abr(534143137)
                        If Not GetOptionRadioD.Checked Then
                            If MessageBox.Show(
                                Localizer.FormatTranslated(StringTable.abr(534142977), New String() {StringTable.abr(534139204), StringTable.abr(534139204)}),
                                ProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                        End If

                        ImportProgramFile(strListViewFiles(f).ToString)
                    Case StringTable.abr(534143146), StringTable.abr(534143188)
                        If Not GetOptionRadioC.Checked Then
                            If MessageBox.Show(
                                Localizer.FormatTranslated(StringTable.abr(534142977), New String() {StringTable.abr(534139233), StringTable.abr(534139233)}),
                                ProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                        End If

                        ImportMeasurementLog(strListViewFiles(f).ToString)
                End Select
                ' This runs for every dropped file, matched or not, so _currentDirectory ends as
                ' the folder of the last file in the drop.
                _currentDirectory = Path.GetDirectoryName(strListViewFiles(f).ToString)
            Next
        Else
            ' The result list accepts three file types and asks no question. One of its extensions
            ' also appears in the history branch, but here it goes to LoadTabDelimitedPoints.
            For f As Integer = 0 To strListViewFiles.Length - 1
                Select Case Path.GetExtension(strListViewFiles(f).ToString).ToLower
                    Case StringTable.abr(534143198)
                        LoadPointTable(strListViewFiles(f).ToString)
                    Case StringTable.abr(534143179)
                        LoadPointFile(strListViewFiles(f).ToString)
                    Case StringTable.abr(534142996)
                        LoadTabDelimitedPoints(strListViewFiles(f).ToString)
                End Select
                _currentDirectory = Path.GetDirectoryName(strListViewFiles(f).ToString)
            Next
        End If

        ' One refresh after all files are loaded updates the captions and placeholders, and starts
        ' an alignment if the lists now pass the checks.
        ResetCalibrationListViews()
    End Sub

    ''' <summary>
    ''' Lets the reorder helper repaint the list when a drag leaves it.
    ''' </summary>
    Private Sub CalibrationLV_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lvData As ListView = CType(sender, ListView)
        ListViewDragReorder.InvalidateView(lvData)
    End Sub

    ''' <summary>
    ''' Hands each drag-over to the reorder helper, which works on the list and the event args.
    ''' </summary>
    Private Sub CalibrationLV_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lvData As ListView = CType(sender, ListView)
        ListViewDragReorder.HandleDragOver(lvData, e)
    End Sub

    ''' <summary>
    ''' Starts an item drag inside the list through the reorder helper.
    ''' </summary>
    Private Sub CalibrationLV_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        Dim lvData As ListView = CType(sender, ListView)
        ListViewDragReorder.BeginItemDrag(lvData)
    End Sub

    ''' <summary>
    ''' Update Mouse icon while hovering
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CalibrationLV_DragEnter_Left(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only file drops get a visible effect; any other data shows no drop icon.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None 'No acceptable Files,do not show icon
        End If
        ' Reads a property of a property of the sender by late binding. When that value is above
        ' zero, the reorder helper receives e after Effect has been chosen above.
        If CallByName(CallByName(sender, StringTable.abr(534143220), CallType.Get), StringTable.abr(534143208), CallType.Get) > 0 Then
            ListViewDragReorder.HandleDragEnter(e)
        End If
    End Sub

    ''' <summary>
    ''' Ask the user before existing results are discarded
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CalibrationReadyToCheck() As Boolean
        ' OrElse skips the question when AllowEmpty is False, so no dialog appears unless there are
        ' results to lose.
        Return Not GetChartPanel.AllowEmpty OrElse MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534144788), Nothing), Localizer.FormatTranslated(StringTable.abr(534144937), Nothing), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
    End Function

    ''' <summary>
    ''' Reset view port if the listview is empty
    ''' </summary>
    ''' <param name="lvListView"></param>
    ''' <remarks></remarks>
    Private Sub SetViewPortImage(ByRef lvListView As ListView)
        ' Draws a bitmap the size of the list: a white background, a 100×100 icon, and two gray
        ' text lines centred across the width. For a 300×200 list the icon sits at (100, 20) and
        ' the text lines start at y 128 and 146. A 120-pixel-wide line starts at x 90. A list with
        ' zero width or height makes the Bitmap constructor throw.
        lvListView.BackgroundImageTiled = False
        Dim Bmp As New System.Drawing.Bitmap(lvListView.Width, lvListView.Height)
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bmp)

        g.Clear(Color.White)

        g.DrawImage(ResourceStrings.GetEmptyListImage(), CInt(lvListView.Width / 2 - 50), CInt(lvListView.Height / 2 - 80), 100, 100)

        Dim fontSize As SizeF = g.MeasureString(Localizer.FormatTranslated(StringTable.abr(534144989), Nothing), Me.Font)
        Dim WidthAidPosition As Integer = CInt(fontSize.Width)
        g.DrawString(Localizer.FormatTranslated(StringTable.abr(534144989), Nothing), Me.Font, Brushes.Gray, CInt(lvListView.Width / 2 - (WidthAidPosition / 2)), CInt(lvListView.Height / 2 + 28))

        ' The second line includes Kinematics.MaxDimension, so the placeholder shows the current
        ' point limit.
        fontSize = g.MeasureString(Localizer.FormatTranslated(StringTable.abr(534145010), New String() {Kinematics.MaxDimension.ToString}), Me.Font)
        WidthAidPosition = CInt(fontSize.Width)

        g.DrawString(Localizer.FormatTranslated(StringTable.abr(534145010), New String() {Kinematics.MaxDimension.ToString}), Me.Font, Brushes.Gray, CInt(lvListView.Width / 2 - (WidthAidPosition / 2)), CInt(lvListView.Height / 2 + 46))

        ' Only the Graphics object is released here. The bitmap becomes the list's background and
        ' is disposed by ResetCalibrationListViews before it is replaced.
        g.Dispose()
        lvListView.BackgroundImage = Bmp
    End Sub

    ''' <summary>
    ''' Resets the result fields, checks the point lists and starts the alignment
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetCalibrationListViews()

        ' The result boxes and LinkCount are cleared first. A refresh that fails the checks
        ' therefore leaves no values or link count from an earlier run.
        Input5.Text = String.Empty
        Input11.Text = String.Empty
        Input12.Text = String.Empty
        Input6.Text = String.Empty
        Input7.Text = String.Empty
        Input8.Text = String.Empty
        Kinematics.LinkCount = 0

        Grid3.BringToFront()
        GetChartPanel.AllowEmpty = False

        ' Each caption becomes a prefix, the count, then the tail of its current text from the
        ' marker onward. The caption must already contain the marker, because IndexOf gives -1
        ' without it and Substring(-1) throws. The history caption counts the history list; the
        ' history label counts the result list.
        GetHistoryCaption.Text = StringTable.abr(534145005) & GetHistoryList.Items.Count &
            GetHistoryCaption.Text.Substring(GetHistoryCaption.Text.IndexOf(StringTable.abr(534144533)))
        GetHistoryLabel.Text = StringTable.abr(534145005) & GetResultList.Items.Count &
            GetHistoryLabel.Text.Substring(GetHistoryLabel.Text.IndexOf(StringTable.abr(534144533)))

        ' Old backgrounds are disposed before being dropped, which frees the bitmaps made by
        ' SetViewPortImage. New placeholders are drawn only for lists that are now empty.
        If GetHistoryList.BackgroundImage IsNot Nothing Then GetHistoryList.BackgroundImage.Dispose()
        If GetResultList.BackgroundImage IsNot Nothing Then GetResultList.BackgroundImage.Dispose()
        GetHistoryList.BackgroundImage = Nothing
        GetResultList.BackgroundImage = Nothing

        'Re-draw display in empty listviews
        If GetHistoryList.Items.Count = 0 Then
            SetViewPortImage(GetHistoryList)
        End If

        If GetResultList.Items.Count = 0 Then
            SetViewPortImage(GetResultList)
        End If

        Dim dblDifference As Double
        Dim dblMaxAngleX, dblMaxAngleY, dblMaxAngleZ As Double

        ' An alignment needs both lists to have at least 3 and at most MaxDimension points, with
        ' equal counts. Anything else takes this branch and only updates coordLabel.
        If GetHistoryList.Items.Count < 3 OrElse GetResultList.Items.Count < 3 OrElse
            GetHistoryList.Items.Count <> GetResultList.Items.Count OrElse
            GetHistoryList.Items.Count > Kinematics.MaxDimension OrElse GetResultList.Items.Count > Kinematics.MaxDimension Then

            GetResultPanel.AllowEmpty = False

            If GetHistoryList.Items.Count = 0 AndAlso GetResultList.Items.Count = 0 Then
                coordLabel.Visible = False
            End If

            ' The messages are set in turn, so a later one overwrites an earlier one. With 2 and 5
            ' points, the mismatch text is replaced by the too-few text. With 0 and 5, only the
            ' mismatch text shows, because an empty list does not count as too few. With 0 and 0,
            ' the label is hidden.
            If GetHistoryList.Items.Count <> GetResultList.Items.Count Then
                coordLabel.Text = StringTable.abr(534144541) & Localizer.FormatTranslated(StringTable.abr(534144524), Nothing)
                coordLabel.Visible = True
            End If

            If GetHistoryList.Items.Count > Kinematics.MaxDimension OrElse GetResultList.Items.Count > Kinematics.MaxDimension Then
                coordLabel.Text = StringTable.abr(534144541) & Localizer.FormatTranslated(StringTable.abr(534144643), New String() {Kinematics.MaxDimension.ToString})
                coordLabel.Visible = True
            End If

            If GetHistoryList.Items.Count < 3 AndAlso GetHistoryList.Items.Count > 0 OrElse
                GetResultList.Items.Count < 3 AndAlso GetResultList.Items.Count > 0 Then
                coordLabel.Text = StringTable.abr(534144541) & Localizer.FormatTranslated(StringTable.abr(534144716), New String() {StringTable.abr(534144313)})
                coordLabel.Visible = True
                Exit Sub
            End If
        Else
            coordLabel.Visible = False
            GetResultPanel.AllowEmpty = True

            ' While a fit is running, this loop keeps setting _cancelRequested. Once _isFitting
            ' turns False, the flag is cleared so the new run does not start cancelled.
            While _isFitting
                _cancelRequested = True
            End While
            _cancelRequested = False

            ' The arrays are indexed from 1 while list items start at 0, so slot i reads item i-1.
            ' Each array needs at least LinkCount+1 elements; the check above keeps LinkCount at
            ' or below MaxDimension.
            Kinematics.LinkCount = GetHistoryList.Items.Count

            For i As Integer = 1 To Kinematics.LinkCount
                ' History columns 7 to 12 hold position X/Y/Z and angles X/Y/Z; result columns 4
                ' to 6 hold position X/Y/Z. A separator from the string table is replaced with
                ' Kinematics.DecimalSeparator before CDbl, which parses by the current culture.
                ' Text that still will not parse throws.
                _coordinateSlots(i).PositionX = CDbl(GetHistoryList.Items(i - 1).SubItems(7).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                _coordinateSlots(i).PositionY = CDbl(GetHistoryList.Items(i - 1).SubItems(8).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                _coordinateSlots(i).PositionZ = CDbl(GetHistoryList.Items(i - 1).SubItems(9).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                _coordinateSlots(i).AngleX = CDbl(GetHistoryList.Items(i - 1).SubItems(10).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                _coordinateSlots(i).AngleY = CDbl(GetHistoryList.Items(i - 1).SubItems(11).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                _coordinateSlots(i).AngleZ = CDbl(GetHistoryList.Items(i - 1).SubItems(12).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                Kinematics.JointPoses(i) = _coordinateSlots(i)

                Kinematics.DhParams(i).PositionX = CDbl(GetResultList.Items(i - 1).SubItems(4).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                Kinematics.DhParams(i).PositionY = CDbl(GetResultList.Items(i - 1).SubItems(5).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                Kinematics.DhParams(i).PositionZ = CDbl(GetResultList.Items(i - 1).SubItems(6).Text.Replace(StringTable.abr(534144289), Kinematics.DecimalSeparator))
                _referencePoses(i) = Kinematics.DhParams(i)

                ' The first column of the history list becomes the label for point i.
                LabelNames(i) = GetHistoryList.Items(i - 1).Text
            Next

            ' Every ordered pair is visited, so each pair is checked twice. Identical positions
            ' are tested first, so they get their own message instead of the distance message. A
            ' pair closer than 10 stops the refresh and reports both indexes and the distance. For
            ' example, points 1 and 3 at 6.2 apart show 1, 3 and 6.2, and no alignment is started.
            For i As Integer = 1 To Kinematics.LinkCount
                For j As Integer = 1 To Kinematics.LinkCount
                    If i <> j Then
                        If Kinematics.JointPoses(i).PositionX = Kinematics.JointPoses(j).PositionX And
                            Kinematics.JointPoses(i).PositionY = Kinematics.JointPoses(j).PositionY And
                            Kinematics.JointPoses(i).PositionZ = Kinematics.JointPoses(j).PositionZ Then
                            MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534144297), New String() {CStr(i), CStr(j)}),
                                            StringTable.abr(534144364), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        If Kinematics.PositionDistance(Kinematics.JointPoses(i), Kinematics.JointPoses(j)) < 10 Then
                            MessageBox.Show(Localizer.FormatTranslated(StringTable.abr(534144411), New String() {CStr(i), CStr(j), Kinematics.PositionDistance(Kinematics.JointPoses(i), Kinematics.JointPoses(j)).ToString}),
                                            StringTable.abr(534144364), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        dblDifference = Kinematics.JointPoses(i).AngleX - Kinematics.JointPoses(j).AngleX
                        If dblDifference < 0 Then
                            dblDifference *= -1
                        End If
                        If dblDifference > dblMaxAngleX Then
                            dblMaxAngleX = dblDifference
                        End If

                        dblDifference = Kinematics.JointPoses(i).AngleY - Kinematics.JointPoses(j).AngleY
                        If dblDifference < 0 Then
                            dblDifference *= -1
                        End If
                        If dblDifference > dblMaxAngleY Then
                            dblMaxAngleY = dblDifference
                        End If

                        dblDifference = Kinematics.JointPoses(i).AngleZ - Kinematics.JointPoses(j).AngleZ
                        If dblDifference < 0 Then
                            dblDifference *= -1
                        End If
                        If dblDifference > dblMaxAngleZ Then
                            dblMaxAngleZ = dblDifference
                        End If
                    End If
                Next
            Next

            ' The alignment is reached only when every pair passes. BeginInvoke returns at once,
            ' so the refresh ends while the fit runs in the background.
            Dim alignment As New RefreshCallback(AddressOf RunAlignment)
            ' RunAlignment runs on a thread-pool thread. UpdateDisplayOnUiThread is called on that
            ' thread when it ends.
            alignment.BeginInvoke(New AsyncCallback(AddressOf UpdateDisplayOnUiThread), Nothing)
        End If
    End Sub
#End Region
End Class
