''' <summary>
''' The Exit test's own process, since Exit's End ends the process it runs in. With arguments
''' left, top and received it starts the program, moves the window, counts the traffic and uses
''' Exit; without them it starts the program and prints what it restored.
''' </summary>
Public Module ExitChild

    Public Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            Dim f As Form1 = StartForm1()
            Console.WriteLine(f.Left & " " & f.Top & " " & f.lbAR.Text)
            Return 0
        End If
        SavedSettings(0, 0, Date.Now.ToString)
        Dim started As Form1 = StartForm1()
        started.Left = args(0)
        started.Top = args(1)
        started.abytesrecvd = args(2)
        started.ExitToolStripMenuItem.PerformClick()
        Return 3
    End Function

End Module
