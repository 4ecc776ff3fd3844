''' <summary>
''' Covers a run with no saved file. A welcome box appears, and every program already running is
''' placed in the ignored view with no run time until a tick counts it. A left click on the tray
''' icon toggles the form between shown and hidden.
''' </summary>
Public Class FirstRunTests
    <Fact>
    Public Sub FirstRunWelcomesAndIgnoresEveryRunningProgram()
        Using f = Start(Nothing)
            Assert.StartsWith("Welcome to Lorlenor's AppTimer!", Boxes.Single())
            Assert.Empty(Rows(f))
            ShowView(f, f.Button2)
            ' This process was running at start, so it is ignored, not monitored.
            Assert.Contains(Self & "||Active", Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub ProgramThatEndedBeforeTheFirstTickIsListedAndSorted()
        Dim sleeper = StartSleep()
        Using f = Start(Nothing)
            ' Killed before any tick, so sleep stays listed with an empty run time while this
            ' process gets one second.
            sleeper.Kill()
            sleeper.WaitForExit()
            Tick(f)
            ShowView(f, f.Button2)
            Assert.Contains(Rows(f), Function(r) r.StartsWith("sleep||"))
            Assert.Contains(Self & "|1 Sec|Active", Rows(f))
            Dim listed = Rows(f).Length
            Raise(f, "ListView1_ColumnClick", New ColumnClickEventArgs(2))
            ' Sorting by last seen keeps every row.
            Assert.Equal(listed, Rows(f).Length)
        End Using
    End Sub

    <Fact>
    Public Sub TrayIconClickShowsTheFormWithItsCountsThenHidesIt()
        Using f = Start(Nothing)
            Tick(f)
            Dim click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
            ' A second welcome box would be answered here and counted.
            Answering(DialogResult.OK, Sub() Raise(f, "NotifyIcon1_MouseDown", click))
            Assert.True(f.Visible)
            Assert.Single(Boxes)
            ShowView(f, f.Button2)
            Assert.Contains(Self & "|1 Sec|Active", Rows(f))
            Raise(f, "NotifyIcon1_MouseDown", click)
            Assert.False(f.Visible)
        End Using
    End Sub

End Class
