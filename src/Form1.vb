' Tracks the bytes sent and received on one chosen network adapter and keeps running totals across
' runs in My.Settings. Load runs first: it opens Form3 when no adapter is saved, then sets the
' last-seen counters to the adapter's current values so earlier traffic is not counted. It also
' restores the totals and the reset date. Each timer tick adds only the growth of the adapter's
' IPv4 counters to the totals and refreshes the labels through FormatBytes, UpdateUI and
' UpdateDateDiff. Import and export move the totals and reset date through a small XML file, and
' Exit saves the totals and window position before ending.
Imports System
Imports System.Xml
Imports System.Net.NetworkInformation
Public Class Form1
    ''' <summary>
    ''' Running totals mirrored into My.Settings recvd and sent; a tick adds to them only the amount
    ''' the adapter counter grew since the previous reading.
    ''' </summary>
    Public abytesrecvd As Double
    Public abytessent As Double
    ''' <summary>
    ''' Raw adapter counter values from the last reading, used as the baseline for the next tick's
    ''' difference.
    ''' </summary>
    Public bytessent As Double
    Public bytesrecvd As Double

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim interfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

        ' The adapter setting is converted to a position in the list that GetAllNetworkInterfaces
        ' returns, so it picks the same adapter only while that list keeps its order.
        Dim stats As IPv4InterfaceStatistics = interfaces(My.Settings.adapter).GetIPv4Statistics
        ' A counter that did not grow (for example, it restarted at 200 after being 1000) only
        ' moves the baseline to 200 and adds nothing, so the totals never fall; if the next
        ' reading is 300, 100 is added.
        If stats.BytesReceived > bytesrecvd Then
            abytesrecvd = stats.BytesReceived - bytesrecvd + abytesrecvd
            ' The total goes into My.Settings on every tick, but it reaches disk only when Save is
            ' called elsewhere.
            My.Settings.recvd = abytesrecvd
            bytesrecvd = stats.BytesReceived
        Else
            bytesrecvd = stats.BytesReceived
        End If

        If stats.BytesSent > bytessent Then
            abytessent = stats.BytesSent - bytessent + abytessent
            My.Settings.sent = abytessent
            bytessent = stats.BytesSent
        Else
            bytessent = stats.BytesSent
        End If
        ' These two labels show the adapter's raw counters, while lbAS and lbAR show the
        ' accumulated totals.
        lbCS.Text = "Sent: " & FormatBytes(stats.BytesSent)
        lbCR.Text = "Received: " & FormatBytes(stats.BytesReceived)
        lbAS.Text = "Sent: " & FormatBytes(abytessent)
        lbAR.Text = "Received: " & FormatBytes(abytesrecvd)
        UpdateUI()
        UpdateDateDiff()

    End Sub
    ''' <summary>
    ''' Bytes is untyped and divided by 1024 per step. For example, 1536 gives "1.50 KB" and
    ''' 3221225472 gives "3.00 GB".
    ''' </summary>
    Public Function FormatBytes(ByVal Bytes) As String
        FormatBytes = ""
        ' A value that cannot be compared or divided, such as non-numeric text, jumps to the
        ' handler and yields "0 Bytes".
        On Error GoTo FormatBytes_Error
        If Bytes >= 1073741824 Then
            FormatBytes = Format((((Bytes / 1024) / 1024) / 1024), "#0.00") & " GB"
        ElseIf Bytes >= 1048576 Then
            FormatBytes = Format(((Bytes / 1024) / 1024), "#0.00") & " MB"
        ElseIf Bytes >= 1024 Then
            FormatBytes = Format((Bytes / 1024), "#0.00") & " KB"
        ElseIf Bytes < 1024 Then
            ' Fix drops any fraction, so 512.7 shows as "512 Bytes".
            FormatBytes = Fix(Bytes) & " Bytes"
        End If
        Exit Function
