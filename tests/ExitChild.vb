''' <summary>
''' The Exit test's own process, since Exit's End ends the process it runs in. With arguments
''' left, top and received it starts the program, moves the window, counts the traffic and uses
''' Exit; without them it starts the program and prints what it restored.
''' </summary>
Public Module ExitChild

    Public Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            WithForm1(Sub(f, seen) Console.WriteLine(f.Left & " " & f.Top & " " & f.abytesrecvd))
            Return 0
        End If
        SavedSettings(0, 0, Date.Now.ToString)
        WithForm1(Sub(f, seen)
                      f.Left = args(0)
                      f.Top = args(1)
                      f.abytesrecvd = args(2)
                      f.ExitToolStripMenuItem.PerformClick()
                  End Sub)
        Return 3
    End Function

End Module
