Imports System.Net.NetworkInformation
''' <summary>
''' Select Connection dialog. It lists the adapters in the order GetAllNetworkInterfaces returns
''' and stores the position of the chosen one in My.Settings.adapter, which Form1 uses as an index.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstAdapters.Items.Clear()
        For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            lstAdapters.Items.Add(ni.Name)
        Next
        If My.Settings.adapter = "" Then
            lstAdapters.SelectedIndex = 0
        Else
            lstAdapters.SelectedIndex = My.Settings.adapter
        End If
    End Sub

    ''' <summary>
    ''' Any close stores the selection, so Form1 always finds an adapter. The new adapter's
    ''' counters become Form1's baselines, so its first tick adds no traffic of the old one.
    ''' </summary>
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.adapter = lstAdapters.SelectedIndex
        Dim stats As IPv4InterfaceStatistics = NetworkInterface.GetAllNetworkInterfaces()(lstAdapters.SelectedIndex).GetIPv4Statistics
        Form1.bytesrecvd = stats.BytesReceived
        Form1.bytessent = stats.BytesSent
    End Sub

End Class
