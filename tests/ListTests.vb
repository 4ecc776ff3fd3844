''' <summary>
''' Checks the monitored and ignored lists. Each tick adds one second per listed name, however many
''' of its processes run, and unknown names join the monitored view while free slots remain. Rows
''' show run time and last seen, headers sort them, and the save timer writes lines that load back
''' the same.
''' </summary>
Public Class ListTests

    <Fact>
    Public Sub EachTickCountsARunningNameOnceAndAddsNewNamesAsMonitored()
        Dim sleepers = {StartSleep(), StartSleep()}
        Try
            Using f = Start({"sleep,10,False," & Soon})
                Tick(f)
                ' Two sleep processes run, yet 10 grows only to 11.
                Assert.Contains("sleep|11 Secs|Active", Rows(f))
                Assert.Contains(Self & "||Active", Rows(f))
            End Using
            ' With every slot used, new names are left out and the listed ones still count.
            Using f = Start(Full(Self & ",10,False," & Soon))
                Tick(f)
                Tick(f)
                ' Two ticks take 10 to 12, the ignored fillers stay out of this view, and no new
                ' name finds a slot.
                Assert.Equal({Self & "|12 Secs|Active"}, Rows(f))
            End Using
        Finally
            For Each sleeper In sleepers
                sleeper.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub EachViewListsItsOwnEntriesWithRunTimeAndLastSeen()
        Dim old = DateTime.Now.AddHours(-1).ToString()
        Using f = Start({"zza,90060,False," & Soon, "zzb,3725,False," & old, "zzc,45,False," & Soon, "zzd,0,False," & Soon, "zze,61,True," & old})
            ' 90060 s is 25 hours and 60 s, 3725 s drops its 5 s to read 1 Hour, 2 Mins, zero
            ' shows empty, and a future last seen reads Active.
            Assert.Equal({"zza|25 Hours, 1 Min|Active", "zzb|1 Hour, 2 Mins|" & old, "zzc|45 Secs|Active", "zzd||Active"}, Rows(f))
            ShowView(f, f.Button2)
            Assert.Equal({"zze|1 Min|" & old}, Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub ColumnHeadersSortByNameRunTimeAndLastSeen()
        Using f = Start({"zzb,5,False," & DateTime.Now.AddHours(-2), "Zzc,6,False," & DateTime.Now.AddHours(-1), "zza,7,False," & DateTime.Now.AddHours(-3)})
            Raise(f, "ListView1_ColumnClick", New ColumnClickEventArgs(0))
            ' Names compare without case, so Zzc sorts after zzb.
            Assert.Equal({"zza", "zzb", "Zzc"}, Names(f))
            Raise(f, "ListView1_ColumnClick", New ColumnClickEventArgs(1))
            ' Run time sorts largest first: 7, 6, 5.
            Assert.Equal({"zza", "Zzc", "zzb"}, Names(f))
            Raise(f, "ListView1_ColumnClick", New ColumnClickEventArgs(2))
            ' Last seen sorts newest first.
            Assert.Equal({"Zzc", "zzb", "zza"}, Names(f))
        End Using
    End Sub

    <Fact>
    Public Sub TimerHidesTheFormThenSavesTotalsThatLoadBack()
        Dim old = DateTime.Now.AddHours(-1).ToString()
        Dim saved As String()
        ' zzb has no last-seen field and still lists as Active.
        Using f = Start({"zza,3725,True," & old, "zzb,45,False"})
            Assert.Equal({"zzb|45 Secs|Active"}, Rows(f))
            Raise(f, "Timer1_Tick", EventArgs.Empty)
            Assert.False(f.Visible)
            IO.File.Delete(DataFile)
            ' The file is removed so that only what this second tick writes is read back.
            Raise(f, "Timer1_Tick", EventArgs.Empty)
            saved = IO.File.ReadAllLines(DataFile)
        End Using
        Assert.Equal("zza,3725,True," & old, saved(0))
        ' zzb is saved with four fields, gaining the last-seen value it lacked.
        Assert.Equal(4, saved(1).Split(","c).Length)
        Using f = Start(saved)
            Assert.Equal({"zzb|45 Secs|Active"}, Rows(f))
            ShowView(f, f.Button2)
            Assert.Equal({"zza|1 Hour, 2 Mins|" & old}, Rows(f))
        End Using
    End Sub

End Class
