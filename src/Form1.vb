''' <summary>
''' Counts how many seconds each process name has been seen running and shows the totals in a list
''' view, kept in the fixed array Progs whose first NumOfProgs slots are live. Loadum fills the
''' array from a comma-separated file beside the executable and starts the one-second timer. Each
''' tick, UpdateProggys adds a second per running name and appends unseen names, then ListShit
''' rebuilds the list. Saveum writes the array back on the slow Timer1 interval and on exit or
''' restart. The Saving and Updating flags make a tick skip its update while a save or an edit of
''' the array is under way, and Button1 and Button2 act as a switch between showing monitored and
''' ignored records.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Holds 257 slots, indices 0 to 256. Form1_Load fills every slot with a New Proggy before use,
    ''' so code can assign fields without a null check.
    ''' </summary>
    Private Progs(256) As Proggy

    ''' <summary>
    ''' Count of live records at the front of Progs; slots at or past this index are blanks or
    ''' leftovers and are never listed or saved.
    ''' </summary>
    Private NumOfProgs As Integer
    ''' <summary>
    ''' UpdateProggys and ListShit each declare a local Plc, which hides this field inside them.
    ''' </summary>
    Private Plc As Integer
    ''' <summary>
    ''' Scratch text in which ListShit builds one row's runtime; it is reset to Nothing after each
    ''' row so the next row starts empty.
    ''' </summary>
    Private Tabbit As String
    ''' <summary>
    ''' Raised for the length of Saveum so that a timer tick skips UpdateProggys meanwhile.
    ''' </summary>
    Private Saving As Boolean
    ''' <summary>
    ''' Set by the exit menu item; FormClosing then asks for confirmation instead of just hiding.
    ''' </summary>
    Private ExitAllow As Boolean
    ''' <summary>
    ''' Set by the restart menu item; FormClosing then saves and closes without asking.
    ''' </summary>
    Private ExitNow As Boolean
    ''' <summary>
    ''' True while a handler is changing Progs; the one-second tick skips its update while it is
    ''' set.
    ''' </summary>
    Private Updating As Boolean
    ''' <summary>
    ''' Joins the startup path and the data file name in Loadum and Saveum.
    ''' </summary>
    Private DS As Char = System.IO.Path.DirectorySeparatorChar
    ''' <summary>
    ''' Whether the form is meant to be visible; the tray icon click reads it to decide between
    ''' showing and hiding.
    ''' </summary>
    Private Showing As Boolean = False


    ''' <summary>
    ''' Three outcomes: a restart or Windows shutdown saves and closes; the exit menu item or Task
    ''' Manager asks first; any other close, such as the title bar button, is cancelled and the form
    ''' is hidden so counting continues in the tray.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ExitNow Or e.CloseReason = CloseReason.WindowsShutDown Then
            NotifyIcon1.Visible = False
            ' Saving before the form closes keeps this session's seconds in the file.
            Saveum()
        ElseIf ExitAllow Or e.CloseReason = CloseReason.TaskManagerClosing Then
            Dim Result As MsgBoxResult
            Result = MsgBox("Exiting AppTimer will result in inaccurate totals for this month." + Environment.NewLine + "It is recommended to let AppTimer continue to run." + Environment.NewLine + "If there is a Problem with AppTimer, please let Lorlenor know about it." + Environment.NewLine + "Do You wish you exit the program anyway?", MsgBoxStyle.YesNo, "Confirm Exit And lose Accuracy?")
            If Result = MsgBoxResult.Yes Then
                NotifyIcon1.Visible = False
                Saveum()
            Else
                e.Cancel = True
                ' Clearing the flag makes the next plain close hide the form again rather than
                ' repeat the question.
                ExitAllow = False
            End If
        Else
            ' Cancelling the close keeps the timers running while the window is hidden.
            e.Cancel = True
            Showing = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the array must be filled before Loadum writes into it, CheckStartup syncs the
    ''' startup menu item with the registry, and Loadum starts the timer only once records exist.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Me.Text = "Veds Application Timer v" & Application.ProductVersion

        ' UBound is 256 here, so this creates 257 objects.
        For i = 0 To UBound(Progs)
            Progs(i) = New Proggy
        Next
        CheckStartup()
        Loadum()
        ListShit()
    End Sub

    ''' <summary>
    ''' Each line of the file is name, seconds, ignore flag and, when present, the last-seen text;
    ''' the pieces are assigned to the record as they stand. Any exception, a missing file included,
    ''' is taken as a first run and handled by NewUser.
    ''' </summary>
    Private Sub Loadum()
        Dim ReadFrom() As String
        Dim Fields() As String
        Dim i As Integer

        Try
            ReadFrom = System.IO.File.ReadAllLines(Application.StartupPath & DS & "AppTimes.lorlenor")
            ' One record per line, so NumOfProgs matches the line count.
            NumOfProgs = ReadFrom.Length
            For i = 0 To NumOfProgs - 1
                Fields = Split(ReadFrom(i), ",")
                ' A line with only three fields carries no last-seen time, so the current time
                ' stands in for it.
                If Fields.Length = 3 Then
                    Progs(i).Name = Fields(0)
                    Progs(i).Time = Fields(1)
                    Progs(i).Ignore = Fields(2)
                    Progs(i).LastSeen = DateTime.Now
                Else
                    Progs(i).Name = Fields(0)
                    Progs(i).Time = Fields(1)
                    Progs(i).Ignore = Fields(2)
                    ' Saveum writes four fields, so files it produced take this branch.
                    Progs(i).LastSeen = Fields(3)
                End If
            Next
        Catch ex As Exception
            MsgBox("Welcome to Lorlenor's AppTimer!" + Environment.NewLine + "All Currently running programs will be ignored" + Environment.NewLine + "New programs will be monitored." + Environment.NewLine + "Modify them as you wish.")
            ' NumOfProgs may already hold a count from a partly read file when this runs.
            NewUser()
        End Try
        ' The timer starts only after the array has been filled, so no tick sees a half-loaded
        ' table.
        Timer_One_Second.Enabled = True
        ListShit()
    End Sub

    ''' <summary>
    ''' Marks every process running at first start as ignored, so only programs launched later count
    ''' as monitored. Names already in the table are skipped, which also folds several processes
    ''' sharing one name into one record.
    ''' </summary>
    Private Sub NewUser()
        'It's a bit harsh, but cha.
        Dim p As System.Diagnostics.Process
        Dim i As Integer

        Try
            For Each p In System.Diagnostics.Process.GetProcesses
                For i = 0 To NumOfProgs - 1
                    ' Jumping past the append leaves an existing name untouched.
                    If p.ProcessName = Progs(i).Name Then GoTo NewProcess
                Next
                Progs(NumOfProgs).Name = p.ProcessName
                Progs(NumOfProgs).Ignore = True
                Progs(NumOfProgs).LastSeen = DateTime.Now
                NumOfProgs += 1
NewProcess:
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds one line per live record and overwrites the whole file in one write; a record with
    ''' 125 seconds that is not ignored becomes a line such as myapp,125,False followed by its
    ''' last-seen text.
    ''' </summary>
    Private Sub Saveum()
        ' Raised before building the text so the one-second tick skips UpdateProggys until the
        ' write is done.
        Saving = True
        Dim BigString As String
        Dim i As Integer

        For i = 0 To (NumOfProgs - 1)
            BigString = BigString & Progs(i).Name & "," & Progs(i).Time & "," & Progs(i).Ignore & "," & Progs(i).LastSeen & Environment.NewLine
        Next
        ' With no records BigString stays Nothing and the file is written empty.
        System.IO.File.WriteAllText(Application.StartupPath & DS & "AppTimes.lorlenor", BigString)
        Saving = False
    End Sub

    Private Sub Timer_One_Second_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_One_Second.Tick
        ' Both flags are checked so a tick never changes the array while a save or an edit is in
        ' progress.
        If (Saving = False) And (Updating = False) Then
            UpdateProggys() 'several functions called here.
        End If
    End Sub

    ''' <summary>
    ''' Each tick, every running process adds one second to the record of its name, at most once per
    ''' name per tick. Checked is the per-tick marker: with three processes named myapp and a record
    ''' at 10, the first sets it to 11 and Checked, the other two hit the Checked branch and add
    ''' nothing, and the clearing loop below lets the next tick reach 12.
    ''' </summary>
    Private Sub UpdateProggys()
        Dim p As System.Diagnostics.Process
        Dim Plc As Integer
        Dim i As Integer

        'One of the biggies.

        'This part is for updating running programs

        Try
            ' Set inside the Try so the Finally below always clears it, even if enumerating
            ' processes throws.
            Updating = True

            For Each p In System.Diagnostics.Process.GetProcesses
                For Plc = 0 To (NumOfProgs - 1)
                    If (p.ProcessName = Progs(Plc).Name) Then
                        ' Already counted this tick by another process of the same name.
                        If Progs(Plc).Checked Then ' ##### iffy thing


                            GoTo NewProcess 'cheap glitchy workaround because the tweaks were too hard.
                        Else
                            Progs(Plc).Time = Progs(Plc).Time + 1
                            Progs(Plc).Checked = True
                            ' Refreshing this each tick is what lets ListShit show the row as
                            ' Active.
                            Progs(Plc).LastSeen = DateTime.Now ' Because last seen now duh
                            GoTo NewProcess
                        End If
                    End If 'checks list of processes for the click program it checks.
                Next
                ' New process found stuff stays here; with all 257 slots used, the name is not added.
                If NumOfProgs > UBound(Progs) Then GoTo NewProcess
                ' Reached only when no record matched; the new record is monitored and already
                ' Checked so later processes of the same name this tick do not count it again, and
                ' its Time keeps the value of the blank Proggy in that slot.
                Progs(NumOfProgs).Name = p.ProcessName
                Progs(NumOfProgs).Ignore = False 'assume monitoring.
                Progs(NumOfProgs).Checked = True
                Progs(NumOfProgs).LastSeen = DateTime.Now

                NumOfProgs = NumOfProgs + 1

