Imports BrightIdeasSoftware
Imports SFDL.LoaderExtensions

Public Class Ctr_TabPage

    ''' <summary>
    ''' Registered as the list's CheckStateGetter in Ctr_TabPage_Load, so the checkbox of each row
    ''' shows the Checked value stored on its OLV_Item instead of state kept by the list itself.
    ''' </summary>
    Friend Function CheckStateEventGetter(ByVal row As Object) As CheckState

        Dim FileItem As OLV_Item

        ' This default is what gets returned when the cast fails or the row is Nothing, because
        ' the Catch block swallows the exception.
        CheckStateEventGetter = CheckState.Unchecked

        Try

            ' A row that is not an OLV_Item makes DirectCast throw, which falls through to the
            ' Unchecked default; a Nothing row passes the cast and is caught by the check below.
            FileItem = DirectCast(row, OLV_Item)

            If IsNothing(FileItem) Then
                Throw New Exception("OLV Item is NUll!")
            End If

            CheckStateEventGetter = FileItem.Checked

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Registered as the list's CheckStatePutter, so it runs when a row's checkbox is toggled and
    ''' returns the state the row should show, which may differ from newValue. The decision depends
    ''' on the item's session state and on whether a download is running, and the whole body holds
    ''' frm_main._obj_lock_SFDLSessionList so that reading the session and writing it back at the
    ''' end cannot interleave with other holders of that lock.
    ''' </summary>
    Friend Function CheckStateEventPutter(ByVal row As Object, ByVal newValue As CheckState) As CheckState

        Dim FileItem As OLV_Item
        Dim cur_Session As SFDLSession

        ' If anything throws, the caller receives whatever was last assigned here, and the item
        ' write near the end is skipped.
        CheckStateEventPutter = CheckState.Unchecked

        SyncLock frm_main._obj_lock_SFDLSessionList
            Try

                FileItem = CType(row, OLV_Item)

                If IsNothing(FileItem) Then
                    Throw New Exception("OLV Item is NUll!")
                End If

                cur_Session = frm_main.GetSFDLSessionByKey(FileItem.SFDLSessionName)

                ' Idle session: start from the item's current state, so only the two transitions
                ' below change anything. Example: checking an item whose status is Fertig matches
                ' neither If, and the old state is returned, so the toggle has no effect.
                If cur_Session.SessionState = SFDLSessionEnums.SFDLSessionState.None Then

                    'Session is still online, so we can easy mark/unmark files
                    CheckStateEventPutter = FileItem.Checked

                    ' Re-queues a cancelled item: it becomes Wartend with cleared speed and
                    ' progress, is added back to the size/speed collection, and the timer is armed
                    ' so a new download thread can be started.
                    If FileItem.Status = OLV_ItemEnums.Status.Abgebrochen And newValue = CheckState.Checked Then
                        FileItem.Status = OLV_ItemEnums.Status.Wartend
                        FileItem.StatusText = "Warte..."
                        FileItem.DownloadSpeed = String.Empty
                        FileItem.Progress = 0
                        ' This stores the state from before the toggle; the new value is stored on
                        ' the item once the final line of the Try runs.
                        FileItem.Checked = CheckStateEventPutter

                        frm_main.UpdateItemSizeSpeedCollection(FileItem)

                        CheckStateEventPutter = newValue

                        ' The tick handler disables the timer again, so each arming leads to a
                        ' single check for new download threads about half a second later.
                        Check4NewThreadsTimer.Interval = 500
                        Check4NewThreadsTimer.Enabled = True

                    End If

                    ' Status was just set to Wartend only when newValue is Checked, so this block
                    ' cannot also run in the same call.
                    If FileItem.Status = OLV_ItemEnums.Status.Wartend And newValue = CheckState.Unchecked Then
                        FileItem.Status = OLV_ItemEnums.Status.Abgebrochen
                        FileItem.StatusText = String.Empty
                        FileItem.DownloadSpeed = String.Empty
                        FileItem.Progress = 0
                        FileItem.Checked = CheckStateEventPutter

                        frm_main.RemoveItemFromSizeSpeedCollection(FileItem)

                        CheckStateEventPutter = newValue

                    End If

                ElseIf frm_main.GetDownloadRunning Then

                    'Session is offline so we should not mark files for download
                    'We set it to exactly what it was before
                    If cur_Session.SessionState = SFDLSessionEnums.SFDLSessionState.ServerRunning Then

                        ' While a download runs, a session in ServerRunning state refuses every
                        ' toggle and the row keeps its previous state.
                        CheckStateEventPutter = FileItem.Checked

                    Else

                        ' Other session states during a running download: an Abgebrochen item can
                        ' only be checked, a Wartend item only unchecked, and nothing here arms
                        ' the thread timer.
                        Select Case FileItem.Status

                            Case OLV_ItemEnums.Status.Abgebrochen

                                If newValue = CheckState.Checked Then
                                    FileItem.Status = OLV_ItemEnums.Status.Wartend
                                    FileItem.StatusText = "Warte..."
                                    FileItem.DownloadSpeed = String.Empty
                                    FileItem.Progress = 0
                                    FileItem.Checked = CheckStateEventPutter

                                    frm_main.UpdateItemSizeSpeedCollection(FileItem)

                                    CheckStateEventPutter = newValue
                                End If

                            Case OLV_ItemEnums.Status.Wartend

                                If newValue = CheckState.Unchecked Then
                                    FileItem.Status = OLV_ItemEnums.Status.Abgebrochen
                                    FileItem.StatusText = String.Empty
                                    FileItem.DownloadSpeed = String.Empty
                                    FileItem.Progress = 0
                                    FileItem.Checked = CheckStateEventPutter

                                    frm_main.RemoveItemFromSizeSpeedCollection(FileItem)

                                    CheckStateEventPutter = newValue
                                End If

                            ' Any other status can move either way. Example: unchecking a Fertig
                            ' item sets it to Abgebrochen and removes it from the size/speed
                            ' collection, while checking it sets it to Wartend and adds it. An
                            ' Indeterminate value matches neither block, and the default Unchecked
                            ' is returned.
                            Case Else

                                If newValue = CheckState.Unchecked Then
                                    FileItem.Status = OLV_ItemEnums.Status.Abgebrochen
                                    FileItem.StatusText = String.Empty
                                    FileItem.DownloadSpeed = String.Empty
                                    FileItem.Progress = 0
                                    FileItem.Checked = CheckStateEventPutter

                                    frm_main.RemoveItemFromSizeSpeedCollection(FileItem)

                                    CheckStateEventPutter = newValue
                                End If

                                If newValue = CheckState.Checked Then
                                    FileItem.Status = OLV_ItemEnums.Status.Wartend
                                    FileItem.StatusText = "Warte..."
                                    FileItem.DownloadSpeed = String.Empty
                                    FileItem.Progress = 0
                                    FileItem.Checked = CheckStateEventPutter

                                    frm_main.UpdateItemSizeSpeedCollection(FileItem)

                                    CheckStateEventPutter = newValue
                                End If

                        End Select

                    End If

                Else

                    ' No download running and the session is not idle: the new state is accepted
                    ' without touching the item's status.
                    CheckStateEventPutter = newValue

                End If

                ' Single point where the decided state is written to the item for every branch.
                FileItem.Checked = CheckStateEventPutter

                ' Writes the session back to frm_main under its SFDLFileName key while the lock is
                ' still held.
                frm_main.UpdateSFDLSession(New KeyValuePair(Of String, SFDLSession)(cur_Session.SFDLFileName, cur_Session))


            Catch ex As Exception

            End Try
        End SyncLock

    End Function


    ''' <summary>
    ''' Check state and the status icon are wired to the methods of this class, so the list neither
    ''' stores checkboxes nor picks images on its own.
    ''' </summary>
    Private Sub Ctr_TabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.olvc_status.ImageGetter = AddressOf ImageUpdateEventImageGetter
        Me.OLV_Package.CheckStatePutter = AddressOf CheckStateEventPutter
        Me.OLV_Package.CheckStateGetter = AddressOf CheckStateEventGetter

    End Sub

    ''' <summary>
    ''' Returns an index into the status column's image list, or Nothing for no image. A set stop
    ''' mark overrides every status, and a failed cast leaves the result at Nothing.
    ''' </summary>
    Friend Function ImageUpdateEventImageGetter(ByVal _row_object As Object) As Object

        Dim ItemRow As OLV_Item
        Dim image_index As Object = Nothing

        Try

            ItemRow = CType(_row_object, OLV_Item)

            If ItemRow.StopMarkSet Then
                Return 13
            End If

            Select Case ItemRow.Status

                Case OLV_ItemEnums.Status.Entpacken
                    image_index = 6

                Case OLV_ItemEnums.Status.Fehlerhaft
                    image_index = 10

                Case OLV_ItemEnums.Status.Fertig
                    image_index = 11

                Case OLV_ItemEnums.Status.Laden
                    image_index = 0

                Case OLV_ItemEnums.Status.Lock
                    image_index = 5

                Case OLV_ItemEnums.Status.Wartend
                    image_index = 7

                Case OLV_ItemEnums.Status.Prüfen
                    image_index = 8

                Case OLV_ItemEnums.Status.Verifiziert
                    image_index = 9

                Case OLV_ItemEnums.Status.Unrar
                    image_index = 12

                Case Else
                    image_index = Nothing

            End Select

        Catch ex As Exception

        End Try

        Return image_index

    End Function

    ''' <summary>
    ''' Disabling first makes the timer one-shot; a new ThreadHandler is created for each check.
    ''' </summary>
    Private Sub Check4NewThreadsTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check4NewThreadsTimer.Tick

        Try

            Check4NewThreadsTimer.Enabled = False

            Dim _thread4new_Runner As New ThreadHandler
            _thread4new_Runner.CheckForNewDownloadThreads()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The target item is the row under the mouse at right-click time if there is one, otherwise
    ''' the selected object. Every item in the group whose key matches that item's PackageName,
    ''' ignoring case, is checked. The package comes from that item, not from the group named in the
    ''' clicked menu entry.
    ''' </summary>
    Private Sub MarkAllItemsInPackage(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim currentSelectedItem As OLV_Item

        If OLV_Package.SelectedObjects.Count = 0 Then
            'Nothing selected
            Exit Sub
        End If

        ' A HotRowIndex of -1 means no row was under the cursor.
        If OLV_Package.HotRowIndex <> -1 Then
            'we got a right click on an item, maybe with a different selection
            currentSelectedItem = CType(OLV_Package.Objects(OLV_Package.HotRowIndex), OLV_Item)
        Else
            'No right click on a special item
            currentSelectedItem = CType(OLV_Package.SelectedObject, OLV_Item)
        End If

        If IsNothing(currentSelectedItem) Then
            'Should not happen
            Exit Sub
        End If

        For Each tmp_group In OLV_Package.OLVGroups

            If tmp_group.Key.ToString.ToLower.Equals(currentSelectedItem.PackageName.ToLower) Then
                For Each cur_group_item In tmp_group.Items
                    cur_group_item.Checked = True
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same lookup as MarkAllItemsInPackage, but it unchecks the items of the matching group.
    ''' </summary>
    Private Sub DeMarkAllItemsInPackage(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim currentSelectedItem As OLV_Item

        If OLV_Package.SelectedObjects.Count = 0 Then
            'Nothing selected
            Exit Sub
        End If

        If OLV_Package.HotRowIndex <> -1 Then
            'we got a right click on an item, maybe with a different selection
            currentSelectedItem = CType(OLV_Package.Objects(OLV_Package.HotRowIndex), OLV_Item)
        Else
            'No right click on a special item
            currentSelectedItem = CType(OLV_Package.SelectedObject, OLV_Item)
        End If

        If IsNothing(currentSelectedItem) Then
            'Should not happen
            Exit Sub
        End If

        For Each tmp_group In OLV_Package.OLVGroups

            If tmp_group.Key.ToString.ToLower.Equals(currentSelectedItem.PackageName.ToLower) Then
                For Each cur_group_item In tmp_group.Items
                    cur_group_item.Checked = False
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' The menu is rebuilt on each opening. The stop-mark entry is added first, so the count is
    ''' never zero inside the loop, and a separator always precedes each group's mark/unmark pair.
    ''' </summary>
    Private Sub ContextMenuMain_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuMain.Opening

        ContextMenuMain.Items.Clear()

        e.Cancel = False

        ContextMenuMain.Items.Add("Haltemarke setzten/entfernen", My.Resources.haltemarke, AddressOf HaltemarkeSetzten)

        For Each tmp_group In OLV_Package.OLVGroups

            Dim separator As ToolStripSeparator = New ToolStripSeparator()

            If ContextMenuMain.Items.Count <> 0 Then
                ContextMenuMain.Items.Add(separator)
            End If

            ContextMenuMain.Items.Add(String.Format("Alle Dateien im Paket {0} makieren", tmp_group.Key.ToString), My.Resources.tick, AddressOf MarkAllItemsInPackage)
            ContextMenuMain.Items.Add(String.Format("Alle Dateien im Paket {0} demakieren", tmp_group.Key.ToString), My.Resources.cross, AddressOf DeMarkAllItemsInPackage)

        Next

        ContextMenuMain.Refresh()

    End Sub

    ''' <summary>
    ''' Toggles the stop mark on the selected item. Setting it unchecks that row and every row after
    ''' it in list order, while clearing it checks them all again. Example: with 10 rows and the
    ''' mark placed on index 3, rows 3 to 9 are unchecked.
    ''' </summary>
    Private Sub HaltemarkeSetzten(ByVal sender As Object, ByVal e As System.EventArgs)

        If OLV_Package.SelectedObjects.Count <> 0 Then

            Dim selectedItem As OLV_Item = CType(OLV_Package.SelectedObject, OLV_Item)

            If Not selectedItem.StopMarkSet Then
                selectedItem.StopMarkSet = True
                Dim curIndex = OLV_Package.IndexOf(selectedItem)

                For i = curIndex To OLV_Package.GetItemCount - 1
                    OLV_Package.UncheckObject(OLV_Package.Objects(i))
                Next

            Else
                selectedItem.StopMarkSet = False
                Dim curIndex = OLV_Package.IndexOf(selectedItem)

                For i = curIndex To OLV_Package.GetItemCount - 1
                    OLV_Package.CheckObject(OLV_Package.Objects(i))
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Stop-marked rows are painted red when formatted; other rows keep the default background, and
    ''' a stop mark only shows once the row is redrawn.
    ''' </summary>
    Private Sub OLV_Package_FormatRow(ByVal sender As Object, ByVal e As BrightIdeasSoftware.FormatRowEventArgs) Handles OLV_Package.FormatRow
        Dim ItemRow As OLV_Item = CType(e.Model, OLV_Item)

        If Not IsNothing(ItemRow) Then
            If ItemRow.StopMarkSet Then
                e.Item.BackColor = Color.Red
            End If
        End If

    End Sub

End Class