FormatBytes_Error:
        FormatBytes = "0 Bytes"
    End Function


    ''' <summary>
    ''' The user's own close only hides the window; shutdown, logoff and other closes end the
    ''' program after saving the totals. lbmin is a hidden flag that starts at "0", so the balloon
    ''' appears only on the first hide of each run.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then
            ' Ticks have already copied the totals into My.Settings, so this Save keeps them; the
            ' window position is stored only by Exit.
            My.Settings.Save()
            Exit Sub
        End If
        e.Cancel = True
        Me.Hide()
        If lbmin.Text = "0" Then
            NotifyIcon1.BalloonTipTitle = "Bandwidth Monitor is sill running."
            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
            NotifyIcon1.BalloonTipText = "Bandwidth Monitor is still running in the background to keep track of your usage.  To close, right click on the icon and select Exit."
            NotifyIcon1.ShowBalloonTip(5000)
            lbmin.Text = "1"
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        abytesrecvd = 0
        abytessent = 0
        ' The code after this line reads the adapter setting as a list position, so it depends on
        ' Form3 leaving one there.
        If My.Settings.adapter = "" Then
            Form3.ShowDialog()
        End If
        Dim interfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        Dim stats As IPv4InterfaceStatistics = interfaces(My.Settings.adapter).GetIPv4Statistics
        ' Starting the baseline at the current counters means traffic from before this start is
        ' not added to the totals.
        bytesrecvd = stats.BytesReceived
        abytesrecvd = My.Settings.recvd
        bytessent = stats.BytesSent
        abytessent = My.Settings.sent
        ' An empty reset date marks a first run: the position gets defaults, counting starts now,
        ' and the totals are zeroed even if the recvd and sent settings hold values.
        If My.Settings.reset = "" Then
            My.Settings.xloc = 10
            My.Settings.yloc = 10
            My.Settings.reset = Date.Now
            abytesrecvd = 0
            abytessent = 0
        End If
        ' xloc is applied to Top and yloc to Left, the same pairing Exit uses when storing them,
        ' so the position round-trips.
        Me.Left = My.Settings.yloc
        Me.Top = My.Settings.xloc
        UpdateDateDiff()
        ' Split on the first space keeps only the date part of the stored date-and-time text.
        lbCounter.Text = "Counting since: " & Split(My.Settings.reset, " ")(0)
        Timer1.Enabled = True
        NotifyIcon1.Visible = True
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Shows the largest unit whose count is at least 1, trying days, then hours, minutes and
    ''' seconds; for example, three hours since the reset gives 0 days and then "Total: 3 hours".
    ''' </summary>
    Private Sub UpdateDateDiff()
        Dim d1 As DateTime = CDate(My.Settings.reset)
        Dim d2 As DateTime = System.DateTime.Now
        Dim dresult As Long = DateDiff(DateInterval.Day, d1, d2)
        If dresult < 1 Then
            dresult = DateDiff(DateInterval.Hour, d1, d2)
            If dresult < 1 Then
                dresult = DateDiff(DateInterval.Minute, d1, d2)
                If dresult < 1 Then
                    dresult = DateDiff(DateInterval.Second, d1, d2)
                    lbDateDiff.Text = "Total: " & dresult & " secs"
                Else

                    lbDateDiff.Text = "Total: " & dresult & " mins"
                End If
            Else

                lbDateDiff.Text = "Total: " & dresult & " hours"
            End If

        Else
            lbDateDiff.Text = "Total: " & dresult & " days"
        End If

    End Sub

    Private Sub NotifyIcon1_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        ' Only a left click restores the window.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Show form if it is hidden.
            Me.Show()
            Me.Focus()
        End If
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' End stops the program at once, so the totals and position must be written and saved
        ' here.
        My.Settings.recvd = abytesrecvd
        My.Settings.sent = abytessent

        My.Settings.yloc = Me.Left
        My.Settings.xloc = Me.Top

        My.Settings.Save()
        ' The tray icon is hidden before End ends the program.
        NotifyIcon1.Visible = False
        End
    End Sub

    ''' <summary>
    ''' The baselines are left unchanged, so the next tick adds only traffic after the reset; the
    ''' zeros reach disk at the next Save.
    ''' </summary>
    Private Sub ResetCountersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetCountersToolStripMenuItem.Click
        If MsgBox("Are you sure you want to reset your counters?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Reset Counters") = MsgBoxResult.Yes Then
            My.Settings.sent = 0
            My.Settings.recvd = 0
            My.Settings.reset = Date.Now
            abytesrecvd = 0
            abytessent = 0
            UpdateUI()
        End If
    End Sub

    Private Sub SelectConnectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectConnectionToolStripMenuItem.Click
        ' Form3 runs modally, so Save comes after it has closed.
        Form3.ShowDialog()

        My.Settings.Save()
    End Sub

    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        Me.Show()
        Me.Focus()
    End Sub

    Private Sub WebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebsiteToolStripMenuItem.Click
        Shell("explorer http://ixtadex.com")
    End Sub


    Private Sub KeepOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeepOnTopToolStripMenuItem.Click
        ' The check mark and TopMost are flipped together so they always agree.
        If KeepOnTopToolStripMenuItem.Checked = False Then
            KeepOnTopToolStripMenuItem.Checked = True
            Me.TopMost = True
        Else
            KeepOnTopToolStripMenuItem.Checked = False
            Me.TopMost = False
        End If
    End Sub

    Private Sub ImportStatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportStatisticsToolStripMenuItem.Click
        ' The timer is stopped because the MsgBox after the reads lets ticks run before the fields
        ' are updated. Such a tick would copy the old totals back over the imported settings.
        Timer1.Enabled = False
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then

            Dim importmenufile As XmlTextReader = New XmlTextReader(OpenFileDialog1.FileName)
            Try
                importmenufile.DtdProcessing = DtdProcessing.Ignore
                importmenufile.ReadStartElement("Stats")

                ' ReadElementString reads in document order. The file must hold Received, Sent and
                ' Date in that order under Stats, as the export writes them. The date must convert,
                ' as every tick and start reads it back with CDate.
                My.Settings.recvd = importmenufile.ReadElementString("Received")
                My.Settings.sent = importmenufile.ReadElementString("Sent")
                My.Settings.reset = CDate(importmenufile.ReadElementString("Date"))
                MsgBox("Import completed", MsgBoxStyle.Information, "Import")
                My.Settings.Save()
                abytesrecvd = My.Settings.recvd
                abytessent = My.Settings.sent
            Catch ex As Exception
                ' A file that cannot be read changes no total, and counting goes on below.
                My.Settings.recvd = abytesrecvd
                My.Settings.sent = abytessent
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Import")
            Finally
                importmenufile.Close()
            End Try


        End If
        ' Runs whether or not a file was chosen, and the timer restarts on every path out of the
        ' dialog.
        UpdateUI()
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes a Stats element holding Received, Sent and Date in the order that the import reads
    ''' them back.
    ''' </summary>
    Private Sub ExportStatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportStatisticsToolStripMenuItem.Click

        If SaveFileDialog1.ShowDialog = DialogResult.OK Then

            Dim exportmenufile As XmlTextWriter
            exportmenufile = New XmlTextWriter(SaveFileDialog1.FileName, System.Text.Encoding.UTF8)
            exportmenufile.Formatting = Formatting.Indented
            exportmenufile.WriteStartDocument()
            exportmenufile.WriteStartElement("Stats")
            ' The Double totals and the reset date text are converted to strings as element
            ' values.
            exportmenufile.WriteElementString("Received", abytesrecvd)
            exportmenufile.WriteElementString("Sent", abytessent)
            exportmenufile.WriteElementString("Date", My.Settings.reset)
            exportmenufile.WriteEndElement()
            exportmenufile.WriteEndDocument()
            exportmenufile.Flush()
            exportmenufile.Close()

            MsgBox("Statistics have been exported", MsgBoxStyle.Information, "Export")
        End If
    End Sub
    ''' <summary>
    ''' Refreshes only the total and reset-date labels, for use after reset or import when no tick
    ''' has run yet.
    ''' </summary>
    Public Sub UpdateUI()
        lbCounter.Text = "Counting since: " & Split(My.Settings.reset, " ")(0)
        lbAS.Text = "Sent: " & FormatBytes(abytessent)
        lbAR.Text = "Received: " & FormatBytes(abytesrecvd)
    End Sub

    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        CheckUpdate()
    End Sub
    ''' <summary>
    ''' Reads the Program element's Name and Version, then compares that version with
    ''' Application.ProductVersion by turning each into a single number.
    ''' </summary>
    Public Sub CheckUpdate()
        On Error GoTo CheckUpdate_Error
        Dim updatefile As XmlTextReader
        updatefile = New XmlTextReader("http://ixtadex.com/projects/bandwidth-monitor/version.xml")
        updatefile.DtdProcessing = DtdProcessing.Ignore
        updatefile.ReadStartElement("Program")
        Dim programName As String
        Dim strVersion As String
        Dim newver, oldver As Double
        Dim usplit, osplit As String()

        programName = updatefile.ReadElementString("Name")
        strVersion = updatefile.ReadElementString("Version")

        usplit = Split(strVersion, ".")
        osplit = Split(Application.ProductVersion, ".")

        usplit(0) = usplit(0) * (256 ^ 3)
        usplit(1) = usplit(1) * (256 ^ 2)
        usplit(2) = usplit(2) * (256 ^ 1)

        osplit(0) = osplit(0) * (256 ^ 3)
        osplit(1) = osplit(1) * (256 ^ 2)
        osplit(2) = osplit(2) * (256 ^ 1)

        ' Both versions need four dot-separated parts; fewer raise an error and send control to
        ' the handler.
        newver = CDbl(usplit(0)) + CDbl(usplit(1)) + CDbl(usplit(2)) + CDbl(usplit(3))
        oldver = CDbl(osplit(0)) + CDbl(osplit(1)) + CDbl(osplit(2)) + CDbl(osplit(3))

        If newver > oldver Then
            ' Changes is read only when the remote version is newer, and URL only after the user
            ' says yes, because the reader moves forward in document order.
            If MsgBox("An update is available.  New version: " & strVersion & vbCrLf & updatefile.ReadElementString("Changes") & vbCrLf & vbCrLf & "Would you like to update?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Update available") = MsgBoxResult.Yes Then
                Dim updateUri As Uri = Nothing
                ' Only an absolute http or https address is passed to explorer; anything else
                ' opens nothing.
                If Uri.TryCreate(updatefile.ReadElementString("URL"), UriKind.Absolute, updateUri) AndAlso (updateUri.Scheme = Uri.UriSchemeHttp OrElse updateUri.Scheme = Uri.UriSchemeHttps) Then
                    Shell("explorer " & updateUri.AbsoluteUri)
                End If
            End If
        Else
            MsgBox("You have the latest version.", MsgBoxStyle.Information, "Update")
        End If
        ' The reader is closed on both the success path and the error path.
        updatefile.Close()
        Exit Sub
CheckUpdate_Error:
        ' The number is kept before the message box: a timer tick while it is open runs FormatBytes,
        ' whose On Error clears Err when it returns.
        Dim errNumber As Integer = Err.Number
        MsgBox(Err.Description)
        If errNumber = 5 Then
            MsgBox("Check your connection or firewall")
        End If
        updatefile.Close()
    End Sub

End Class
