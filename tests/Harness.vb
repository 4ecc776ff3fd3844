<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as the program builds it: writes AppTimes.lorlenor where Form1 reads it, shows the
''' form, answers the message boxes it opens and raises its private event handlers.
''' </summary>
Friend Module Harness
    Public ReadOnly DataFile As String = IO.Path.Combine(Application.StartupPath, "AppTimes.lorlenor")
    Public ReadOnly Boxes As New List(Of String)
    ''' <summary>This test process's own name, as Form1 records it.</summary>
    Public ReadOnly Self As String = Process.GetCurrentProcess().ProcessName

    ''' <summary>A last-seen time that lists as Active however long the test takes to load.</summary>
    Public ReadOnly Property Soon As String
        Get
            Return DateTime.Now.AddMinutes(1).ToString()
        End Get
    End Property

    ''' <summary>Writes the lines as AppTimes.lorlenor (Nothing: no file, a first run) and shows a new Form1.</summary>
    Public Function Start(lines As String()) As Form1
        If lines Is Nothing Then IO.File.Delete(DataFile) Else IO.File.WriteAllLines(DataFile, lines)
        Boxes.Clear()
        Dim f As New Form1
        ' Mono leaves NotifyIcon1 out of Form1's components; its finalizer would crash the runner.
        AddHandler f.Disposed, Sub() f.NotifyIcon1.Dispose()
        Answering(DialogResult.OK, AddressOf f.Show)
        Return f
    End Function

    ''' <summary>Runs act; the text of each message box it opens is noted, and the box answered.</summary>
    Public Sub Answering(answer As DialogResult, act As Action)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each box As Form In Application.OpenForms
                                       If box.Modal AndAlso box.DialogResult = DialogResult.None Then
                                           Boxes.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                           box.DialogResult = answer
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
    End Sub

    Public Sub Raise(f As Form1, handler As String, e As EventArgs, Optional sender As Object = Nothing)
        GetType(Form1).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {If(sender, f), e})
    End Sub

    ''' <summary>Clicks Monitoring or Ignoring; PerformClick does nothing while the form is hidden.</summary>
    Public Sub ShowView(f As Form1, button As Button)
        Raise(f, "Button1_Click", EventArgs.Empty, button)
    End Sub

    ''' <summary>The lines, then ignored entries of 3 minutes until all 257 slots of Form1's list are used.</summary>
    Public Function Full(ParamArray lines As String()) As String()
        Return lines.Concat(Enumerable.Range(lines.Length, 257 - lines.Length).Select(Function(n) "zz" & n & ",180,True," & Soon)).ToArray()
    End Function

    Public Sub Tick(f As Form1)
        Raise(f, "Timer_One_Second_Tick", EventArgs.Empty)
    End Sub

    Public Sub SelectRow(f As Form1, index As Integer)
        f.ListView1.Items(index).Selected = True
    End Sub

    Public Function StartSleep() As Process
        Return Process.Start(New ProcessStartInfo("sleep", "30") With {.UseShellExecute = False})
    End Function

    ''' <summary>The rows listed now, each as "name|run time|last seen".</summary>
    Public Function Rows(f As Form1) As String()
        Return f.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & "|" & r.SubItems(1).Text & "|" & r.SubItems(2).Text).ToArray()
    End Function

    Public Function Names(f As Form1) As String()
        Return f.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray()
    End Function
End Module
