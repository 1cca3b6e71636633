Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The links to the IvAc and EuroScope clients, against the stand-in client of stubs/ (built by
''' .ci/run before the tests).
''' </summary>
Public Class OnlineClientTests
    Implements IDisposable

    ''' <summary>
    ''' Every client process started by a test; each is killed and awaited in Dispose.
    ''' </summary>
    Private ReadOnly clients As New List(Of Process)
    ''' <summary>
    ''' Holds the table files, and is deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly folder As String = NewTempFolder()

    ''' <summary>
    ''' Starts the stand-in as the client (a process named IvAc or EuroScope) on a table file, and
    ''' waits until it listens.
    ''' </summary>
    Private Function StartClient(name As String, table As String, Optional port As Integer = 0) As Process
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        ' The client executables are found from the test binaries' folder: four levels up, then
        ' stubs/bin, then the name of the folder above the binaries' folder, then net48.
        Dim stubs As String = Path.GetFullPath(Path.Combine(bin, "../../../../stubs/bin", New DirectoryInfo(bin).Parent.Name, "net48"))
        ' The number of clients started so far keeps each table file's name distinct.
        Dim tableFile As String = Path.Combine(folder, name & clients.Count & ".txt")
        File.WriteAllText(tableFile, table)
        ' Runs the executable named after the client with three arguments: the path of IvAc.exe,
        ' the table file, and the port, which is 0 unless given.
        Dim info As New ProcessStartInfo(Path.Combine(stubs, name), """" & Path.Combine(stubs, "IvAc.exe") & """ """ & tableFile & """ " & port) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Dim client As Process = Process.Start(info)
        clients.Add(client)
        ' Blocks until the client writes its first line, taken as the sign that it listens.
        client.StandardOutput.ReadLine()
        Return client
    End Function

    ''' <summary>
    ''' The user of the stand-in selects a callsign; the value is read until it arrives.
    ''' </summary>
    Private Shared Function Typed(client As Process, callsign As String, selected As Func(Of String)) As String
        ' The callsign goes to the client's standard input. selected is then polled up to 50
        ' times, 100 ms apart (about 5 s), and its last value is returned so a failing assert
        ' shows what arrived.
        client.StandardInput.WriteLine(callsign)
        For i As Integer = 1 To 50
            If selected() = callsign Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return selected()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each client As Process In clients
            ' The client leaves a port file in the temp folder named after its process id. It is
            ' deleted only after the process has exited.
            Dim portFile As String = Path.Combine(Path.GetTempPath(), client.Id & ".port")
            If Not client.HasExited Then client.Kill()
            client.WaitForExit()
            File.Delete(portFile)
        Next
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Each row reads callsign;in/out;airport;time;plane;flight level;waypoint, as the DLH4 assert
    ''' reads them. BAW9 has an empty waypoint.
    ''' </summary>
    Private Const Table As String = "AFR123;I;LFPG;1230;A320;350;ELB" & vbLf & "DLH4;O;EDDF;1300;A321;240;GIPOL" & vbLf & "BAW9;T;EGLL;1310;B744;330;" & vbLf

    <Fact>
    Public Sub TheChosenOfTwoInstancesGivesAndTakesTheSelection()
        Dim first As Process = StartClient("IvAc", Table)
        Dim second As Process = StartClient("IvAc", "KLM77;I;EHAM;1400;B738;280;SUGOL" & vbLf)
        Dim ivac As New InterfaceIvAc
        ' With two instances running, none is chosen yet, so SelectedInstance is -1.
        Assert.True(ivac.MultipleInstances)
        Assert.Equal(-1, ivac.SelectedInstance)

        Using chooser As New frmSelectOnlineInstance With {.Tag = "IvAc"}
            chooser.Show()
            ' Each chooser row begins with a process id and a space. Picking the second client's
            ' row puts its id in lblPID.
            Dim row As Integer = chooser.lstInstances.Items.Cast(Of String).ToList.FindIndex(Function(s) s.StartsWith(second.Id & " "))
            chooser.lstInstances.SelectedIndex = row
            ivac.SelectedInstance = CInt(chooser.lblPID.Text)
        End Using
        Assert.Equal("KLM77", Typed(second, "KLM77", Function() ivac.SelectedCallsign))

        ivac.SetIvAcSelected("SWR5")
        Assert.Equal("SWR5", ivac.SelectedCallsign)
        ivac.SelectedInstance = first.Id
        ' No callsign has been typed into the first instance, so switching to it gives an empty
        ' selection.
        Assert.Equal("", ivac.SelectedCallsign)
    End Sub

    <Fact>
    Public Sub TheTrafficTableComesFromTheClient()
        Dim client As Process = StartClient("IvAc", Table)
        Dim ivac As New InterfaceIvAc With {.SelectedInstance = client.Id}
        ivac.RefreshData()
        Assert.True(ivac.Available)
        Assert.Equal(3, ivac.TrafficCount)

        Dim traffic As Hashtable = ivac.TrafficData()
        Dim dlh As InterfaceIvAc.InOutData = traffic("DLH4")
        Assert.Equal({"O", "EDDF", "1300", "A321", "240", "GIPOL"}, {dlh.InOut, dlh.Airport, dlh.Time, dlh.Plane, dlh.FlightLevel, dlh.Waypoint})
        traffic.Remove("DLH4")
        ' Removing an entry from the returned table leaves the next call's count at 3, so each
        ' call hands back its own table.
        Assert.Equal(3, ivac.TrafficData().Count)

        Typed(client, "BAW9", Function() ivac.SelectedCallsign)
        ' An empty callsign gives the selected traffic, BAW9 after typing. An unknown callsign
        ' gives a record with no flight level.
        Assert.Equal("330", ivac.SelectedTraffic("").FlightLevel)
        Assert.Null(ivac.SelectedTraffic("NONE1").FlightLevel)
    End Sub

    <Fact>
    Public Sub ClearancesChangeTheClientsTable()
        Dim ivac As New InterfaceIvAc With {.SelectedInstance = StartClient("IvAc", Table).Id}
        Assert.Equal("DLH4 cleared to FL 120", ivac.ClearFL("DLH4", "120"))
        Assert.Equal("DLH4 cleared to ABCDE", ivac.ClearFIX("DLH4", "ABCDE"))
        Assert.StartsWith("IvAc: ERR", ivac.ClearFL("NONE1", "100"))

        ivac.RefreshData()
        Dim dlh As InterfaceIvAc.InOutData = ivac.SelectedTraffic("DLH4")
        ' A refresh shows the client's table changed by both clearances.
        Assert.Equal({"120", "ABCDE"}, {dlh.FlightLevel, dlh.Waypoint})
    End Sub

    <Fact>
    Public Sub TheRemoteLinkConnectsReadsAndDisconnects()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        ' The port is taken free and released again, so nothing listens on it and the first
        ' connect fails.
        listener.Stop()
        Dim ivac As New InterfaceIvAc
        Assert.False(ivac.ConnectRemote("MacroIvAc", "127.0.0.1", port, 1000, 20))

        Dim client As Process = StartClient("IvAc", Table, port)
        Assert.True(ivac.ConnectRemote("MacroIvAc", "127.0.0.1", port, 1000, 20))
        Assert.True(ivac.Connected And ivac.Running)
        Assert.Equal("AFR123", Typed(client, "AFR123", Function()
                                                           ' Each poll pulls fresh data over the link before
                                                           ' reading the selection.
                                                           ivac.UpdateDataFromRemote()
                                                           Return ivac.SelectedCallsign
                                                       End Function))
        Assert.Equal(3, ivac.TrafficCount)

        ' Without a link nothing answers: the table is empty.
        ivac.DisconnectRemote()
        Assert.False(ivac.Connected)
        ivac.RefreshData()
        Assert.False(ivac.Available)
        Assert.Equal(0, ivac.TrafficCount)
        Assert.Equal("", ivac.SelectedCallsign)
    End Sub

    <Fact>
    Public Sub ABaysMenuAddsTheStripOfTheClientsSelectedCallsignWithoutNetworkData()
        ' Each entry holds a client name, the OnlineDataSource value that selects it on the board,
        ' and the bay menu item that adds its selected callsign.
        For Each client As String() In {({"IvAc", "4", "mnuADDSTRIP_IvAcSelected"}), ({"EuroScope", "7", "mnuADDSTRIP_EuroscopeSelected"})}
            Dim stand As Process = StartClient(client(0), "")
            Dim board As frmManager = BoardTests.OpenBoard("OnlineDataSource=" & client(1) & vbLf & "EnableInterface=1")
            ' Whichever interface the board opened for that source must see KLM100 before the menu
            ' is used.
            Typed(stand, "KLM100", Function() If(board.IvAc IsNot Nothing, board.IvAc.SelectedCallsign, board.ES.SelectedCallsign))
            BoardTests.AnswerCallsigns("|ARR")
            BoardTests.Choose(board, Bay(board, "00.00"), board.mnuPopup.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = client(2)))
            ' The strip is added from the client's selection alone, with no network file parsed
            ' for the board.
            Assert.Equal({"KLM100"}, CallSigns(Bay(board, "00.00")))
            CloseBoard(board)
        Next
    End Sub

    <Fact>
    Public Sub EuroScopeGivesAndTakesTheSelection()
        Dim client As Process = StartClient("EuroScope", "")
        Dim es As New InterfaceEuroScope With {.SelectedInstance = client.Id}
        ' The typed callsign is read through the same polling as with IvAc, and
        ' SetEuroScopeSelected then replaces it.
        Assert.Equal("BAW1", Typed(client, "BAW1", Function() es.SelectedCallsign))
        es.SetEuroScopeSelected("AFR9")
        Assert.Equal("AFR9", es.SelectedCallsign)
    End Sub

End Class
