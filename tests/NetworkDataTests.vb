''' <summary>
''' Feeds OnlineNetworkInterface.ParseData hand-built data files in the IVAO and VATSIM
''' colon-separated layouts, then checks the pilot records, refresh interval and rank names that
''' come out. Fields builds each row. Each test sets sRatings before parsing because the expected
''' rank names come from that list.
''' </summary>
Public Class NetworkDataTests

    ''' <summary>
    ''' Makes count empty fields, then fills in index-value pairs; for example, Fields(3, 1, "X")
    ''' gives ":X:".
    ''' </summary>
    Private Shared Function Fields(count As Integer, ParamArray values() As Object) As String
        Dim row(count - 1) As String
        For i As Integer = 0 To count - 1
            row(i) = ""
        Next
        For i As Integer = 0 To values.Length - 1 Step 2
            row(CInt(values(i))) = CStr(values(i + 1))
        Next
        Return String.Join(":", row)
    End Function

    <Fact>
    Public Sub ParsesTheIvaoLayout()
        ' With these names, IVAO rating 3 in field 41 comes out as FS2, the third name. VATSIM
        ' rating 2 in the later test gives P1, also the third name.
        StripManager.sRatings = "OBS,FS1,FS2,FS3"
        Dim data As String = Path.Combine(NewTempFolder(), "whazzup.txt")
        File.WriteAllText(data, "!GENERAL" & vbCrLf & "RELOAD = 3" & vbCrLf &
            Fields(47, 0, "AZA123", 1, "100", 2, "Mario", 3, "PILOT", 7, "35000", 9, "1/B738/M-SDW", 11, "LIRF", 12, "F350", 13, "EGLL",
                   17, "1234", 30, "DCT ABC DCT", 41, "3", 45, "270") & vbCrLf &
            Fields(47, 0, "DLH4", 3, "PILOT", 9, "A320/M", 41, "1", 45, "90") & vbCrLf &
            Fields(47, 0, "LIRF_TWR", 3, "ATC") & vbCrLf)
        Dim net As New OnlineNetworkInterface
        net.ParseData(data, StripManager.StripDataSource.FileIVAO)

        ' The list is sorted first so the check doesn't depend on the order PilotList returns.
        Assert.Equal(New String() {"AZA123", "DLH4"}, CType(net.PilotList(), String()).OrderBy(Function(c) c))
        ' Type and equipment alone, without the wake part.
        Assert.Null(net.Pilot("DLH4").aircraft)
        Dim p As OnlineNetworkInterface.PilotType = net.Pilot("AZA123")
        Assert.Equal("B738", p.aircraft)
        Assert.Equal("M", p.wake)
        Assert.Equal("RVSM", p.RVSMapproved)
        Assert.Equal("FS2", p.ClearRank)
        Assert.Equal("270", p.hdg)
        Assert.Equal("EGLL", p.dest)
        Assert.Equal("DCT ABC DCT", p.fproute)
        ' RELOAD = 3 in the header gives 180, three times sixty.
        Assert.Equal(180, net.RefreshInterval)
        ' The ATC row is not kept as a pilot, so looking it up gives a record with no callsign.
        Assert.Null(net.Pilot("LIRF_TWR").callsign)
    End Sub

    <Fact>
    Public Sub AFileThatFailsToParseLeavesTheNextOneToBeParsed()
        Dim row As String = Fields(47, 0, "AZA123", 3, "PILOT", 9, "1/B738/M-SDW", 41, "3", 45, "270")
        Dim twice As String = Path.Combine(NewTempFolder(), "whazzup.txt")
        File.WriteAllText(twice, row & vbCrLf & row & vbCrLf)
        Dim net As New OnlineNetworkInterface
        ' The same callsign twice makes the parse throw.
        Assert.ThrowsAny(Of ArgumentException)(Sub() net.ParseData(twice, StripManager.StripDataSource.FileIVAO))

        Dim once As String = Path.Combine(NewTempFolder(), "whazzup.txt")
        File.WriteAllText(once, row.Replace("AZA123", "DLH4") & vbCrLf)
        net.ParseData(once, StripManager.StripDataSource.FileIVAO)
        ' The second parse on the same instance holds only its own pilot, so nothing from the
        ' failed file stays behind.
        Assert.Equal(New String() {"DLH4"}, CType(net.PilotList(), String()))
    End Sub

    <Fact>
    Public Sub ParsesTheVatsimLayout()
        StripManager.sRatings = "OBS,P0,P1,P2"
        Dim data As String = Path.Combine(NewTempFolder(), "vatsim.txt")
        File.WriteAllText(data, "!CLIENTS:" & vbLf &
            Fields(40, 0, "BAW1", 1, "200", 2, "John", 3, "PILOT", 9, "H/B744/L", 11, "EGLL", 13, "KJFK", 16, "2", 38, "90") & vbLf)
        Dim net As New OnlineNetworkInterface
        net.ParseData(data, StripManager.StripDataSource.SourceVATSIM)

        Dim p As OnlineNetworkInterface.PilotType = net.Pilot("BAW1")
        Assert.Equal("P1", p.ClearRank)
        ' In this layout field 9 loses the part before its first slash, and the heading comes from
        ' field 38 rather than 45.
        Assert.Equal("B744/L", p.fpac)
        Assert.Equal("KJFK", p.dest)
        Assert.Equal("90", p.hdg)
    End Sub

End Class
