' Handles context-menu commands on the manager form's strip bays and flight strips, and runs a
' background loop that fetches and parses online-network traffic data. The bay commands find their
' bay from the control the menu was opened on, and the strip commands find their strip the same
' way. The download worker runs in three modes: a cached or downloaded status list of data URLs, a
' single data URL, or re-parsing a local file only. The worker shares one field,
' sDownloadedContent, with the WebClient callbacks and polls it every half second. It passes its
' state to the form as ReportProgress codes, which bgwDownloader_ProgressChanged turns into
' tray-icon text, log lines and a 16x16 icon drawn by TextIcon.
Imports System.IO
Imports System.ComponentModel
Imports System.Net

Partial Public Class frmManager
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Deletes every strip in the chosen bay after confirmation. For each strip it removes the
    ''' files, both call-sign entries and the control, then saves the new strip order once at the
    ''' end.
    ''' </summary>
    Private Sub mnuEmptyBay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEmptyBay.Click
        Dim mnu As ToolStripMenuItem, ctxMenu As ContextMenuStrip
        Dim hldSource As myStripHolder
        Dim nStrips As Integer

        mnu = CType(sender, ToolStripMenuItem) 'the menuitem 
        ctxMenu = CType(mnu.Owner, ContextMenuStrip) 'Get the Owner Menu 

        ' The menu can be opened on the bay's label or on the bay itself, and a label leads to its
        ' bay through StripHolder. Any other source makes the command do nothing.
        If TypeOf ctxMenu.SourceControl Is myStripHolderLabel Then
            Dim lblsrc As myStripHolderLabel = CType(ctxMenu.SourceControl, myStripHolderLabel)
            hldSource = CType(lblsrc.StripHolder, myStripHolder)
        ElseIf TypeOf ctxMenu.SourceControl Is myStripHolder Then
            hldSource = CType(ctxMenu.SourceControl, myStripHolder)
        Else
            Exit Sub
        End If

        nStrips = hldSource.Controls.Count
        ' An empty bay returns before the prompt, so nothing is logged or saved.
        If nStrips < 1 Then Exit Sub
        ' DefaultButton2 makes No the default button, so pressing Enter cancels the deletion.
        If MsgBox("WARNING:" & vbCrLf & vbLf & _
                  "Removing " & hldSource.Controls.Count.ToString & " Strips from " & hldSource.LabelText & _
                  vbCrLf & vbLf & "Confirm ?", _
                  MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or _
                  MsgBoxStyle.DefaultButton2, sApplicationName) <> MsgBoxResult.Yes Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        RemoveStripEditingForm("")
        hldSource.SuspendLayout()
        hldSource.Visible = True

        Dim k As Integer, fstrp As myFlightStrip
        ' Counts down because each pass removes control k. Counting up would shift the remaining
        ' controls to lower indexes and skip every second strip. With three strips, k takes the
        ' values 2, 1 and 0.
        For k = hldSource.Controls.Count - 1 To 0 Step -1
            ' Every child of a bay is cast to myFlightStrip, so any other control type here throws
            ' InvalidCastException.
            fstrp = CType(hldSource.Controls(k), myFlightStrip)
            fstrp.RemoveFiles()
            ayAllStrips.Remove(fstrp.CallSign)
            ayRemovedStrips.Remove(fstrp.CallSign)
            Logfile(gsSessionName & ":  Delete Strip " & fstrp.CallSign & "from  " & hldSource.LabelText)
            UpdateLogLines("Deleted Strip " & fstrp.CallSign & "from  " & hldSource.LabelText)
            fstrp.Image = Nothing
            hldSource.Controls.Remove(hldSource.Controls(k))
            fstrp.Dispose()
        Next
        hldSource.ResumeLayout()
        hldSource.Visible = True
        ' Runs after the loop, so the saved order no longer contains the deleted strips.
        SaveStripsOrder()
        ' nStrips was read before the loop because Controls.Count is zero by now.
        UpdateLogLines("Removed all strips (" & nStrips.ToString & ") from  " & hldSource.LabelText)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the print selection form for the bay the menu was opened on. Only one such form is
    ''' kept: an open one is found by name and brought to the front.
    ''' </summary>
    Private Sub mnuPrintBay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim ctxMenu As ContextMenuStrip = CType(mnu.Owner, ContextMenuStrip)
        Dim hldSource As myStripHolder

        If TypeOf ctxMenu.SourceControl Is myStripHolderLabel Then
            Dim lblsrc As myStripHolderLabel = CType(ctxMenu.SourceControl, myStripHolderLabel)
            hldSource = CType(lblsrc.StripHolder, myStripHolder)
        ElseIf TypeOf ctxMenu.SourceControl Is myStripHolder Then
            hldSource = CType(ctxMenu.SourceControl, myStripHolder)
        Else
            Exit Sub
        End If

        Dim fOpen As Boolean = False
        Dim f As Form
        For Each f In Application.OpenForms
            If f.Name.Equals("frmPrintSelect") Then
                f.Visible = True
                f.BringToFront()
                fOpen = True
                Exit For
            End If
        Next
        ' Only a newly created form receives the bay's Tag, so a form that is already open keeps
        ' the bay it was first opened for.
        If Not fOpen Then

            Dim fPrint As New frmPrintSelect
            fPrint.Tag = hldSource.Tag
            fPrint.Visible = True
            fPrint.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Shared by two menu items. GenerateInitialImage gets True only when the sender is
    ''' mnuRefreshData, and False for mnuRefreshStrip.
    ''' </summary>
    Private Sub mnuRefreshStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRefreshStrip.Click, mnuRefreshData.Click
        Dim mnu As ToolStripMenuItem, ctxMenu As ContextMenuStrip
        Dim fstrip As myFlightStrip
        Dim hldSource As myStripHolder

        mnu = CType(sender, ToolStripMenuItem) 'the menuitem 
        ctxMenu = CType(mnu.Owner, ContextMenuStrip) 'Get the Owner Menu
        ' The menu must have been opened on a strip whose parent is a bay, otherwise one of these
        ' casts throws.
        fstrip = CType(ctxMenu.SourceControl, myFlightStrip)
        hldSource = CType(ctxMenu.SourceControl.Parent, myStripHolder)
        Dim ftype As String = GetThisStripType(fstrip.CallSign, hldSource.Tag)
        GenerateInitialImage(fstrip, (sender.name = Me.mnuRefreshData.Name))

        ' On Error Resume Next holds for the rest of the method, so a failure in ShowStrip or the
        ' selection calls is passed over as well.
        On Error Resume Next 'In case the init file is missing the strip image is not loaded 
        fstrip.LoadImage()
        UpdateLogLines("Strip " & fstrip.CallSign & " reset ")
        ShowStrip(fstrip)
        ' With auto-select on, the strip is also selected in the active client, and
        ' LastAutoSelectedStrip records its call sign. The IvAc check comes first, so EuroScope is
        ' used only when chkIvAc is off.
        If chkIvAc And chkAutoSelect Then
            LastAutoSelectedStrip = fstrip.CallSign
            IvAc.SetIvAcSelected(fstrip.CallSign)
        ElseIf chkEuroScope And chkAutoSelect Then
            LastAutoSelectedStrip = fstrip.CallSign
            ES.SetEuroScopeSelected(fstrip.CallSign)
        End If

    End Sub

    ''' <summary>
    ''' Changes a strip's type. The user picks a type in frmRequestCallsign with the call sign
    ''' locked, then the type's ini file replaces the strip's own ini and the image is rebuilt from
    ''' it.
    ''' </summary>
    Private Sub mnuTransformStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTransformStrip.Click
        Dim mnu As ToolStripMenuItem, ctxMenu As ContextMenuStrip
        Dim fstrip As myFlightStrip
        Dim hldSource As myStripHolder
        Dim DestinationForm As frmRequestCallsign

        mnu = CType(sender, ToolStripMenuItem) 'the menuitem 
        ctxMenu = CType(mnu.Owner, ContextMenuStrip) 'Get the Owner Menu
        fstrip = CType(ctxMenu.SourceControl, myFlightStrip)
        RemoveStripEditingForm("")

        Dim CpmnyCallsign As String = fstrip.CallSign
        hldSource = CType(fstrip.Parent, myStripHolder)

        DestinationForm = New frmRequestCallsign
        DestinationForm.Tag = sStripsSourcePath

        Dim csMsg As String, pmsg As String = ""
        csMsg = "Change Strip Type"
        DestinationForm.PrepareForm(Nothing, pmsg)
        DestinationForm.lblAdvise.Text = csMsg
        DestinationForm.txtName.Text = CpmnyCallsign
        DestinationForm.txtName.Enabled = False
        ' The dialog is modal, and SelectedImage is read before Dispose so the choice survives.
        Dim dr As DialogResult = DestinationForm.ShowDialog()
        Dim sImg As String = DestinationForm.SelectedImage
        DestinationForm.Dispose()
        ' Cancelling, or picking no type, leaves the strip and its files untouched.
        If dr <> DialogResult.OK Or sImg = "" Then Exit Sub

        ' The source file is sStripsSourcePath, a separator, the chosen type name and ".ini",
        ' passed through NameOnDisk.
        fstrip.StripSourcefile = NameOnDisk(sStripsSourcePath & Path.DirectorySeparatorChar & sImg & ".ini")
        fstrip.StripType = sImg
        ' Overwrite is True, so the strip's existing INIfile is replaced and the strip takes on
        ' the new type's settings.
        File.Copy(fstrip.StripSourcefile, fstrip.INIfile, True)

        GenerateInitialImage(fstrip, True)

        fstrip.LoadImage()
        LastAutoSelectedStrip = ""
        SelectStrip(fstrip.CallSign)

    End Sub

    ''' <summary>
    ''' The timer is paused while the instance is chosen and restarted afterwards. The EuroScope
    ''' menu item below runs the same sequence.
    ''' </summary>
    Private Sub mnuSelectIvAcInstance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectIvAcInstance.Click
        SuspendTimer()
        SelectOnlineInstance()
        ResumeTimer()
    End Sub

    Private Sub mnuSelectEuroscopeInstance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectEuroScopeInstance.Click
        SuspendTimer()
        SelectOnlineInstance()
        ResumeTimer()

    End Sub


