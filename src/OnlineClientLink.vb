Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' The text-line link to an ATC client (IvAc or EuroScope), the base of InterfaceIvAc and
''' InterfaceEuroScope. A local instance is a process with the client's name that writes the port
''' it listens on to a file named after its process id ("1234.port") in the temp folder; a remote
''' one is reached at an address and port. A command is one line; the reply is any number of
''' lines ended by a line ".":
'''   SELECTED          the callsign selected in the client ("" for none)
'''   TRAFFIC           the In/Out table, one aircraft a line: Callsign;InOut;Airport;Time;Plane;FL;Waypoint
'''   SELECT cs         selects cs in the client
'''   CLEARFL cs fl     clears cs to flight level fl ("OK" or "ERR reason")
'''   CLEARFIX cs fix   clears cs to fix ("OK" or "ERR reason")
'''   HELLO name        greets a remote link
''' The timers and the download worker share one link, so every exchange is locked.
''' </summary>
Public MustInherit Class OnlineClientLink

    Private ReadOnly sProcessName As String
    ' Once bRemote is set, only the link opened by Open is used, never a local instance.
    Protected bRemote As Boolean
    Protected bConnected As Boolean

    Private oClient As TcpClient
    Private oReader As StreamReader
    Private oWriter As StreamWriter
    Private nLocalPort As Integer
    Private ReadOnly oLock As New Object

    Protected Sub New(ByVal sName As String)
        sProcessName = sName
    End Sub

    Public ReadOnly Property MultipleInstances As Boolean
        Get
            Return Instances(sProcessName).Length > 1
        End Get
    End Property

    ''' <summary>
    ''' -1 while not chosen, 0 for the first instance, else the process id of the chosen one (one
    ''' that is gone also means the first).
    ''' </summary>
    Public Property SelectedInstance As Integer = -1

    ''' <summary>
    ''' The running instances of a client, lowest process id first.
    ''' </summary>
    Friend Shared Function Instances(ByVal sName As String) As Process()
        Return Process.GetProcessesByName(sName).OrderBy(Function(p) p.Id).ToArray()
    End Function

    Private Shared Function PortFile(ByVal nPid As Integer) As String
        Return Path.Combine(Path.GetTempPath(), nPid.ToString & ".port")
    End Function

    ''' <summary>
    ''' The port that the chosen local instance listens on; 0 when none runs or tells its port.
    ''' </summary>
    Private Function LocalPort() As Integer
        Dim pList() As Process = Instances(sProcessName)
        If pList.Length = 0 Then Return 0
        Dim nPid As Integer = pList(0).Id
        If pList.Any(Function(p) p.Id = SelectedInstance) Then nPid = SelectedInstance
        If Not File.Exists(PortFile(nPid)) Then Return 0
        Return CInt(Val(File.ReadAllText(PortFile(nPid))))
    End Function

    Protected Function Open(ByVal sAddress As String, ByVal nPort As Integer, ByVal nTimeout As Integer) As Boolean
        SyncLock oLock
            Close()
            Try
                oClient = New TcpClient()
                If Not oClient.ConnectAsync(sAddress, nPort).Wait(nTimeout) Then Throw New IOException("No answer from " & sAddress)
                Dim oStream As NetworkStream = oClient.GetStream()
                oReader = New StreamReader(oStream)
                oWriter = New StreamWriter(oStream) With {.AutoFlush = True, .NewLine = vbLf}
                Return True
            Catch ex As Exception
                Close()
                Return False
            End Try
        End SyncLock
    End Function

    Protected Sub Close()
        SyncLock oLock
            If Not oClient Is Nothing Then oClient.Close()
            oClient = Nothing
            nLocalPort = 0
            bConnected = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends one command and returns the reply lines, or Nothing when the client does not answer
    ''' within nTimeout milliseconds. A failed exchange closes the link.
    ''' </summary>
    Protected Function Ask(ByVal sCommand As String, ByVal nTimeout As Integer) As List(Of String)
        SyncLock oLock
            If Not bRemote Then
                Dim nPort As Integer = LocalPort()
                If nPort <> nLocalPort Then
                    If nPort = 0 OrElse Not Open("127.0.0.1", nPort, nTimeout) Then Close() : Return Nothing
                    nLocalPort = nPort
                End If
            End If
            If oClient Is Nothing Then Return Nothing
            Try
                oClient.ReceiveTimeout = nTimeout
                oWriter.WriteLine(sCommand)
                Dim lReply As New List(Of String)
                Dim sLine As String = oReader.ReadLine()
                While sLine <> "."
                    If sLine Is Nothing Then Throw New IOException("The client closed the link")
                    lReply.Add(sLine)
                    sLine = oReader.ReadLine()
                End While
                Return lReply
            Catch ex As Exception
                Close()
                Return Nothing
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' The first line of the reply, "" when there is none.
    ''' </summary>
    Protected Function AskLine(ByVal sCommand As String, ByVal nTimeout As Integer) As String
        Dim lReply As List(Of String) = Ask(sCommand, nTimeout)
        If lReply Is Nothing OrElse lReply.Count = 0 Then Return ""
        Return lReply(0)
    End Function

End Class
