Imports System.Configuration
Imports System.Reflection
Imports System.Net.NetworkInformation

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 the way the application framework does (its default instance, shown) and answers
''' the modal dialogs that a job opens, as a user would.
''' </summary>
Public Module Harness

    ''' <summary>Settings back at their defaults, as before a first start.</summary>
    Public Sub ClearSettings()
        CType(MySettings.Default, ApplicationSettingsBase).Reset()
    End Sub

    ''' <summary>Settings of a program that has run before on adapter 0.</summary>
    Public Sub SavedSettings(ByVal recvd As Double, ByVal sent As Double, ByVal reset As String)
        ClearSettings()
        MySettings.Default.adapter = "0"
        MySettings.Default.recvd = recvd
        MySettings.Default.sent = sent
        MySettings.Default.reset = reset
        MySettings.Default.Save()
    End Sub

    ''' <summary>
    ''' Shows Form1 as the application framework does, answering the dialogs its start opens with
    ''' answers, runs act on it with those dialogs, then disposes it. Mono's tray icon is hidden
    ''' first, or its finalizer fails when the test domain unloads.
    ''' </summary>
    Public Sub WithForm1(ByVal act As Action(Of Form1, List(Of String)), ByVal ParamArray answers As String())
        Try
            Dim seen = Answering(Sub() MyProject.Forms.Form1.Show(), Nothing, answers)
            act(MyProject.Forms.Form1, seen)
        Finally
            MyProject.Forms.Form1.NotifyIcon1.Visible = False
            MyProject.Forms.Form1 = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lets the form run until its timer has ticked once, and returns the sent and received
    ''' counters of the adapter as they were read right after that tick (Nothing when it has not
    ''' ticked within 10 seconds).
    ''' </summary>
    Public Function NextTick(ByVal f As Form1, ByVal adapter As Integer) As Long()
        Dim read As Long() = Nothing
        Dim handler As EventHandler = Sub()
                                          Dim stats = NetworkInterface.GetAllNetworkInterfaces()(adapter).GetIPv4Statistics
                                          read = {stats.BytesSent, stats.BytesReceived}
                                      End Sub
        AddHandler f.Timer1.Tick, handler
        Dim stopAt As Date = Now.AddSeconds(10)
        Do While read Is Nothing AndAlso Now < stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        RemoveHandler f.Timer1.Tick, handler
        Return read
    End Function

    ''' <summary>
    ''' Runs act. Each modal dialog that it opens is recorded as "title: text", handed to prepare,
    ''' and closed with the first of its buttons whose caption is in answers (closed unanswered
    ''' when it has none, so that a test fails instead of hanging).
    ''' </summary>
    Public Function Answering(ByVal act As Action, ByVal prepare As Action(Of Form), ByVal ParamArray answers As String()) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If dialog.Modal AndAlso dialog.Visible AndAlso dialog IsNot answered Then
                                           answered = dialog
                                           seen.Add(dialog.Text & ": " & TextOf(dialog))
                                           If prepare IsNot Nothing Then prepare(dialog)
                                           Dim answer As Button = Buttons(dialog).FirstOrDefault(Function(b) answers.Contains(b.Text.Replace("&", "")))
                                           If answer Is Nothing Then dialog.Close() Else answer.PerformClick()
                                       ElseIf Not dialog.Visible AndAlso dialog Is answered Then
                                           answered = Nothing
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>The text a dialog shows: a message box's message, or its labels.</summary>
    Private Function TextOf(ByVal dialog As Form) As String
        Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If message IsNot Nothing Then Return message.GetValue(dialog)
        Return String.Join(" ", dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text))
    End Function

    Private Function Buttons(ByVal parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button)().Concat(parent.Controls.Cast(Of Control)().SelectMany(Function(c) Buttons(c)))
    End Function

End Module
