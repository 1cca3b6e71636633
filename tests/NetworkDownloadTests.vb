Imports System.ComponentModel
Imports System.IO.Compression
Imports System.Reflection

Public Class NetworkDownloadTests

    ''' <summary>
    ''' A 47-field pilot row. Fields left unset are Nothing, which String.Join writes as empty.
    ''' </summary>
    Private Shared Function PilotRow(callsign As String) As String
        Dim row(46) As String
        row(0) = callsign : row(3) = "PILOT" : row(9) = "1/B738/M-SDW" : row(11) = "LIRF" : row(13) = "EGLL" : row(20) = "1"
        Return String.Join(":", row)
    End Function

    ''' <summary>
    ''' Runs the board's download worker for the given source on a fixed address (here a local
    ''' file's URI) until done says so, or for 20 s, then stops it.
    ''' </summary>
    Private Shared Function Download(source As String, Optional mode As StripManager.StripDataSource = StripManager.StripDataSource.LinkIVAO,
                                     Optional done As Func(Of OnlineNetworkInterface, Boolean) = Nothing,
                                     Optional progress As ProgressChangedEventHandler = Nothing) As OnlineNetworkInterface
        ' AbsoluteUri turns the local path into a file URI, so the worker reads from disk.
        ' NetworkWhazzupFile points into a fresh temp folder.
        Dim net As New OnlineNetworkInterface With {.OnlineStatusURL = New Uri(source).AbsoluteUri,
            .NetworkWhazzupFile = Path.Combine(NewTempFolder(), "whazzupIVAO.tmp")}
        ' These shared StripManager fields are set before the worker starts, since the board's
        ' handler runs against them.
        StripManager.CurrentOnlineNetwork = net
        StripManager.nManagerDataSource = mode
        Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        Dim doWork As MethodInfo = GetType(frmManager).GetMethod("bgwDownloader_DoWork", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The private DoWork handler is bound by reflection to a new, unshown frmManager, so the
        ' board's own download code runs on this BackgroundWorker.
        AddHandler worker.DoWork, CType([Delegate].CreateDelegate(GetType(DoWorkEventHandler), New frmManager, doWork), DoWorkEventHandler)
        If progress IsNot Nothing Then AddHandler worker.ProgressChanged, progress
        worker.RunWorkerAsync(mode)
        ' With no condition given, waiting ends as soon as one pilot has been parsed.
        done = If(done, Function(n) n.PilotsCount > 0)
        Dim until As Date = Now.AddSeconds(20)
        While Not done(net) And Now < until
            ' DoEvents lets ProgressChanged, raised back on this thread, reach the progress
            ' handler while the loop waits.
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        ' CancelAsync only asks the worker to stop and does not wait for it.
        worker.CancelAsync()
        Return net
    End Function

    <Fact>
    Public Sub TheDownloadWorkerUnpacksGzipDataAndTakesPlainDataAsItIs()
        Dim folder As String = NewTempFolder()
        Dim data As String = "!GENERAL" & vbCrLf & "RELOAD = 1" & vbCrLf & PilotRow("AZA123") & vbCrLf
        Dim gz As String = Path.Combine(folder, "whazzup.txt.gz")
        Using zip As New GZipStream(File.Create(gz), CompressionMode.Compress)
            Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(data)
            zip.Write(bytes, 0, bytes.Length)
        End Using
        Dim plain As String = Path.Combine(folder, "whazzup.txt")
        File.WriteAllText(plain, data)

        ' The same rows are sent gzipped and as plain text. Each pass starts from new app data, so
        ' nothing from the first pass can answer the second.
        For Each source As String In {gz, plain}
            StartInTempAppData()
            Assert.Equal("EGLL", Download(source).Pilot("AZA123").dest)
        Next
    End Sub

    <Fact>
    Public Sub AStatusFileThatCannotBeHadIsReportedAndTriedAgain()
        StartInTempAppData()
        ' The status file kept from before names no data file, and the status address gives nothing.
        File.WriteAllText(Path.Combine(StripManager.sRunningDataFolder, "StatusIVAO.dat"), New String("-"c, 120))
        Dim codes As New List(Of Integer)
        ' The status address names a file that doesn't exist in a new empty folder. Every progress
        ' value is recorded, and waiting ends once -999 is among them.
        Download(Path.Combine(NewTempFolder(), "status.txt"), StripManager.StripDataSource.SourceIVAO,
                 Function(n) codes.Contains(-999), Sub(sender, e) codes.Add(e.ProgressPercentage))
        Assert.Contains(-999, codes)
    End Sub

    <Fact>
    Public Sub CheckStripsMarksOnceTheStripWhosePilotLeft()
        StartInTempAppData()
        Dim data As String = Path.Combine(NewTempFolder(), "whazzup.txt")
        File.WriteAllText(data, PilotRow("DLH4") & vbCrLf)
        StripManager.CurrentOnlineNetwork = New OnlineNetworkInterface
        StripManager.CurrentOnlineNetwork.ParseData(data, StripManager.StripDataSource.FileIVAO)
        Dim board As New frmManager
        Dim bay As New myStripHolder
        board.Controls.Add(bay)
        Dim online As New myFlightStrip With {.CallSign = "DLH4", .FPLRevision = "1"}
        Dim gone As New myFlightStrip With {.CallSign = "AZA123"}
        bay.Controls.Add(online)
        bay.Controls.Add(gone)
        Dim check As MethodInfo = GetType(frmManager).GetMethod("CheckStrips", BindingFlags.NonPublic Or BindingFlags.Instance)

        ' The network knows only DLH4, so the first pass leaves the DLH4 strip's RemoveTime at its
        ' default and stamps the AZA123 strip.
        check.Invoke(board, Nothing)
        Assert.Equal(New Date, online.RemoveTime)
        Dim marked As Date = gone.RemoveTime
        Assert.NotEqual(New Date, marked)
        ' A later pass leaves the removal time where it is.
        Threading.Thread.Sleep(20)
        check.Invoke(board, Nothing)
        Assert.Equal(marked, gone.RemoveTime)
    End Sub

End Class
