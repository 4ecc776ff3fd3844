''' <summary>
''' Checks how the form leaves the screen and the program. Closing hides it while the one-second
''' timer keeps running, the exit menu item asks before ending, and the load-on-startup check mark
''' writes and clears the Run value. Each test starts a fresh form through the harness, which
''' answers message boxes and records their text, so the size of Boxes shows how many questions were
''' asked.
''' </summary>
Public Class ExitTests

    <Fact>
    Public Sub CloseHidesToTheTrayAndExitAsksFirst()
        Using f = Start({"zz1,1,False," & Soon})
            f.Close()
            Assert.False(f.Visible)
            Assert.False(f.IsDisposed)
            Assert.True(f.Timer_One_Second.Enabled)
            IO.File.Delete(DataFile)
            Answering(DialogResult.No, AddressOf f.ExitProgramNotRecommendedToolStripMenuItem.PerformClick)
            ' The file reappears although the answer was No, so the exit item writes the data even
            ' when exit is declined.
            Assert.True(IO.File.Exists(DataFile))
            Assert.False(f.IsDisposed)
            Answering(DialogResult.No, AddressOf f.Close)
            ' Closing the hidden form asked nothing, so the only box is the one from the declined
            ' exit.
            Assert.Single(Boxes)
            Answering(DialogResult.Yes, AddressOf f.ExitProgramNotRecommendedToolStripMenuItem.PerformClick)
            Assert.True(f.IsDisposed)
            Assert.Equal(2, Boxes.Count)
            ' Under Mono, Application.Exit leaves a quit message that would end the next box at once.
            Application.DoEvents()
        End Using
    End Sub

    <Fact>
    Public Sub LoadOnStartupWritesAndRemovesTheRunValue()
        Const RunKey = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
        ' The key is created first so that OpenSubKey below finds it.
        Registry.LocalMachine.CreateSubKey(RunKey).Close()
        Using f = Start({})
            f.CMS_Loadup.Checked = True
            Assert.Equal(Application.ExecutablePath, Registry.LocalMachine.OpenSubKey(RunKey).GetValue(Application.ProductName))
            Using g = Start({})
                ' A second form reads the stored value and starts with the item checked.
                Assert.True(g.CMS_Loadup.Checked)
            End Using
            f.CMS_Loadup.Checked = False
            Assert.Null(Registry.LocalMachine.OpenSubKey(RunKey).GetValue(Application.ProductName))
        End Using
    End Sub

    <Fact>
    Public Sub AboutButtonOpensAbout()
        Using f = Start({})
            Raise(f, "Button3_Click", EventArgs.Empty)
            Dim box = Application.OpenForms.OfType(Of About)().Single()
            Assert.True(box.Visible)
            box.Button1.PerformClick()
            Assert.True(box.IsDisposed)
        End Using
    End Sub

End Class
