Imports System.Net.NetworkInformation

''' <summary>Start, monitoring, adapter choice, About.</summary>
Public Class StartTests

    ''' <summary>
    ''' With the settings cleared, the adapter setting is empty, so the start opens Select
    ''' Connection; answering OK lets Form3 store its default selection, index 0, as the string "0".
    ''' </summary>
    <Fact>
    Public Sub FirstStartAsksForTheAdapterAndShowsItsCounters()
        ClearSettings()
        WithForm1(Sub(f, seen)
                      Assert.Equal({"Select Connection: Select the connection to monitor:"}, seen)
                      Assert.Equal("0", MySettings.Default.adapter)
                      ' Only the part of Date.Now.ToString before its first space is expected, so
                      ' the check ignores the time of day but depends on a culture whose date part
                      ' has no spaces.
                      Assert.Equal("Counting since: " & Split(Date.Now.ToString, " ")(0), f.lbCounter.Text)
                      Assert.Matches("^Total: \d+ secs$", f.lbDateDiff.Text)
                      Dim counters = NextTick(f, 0)
                      ' The expected texts come from the form's own FormatBytes, so this checks
                      ' which counters are shown, not how they are formatted.
                      Assert.Equal({"Sent: " & f.FormatBytes(counters(0)), "Received: " & f.FormatBytes(counters(1))}, {f.lbCS.Text, f.lbCR.Text})
                  End Sub, "OK")
    End Sub

    <Fact>
    Public Sub TicksAddOnlyGrowthAndScaleTheElapsedTime()
        ' The counting date is three minutes back, so the elapsed label is expected in minutes.
        SavedSettings(0, 0, Date.Now.AddMinutes(-3).ToString)
        WithForm1(Sub(f, seen)
                      Dim counters = NextTick(f, 0)
                      ' The received baseline is 1000 below the live counter, so the next tick
                      ' adds at least 1000: 500 + 1000 gives the lower bound of 1500.
                      f.bytesrecvd = counters(1) - 1000
                      f.abytesrecvd = 500
                      ' The sent baseline is far above the live counter, so the counter appears to
                      ' have gone backwards; the test expects the total to stay 700 and the
                      ' baseline to drop to no more than the counter.
                      f.bytessent = counters(0) + 1000000000000.0
                      f.abytessent = 700
                      counters = NextTick(f, 0)
                      Assert.InRange(f.abytesrecvd, 1500, 1000000)
                      Assert.Equal(f.abytesrecvd, MySettings.Default.recvd)
                      Assert.Equal(700, f.abytessent)
                      Assert.InRange(f.bytessent, 0, counters(0))
                      Assert.Equal("Total: 3 mins", f.lbDateDiff.Text)
                      ' Each new counting date is picked up on the next tick: two hours back shows
                      ' "Total: 2 hours" and four days back shows "Total: 4 days".
                      For Each elapsed In {New With {.Since = Date.Now.AddHours(-2), .Shown = "Total: 2 hours"}, New With {.Since = Date.Now.AddDays(-4), .Shown = "Total: 4 days"}}
                          MySettings.Default.reset = elapsed.Since.ToString
                          NextTick(f, 0)
                          Assert.Equal(elapsed.Shown, f.lbDateDiff.Text)
                      Next
                  End Sub)
    End Sub

    <Fact>
    Public Sub SelectConnectionSwitchesTheAdapterAndKeepsIt()
        Dim target As Integer = Array.FindLastIndex(NetworkInterface.GetAllNetworkInterfaces(), Function(n) n.GetIPv4Statistics.BytesReceived > 0)
        SavedSettings(0, 0, Date.Now.ToString)
        ' The starting adapter is made different from the target, so that choosing the target is a
        ' real switch.
        MySettings.Default.adapter = If(target = 0, 1, 0)
        WithForm1(Sub(f, seen)
                      ' With a zero baseline, a first tick would add the adapter's whole counter;
                      ' the range check below passes only if closing Form3 reset the baselines.
                      f.bytesrecvd = 0
                      Answering(Sub() f.SelectConnectionToolStripMenuItem.PerformClick(), Sub(d) CType(d, Form3).lstAdapters.SelectedIndex = target, "OK")
                      Dim counters = NextTick(f, target)
                      Assert.Equal("Received: " & f.FormatBytes(counters(1)), f.lbCR.Text)
                      Assert.InRange(f.abytesrecvd, 0, counters(1) - 1)
                      ' Reload rereads the stored settings, so the check proves the choice was
                      ' saved and not just held in memory.
                      MySettings.Default.Reload()
                      Assert.Equal(CStr(target), MySettings.Default.adapter)
                  End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersionAndCloses()
        SavedSettings(0, 0, Date.Now.ToString)
        WithForm1(Sub(f, seen) Assert.Equal({"About: Bandwidth Monitor Version 1.0.0.0"}, Answering(Sub() f.AboutToolStripMenuItem.PerformClick(), Nothing, "OK")))
    End Sub

    <Fact>
    Public Sub SecondStartRestoresTotalsDateAndPosition()
        Dim since As String = Date.Now.AddDays(-3).ToString
        ' SavedSettings saves first, so the position is added and saved again; Reload then makes
        ' the form start from the stored values.
        SavedSettings(5120, 3072, since)
        MySettings.Default.xloc = 40
        MySettings.Default.yloc = 70
        MySettings.Default.Save()
        MySettings.Default.Reload()
        WithForm1(Sub(f, seen)
                      ' An adapter is already set, so no dialog opens and the "OK" answer goes
                      ' unused.
                      Assert.Empty(seen)
                      Assert.Equal({5120.0, 3072.0}, {f.abytesrecvd, f.abytessent})
                      Assert.Equal("Counting since: " & Split(since, " ")(0), f.lbCounter.Text)
                      ' The expected point is (70, 40) for xloc 40 and yloc 70, so xloc is
                      ' expected as the top and yloc as the left.
                      Assert.Equal(New Drawing.Point(70, 40), f.Location)
                  End Sub, "OK")
    End Sub

End Class
