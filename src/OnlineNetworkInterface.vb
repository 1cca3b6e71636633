''' <summary>
''' Reads a network status text file and keeps its pilot rows in a table keyed by callsign.
''' ParseData compares the file's modification time with the last parse, reads the text with
''' retries, splits it into rows and passes each row to SplitNetworkData. SplitNetworkData maps the
''' colon-separated columns into a PilotType by the IVAO or VATSIM layout, and returns an empty
''' callsign for rows to skip. Pilot, PilotsCount and PilotList read the table that ParseData
''' rebuilds. While Busy is set, ParseData returns at once, and PilotList also sets it. IVAO RELOAD
''' rows raise RefreshInterval as a side effect of parsing.
''' </summary>
Public Class OnlineNetworkInterface

    ''' <summary>
    ''' Maps callsign to PilotType. ParseData swaps in a new, empty Hashtable before reading, so a
    ''' lookup made during a parse can see an empty or partial table.
    ''' </summary>
    Private aryPilot As Hashtable
    ''' <summary>
    ''' Holds the modification time of the last fully parsed file. It starts at DateTime's default
    ''' minimum, and once aryPilot exists ParseData skips any file that is not newer.
    ''' </summary>
    Private LastUpdate As DateTime = New DateTime 'last time VATSIM data was retrieved
    Private Busy As Boolean = False
    ''' <summary>
    ''' Starts at 60 and only grows. An IVAO row "RELOAD = n" raises it to n*60 when that value is
    ''' larger.
    ''' </summary>
    Private _RefreshInterval As Integer = 60
    Private _NetworkWhazzupFile As String = ""
    Private _OnlineStatusURL As String = ""
    Public Property RefreshInterval() As Integer
        Get
            Return _RefreshInterval
        End Get
        Set(ByVal value As Integer)
            _RefreshInterval = value
        End Set
    End Property
    Public Property NetworkWhazzupFile() As String
        Get
            Return _NetworkWhazzupFile
        End Get
        Set(ByVal value As String)
            _NetworkWhazzupFile = value
        End Set
    End Property
    Public Property OnlineStatusURL() As String
        Get
            Return _OnlineStatusURL
        End Get
        Set(ByVal value As String)
            _OnlineStatusURL = value
        End Set
    End Property
    Friend Sub ParseData(ByVal sWhazzupFile As String, ByVal NetworkType As StripManager.StripDataSource)
        If Busy Then Exit Sub
        Busy = True
        ' Finally clears Busy on every exit path, including the early Exit Subs and any exception
        ' thrown while parsing.
        Try
            If sWhazzupFile = "" Then
                Exit Sub
            End If
            Dim sFile As String = sWhazzupFile
            If StripManager.FileExists(sFile) Then
                Dim ServerFileDate As DateTime = FileDateTime(sFile)
                If IsNothing(LastUpdate) Then
                    LastUpdate = ServerFileDate
                Else
                    ' An equal or older timestamp means the data was already parsed. The aryPilot
                    ' check forces the first parse even when the timestamp is not newer.
                    If DateTime.Compare(ServerFileDate, LastUpdate) <= 0 And Not (IsNothing(aryPilot)) Then
                        Exit Sub
                    End If
                End If
                ' The table is replaced before reading. If the read below fails, the table is left
                ' empty, and because LastUpdate is not advanced the next call retries the same
                ' file.
                aryPilot = New Hashtable
                Dim sWhazzup As String = ""
                ' Makes up to 10 read attempts with a 100 ms pause after each exception, so it
                ' waits about one second at most. If every attempt fails, sWhazzup stays empty.
                For Ctr As Integer = 1 To 10
                    Try
                        sWhazzup = System.IO.File.ReadAllText(sFile)
                    Catch ex As Exception
                        Threading.Thread.Sleep(100)
                        Continue For
                    End Try
                    Exit For
                Next
                If sWhazzup = "" Then
                    Exit Sub
                End If

                ' Rows are split on CR, and on LF only when the text has no CR. For CRLF text each
                ' later row starts with an LF, which the Trim on each field removes. A last row
                ' holding only an LF has a single field and returns an empty callsign.
                Dim Splitter() As String = sWhazzup.Split(Chr(13))
                If Splitter.Count = 1 Then Splitter = sWhazzup.Split(Chr(10))
                For Ctr As Integer = 0 To Splitter.Count - 1
                    If Splitter(Ctr) <> "" Then
                        Dim Pilot As PilotType
                        Dim sWhazzupRow As String = Splitter(Ctr)
                        Pilot = SplitNetworkData(sWhazzupRow, NetworkType)
                        ' Hashtable.Add throws on a repeated callsign. That exception leaves
                        ' ParseData with the table partly filled and LastUpdate not advanced.
                        If Pilot.callsign <> "" Then aryPilot.Add(Pilot.callsign, Pilot)
                    End If
                Next
                LastUpdate = ServerFileDate
            End If
        Finally
            Busy = False
        End Try
    End Sub
    ''' <summary>
    ''' The lookup is case-sensitive against the uppercased, trimmed callsign. A hit returns a copy,
    ''' since PilotType is a structure. A miss returns a PilotType with every field Nothing.
    ''' </summary>
    Public Function Pilot(ByVal sCallSign As String) As PilotType
        If aryPilot.ContainsKey(sCallSign) Then
            Return aryPilot.Item(sCallSign)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns 0 before the first parse, when aryPilot is still Nothing and reading Count throws.
    ''' </summary>
    Public Function PilotsCount() As Integer
        Try
            Return aryPilot.Count

        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Each field holds the text of one column, trimmed, padded or recombined by SplitNetworkData.
    ''' Fields that a layout does not fill stay Nothing.
    ''' </summary>
    Public Structure PilotType
        Dim callsign As String
        Dim vid As String
        Dim name As String
        Dim home As String
        Dim rank As String
        Dim supadm As String
        Dim lat As String
        Dim lon As String
        Dim alt As String
        Dim spd As String
        Dim hdg As String
        Dim brg As String
        Dim aircraft As String
        Dim wake As String
        Dim ifrvfr As String
        Dim dep As String
        Dim deplat As String
        Dim deplon As String
        Dim dest As String
        Dim destlat As String
        Dim destlon As String
        Dim alternate As String
        Dim sq As String
        Dim pob As String
        Dim fpalt As String
        Dim fpspd As String
        Dim fproute As String
        Dim fpremarks As String
        Dim fpdeptime As String
        Dim fpeta As String
        Dim fpac As String
        Dim flighttype As String
        Dim connected As String
        Dim server As String
        Dim software As String
        Dim ClearRank As String
        Dim RVSMapproved As String
        Dim fprevision As String
    End Structure

    ''' <summary>
    ''' Each row is uppercased and split on colons. A row with fewer than 10 fields, or whose fourth
    ''' field is not exactly PILOT, returns an empty callsign, and ParseData drops it.
    ''' </summary>
    Private Function SplitNetworkData(ByVal sWhazzupRow As String, ByVal NetworkOnlineData As StripManager.StripDataSource) As PilotType

        ' IVAO ratings index this comma-separated list from 1, VATSIM ratings from 0. Any value
        ' outside the list keeps ClearRank as UNK.
        Dim ratings() As String = StripManager.sRatings.Split(",")
        Dim Pilot As PilotType

        Select Case NetworkOnlineData
            Case StripManager.StripDataSource.SourceIVAO, StripManager.StripDataSource.LinkIVAO, StripManager.StripDataSource.FileIVAO
                Dim separator() As String = sWhazzupRow.ToUpper.Split(":")
                ' A short IVAO row may be a setting. For example, "RELOAD = 2" raises
                ' RefreshInterval to 120 when 120 is above the current value.
                If separator.Count < 10 Then
                    Pilot.callsign = ""
                    Dim Splitter() As String = sWhazzupRow.ToUpper.Split("=")
                    If Splitter(0).Trim = "RELOAD" Then
                        If IsNumeric(Splitter(1).Trim) Then
                            If RefreshInterval < (Val(Splitter(1).Trim) * 60) Then
                                RefreshInterval = (Val(Splitter(1).Trim) * 60)
                            End If
                        End If
                    End If
                    Return Pilot
                End If
                If separator(3) <> "PILOT" Then
                    Pilot.callsign = ""
                    Return Pilot
                End If
                ' Pilot rows are read up to index 45, so they need at least 46 fields.
                Pilot.callsign = separator(0).Trim 'callsign
                Pilot.vid = separator(1).Trim 'vid
                Pilot.name = separator(2).Trim 'Name
                Pilot.home = separator(3).Trim 'Home
                Pilot.rank = separator(41).Trim 'Relieverating
                Pilot.ClearRank = "UNK"
                ' The rating is 1-based here, so "3" selects ratings(2).
                If IsNumeric(separator(41).Trim) Then
                    Dim Rank As Integer = Convert.ToInt16(separator(41).Trim) - 1
                    If Rank >= 0 And Rank <= UBound(ratings) Then
                        Pilot.ClearRank = ratings(Rank)
                    End If
                End If
                Pilot.supadm = separator(40).Trim 'VoiceConnectStatus
                Pilot.lat = separator(5).Trim 'Latitude
                Pilot.lon = separator(6).Trim 'Longitude
                Pilot.alt = separator(7).Trim 'Altitude
                Pilot.spd = separator(8).Trim 'Ground Speed
                Pilot.fpac = separator(9).Trim 'Planned Aircraft
                ' With a slash the field needs at least three parts. "A/B738/C-DW" gives aircraft
                ' "B738", wake "C" and RVSM. With fewer than three parts, aircraft, wake and
                ' RVSMapproved stay Nothing.
                If separator(9).Split("/").Length >= 3 Then
                    Dim sep2 As String() = separator(9).Split("/")
                    Pilot.aircraft = sep2(1).Trim ' Aircraft
                    Pilot.wake = sep2(2).Substring(0, 1) ' Wake
                    Pilot.RVSMapproved = "NORVSM"
                    If sep2(2).IndexOf("-") > 0 Then
                        If InStr(sep2(2).Substring(sep2(2).IndexOf("-") + 1), "W") > 0 Then
                            Pilot.RVSMapproved = "RVSM"
                        End If
                    End If

                End If
                Pilot.fpspd = separator(10).Trim 'true airspeed
                Pilot.dep = separator(11).Trim 'DEparture Airport
                Pilot.hdg = separator(45).Trim
                Pilot.fpalt = separator(12).Trim 'Requested Altitude
                Pilot.dest = separator(13).Trim 'Arrival Airport
                Pilot.fprevision = separator(20).Trim 'fp Revision
                Pilot.ifrvfr = separator(21).Trim 'ifr/vfr flight
                Pilot.alternate = separator(28).Trim 'Alternate Airport
                ' Left-pads to four characters and keeps the last four, so 123 becomes 0123 and
                ' 12345 becomes 2345.
                Pilot.sq = Right("0000" & separator(17).Trim, 4).Trim 'squak
                Pilot.pob = separator(44).Trim 'Persons on Board
                Pilot.fproute = separator(30).Trim
                Pilot.fpremarks = separator(29).Trim
                Pilot.fpdeptime = Right("0000" & separator(22).Trim, 4).Trim
                ' Joins hours (field 24) and minutes (field 25), each padded to two digits, so 1
                ' and 5 give 0105.
                Pilot.fpeta = Right("00" & separator(24), 2) + Right("00" & separator(25), 2).Trim
                Pilot.flighttype = separator(43).Trim
                Pilot.connected = separator(37).Trim
                Pilot.server = separator(14).Trim
                Pilot.software = separator(38).Trim + separator(39).Trim
            Case StripManager.StripDataSource.SourceVATSIM, StripManager.StripDataSource.LinkVATSIM, StripManager.StripDataSource.FileVATSIM
                Dim seperator() As String = sWhazzupRow.ToUpper.Split(":")
                If Not (seperator.Count >= 10) Then
                    Pilot.callsign = ""
                    Return Pilot
                End If
                If seperator(3) <> "PILOT" Then
                    Pilot.callsign = ""
                    Return Pilot
                End If
                Pilot.callsign = seperator(0).Trim 'callsign
                Pilot.vid = seperator(1).Trim 'vid
                Pilot.name = seperator(2).Trim 'Name
                Pilot.home = seperator(3).Trim 'Home
                Pilot.rank = seperator(16).Trim 'Relieverating
                Pilot.ClearRank = "UNK"
                If IsNumeric(seperator(16).Trim) Then
                    ' The rating is 0-based here, so "1" selects ratings(1).
                    Dim Rank As Integer = Convert.ToInt16(seperator(16).Trim)
                    If Rank <= UBound(ratings) Then
                        Pilot.ClearRank = ratings(Rank)
                    End If
                End If
                Pilot.supadm = seperator(16).Trim 'VoiceConnectStatus
                Pilot.lat = seperator(5).Trim 'Latitude
                Pilot.lon = seperator(6).Trim 'Longitude
                Pilot.alt = seperator(7).Trim 'Altitude
                Pilot.spd = seperator(8).Trim 'Ground Speed
                Pilot.aircraft = seperator(9).Trim 'Planned Aircraft
                Pilot.fpac = seperator(9).Trim
                ' A one-letter prefix and its slash are dropped, so H/B744/L gives fpac B744/L.
                If Mid(seperator(9), 2, 1) = "/" Then Pilot.fpac = Right(seperator(9), Len(seperator(9)) - 2).Trim
                ' Takes four characters, after any prefix. B738/L gives B738 and H/B744/L gives
                ' B744.
                Pilot.aircraft = Left(seperator(9), 4).Trim
                If Mid(seperator(9), 2, 1) = "/" Then
                    Pilot.aircraft = Mid(seperator(9), 3, 4).Trim
                End If
                ' A short type keeps a slash inside those four characters, which is cut off. A32/L
                ' gives A32 and C2/L gives C2.
                If Right(Pilot.aircraft, 1) = "/" Then Pilot.aircraft = Left(Pilot.aircraft, 3).Trim
                If Mid(Pilot.aircraft, 3, 1) = "/" Then Pilot.aircraft = Left(Pilot.aircraft, 2).Trim
                Pilot.fpspd = seperator(10).Trim 'true airspeed
                Pilot.dep = seperator(11).Trim 'DEparture Airport
                Pilot.hdg = seperator(38).Trim
                Pilot.fpalt = seperator(12).Trim 'Requested Altitude
                Pilot.dest = seperator(13).Trim 'Arrival Airport
                Pilot.ifrvfr = seperator(21).Trim 'ifr/vfr flight
                Pilot.alternate = seperator(28).Trim 'Alternate Airport
                Pilot.sq = seperator(17).Trim 'squak
                Pilot.pob = "0"
                Pilot.fproute = seperator(30).Trim
                Pilot.fpremarks = seperator(29).Trim
                Pilot.fpdeptime = seperator(22).Trim
                Pilot.fpeta = Right("00" & seperator(24), 2) + Right("00" & seperator(25), 2).Trim
                Pilot.flighttype = ""
                Pilot.connected = seperator(37).Trim 'connected on
                Pilot.server = seperator(14).Trim 'server
                Pilot.software = ""

        End Select
        ' For a network type matched by neither case, callsign stays Nothing. VB compares Nothing
        ' as equal to "", so ParseData skips the row.
        Return Pilot
    End Function

    ''' <summary>
    ''' Returns the callsigns in the Hashtable's unsorted key order. Busy is held during the copy,
    ''' so a ParseData call made then returns without doing any work.
    ''' </summary>
    Public Function PilotList() As System.Array
        Busy = True
        Dim sPilots(aryPilot.Count - 1) As String
        Try
            aryPilot.Keys.CopyTo(sPilots, 0)
            Busy = False
        Catch ex As Exception

        End Try
        Busy = False
        Return sPilots
    End Function
End Class
