''' <summary>
''' Exercises the row context menu. Its items name the selected program; they ignore or monitor one
''' name or every name of the current view, reset or delete one entry, and delete every entry under
''' three minutes of run time. Reset and delete act only after OK, and with nothing selected each
''' item shows one prompt and changes nothing. Deleting from a full list frees slots that the next
''' tick fills with new names.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub IgnoreAndMonitorFollowTheView()
        Using f = Start({"zz1,1,False," & Soon, "zz2,1,False," & Soon, "zz3,1,True," & Soon})
            SelectRow(f, 0)
            Assert.Equal({"Ignore zz1", "Ignore Everything"}, {f.CM_IP.Text, f.CM_IE.Text})
            f.CM_IP.PerformClick()
            ' zz1 moved to the ignored view, leaving zz2.
            Assert.Equal({"zz2"}, Names(f))
            ShowView(f, f.Button2)
            ' The ignored view now lists zz1 then zz3, so row 1 is zz3.
            SelectRow(f, 1)
            Assert.Equal({"Monitor zz3", "Monitor Everything"}, {f.CM_IP.Text, f.CM_IE.Text})
            f.CM_IE.PerformClick()
            ShowView(f, f.Button1)
            ' Monitor Everything moved every ignored entry back.
            Assert.Equal({"zz1", "zz2", "zz3"}, Names(f))
        End Using
    End Sub

    <Fact>
    Public Sub ResetAndDeleteActOnlyAfterOk()
        Using f = Start({"zz1,100,False," & Soon, "zz2,200,False," & Soon})
            SelectRow(f, 0)
            Assert.Equal({"Reset Timer of zz1", "Delete zz1"}, {f.CM_ResetTimer.Text, f.CM_Delete.Text})
            Answering(DialogResult.Cancel, AddressOf f.CM_ResetTimer.PerformClick)
            Answering(DialogResult.Cancel, AddressOf f.CM_Delete.PerformClick)
            ' 200 s shows as 3 Mins, its 20 s dropped.
            Assert.Equal({"zz1|1 Min|Active", "zz2|3 Mins|Active"}, Rows(f))
            Answering(DialogResult.OK, AddressOf f.CM_ResetTimer.PerformClick)
            Assert.Equal({"zz1||Active", "zz2|3 Mins|Active"}, Rows(f))
            Answering(DialogResult.OK, AddressOf f.CM_Delete.PerformClick)
            Assert.Equal({"zz2|3 Mins|Active"}, Rows(f))
        End Using
        ' Deleting from a full list frees the last slot, and a name new on the next tick starts at zero there.
        Using f = Start(Full("zz1,100,False," & Soon, "zz2,200,False," & Soon))
            SelectRow(f, 0)
            Answering(DialogResult.OK, AddressOf f.CM_Delete.PerformClick)
            Tick(f)
            Assert.Equal("zz2|3 Mins|Active", Rows(f)(0))
            ' The slot freed by zz1 takes a newly seen name at zero run time.
            Assert.EndsWith("||Active", Rows(f)(1))
        End Using
    End Sub

    <Fact>
    Public Sub WithNoRowSelectedTheMenuAsksForOneAndChangesNothing()
        Using f = Start({"zz1,100,False," & Soon})
            For Each item In {f.CM_IP, f.CM_ResetTimer, f.CM_Delete, f.CM_DeleteAll3}
                Answering(DialogResult.OK, AddressOf item.PerformClick)
            Next
            Assert.Equal(Enumerable.Repeat("Please select a program first.", 4), Boxes)
            ShowView(f, f.Button1)
            Assert.Equal({"zz1|1 Min|Active"}, Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAllUnderThreeMinutes()
        Using f = Start({"zz1,179,False," & Soon, "zz2,0,True," & Soon, "zz3,180,False," & Soon, "zz4,500,True," & Soon, "zz5,10,False," & Soon})
            SelectRow(f, 0)
            Answering(DialogResult.OK, AddressOf f.CM_DeleteAll3.PerformClick)
            ' Entries under 180 s go from both views, ignored zz2 included, while exactly 180
            ' stays.
            Assert.Equal({"zz3"}, Names(f))
            ShowView(f, f.Button2)
            Assert.Equal({"zz4"}, Names(f))
        End Using
        Using f = Start({"zz1,179,False," & Soon, "zz2,0,True," & Soon})
            SelectRow(f, 0)
            Answering(DialogResult.OK, AddressOf f.CM_DeleteAll3.PerformClick)
            Assert.Empty(Rows(f))
            Tick(f)
            ' With every row gone, the tick adds this process as a new monitored name.
            Assert.Contains(Self & "||Active", Rows(f))
        End Using
        Using f = Start(Full("zz1,179,False," & Soon))
            SelectRow(f, 0)
            Answering(DialogResult.OK, AddressOf f.CM_DeleteAll3.PerformClick)
            Tick(f)
            ' Only zz1 is under 180 s, so one slot frees and one new name fills it.
            Assert.EndsWith("||Active", Rows(f).Single())
        End Using
    End Sub

End Class
