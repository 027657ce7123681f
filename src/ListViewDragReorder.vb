' Reorders the items of a ListView by drag and drop within it. BeginItemDrag records the first
' selected index and the source list, then starts a Move drag that carries the selected items.
' HandleDragEnter and HandleDragOver grant Move only for data in the StringTable.abr(534129954)
' format. HandleDragOver also draws a red insertion marker and starts or stops a timer that
' scrolls the source list while the cursor is near its top or bottom edge. ReorderDroppedItems
' moves the selection to the item under the cursor, and InvalidateView stops scrolling and
' repaints; module fields carry the drag state between these calls.
Option Explicit On
Module ListViewDragReorder

    ''' <summary>
    ''' Sent as the wParam of WM_VSCROLL on each timer tick. It is 0 (scroll a line up) near the top
    ''' edge and 1 (scroll a line down) near the bottom edge.
    ''' </summary>
    Private scrollDirection As Integer

    Private dropTargetItem As ListViewItem

    ''' <summary>
    ''' Index of the item the marker was last drawn for. HandleDragOver compares against it so that
    ''' the control refreshes only when the target item changes.
    ''' </summary>
    Private lastHighlightIndex As Integer

    ''' <summary>
    ''' Ticks every 100 ms while enabled, and each tick scrolls dragSourceListView one step in
    ''' scrollDirection.
    ''' </summary>
    Private WithEvents tmrLVScroll As New Timer

    Private dragSourceListView As ListView

    ''' <summary>
    ''' First selected index when the drag began. HandleDragOver uses it to decide whether the
    ''' marker goes after or before the target item.
    ''' </summary>
    Private dragStartIndex As Integer

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer

    Public Sub ReorderDroppedItems(ByVal listView As ListView, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Scrolling stops on every drop, including drops that move nothing.
        tmrLVScroll.Enabled = False
        'If all is well... (a drop of other data, such as files, moves no item)
        If Not listView.SelectedItems.Count = 0 AndAlso e.Data.GetDataPresent(StringTable.abr(534129954)) Then
            'Locate the dragged item in the ListView based upon the
            'coordinates of the cursor relative to the ListView's workspace.
            Dim targetItem As ListViewItem = listView.GetItemAt(listView.PointToClient(New Point(e.X, e.Y)).X, listView.PointToClient(New Point(e.X, e.Y)).Y)

            If Not targetItem Is Nothing Then
                Dim savedView As View = View.LargeIcon

                Dim targetIndex As Integer = targetItem.Index

                Dim draggedItems(listView.SelectedItems.Count) As ListViewItem

                Dim itemIndex As Integer

                ' The selection is copied first because each Remove below changes SelectedItems.
                For itemIndex = 0 To listView.SelectedItems.Count - 1
                    draggedItems(itemIndex) = listView.SelectedItems.Item(itemIndex)
                Next

                For itemIndex = 0 To listView.SelectedItems.Count - 1

                    Dim draggedItem As ListViewItem = draggedItems(itemIndex)

                    Dim insertIndex As Integer = targetIndex

                    ' Dropping an item onto its own position ends the whole drop with only a
                    ' repaint.
                    If insertIndex = draggedItem.Index Then
                        listView.Invalidate()
                        Exit Sub
                    Else
                        ' Moving down, the clone is inserted one past the target. For example,
                        ' item 1 dropped on 4 is inserted at 5; removing the original at 1 then
                        ' leaves the clone at 4.
                        If draggedItem.Index < insertIndex Then
                            insertIndex = insertIndex + 1
                        Else
                            ' Moving up, the insert index is the target plus the item's place in
                            ' the selection, so several items keep their order. For example, item
                            ' 5 dropped on 2 with itemIndex 0 is inserted at 2, which pushes the
                            ' original to 6 before it is removed.
                            insertIndex = targetIndex + itemIndex
                        End If

                        Dim clonedItem As ListViewItem = CType(draggedItem.Clone, ListViewItem)

                        ' In icon views the insert happens while the control is hidden and in List
                        ' view, and the icon view is restored afterwards.
                        If listView.View = View.LargeIcon Or listView.View = View.SmallIcon Then
                            'WORKAROUND FOR ListView FLICKER
                            savedView = listView.View

                            listView.Visible = False

                            listView.View = View.List

                            listView.Items.Insert(insertIndex, clonedItem)

                            listView.View = savedView

                            listView.Visible = True
                            '/WORKAROUND FOR ListView FLICKER
                        Else
                            listView.Items.Insert(insertIndex, clonedItem)
                        End If

                        ' Removing the original after the insert leaves the clone in its place in
                        ' the order.
                        listView.Items.Remove(draggedItem)
                        'Ensure that the newly inserted item is in view
                        listView.EnsureVisible(targetIndex)

                        ' Selects whatever item now sits at the target index.
                        listView.Items(targetIndex).Selected = True

                        listView.Focus()
                    End If
                Next

            End If

        End If
    End Sub

    Public Sub HandleDragEnter(ByVal e As System.Windows.Forms.DragEventArgs)
        For formatIndex As Integer = 0 To e.Data.GetFormats.Length - 1
            If e.Data.GetFormats(formatIndex).Equals(StringTable.abr(534129954)) Then
                e.Effect = DragDropEffects.Move
            End If
        Next
    End Sub

    Public Sub HandleDragOver(ByVal listView As ListView, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim clientPoint As New Point(0, 0)

        ' The interval is set on every DragOver, but the timer only runs when the cursor is within
        ' half a font height of an edge.
        tmrLVScroll.Interval = 100

        clientPoint.X = e.X

        clientPoint.Y = e.Y

        clientPoint = listView.PointToClient(clientPoint)

        dropTargetItem = listView.GetItemAt(clientPoint.X, clientPoint.Y)

        ' For a font height of 13, 13\2 = 6, so Y ≤ 6 scrolls up; with a client height of 200, Y ≥
        ' 194 scrolls down.
        If clientPoint.Y <= listView.Font.Height \ 2 Then
            scrollDirection = 0

            tmrLVScroll.Enabled = True
        ElseIf clientPoint.Y >= (listView.ClientSize.Height - listView.Font.Height \ 2) Then
            scrollDirection = 1

            tmrLVScroll.Enabled = True
        Else
            tmrLVScroll.Enabled = False
        End If

        ' Other data keeps the effect that DragEnter gave it.
        If e.Data.GetDataPresent(StringTable.abr(534129954)) Then e.Effect = DragDropEffects.Move

        clientPoint.X = e.X

        clientPoint.Y = e.Y

        clientPoint = listView.PointToClient(clientPoint)

        dropTargetItem = listView.GetItemAt(clientPoint.X, clientPoint.Y)

        Dim g As Graphics = listView.CreateGraphics

        Dim markerColor As Color = Color.Red

        Dim markerPen As New Pen(markerColor, 2)

        Dim markerBrush As New SolidBrush(markerColor)

        ' No marker is drawn when the list is empty or the cursor is over no item.
        If listView.Items.Count = 0 Or dropTargetItem Is Nothing Then
            g.Dispose()
            markerPen.Dispose()
            markerBrush.Dispose()
            Exit Sub
        ElseIf listView.View = View.Details Or listView.View = View.List Then
            With dropTargetItem

                ' An after-target marker matches ReorderDroppedItems, which puts a downward-moved
                ' item after its target.
                If .Index > dragStartIndex Then
                    Dim bounds As Rectangle = .Bounds

                    ' A horizontal line runs along the row's bottom edge across the control's
                    ' width, with a 5-pixel triangle at each end pointing inward.
                    g.DrawLine(markerPen, New Point(bounds.X, bounds.Y + bounds.Height), New Point(bounds.X + listView.Bounds.Width, bounds.Y + bounds.Height))

                    g.FillPolygon(markerBrush, New Point() {New Point(bounds.X, bounds.Y + bounds.Height - 5), New Point(bounds.X + 5, bounds.Y + bounds.Height), New Point(bounds.X, bounds.Y + bounds.Height + 5)})

                    g.FillPolygon(markerBrush, New Point() {New Point(listView.Bounds.Width - 4, bounds.Y + bounds.Height - 5), New Point(listView.Bounds.Width - 9, bounds.Y + bounds.Height), New Point(listView.Bounds.Width - 4, bounds.Y + bounds.Height + 5)})
                Else
                    Dim bounds As Rectangle = .Bounds

                    ' Same shape as above, but drawn on the row's top edge to show insertion
                    ' before the target.
                    g.DrawLine(markerPen, New Point(bounds.X, bounds.Y), New Point(bounds.X + listView.Bounds.Width, bounds.Y))

                    g.FillPolygon(markerBrush, New Point() {New Point(bounds.X, bounds.Y - 5), New Point(bounds.X + 5, bounds.Y), New Point(bounds.X, bounds.Y + 5)})

                    g.FillPolygon(markerBrush, New Point() {New Point(listView.Bounds.Width - 4, bounds.Y - 5), New Point(listView.Bounds.Width - 9, bounds.Y), New Point(listView.Bounds.Width - 4, bounds.Y + 5)})
                End If

            End With
        Else
            With dropTargetItem

                ' Icon views use a vertical line on the item's right edge, capped by triangles at
                ' its top and bottom.
                If .Index > dragStartIndex Then
                    Dim bounds As Rectangle = .Bounds

                    g.DrawLine(markerPen, New Point(bounds.X + bounds.Width, bounds.Y), New Point(bounds.X + bounds.Width, bounds.Y + bounds.Height))

                    g.FillPolygon(markerBrush, New Point() {New Point(bounds.X + bounds.Width - 5, bounds.Y), New Point(bounds.X + bounds.Width + 5, bounds.Y), New Point(bounds.X + bounds.Width, bounds.Y + 5)})

                    g.FillPolygon(markerBrush, New Point() {New Point(bounds.X + bounds.Width - 5, bounds.Y + bounds.Height), New Point(bounds.X + bounds.Width + 5, bounds.Y + bounds.Height), New Point(bounds.X + bounds.Width, bounds.Y + bounds.Height - 5)})
                Else
                    Dim bounds As Rectangle = .Bounds

                    ' For insertion before the target, the vertical marker is drawn on the item's
                    ' left edge.
                    g.DrawLine(markerPen, New Point(bounds.X, bounds.Y), New Point(bounds.X, bounds.Y + bounds.Height))

                    g.FillPolygon(markerBrush, New Point() {New Point(bounds.X - 5, bounds.Y), New Point(bounds.X + 5, bounds.Y), New Point(bounds.X, bounds.Y + 5)})

                    g.FillPolygon(markerBrush, New Point() {New Point(bounds.X - 5, bounds.Y + bounds.Height), New Point(bounds.X + 5, bounds.Y + bounds.Height), New Point(bounds.X, bounds.Y + bounds.Height - 5)})
                End If

            End With
        End If
        g.Dispose()
        markerPen.Dispose()
        markerBrush.Dispose()

        ' The BeginUpdate/EndUpdate pair runs only when the target index changes, so the control
        ' refreshes once per new target instead of on every DragOver.
        If Not IsNothing(dropTargetItem) AndAlso Not lastHighlightIndex = dropTargetItem.Index Then
            listView.BeginUpdate()
            listView.EndUpdate()
            lastHighlightIndex = dropTargetItem.Index
        End If

    End Sub

    Public Sub BeginItemDrag(ByVal listView As ListView)
        ' Requires at least one selected item, because SelectedIndices must have an item 0.
        dragStartIndex = listView.SelectedIndices.Item(0)
        dragSourceListView = listView
        ' The SelectedItems collection itself is passed as the drag data. DoDragDrop returns only
        ' after the drag completes or is cancelled.
        listView.DoDragDrop(listView.SelectedItems, DragDropEffects.Move)
    End Sub

    Public Sub InvalidateView(ByVal listView As ListView)
        ' Stops scrolling and repaints the control, which clears markers drawn directly through
        ' CreateGraphics.
        tmrLVScroll.Enabled = False
        listView.Invalidate()
    End Sub

    Private Sub ScrollControl(ByRef target As Control, ByRef direction As Integer)
        Const WM_VSCROLL As Integer = &H115
        Try
            ' Any exception from the send is caught and ignored, so a failed scroll leaves the
            ' drag running.
            SendMessage(target.Handle.ToInt32, WM_VSCROLL, direction, VariantType.Null)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmrLVScroll_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrLVScroll.Tick
        ' Scrolls the list recorded by BeginItemDrag, not the list passed to HandleDragOver.
        ScrollControl(dragSourceListView, scrollDirection)
    End Sub
End Module
