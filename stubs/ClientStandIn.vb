' Stand-in for the IvAc and EuroScope ATC clients, Windows programs that do not run here.
' Started beside its build as "./IvAc IvAc.exe TABLEFILE [PORT]" or "./EuroScope IvAc.exe ..."
' (IvAc and EuroScope are copies of the Mono runtime, so that the process has the client's name).
' It holds the traffic table of the text file TABLEFILE, one aircraft a line:
' Callsign;InOut;Airport;Time;Plane;FlightLevel;Waypoint (InOut "I", "O", else transit), and the
' selected callsign that its user types on the console ("-" selects none, "?" lists the table).
' It listens on 127.0.0.1 at PORT, or at a free port that it writes to
' <temp folder>/<process id>.port, and answers the board's text lines (see
' src/OnlineClientLink.vb): SELECTED, TRAFFIC, SELECT cs, CLEARFL cs fl, CLEARFIX cs fix,
' HELLO name; each reply ends with a line ".". Cleared FL and fix are written to the table file.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module ClientStandIn

    Private sTableFile As String
    Private sSelected As String = ""
    Private ReadOnly oLock As New Object

    Sub Main(ByVal args() As String)
        If args.Length < 1 Then
            Console.WriteLine("Usage: ./IvAc IvAc.exe TABLEFILE [PORT]   (or ./EuroScope IvAc.exe ...)")
            Return
        End If
        sTableFile = Path.GetFullPath(args(0))
        Dim oListener As New TcpListener(IPAddress.Loopback, If(args.Length > 1, CInt(args(1)), 0))
        oListener.Start()
        Dim nPort As Integer = CType(oListener.LocalEndpoint, IPEndPoint).Port
        Dim nPid As Integer = Process.GetCurrentProcess().Id
        Dim sPortFile As String = Path.Combine(Path.GetTempPath(), nPid.ToString & ".port")
        File.WriteAllText(sPortFile, nPort.ToString)
        AddHandler Console.CancelKeyPress, Sub() File.Delete(sPortFile)
        Console.WriteLine("ATC client stand-in, process " & nPid & ", port " & nPort & ", table " & sTableFile)

        Dim tAccept As New Thread(Sub()
                                      Do
                                          Dim oClient As TcpClient = oListener.AcceptTcpClient()
                                          Dim tServe As New Thread(Sub() Serve(oClient)) With {.IsBackground = True}
                                          tServe.Start()
                                      Loop
                                  End Sub) With {.IsBackground = True}
        tAccept.Start()

        ' The user's lines; without a console (end of input) the program goes on serving.
        Dim sLine As String = Console.ReadLine()
        While sLine IsNot Nothing
            sLine = sLine.Trim.ToUpper
            If sLine = "?" Then
                For Each sRow As String In ReadTable()
                    Console.WriteLine(sRow)
                Next
            ElseIf sLine <> "" Then
                SyncLock oLock
                    sSelected = If(sLine = "-", "", sLine)
                End SyncLock
                Console.WriteLine("Selected: " & sSelected)
            End If
            sLine = Console.ReadLine()
        End While
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Serve(ByVal oClient As TcpClient)
        Using oClient
            Dim oStream As NetworkStream = oClient.GetStream()
            Dim oReader As New StreamReader(oStream)
            Dim oWriter As New StreamWriter(oStream) With {.NewLine = vbLf}
            Try
                Dim sLine As String = oReader.ReadLine()
                While sLine IsNot Nothing
                    For Each sReply As String In Answer(sLine)
                        oWriter.WriteLine(sReply)
                    Next
                    ' The reply goes out in one piece (small writes would wait on the link's acks).
                    oWriter.WriteLine(".")
                    oWriter.Flush()
                    sLine = oReader.ReadLine()
                End While
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Function Answer(ByVal sCommand As String) As List(Of String)
        Dim sPart() As String = sCommand.Trim.Split(New Char() {" "c}, 3, StringSplitOptions.RemoveEmptyEntries)
        Dim lReply As New List(Of String)
        If sPart.Length = 0 Then Return lReply
        SyncLock oLock
            Select Case sPart(0).ToUpper
                Case "SELECTED"
                    lReply.Add(sSelected)
                Case "TRAFFIC"
                    lReply.AddRange(ReadTable().Where(Function(s) s.Contains(";")))
                Case "SELECT"
                    sSelected = If(sPart.Length > 1, sPart(1), "")
                    Console.WriteLine("Selected by the board: " & sSelected)
                Case "CLEARFL"
                    lReply.Add(SetField(sPart, 5))
                Case "CLEARFIX"
                    lReply.Add(SetField(sPart, 6))
                Case "HELLO"
                    Console.WriteLine("Remote link: " & sCommand)
                    lReply.Add("OK")
                Case Else
                    lReply.Add("ERR unknown command " & sPart(0))
            End Select
        End SyncLock
        Return lReply
    End Function

    Private Function ReadTable() As List(Of String)
        If Not File.Exists(sTableFile) Then Return New List(Of String)
        Return File.ReadAllLines(sTableFile).ToList()
    End Function

    ' Sets field n of the callsign's row in the table file.
    Private Function SetField(ByVal sPart() As String, ByVal n As Integer) As String
        If sPart.Length < 3 Then Return "ERR missing value"
        Dim lTable As List(Of String) = ReadTable()
        For i As Integer = 0 To lTable.Count - 1
            Dim sField() As String = (lTable(i) & ";;;;;;").Split(";"c)
            If sField(0) = sPart(1) Then
                sField(n) = sPart(2)
                lTable(i) = String.Join(";", sField.Take(7))
                File.WriteAllLines(sTableFile, lTable)
                Console.WriteLine(sPart(0) & ": " & lTable(i))
                Return "OK"
            End If
        Next
        Return "ERR " & sPart(1) & " is not in the table"
    End Function

End Module