NewProcess:

            Next

            ' ### Sorts them back out
            For i = 0 To (NumOfProgs - 1)  ' Need to Loop every single one.
                ' Clearing the markers lets the next tick count each name again.
                Progs(i).Checked = False
            Next
        Catch ex As Exception
        Finally
            ' Clearing the flag here keeps the timer working after a failed update, and the list
            ' is redrawn either way.
            Updating = False
            ListShit()     ' the function that does the thing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the array on every call, keeping the scroll position and
    ''' selection by index. The view whose button has UseVisualStyleBackColor off decides the rows:
    ''' Button1 shows monitored records, Button2 ignored ones. Each row has the name, a runtime
    ''' text, and Active or the last-seen text.
    ''' </summary>
    Private Sub ListShit()
        Dim TopIndex As Integer
        Dim SelectedIndex As Integer
        Dim Plc As Integer
        Dim a As TimeSpan
        Dim p As TimeSpan
        Try
            'The other big one.
            SelectedIndex = -1

            Dim Row As ListViewItem

            ' BeginUpdate holds off repainting while all rows are cleared and added again.
            ListView1.BeginUpdate()
            If ListView1.Items.Count > 0 Then
                ' The top row and focused row are remembered by index, since the items themselves
                ' are about to be replaced.
                TopIndex = ListView1.TopItem.Index ' #makessolidtopitems
                If ListView1.SelectedItems.Count > 0 Then
                    SelectedIndex = ListView1.FocusedItem.Index
                End If
            End If

            ListView1.Items.Clear() 'it keeps getting deleted. otherwise undermines it.

            For Plc = 0 To (NumOfProgs - 1)

                If (Not Button1.UseVisualStyleBackColor) And (Progs(Plc).Ignore = False) Then
                    ' Worked examples: 3725 seconds gives TotalHours 1.03, so "1 Hour, " then
                    ' Minutes 2 adds "2 Mins"; 90000 seconds gives "25 Hours, " because TotalHours
                    ' folds days into hours; 45 seconds gives "45 Secs".
                    a = TimeSpan.FromSeconds(Progs(Plc).Time)
                    If Int(a.TotalHours) > 1 Then
                        Tabbit = Tabbit & Int(a.TotalHours) & " Hours, "
                    ElseIf Int(a.TotalHours) > 0 Then
                        Tabbit = Tabbit & Int(a.TotalHours) & " Hour, "
                    End If

                    If a.Minutes > 1 Then
                        Tabbit = Tabbit & a.Minutes & " Mins"
                    ElseIf a.Minutes > 0 Then
                        Tabbit = Tabbit & a.Minutes & " Min"
                    End If

                    ' Seconds are shown only when neither hours nor minutes produced text; a Time
                    ' of 0 leaves the runtime cell empty.
                    If Tabbit = Nothing Then
                        If a.Seconds > 1 Then
                            Tabbit = Tabbit & a.Seconds & " Secs"
                        ElseIf a.Seconds > 0 Then
                            Tabbit = Tabbit & a.Seconds & " Sec"
                        End If
                    End If


                    'append the runtime.append the last sen.
                    Row = New ListViewItem(Progs(Plc).Name)
                    Row.SubItems.Add(Tabbit)
                    ' A running process refreshes LastSeen every second, so a value within the
                    ' last two seconds marks it as currently running.
                    If DateTime.Parse(Progs(Plc).LastSeen) > DateTime.Now.AddSeconds(-2) Then
                        Row.SubItems.Add("Active")
                    Else
                        Row.SubItems.Add(Progs(Plc).LastSeen)
                    End If

                    ListView1.Items.Add(Row)

                    Tabbit = Nothing
                ElseIf (Not Button2.UseVisualStyleBackColor) And (Progs(Plc).Ignore) Then
                    p = TimeSpan.FromSeconds(Progs(Plc).Time)
                    If Int(p.TotalHours) > 1 Then
                        Tabbit = Tabbit & Int(p.TotalHours) & " Hours, "
                    ElseIf Int(p.TotalHours) > 0 Then
                        Tabbit = Tabbit & Int(p.TotalHours) & " Hour, "
                    End If

                    If p.Minutes > 1 Then
                        Tabbit = Tabbit & p.Minutes & " Mins"
                    ElseIf p.Minutes > 0 Then
                        Tabbit = Tabbit & p.Minutes & " Min"
                    End If

                    If Tabbit = Nothing Then
                        If p.Seconds > 1 Then
                            Tabbit = Tabbit & p.Seconds & " Secs"
                        ElseIf p.Seconds > 0 Then
                            Tabbit = Tabbit & p.Seconds & " Sec"
                        End If
                    End If


                    'append the runtime.append the last sen.
                    Row = New ListViewItem(Progs(Plc).Name)
                    Row.SubItems.Add(Tabbit)
                    If DateTime.Parse(Progs(Plc).LastSeen) > DateTime.Now.AddSeconds(-2) Then
                        Row.SubItems.Add("Active")
                    Else
                        Row.SubItems.Add(Progs(Plc).LastSeen)
                    End If

                    ListView1.Items.Add(Row)

                    Tabbit = Nothing
                End If


            Next
            ListView1.EndUpdate()

            ' If the new row count is smaller, for example after switching views, the old top
            ' index is not applied.
            If TopIndex < ListView1.Items.Count Then
                ListView1.TopItem = ListView1.Items(TopIndex)
            End If
            ' SelectedIndex stays -1 when nothing was selected, so no row is reselected.
            If SelectedIndex < ListView1.Items.Count And SelectedIndex > -1 Then
                ListView1.Items(SelectedIndex).Selected = True
            End If

            ' The first column takes the client width less 261 pixels.
            ListView1.Columns(0).Width = ListView1.ClientSize.Width - 14 - 243 - 4
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Clicking a column header sorts by that column; the sort routines redraw the list
        ' themselves.
        If e.Column = 0 Then
            SortByNames()
        ElseIf e.Column = 1 Then
            SortByRunTime()
        ElseIf e.Column = 2 Then
            SortByLastSeen()
        End If
    End Sub

    ''' <summary>
    ''' Sorts by lowercase name, ascending. After each swap at i greater than 0 it steps back one
    ''' place and compares again, so the moved record keeps sliding forward: B, c, a becomes B, a, c
    ''' and then a, B, c.
    ''' </summary>
    Private Sub SortByNames()
        Updating = True
        Dim Temporary As Proggy
        Dim i As Integer
        For i = 0 To (NumOfProgs - 2)
A:
            If Progs(i).Name.ToLower > (Progs(i + 1).Name.ToLower) Then
                Temporary = Progs(i)
                Progs(i) = Progs(i + 1)
                Progs(i + 1) = Temporary

                If i > 0 Then
                    i = i - 1
                    GoTo A
                End If
            End If
        Next
        Updating = False
        ListShit()
    End Sub

    ''' <summary>
    ''' Sorts by Time, largest first. Because label A sits before the For, GoTo A restarts the scan
    ''' from i = 0: times 1, 2, 3 become 2, 1, 3, then 2, 3, 1, then a restart gives 3, 2, 1.
    ''' </summary>
    Private Sub SortByRunTime()
        Updating = True
        Dim Temporary As Proggy
        Dim i As Integer
A:      For i = 0 To (NumOfProgs - 2)
            If Progs(i).Time < (Progs(i + 1).Time) Then
                Temporary = Progs(i)
                Progs(i) = Progs(i + 1)
                Progs(i + 1) = Temporary
                If i > 0 Then
                    i = i - 1
                    GoTo A
                End If
            End If

        Next
        Updating = False
        ListShit()
    End Sub

    ''' <summary>
    ''' Sorts by last-seen time, most recent first, parsing the stored text on each comparison, with
    ''' the same restart-from-the-start pattern as SortByRunTime.
    ''' </summary>
    Private Sub SortByLastSeen()
        Updating = True
        Dim Temporary As Proggy
        Dim i As Integer
A:      For i = 0 To (NumOfProgs - 2)
            If Date.Parse(Progs(i).LastSeen) < Date.Parse(Progs(i + 1).LastSeen) Then
                Temporary = Progs(i)
                Progs(i) = Progs(i + 1)
                Progs(i + 1) = Temporary
                If i > 0 Then
                    i = i - 1
                    GoTo A
                End If
            End If
        Next
        Updating = False
        ListShit()
    End Sub

    ''' <summary>
    ''' Keeps focus on the selected row, since the context menu handlers read FocusedItem, and
    ''' relabels the menu items with that row's name.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim itm As ListViewItem
        Try
            If ListView1.SelectedItems.Count > 0 Then
                For Each itm In ListView1.SelectedItems
                    itm.Focused = True
                Next
            End If

            If ListView1.SelectedItems.Count > 0 Then
                ' In the monitored view the menu offers Ignore; in the ignored view it offers
                ' Monitor.
                If Not Button1.UseVisualStyleBackColor Then
                    CM_IP.Text = "Ignore " + ListView1.FocusedItem.Text
                    CM_IE.Text = "Ignore Everything"
                Else
                    CM_IP.Text = "Monitor " + ListView1.FocusedItem.Text
                    CM_IE.Text = "Monitor Everything"
                End If
                CM_ResetTimer.Text = "Reset Timer of " + ListView1.FocusedItem.Text
                CM_Delete.Text = "Delete " + ListView1.FocusedItem.Text
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Flips the ignore state of the first record whose name matches the focused row, so on redraw
    ''' that record leaves the current view.
    ''' </summary>
    Private Sub CM_IP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_IP.Click
        Dim i As Integer
        Dim SpecificProg As String
        Updating = True
        If ListView1.SelectedItems.Count > 0 Then
            SpecificProg = ListView1.FocusedItem.Text
            For i = 0 To (NumOfProgs - 1)
                If SpecificProg = Progs(i).Name Then
                    If Not Button1.UseVisualStyleBackColor Then
                        Progs(i).Ignore = True
                    Else
                        Progs(i).Ignore = False
                    End If
                    Updating = False
                    ListShit()
                    Exit For
                End If
            Next
        Else
            MsgBox("Please select a program first.")
        End If
        Updating = False
    End Sub

    ''' <summary>
    ''' Applies to every live record, rows hidden by the current view included; no redraw here, so
    ''' the list changes on the next tick's ListShit.
    ''' </summary>
    Private Sub CM_IE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_IE.Click
        Dim i As Integer
        Updating = True
        For i = 0 To (NumOfProgs - 1)
            If Not Button1.UseVisualStyleBackColor Then
                Progs(i).Ignore = True
            Else
                Progs(i).Ignore = False
            End If
        Next
        Updating = False

    End Sub

    ''' <summary>
    ''' After an OK, sets to zero the Time of the first record whose name matches the focused row.
    ''' </summary>
    Private Sub CM_ResetTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_ResetTimer.Click
        Dim i As Integer
        Dim SpecificProg As String
        Dim Result As MsgBoxResult
        Updating = True
        If ListView1.SelectedItems.Count > 0 Then
            SpecificProg = ListView1.FocusedItem.Text
            Result = MsgBox("Confirm to Reset the Timer of " + SpecificProg, MsgBoxStyle.OkCancel, "Confirm Reset")
            If Result = MsgBoxResult.Ok Then
                For i = 0 To (NumOfProgs - 1)
                    If SpecificProg = Progs(i).Name Then
                        Progs(i).Time = 0
                        Updating = False
                        ListShit()
                        Exit For
                    End If
                Next
            End If
        Else
            MsgBox("Please select a program first.")
        End If
        Updating = False
    End Sub

    ''' <summary>
    ''' After an OK, removes the first record whose name matches the focused row and redraws the
    ''' list.
    ''' </summary>
    Private Sub CM_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_Delete.Click
        Dim i As Integer
        Dim SpecificProg As String
        Dim Result As MsgBoxResult
        Dim J As Integer
        Updating = True
        If ListView1.SelectedItems.Count > 0 Then
            SpecificProg = ListView1.FocusedItem.Text
            Result = MsgBox("Confirm to Delete " + SpecificProg, MsgBoxStyle.OkCancel, "Confirm Delete")
            If Result = MsgBoxResult.Ok Then
                For i = 0 To (NumOfProgs - 1)
                    If SpecificProg = Progs(i).Name Then
                        ' Later entries shift down one by copying fields, so each slot keeps its
                        ' own Proggy object; the freed last slot gets a blank one.
                        For J = i To (NumOfProgs - 2)
                            Progs(J).Checked = Progs(J + 1).Checked
                            Progs(J).Ignore = Progs(J + 1).Ignore
                            Progs(J).LastSeen = Progs(J + 1).LastSeen
                            Progs(J).Name = Progs(J + 1).Name
                            Progs(J).Time = Progs(J + 1).Time
                        Next
                        Progs(NumOfProgs - 1) = New Proggy
                        NumOfProgs = NumOfProgs - 1
                        ListShit()
                        Exit For
                    End If
                Next
            End If

        Else
            MsgBox("Please select a program first.")
        End If
        Updating = False
    End Sub

    ''' <summary>
    ''' After an OK, removes each record with under 180 seconds of runtime, though it proceeds only
    ''' when a row is selected.
    ''' </summary>
    Private Sub CM_DeleteAll3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CM_DeleteAll3.Click
        Dim i As Integer
        Dim Result As MsgBoxResult
        Dim J As Integer
        Dim TimeCheck As TimeSpan
        Updating = True
        If ListView1.SelectedItems.Count > 0 Then
            Result = MsgBox("Confirm to Delete all under 3 minutes." + Environment.NewLine + "Likely to be installers/updaters.", MsgBoxStyle.OkCancel, "Confirm Delete")
            If Result = MsgBoxResult.Ok Then
                ' The loop bound is fixed when the loop starts, so after removals the later passes
                ' look at slots past NumOfProgs; the i < NumOfProgs test skips those.
                For i = 0 To NumOfProgs - 1
                    TimeCheck = TimeSpan.FromSeconds(Progs(i).Time)
                    If TimeCheck.TotalMinutes < 3 Then
                        If i < NumOfProgs Then
                            For J = i To (NumOfProgs - 2)
                                Progs(J).Checked = Progs(J + 1).Checked
                                Progs(J).Ignore = Progs(J + 1).Ignore
                                Progs(J).LastSeen = Progs(J + 1).LastSeen
                                Progs(J).Name = Progs(J + 1).Name
                                Progs(J).Time = Progs(J + 1).Time
                            Next
                            Progs(NumOfProgs - 1) = New Proggy
                            ' Stepping back re-tests the record that shifted into slot i: times
                            ' 100, 50, 500 lose 100, then 50, leaving 500.
                            i -= 1
                            NumOfProgs -= 1
                        End If
                    End If ''End TimeCheck stuff
                Next


                ' The last entry, if any is left, is tested once more after the loop.
                If NumOfProgs > 0 AndAlso TimeSpan.FromSeconds(Progs(NumOfProgs - 1).Time).TotalMinutes < 3 Then
                    ' Only the count shrinks; the slot keeps its data but now lies past
                    ' NumOfProgs.
                    NumOfProgs -= 1
                End If

            End If
            ListShit()
        Else
            MsgBox("Please select a program first.")
        End If
        Updating = False
    End Sub

    ''' <summary>
    ''' A left click shows the form when it is minimized or hidden and hides it when it is in normal
    ''' state.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If ((Me.WindowState = FormWindowState.Minimized) Or Showing = False) Then
                Showing = True
                ShowInTaskbar = True
                Me.Show()
                Me.WindowState = FormWindowState.Normal
                Me.Focus()
                ListView1.Focus()
            ElseIf (Me.WindowState = FormWindowState.Normal) Then
                Showing = False

                Me.WindowState = FormWindowState.Minimized
                Me.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds or removes a value named after the product under the machine-wide Run key, holding the
    ''' executable path, so Windows starts the program at logon; errors, such as lacking rights to
    ''' write that key, are swallowed and the menu check stays as clicked.
    ''' </summary>
    Private Sub CMS_Loadup_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMS_Loadup.CheckedChanged


        Try
            If CMS_Loadup.Checked = True Then
                My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue(Application.ProductName, Application.ExecutablePath)
            Else
                My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(Application.ProductName)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ExitAllow is set first so FormClosing takes the confirmation branch; saving here keeps the
    ''' data even if the user then cancels.
    ''' </summary>
    Private Sub ExitProgramNotRecommendedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProgramNotRecommendedToolStripMenuItem.Click
        ExitAllow = True
        Saveum()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' ExitNow lets FormClosing save and close without asking before the restart.
    ''' </summary>
    Private Sub RestartAppTimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartAppTimerToolStripMenuItem.Click
        ExitNow = True
        Saveum()
        Application.Restart()

    End Sub

    ''' <summary>
    ''' Ticks the startup menu item when the Run value exists; the CheckedChanged handler this may
    ''' raise only writes back the same path.
    ''' </summary>
    Private Sub CheckStartup()
        Dim Result As String

        Try
            Result = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).GetValue(Application.ProductName)
            If Result = Nothing Then
                CMS_Loadup.Checked = False
            Else
                CMS_Loadup.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Interval doubles as a state: a 25 ms tick hides the form and switches to 300000 ms, five
    ''' minutes, after which each tick saves the table.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Timer1.Interval = 25 Then
            Showing = False
            Me.Hide()
            Me.Opacity = 100
            Timer1.Interval = 300000
        ElseIf Timer1.Interval = 300000 Then
            Saveum()
        End If
    End Sub

    ''' <summary>
    ''' Both buttons share this handler; the clicked button gets UseVisualStyleBackColor False,
    ''' which ListShit and the context menu read as the current view. The selection is cleared
    ''' because row indexes change.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click
        If sender.Equals(Button1) Then
            Button1.UseVisualStyleBackColor = False
            Button2.UseVisualStyleBackColor = True
        Else
            Button1.UseVisualStyleBackColor = True
            Button2.UseVisualStyleBackColor = False
        End If

        ListView1.SelectedItems.Clear()
        ListShit()
        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' Opens the About form without blocking this one; any error is ignored.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim AboutForm = New About
            AboutForm.Show()
        Catch ex As Exception

        End Try
    End Sub

End Class