#Region "Downloader"

    ''' <summary>
    ''' nDownload selects the mode. Modes 2 and 5 get a list of data URLs from a status file, modes
    ''' 3 and 6 use OnlineStatusURL itself as the one data URL, and any other value only re-parses
    ''' the local data file. Every mode loops until the worker is cancelled, checking for
    ''' cancellation at least every half second.
    ''' </summary>
    Private Sub bgwDownloader_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim nDownload As Integer = e.Argument
        Dim ayWorker As New ArrayList
        Dim fw As New WebClient
        Dim getNewStatus As Boolean = True
        Dim getNewData As Boolean = True
        Dim WhazzupFileType As String = "GZURL0"
        Dim ErrFile As Integer = 0
        ' The value set just above is always replaced. Modes 2 and 3 accept both gzip (GZURL0) and
        ' plain (URL0) entries, and every other mode accepts URL0 only.
        WhazzupFileType = IIf(nDownload = 2 Or nDownload = 3, "GZURL0,URL0", "URL0")
        If nDownload = 2 Or nDownload = 5 Then
            Dim FilePath As String = sRunningDataFolder & Path.DirectorySeparatorChar & "Status" _
                                     & IIf(nDownload = 2, "IVAO", "VATSIM") & ".dat"
            If File.Exists(FilePath) Then
                ' The cached status file is reused only if it is over 100 bytes, under 12 hours
                ' old and yields at least one URL. For example, an 11-hour-old file with two URL0
                ' lines skips the download and reports -2.
                If FileLen(FilePath) > 100 And DateDiff(DateInterval.Hour, FileDateTime(FilePath), Now) < 12 Then
                    ayWorker = ParseStatusTxt(FilePath, WhazzupFileType)
                    If Not ayWorker Is Nothing Then
                        getNewStatus = False
                    End If
                End If
            End If

            If getNewStatus Then
                ' The string handler is attached only when a status download is needed, and only
                ' once, before the retry loop.
                AddHandler fw.DownloadStringCompleted, AddressOf Me.WhazzupStringDownloaded
                ' sDownloadedContent is the only signal from the async handlers. It stays Nothing
                ' until WhazzupStringDownloaded stores a result, which is empty when the download
                ' failed, so a failure is retried like a status file with no usable entry.
                While CurrentOnlineNetwork.OnlineStatusURL <> ""
                    sDownloadedContent = Nothing
                    fw.DownloadStringAsync(New Uri(CurrentOnlineNetwork.OnlineStatusURL))
                    While sDownloadedContent Is Nothing
                        Threading.Thread.Sleep(500)
                        If worker.CancellationPending Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End While
                    ' After a failed download sDownloadedContent is "", so zero bytes are logged.
                    Logfile("Downloaded " & CurrentOnlineNetwork.OnlineStatusURL & " Bytes:" & sDownloadedContent.Length)
                    ' The downloaded text overwrites the cache file even when it is empty, and is
                    ' then parsed from disk the same way as a cached file.
                    File.WriteAllText(FilePath, sDownloadedContent)
                    If Not ayWorker Is Nothing Then ayWorker.Clear()
                    ayWorker = ParseStatusTxt(FilePath, WhazzupFileType)
                    If Not ayWorker Is Nothing Then
                        Exit While
                    Else
                        ' -999 shows the failure icon. The loop then waits 120 half-second sleeps,
                        ' one minute, before fetching again, still watching for cancellation.
                        worker.ReportProgress(-999)
                        For i = 1 To 120 '1 minute
                            Threading.Thread.Sleep(500)
                            If worker.CancellationPending Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        Next
                    End If
                End While
                worker.ReportProgress(-1)
            Else
                worker.ReportProgress(-2)
            End If
        ElseIf nDownload = 3 Or nDownload = 6 Then
            Dim OnlineStatusFileName As String = CurrentOnlineNetwork.OnlineStatusURL
            ' The list holds the single URL, so the random pick below always chooses it.
            ayWorker.Add(OnlineStatusFileName)
        End If
        If nDownload = 2 Or nDownload = 5 Or nDownload = 3 Or nDownload = 6 Then
            ' These file handlers are attached once for the whole loop. Progress events write
            ' percentages into sDownloadedContent, and completion writes "COMPLETED".
            AddHandler fw.DownloadProgressChanged, AddressOf Me.File_DownloadProgressChanged
            AddHandler fw.DownloadFileCompleted, AddressOf Me.File_DownloadFileCompleted
            ' The raw download file is named with IVAO only in mode 2. Modes 3, 5 and 6 all use
            ' the VATSIM name.
            Dim FileWhazzup As String = sRunningDataFolder & Path.DirectorySeparatorChar & "Whazzup" _
             & IIf(nDownload = 2, "IVAO", "VATSIM") & ".dat"

            ' Nothing removes entries from ayWorker inside this loop, so it ends only through
            ' cancellation or an exception.
            While ayWorker.Count > 0
                getNewStatus = True
                ' A download happens only when the parsed data file is missing, empty, or at least
                ' RefreshInterval seconds old. With RefreshInterval 60, a file written 45 seconds
                ' ago is only re-parsed.
                If File.Exists(CurrentOnlineNetwork.NetworkWhazzupFile) Then
                    If FileLen(CurrentOnlineNetwork.NetworkWhazzupFile) > 0 _
                        And DateDiff(DateInterval.Second, _
                                     FileDateTime(CurrentOnlineNetwork.NetworkWhazzupFile), _
                                     Now) < CurrentOnlineNetwork.RefreshInterval Then getNewStatus = False
                End If

                If getNewStatus Then
                    ' The old raw file is deleted first, so its presence afterwards means this
                    ' download wrote it. A failed delete is ignored.
                    If File.Exists(FileWhazzup) Then
                        Try
                            File.Delete(FileWhazzup)
                        Catch ex As Exception
                        End Try
                    End If

                    Dim dnow As Date = DateTime.Now
                    ' The generator is seeded from the current millisecond and picks one list
                    ' entry at random, so different cycles can use different servers.
                    Dim rnd As New Random(dnow.Millisecond)
                    Dim rn As Integer = rnd.Next(0, ayWorker.Count)
                    Dim sWhazzupURL As String = ayWorker(rn)
                    Debug.Print(Now & " " & sWhazzupURL)
                    Logfile("Downloading: " & sWhazzupURL)
                    sDownloadedContent = Nothing
                    fw.DownloadFileAsync(New Uri(sWhazzupURL), FileWhazzup)
                    ' Until completion, sDownloadedContent holds the last percentage as text. Val
                    ' turns it into 0 to 100 for ReportProgress, and it gives 0 while no progress
                    ' has arrived yet.
                    While sDownloadedContent <> "COMPLETED"
                        Threading.Thread.Sleep(500)
                        If worker.CancellationPending Then
                            e.Cancel = True
                            Exit Sub
                        End If
                        worker.ReportProgress(Val(sDownloadedContent))
                    End While

                    ' Completion is signalled for success, error and cancellation alike, so the
                    ' file checks below decide whether the download worked.
                    Logfile("Download " & sWhazzupURL & " Response:" & sDownloadedContent)
                    If File.Exists(FileWhazzup) Then
                        If FileLen(FileWhazzup) > 0 Then
                            Logfile("Download " & sWhazzupURL & "  Bytes:" & FileLen(FileWhazzup))
                            ErrFile = 0
                            ' When gzip entries are allowed, the file is first tried as gzip.
                            ' InvalidDataException means it is not gzip, so it is copied as it is.
                            ' Any other error leaves no data file, which the check below reports
                            ' as 110.
                            If WhazzupFileType.ToUpper.IndexOf("GZURL0") >= 0 Then
                                If File.Exists(CurrentOnlineNetwork.NetworkWhazzupFile) Then
                                    File.Delete(CurrentOnlineNetwork.NetworkWhazzupFile)
                                End If
                                Dim z As New GZipUtil
                                Try
                                    z.DecompressFile(FileWhazzup, CurrentOnlineNetwork.NetworkWhazzupFile)
                                Catch ex As InvalidDataException
                                    File.Copy(FileWhazzup, CurrentOnlineNetwork.NetworkWhazzupFile, True)
                                Catch ex As Exception
                                End Try
                            Else
                                File.Copy(FileWhazzup, CurrentOnlineNetwork.NetworkWhazzupFile, True)
                            End If
                        Else
                            ' Only an empty download adds to ErrFile. A missing raw file reports
                            ' -998 but does not count.
                            ErrFile += 1
                            Try
                                File.Delete(FileWhazzup)
                                worker.ReportProgress(-998)
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        worker.ReportProgress(-998)
                    End If
                    If File.Exists(CurrentOnlineNetwork.NetworkWhazzupFile) Then
                        If FileLen(CurrentOnlineNetwork.NetworkWhazzupFile) > 0 Then
                            ' A data file over 10 minutes old is still parsed but reported as 110,
                            ' the error icon. A fresher file reports 101 and resets ErrFile.
                            If DateDiff(DateInterval.Minute, _
                                        FileDateTime(CurrentOnlineNetwork.NetworkWhazzupFile), Now) > 10 Then
                                worker.ReportProgress(110)
                            Else
                                worker.ReportProgress(101)
                                ErrFile = 0
                            End If
                            Logfile(CurrentOnlineNetwork.NetworkWhazzupFile & _
                                    "  " & FileDateTime(CurrentOnlineNetwork.NetworkWhazzupFile))
                            CurrentOnlineNetwork.ParseData(CurrentOnlineNetwork.NetworkWhazzupFile, nManagerDataSource)
                            If chkAutoRemove Then CheckStrips()
                        Else
                            ' A zero-length data file is deleted, so the next cycle downloads
                            ' again.
                            File.Delete(CurrentOnlineNetwork.NetworkWhazzupFile)
                        End If
                    Else
                        worker.ReportProgress(110)
                    End If
                    ' Once any download has been attempted, the "already present" code 102 is
                    ' never reported. It can appear only once, on the first cycle, when a fresh
                    ' file already exists.
                    getNewData = False
                Else
                    If getNewData Then
                        worker.ReportProgress(102)
                        getNewData = False
                    End If
                    CurrentOnlineNetwork.ParseData(CurrentOnlineNetwork.NetworkWhazzupFile, nManagerDataSource)
                    If chkAutoRemove Then CheckStrips()
                End If

                ' The normal pause is 10 half-second sleeps, 5 seconds. When ErrFile exceeds 3,
                ' that is four empty downloads with no good one in between, the worker reports 111
                ' and waits 120 sleeps, 60 seconds, matching the "Retry in 1 minute" log line.
                Dim rsecs As Integer = 10
                If ErrFile > 3 Then
                    ErrFile = 0
                    Logfile("Error Downloading data")
                    worker.ReportProgress(111)
                    rsecs = 120
                End If
                For i As Integer = 1 To rsecs
                    If worker.CancellationPending Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    Threading.Thread.Sleep(500)
                Next i
            End While
        Else
            ' In the parse-only mode nothing is downloaded, and the local file is parsed again
            ' every RefreshInterval seconds.
            While True
                worker.ReportProgress(101)
                CurrentOnlineNetwork.ParseData(CurrentOnlineNetwork.NetworkWhazzupFile, nManagerDataSource)
                If chkAutoRemove Then CheckStrips()
                For q As Integer = 1 To 2 * CurrentOnlineNetwork.RefreshInterval
                    If worker.CancellationPending Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' Reports the remaining wait as negative milliseconds. With RefreshInterval
                    ' 30, q=1 gives (1-60)/2*1000 = -29500, and the last step gives 0, which the
                    ' handler shows as "0%". All these values are multiples of 500, so they cannot
                    ' equal -1, -2, -998 or -999.
                    worker.ReportProgress(CInt(((q - (2 * CurrentOnlineNetwork.RefreshInterval)) / 2) * 1000))
                    Threading.Thread.Sleep(500)
                Next
            End While
        End If

    End Sub

    ''' <summary>
    ''' Collects the values of lines shaped KEY=value whose upper-cased key is one of the
    ''' comma-separated types. Lines of 8 characters or fewer, and lines starting with or lacking
    ''' "=", are skipped. For example, "url0=abcdef" with types "GZURL0,URL0" adds "abcdef". Only
    ''' the key is upper-cased, so the types must be passed in upper case. An empty result gives
    ''' Nothing, which callers test for, not an empty list.
    ''' </summary>
    Private Function ParseStatusTxt(ByVal filename As String, ByVal WhazzupFileType As String) As ArrayList
        Dim statustxt As String = File.ReadAllText(filename)
        Dim Statuses() As String
        Dim txtrow() As String
        Dim ayWorker As New ArrayList
        Statuses = File.ReadAllLines(filename)
        Dim sTypes() As String = WhazzupFileType.Split(",")
        Logfile("STATUS.TXT Rows: " & Statuses.Count)
        Dim i As Integer
        For i = 0 To Statuses.Count - 1
            Dim curstatus As String = Statuses(i).Trim
            If curstatus.Length > 8 And curstatus.IndexOf("=") > 0 Then
                If sTypes.Contains(curstatus.Substring(0, curstatus.IndexOf("=")).ToUpper) Then
                    curstatus = curstatus.Substring(curstatus.IndexOf("=") + 1)
                    If curstatus <> "" Then ayWorker.Add(curstatus)
                End If
            End If
        Next
        If ayWorker.Count > 0 Then
            Return ayWorker
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Turns the worker's codes into tray icon, tooltip and log text. The fixed codes come first,
    ''' and then any other negative value is a refresh countdown and any other positive value a
    ''' download percentage.
    ''' </summary>
    Private Sub bgwDownloader_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        If e.ProgressPercentage = -999 Then
            TextIcon("X", -1)
            infoIcon.Text = sApplicationName & " - Status.txt Failed"
            UpdateLogLines("Unable to download STATUS.TXT ")
        ElseIf e.ProgressPercentage = -998 Then
            TextIcon("!!", -1)
            infoIcon.Text = sApplicationName & " - Whazzup Failed"
            UpdateLogLines("Unable to download Whazzup file")
        ElseIf e.ProgressPercentage = -2 Then
            TextIcon("?", 0)
            infoIcon.Text = sApplicationName & " - Status.txt already present OK"
            UpdateLogLines("STATUS.TXT Already Present")
        ElseIf e.ProgressPercentage = -1 Then
            TextIcon("?", 0)
            infoIcon.Text = sApplicationName & " - Status.txt OK"
            UpdateLogLines("STATUS.TXT Downloaded ")
        ElseIf e.ProgressPercentage = 101 Then
            TextIcon("OK", 100)
            infoIcon.Text = sApplicationName & " - Download OK"
            UpdateLogLines("Whazzup Downloaded ")
        ElseIf e.ProgressPercentage = 102 Then
            TextIcon("OK", 100)
            infoIcon.Text = sApplicationName & " - Whazzup already present OK"
            UpdateLogLines("Whazzup Already Present ")
        ElseIf e.ProgressPercentage = 110 Then
            TextIcon("KO", -1)
            infoIcon.Text = sApplicationName & " - Download Error"
        ElseIf e.ProgressPercentage = 111 Then
            TextIcon("ERR", -100)
            infoIcon.Text = sApplicationName & " - Download Error"
            UpdateLogLines("Data Download Error - Retry in 1 minute")
        ElseIf e.ProgressPercentage < 0 Then
            ' Shows whole seconds left and a fill that grows as the refresh nears. For -29500 with
            ' RefreshInterval 30, the label is " -29" and the fill is 100 - 98 = 2. For -500 it is
            ' " 0" and 99.
            TextIcon(" " & (e.ProgressPercentage \ 1000).ToString, _
                     100 - Math.Abs(e.ProgressPercentage \ (CurrentOnlineNetwork.RefreshInterval * 10)))
            infoIcon.Text = sApplicationName & " - Waiting for Refresh"
        Else
            TextIcon(CInt(e.ProgressPercentage).ToString & "%", e.ProgressPercentage)
            infoIcon.Text = sApplicationName & " - Downloading " & CInt(e.ProgressPercentage).ToString & "%"
        End If
        infoIcon.Visible = True
    End Sub

    ''' <summary>
    ''' Only writes a debug line, and nothing is shown to the user.
    ''' </summary>
    Private Sub bgwDownloader_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If e.Cancelled Then
            Debug.Print("Worker cancelled")
        ElseIf Not e.Error Is Nothing Then
            Debug.Print("Error Worker ")
        Else

        End If
    End Sub


    ''' <summary>
    ''' Raised for success, failure and cancellation alike, so it only ends the worker's wait.
    ''' </summary>
    Private Sub File_DownloadFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
        sDownloadedContent = "COMPLETED"
    End Sub

    Private Sub File_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs)
        Dim bytesReceivedl As Long = e.BytesReceived
        Dim totalBytesl As Long = e.TotalBytesToReceive
        ' A zero total is raised to 1 to avoid dividing by zero.
        If totalBytesl = 0 Then totalBytesl = 1

        Dim percentage As Double = CType(bytesReceivedl, Double) / CType(totalBytesl, Double) * 100
        ' Progress and completion come on separate pool threads. A late progress event must not
        ' overwrite "COMPLETED", or the worker would wait for ever.
        Dim sLast As String = sDownloadedContent
        If sLast <> "COMPLETED" Then Threading.Interlocked.CompareExchange(sDownloadedContent, Math.Truncate(percentage).ToString(), sLast)
    End Sub

    Public Sub WhazzupStringDownloaded(ByVal sender As Object, ByVal e As DownloadStringCompletedEventArgs)
        Dim bResult As Integer
        ' e.Result is read only on success, because reading it after an error or cancellation
        ' throws. A failure gives empty content, which the worker reports and retries.
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            bResult = 0
        Else
            bResult = 1
        End If
        ' bResult is an Integer used as a condition, so 1 counts as True and 0 as False.
        If bResult Then
            sDownloadedContent = e.Result
        Else
            sDownloadedContent = ""
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Draws a 16x16 tray icon. nPerc 100 fills it light green, -100 yellow, any other negative
    ''' value orange-red, and 0 to 99 gives a light blue bar from the top, 16*nPerc\100 pixels high,
    ''' so 50 gives 8 pixels. A blue border and the text in 8-pixel Arial are drawn over the fill.
    ''' </summary>
    Private Sub TextIcon(ByVal sMsg As String, ByVal nPerc As Integer)
        Dim f As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim b As New Bitmap(16, 16)
        Dim g As Graphics
        g = Graphics.FromImage(b)
        Try
            g.Clear(Color.White)
            If nPerc = 100 Then
                g.FillRectangle(Brushes.LightGreen, New Rectangle(0, 0, 16, (16 * nPerc) \ 100))
            ElseIf nPerc = -100 Then
                g.FillRectangle(Brushes.Yellow, New Rectangle(0, 0, 16, 16))
            ElseIf nPerc < 0 Then
                g.FillRectangle(Brushes.OrangeRed, New Rectangle(0, 0, 16, 16))
            Else
                g.FillRectangle(Brushes.LightBlue, New Rectangle(0, 0, 16, (16 * nPerc) \ 100))
            End If
            Using bluePen As New Pen(Color.Blue, 2)
                g.DrawRectangle(bluePen, New Rectangle(0, 0, 16, 16))
            End Using
            g.DrawString(sMsg, f, Brushes.Black, 0, 0)

            ' The Icon made by FromHandle does not own the handle from GetHicon, so the handle is
            ' released with DestroyIcon after it is assigned.
            Dim hIcn As IntPtr = b.GetHicon()
            Dim i As Icon = Icon.FromHandle(hIcn)
            infoIcon.Icon = i
            DestroyIcon(i.Handle)

            ' Any exception while drawing is swallowed and leaves the tray icon as it was.
            b.Dispose()
            g.Dispose()
            f.Dispose()
        Catch ex As Exception

        End Try

    End Sub

End Class
