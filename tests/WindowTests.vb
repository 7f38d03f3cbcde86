Imports System.Reflection

''' <summary>The window and tray jobs: hide to tray, tray click, keep on top, reset, export and import, Exit.</summary>
Public Class WindowTests

    <Fact>
    Public Sub ClosingHidesAndOnlyTheFirstHideShowsTheBalloon()
        SavedSettings(0, 0, Date.Now.ToString)
        WithForm1(Sub(f, seen)
                      Dim balloons As Integer = 0
                      AddHandler f.NotifyIcon1.BalloonTipShown, Sub() balloons += 1
                      ' A user close is expected to hide the window without disposing it; closing
                      ' twice with a Show between checks that the balloon counts only once.
                      f.Close()
                      f.Show()
                      f.Close()
                      Assert.Equal({False, False}, {f.Visible, f.IsDisposed})
                      Assert.Equal(1, balloons)
                      ' Shutdown is let through, and the totals that ticks have gathered are saved.
                      MySettings.Default.recvd = 4096
                      Dim shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
                      ' OnFormClosing is called through reflection, because a real shutdown cannot
                      ' be raised; Cancel staying False means the close is not blocked.
                      GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {shutdown})
                      MySettings.Default.Reload()
                      Assert.Equal({False, 4096.0}, {shutdown.Cancel, MySettings.Default.recvd})
                  End Sub)
    End Sub

    <Fact>
    Public Sub TrayLeftClickAndShowBringTheWindowBack()
        SavedSettings(0, 0, Date.Now.ToString)
        WithForm1(Sub(f, seen)
                      ' The window is hidden first, so Visible turning True proves that the click
                      ' showed it again.
                      f.Hide()
                      ' Mono's tray window reports a click through the icon's OnMouseUp.
                      GetType(NotifyIcon).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                      Assert.True(f.Visible)
                      f.Hide()
                      f.ShowToolStripMenuItem.PerformClick()
                      Assert.True(f.Visible)
                  End Sub)
    End Sub

    <Fact>
    Public Sub KeepOnTopTogglesCheckAndTopMost()
        SavedSettings(0, 0, Date.Now.ToString)
        WithForm1(Sub(f, seen)
                      f.KeepOnTopToolStripMenuItem.PerformClick()
                      Assert.Equal({True, True}, {f.KeepOnTopToolStripMenuItem.Checked, f.TopMost})
                      ' The second click returns both to False, which shows that the item toggles
                      ' rather than only setting.
                      f.KeepOnTopToolStripMenuItem.PerformClick()
                      Assert.Equal({False, False}, {f.KeepOnTopToolStripMenuItem.Checked, f.TopMost})
                  End Sub)
    End Sub

    <Fact>
    Public Sub ResetCountersAsksAndOnlyYesZeroesTheTotals()
        SavedSettings(5120, 3072, Date.Now.AddDays(-3).ToString)
        WithForm1(Sub(f, seen)
                      ' The timer is stopped, so no tick can change the totals between a dialog's
                      ' answer and the checks.
                      f.Timer1.Enabled = False
                      ' "No" must leave the form's totals and the saved totals as they were.
                      Assert.Equal({"Reset Counters: Are you sure you want to reset your counters?"}, Answering(Sub() f.ResetCountersToolStripMenuItem.PerformClick(), Nothing, "No"))
                      Assert.Equal({5120.0, 3072.0, 5120.0, 3072.0}, {f.abytesrecvd, f.abytessent, MySettings.Default.recvd, MySettings.Default.sent})
                      Answering(Sub() f.ResetCountersToolStripMenuItem.PerformClick(), Nothing, "Yes")
                      Assert.Equal({0.0, 0.0, 0.0, 0.0}, {f.abytesrecvd, f.abytessent, MySettings.Default.recvd, MySettings.Default.sent})
                      ' After "Yes" the counting date restarts today, and a zero total is shown as
                      ' "0 Bytes".
                      Assert.Equal({"Received: 0 Bytes", "Counting since: " & Split(Date.Now.ToString, " ")(0)}, {f.lbAR.Text, f.lbCounter.Text})
                  End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheTotalsThatImportReadsBack()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString & ".xml")
        Dim since As String = Date.Now.AddDays(-3).ToString
        SavedSettings(5120, 3072, since)
        WithForm1(Sub(f, seen)
                      f.Timer1.Enabled = False
                      f.SaveFileDialog1.FileName = file
                      ' Two dialogs are expected, the save dialog and then a message, each
                      ' answered by its own caption.
                      Assert.Equal(2, Answering(Sub() f.ExportStatisticsToolStripMenuItem.PerformClick(), Nothing, "Save", "OK").Count)
                      Dim xml = XDocument.Load(file).Root
                      ' The file holds the totals under Stats as Received and Sent, and the
                      ' counting date string exactly as it was saved.
                      Assert.Equal({"Stats", "5120", "3072", since}, {xml.Name.LocalName, xml.Element("Received").Value, xml.Element("Sent").Value, xml.Element("Date").Value})
                      f.abytesrecvd = 1
                      f.abytessent = 1
                      ' The totals and the date are changed so that the import has to restore each
                      ' of them visibly.
                      MySettings.Default.reset = Date.Now.ToString
                      f.OpenFileDialog1.FileName = file
                      Assert.Equal(2, Answering(Sub() f.ImportStatisticsToolStripMenuItem.PerformClick(), Nothing, "Open", "OK").Count)
                      Assert.Equal({5120.0, 3072.0, 5120.0, 3072.0}, {f.abytesrecvd, f.abytessent, MySettings.Default.recvd, MySettings.Default.sent})
                      ' 5120 bytes is shown as "5.00 KB", that is 5120 / 1024 = 5 with two
                      ' decimals.
                      Assert.Equal({"Received: 5.00 KB", "Counting since: " & Split(since, " ")(0)}, {f.lbAR.Text, f.lbCounter.Text})
                      ' The timer was stopped before the export, so being enabled now shows that
                      ' the import starts it again.
                      Assert.True(f.Timer1.Enabled)
                      ' A file that lacks an element, or whose date does not convert, is refused
                      ' and closed, and counting goes on.
                      For Each bad As String In {"<Stats><Received>12</Received></Stats>", "<Stats><Received>12</Received><Sent>5</Sent><Date>noon</Date></Stats>"}
                          IO.File.WriteAllText(file, bad)
                          Dim refused = Answering(Sub() f.ImportStatisticsToolStripMenuItem.PerformClick(), Nothing, "Open", "OK")
                          ' A bad file still gives two dialogs, the open dialog and a message that
                          ' must not be the completion one.
                          Assert.Equal(2, refused.Count)
                          Assert.NotEqual("Import: Import completed", refused(1))
                          Assert.Equal({5120.0, 3072.0, 5120.0, 3072.0}, {f.abytesrecvd, f.abytessent, MySettings.Default.recvd, MySettings.Default.sent})
                          Assert.Equal(since, MySettings.Default.reset)
                          Assert.True(f.Timer1.Enabled)
                          ' Opening the file with FileShare.None works only if the failed import
                          ' released it.
                          IO.File.Open(file, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Dispose()
                      Next
                  End Sub)
    End Sub

    <Fact>
    Public Sub CancelledFileDialogsChangeNothing()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString & ".xml")
        SavedSettings(5120, 3072, Date.Now.ToString)
        WithForm1(Sub(f, seen)
                      f.Timer1.Enabled = False
                      f.SaveFileDialog1.FileName = file
                      Answering(Sub() f.ExportStatisticsToolStripMenuItem.PerformClick(), Nothing, "Cancel")
                      ' A cancelled save dialog must not create the file.
                      Assert.False(IO.File.Exists(file))
                      Answering(Sub() f.ImportStatisticsToolStripMenuItem.PerformClick(), Nothing, "Cancel")
                      Assert.Equal({5120.0, 3072.0, 5120.0, 3072.0}, {f.abytesrecvd, f.abytessent, MySettings.Default.recvd, MySettings.Default.sent})
                  End Sub)
    End Sub

    <Fact>
    Public Sub ExitSavesTotalsAndPositionForTheNextStart()
        ' A new directory as HOME gives the two child runs a settings store that they share with
        ' each other but not with this process.
        Dim home As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString)).FullName
        ' The first run prints nothing; its exit code must be 0 rather than ExitChild's 3, which
        ' shows that Exit's End ended the process.
        Assert.Equal("", RunChild(home, "120 80 4096"))
        ' The second run prints the restored left, top and received total, which must match what
        ' the first run saved.
        Assert.Equal("120 80 4096", RunChild(home, "").Trim())
    End Sub

    ''' <summary>Runs ExitChild in a process of its own with the given HOME; returns its output.</summary>
    Private Function RunChild(ByVal home As String, ByVal args As String) As String
        ' The assembly's CodeBase is a URI, so it is turned into a local path and quoted in case
        ' it has spaces.
        Dim start As New ProcessStartInfo("mono", """" & New Uri(GetType(ExitChild).Assembly.CodeBase).LocalPath & """ " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("HOME") = home
        Using child As Process = Process.Start(start)
            Dim exited As Boolean = child.WaitForExit(60000)
            ' A child still running after 60 seconds is killed, so that a hung Exit fails the test
            ' without leaving a process behind.
            If Not exited Then child.Kill()
            Assert.True(exited)
            Assert.Equal(0, child.ExitCode)
            Return child.StandardOutput.ReadToEnd()
        End Using
    End Function

End Class
