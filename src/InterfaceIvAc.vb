''' <summary>
''' The board's link to the IvAc ATC client: the traffic selected in IvAc, its In/Out table, and
''' the selection and clearances sent to it. It talks to a local IvAc instance or, once
''' ConnectRemote is called, to a MacroIvAc link to an IvAc on another machine (the text lines
''' are in its base, OnlineClientLink). The timers call it from the UI thread and the download
''' worker from its own thread.
''' </summary>
Public Class InterfaceIvAc
    Inherits OnlineClientLink

    ''' <summary>
    ''' One row of IvAc's In/Out table. InOut is "I" for inbound, "O" for outbound, else transit.
    ''' </summary>
    Public Structure InOutData
        Public Callsign As String
        Public InOut As String
        Public Airport As String
        Public Time As String
        Public Plane As String
        Public FlightLevel As String
        Public Waypoint As String
    End Structure

    ' Milliseconds to wait for the local IvAc's reply.
    Public IvAcDelay As Integer = 100
    ' True when the last RefreshData got IvAc's table.
    Public Available As Boolean

    ' Replaced whole by RefreshData, never changed in place, so other threads can read it.
    Private htTraffic As New Hashtable
    Private dTrafficTime As Date
    ' The remote link: the selection read by UpdateDataFromRemote, the reply timeout (one poll)
    ' and the age in seconds after which UpdateDataFromRemote reads the table again.
    Private sRemoteSelected As String = ""
    Private nRemoteTimeout As Integer
    Private nRemoteTableSeconds As Integer

    Public Sub New()
        MyBase.New("IvAc")
    End Sub

    Private Overloads Function Ask(ByVal sCommand As String) As List(Of String)
        Return Ask(sCommand, IIf(bRemote, nRemoteTimeout, IvAcDelay))
    End Function

    Public ReadOnly Property Running As Boolean
        Get
            If bRemote Then Return bConnected
            Return Instances("IvAc").Length > 0
        End Get
    End Property

    Public ReadOnly Property Connected As Boolean
        Get
            Return bConnected
        End Get
    End Property

    ''' <summary>
    ''' The traffic selected in IvAc now, "" when none. Over the remote link, the one read by the
    ''' last UpdateDataFromRemote.
    ''' </summary>
    Public ReadOnly Property SelectedCallsign As String
        Get
            If bRemote Then Return sRemoteSelected
            Return AskLine("SELECTED", IvAcDelay)
        End Get
    End Property

    ''' <summary>
    ''' Reads IvAc's In/Out table; without an answer the table is empty and Available is False.
    ''' </summary>
    Public Sub RefreshData()
        Dim lReply As List(Of String) = Ask("TRAFFIC")
        Dim htNew As New Hashtable
        Available = Not lReply Is Nothing
        If Available Then
            For Each sLine As String In lReply
                Dim sField() As String = (sLine & ";;;;;;").Split(";"c)
                Dim iod As InOutData
                iod.Callsign = sField(0)
                iod.InOut = sField(1)
                iod.Airport = sField(2)
                iod.Time = sField(3)
                iod.Plane = sField(4)
                iod.FlightLevel = sField(5)
                iod.Waypoint = sField(6)
                htNew(iod.Callsign) = iod
            Next
        End If
        htTraffic = htNew
        dTrafficTime = Now
    End Sub

    ''' <summary>
    ''' A copy of the table read by the last RefreshData (callsign to InOutData), which the
    ''' caller may change.
    ''' </summary>
    Public Function TrafficData() As Hashtable
        Return New Hashtable(htTraffic)
    End Function

    Public ReadOnly Property TrafficCount As Integer
        Get
            Return htTraffic.Count
        End Get
    End Property

    ''' <summary>
    ''' The row of a callsign ("" for the one selected in IvAc); an empty row, whose FlightLevel
    ''' is Nothing, when the table does not hold it.
    ''' </summary>
    Public Function SelectedTraffic(ByVal sCallsign As String) As InOutData
        If sCallsign = "" Then sCallsign = SelectedCallsign
        Dim ht As Hashtable = htTraffic
        If ht.ContainsKey(sCallsign) Then Return ht(sCallsign)
        Return New InOutData
    End Function

    Public Sub SetIvAcSelected(ByVal sCallsign As String)
        Ask("SELECT " & sCallsign)
    End Sub

    ''' <summary>
    ''' Sends the clearance and returns the line for the board's log.
    ''' </summary>
    Public Function ClearFL(ByVal sCallsign As String, ByVal sFL As String) As String
        Return Clearance("CLEARFL", sCallsign, sFL, " cleared to FL ")
    End Function

    Public Function ClearFIX(ByVal sCallsign As String, ByVal sFix As String) As String
        Return Clearance("CLEARFIX", sCallsign, sFix, " cleared to ")
    End Function

    Private Function Clearance(ByVal sCommand As String, ByVal sCallsign As String, ByVal sValue As String, ByVal sText As String) As String
        Dim lReply As List(Of String) = Ask(sCommand & " " & sCallsign & " " & sValue)
        If lReply Is Nothing Then Return "IvAc not reached: " & sCallsign & sText & sValue & " not sent"
        If lReply.Count > 0 AndAlso lReply(0).StartsWith("ERR") Then Return "IvAc: " & lReply(0)
        Return sCallsign & sText & sValue
    End Function

    ''' <summary>
    ''' Links to the MacroIvAc at the address and port; from then on only that link is used.
    ''' A reply must come within nAutoSelect milliseconds (one poll of the board), and
    ''' UpdateDataFromRemote reads the table every nAutoAddInOut seconds.
    ''' </summary>
    Public Function ConnectRemote(ByVal sServerName As String, ByVal sAddress As String, ByVal nPort As Integer, ByVal nAutoSelect As Integer, ByVal nAutoAddInOut As Integer) As Boolean
        bRemote = True
        nRemoteTimeout = nAutoSelect
        nRemoteTableSeconds = nAutoAddInOut
        If Not Open(sAddress, nPort, nRemoteTimeout) Then Return False
        bConnected = Not Ask("HELLO " & sServerName) Is Nothing
        Return bConnected
    End Function

    Public Sub UpdateDataFromRemote()
        If Not bConnected Then Return
        sRemoteSelected = AskLine("SELECTED", nRemoteTimeout)
        If Now >= dTrafficTime.AddSeconds(nRemoteTableSeconds) Then RefreshData()
    End Sub

    Public Sub DisconnectRemote()
        Close()
        sRemoteSelected = ""
    End Sub

End Class
