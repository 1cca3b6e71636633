' Keeps the manager form's flight strips in step with online traffic data and with the callsign
' selected in the controller client (IvAc or EuroScope). BackgroundSetup starts a download worker
' when a data source is set, may connect to remote IvAc, and creates two 10-second WinForms
' timers: one polls the enabled client, the other sweeps expired strips. CheckStrips sets a
' RemoveTime on strips whose pilot has left the network data, and AutoRemoveTimerHandler removes
' them once that time passes. Each timer handler stops its timer while it works and restarts it at
' the end, so a slow tick never overlaps the next; SuspendTimer and ResumeTimer pause and restore
' the polling timer.
Imports System.Net.Sockets
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Threading
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Foreground and background colour pair for a strip.
    ''' </summary>
    Private Structure StripColor
        Public Fore As System.Drawing.Color
        Public Back As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Callsign and strip type together, the same two values CreateStrip takes to build a strip.
    ''' </summary>
    Private Structure StripToAdd
        Public CallSign As String
        Public StripType As String
    End Structure
 
    ''' <summary>
    ''' Checks every strip in every holder on the form against the current network data. It only
    ''' sets RemoveTime and redraws strips; AutoRemoveTimerHandler does the actual removal.
    ''' </summary>
    Private Sub CheckStrips()
        For Each myHolder As myStripHolder In Me.Controls().OfType(Of myStripHolder)
            With myHolder
                For n As Integer = .Controls.Count - 1 To 0 Step -1
                    ' Every child control of a holder is assumed to be a myFlightStrip; any other
                    ' control here throws InvalidCastException.
                    Dim mfs As myFlightStrip = CType(myHolder.Controls.Item(n), myFlightStrip)
                    Dim net_pilot As OnlineNetworkInterface.PilotType = Nothing
                    ' A pilot not in the data (or no pilots loaded) leaves net_pilot.callsign
                    ' Nothing, so the strip is marked for removal, once: marking it again on each
                    ' pass would keep moving its removal time on.
                    If StripManager.CurrentOnlineNetwork.PilotsCount > 0 Then
                        net_pilot = StripManager.CurrentOnlineNetwork.Pilot(mfs.CallSign)
                    End If
                    ' RemoveTime is a Date, so "= Nothing" compares it with the default Date value
                    ' and means "not scheduled". With nrAutoRemove = 60 and Now = 12:00:00, the
                    ' strip is due at 12:01:00.
                    If IsNothing(net_pilot.callsign) AndAlso mfs.RemoveTime = Nothing Then
                        mfs.RemoveTime = DateAdd(DateInterval.Second, nrAutoRemove, Now)
                        Debug.Print(mfs.CallSign + " marked for AutoRemove at " + Format(mfs.RemoveTime, "HH:mm:ss"))
                    Else
                        ' Only strips not yet scheduled for removal are refreshed. A pilot who
                        ' reappears does not clear an existing RemoveTime here, so that strip is
                        ' still removed when its time passes.
                        If mfs.RemoveTime = Nothing Then
                            If Not IsNothing(net_pilot.fprevision) Then
                                ' An unchanged revision leaves the strip as it is. A changed one
                                ' makes GenerateInitialImage rebuild the image and LoadImage
                                ' reload it.
                                If mfs.FPLRevision <> net_pilot.fprevision Then
                                    GenerateInitialImage(mfs, True)
                                    mfs.LoadImage()
                                    Debug.Print(mfs.CallSign + " Strip Updated")
                                End If
                            End If
                        End If
                    End If
                Next
            End With
        Next

    End Sub
    Private Sub BackgroundSetup()

        ' With SourceNONE no downloader is started, and the strips get no network data from this
        ' method.
        If StripManager.nManagerDataSource <> StripManager.StripDataSource.SourceNONE Then
            Dim bgwDownloader As New BackgroundWorker
            With bgwDownloader
                .WorkerSupportsCancellation = True
                .WorkerReportsProgress = True
                AddHandler .DoWork, New DoWorkEventHandler(AddressOf bgwDownloader_DoWork)
                AddHandler .ProgressChanged, New ProgressChangedEventHandler(AddressOf bgwDownloader_ProgressChanged)
                AddHandler .RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bgwDownloader_RunWorkerCompleted)
                ' The worker gets the data source as its argument. m_WorkerList is the only
                ' reference kept to it after this method returns.
                .RunWorkerAsync(StripManager.nManagerDataSource)
                m_WorkerList.Add(bgwDownloader)
            End With
        End If
        ' MacroIvAcConnect toggles the connection, so it only connects here if IvAc is not already
        ' connected.
        If chkIvAcRemote Then
            MacroIvAcConnect()
        End If

        ' IvAc takes precedence over EuroScope, and only one handler is ever attached. If neither
        ' is checked, the timer exists but never runs. Each handler replaces the 10-second first
        ' interval with nrAutoSelect.
        myTimer = New System.Windows.Forms.Timer
        With myTimer
            .Interval = 10000
            If chkIvAc Then
                AddHandler .Tick, AddressOf IvAcTimerHandler
                .Start()
            Else
                If chkEuroScope Then
                    AddHandler .Tick, AddressOf EuroscopeTimerHandler
                    .Start()
                End If
            End If
        End With
        ' The sweep handler is always attached, but the timer only starts when chkAutoRemove is
        ' set.
        TmrAutoRemove = New System.Windows.Forms.Timer
        With TmrAutoRemove
            AddHandler .Tick, AddressOf AutoRemoveTimerHandler
            .Interval = 10000
            If chkAutoRemove Then
                .Start()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Also the menu handler: the same item connects when disconnected and disconnects when
    ''' connected.
    ''' </summary>
    Private Sub MacroIvAcConnect() Handles mnuConnectMacroIvAc.Click
        If IvAc.Connected = True Then
            IvAc.DisconnectRemote()
            UpdateLogLines("Disconnected from MacroIvAc")
        Else
            ' A server name, an address and a positive port are all required before a connection
            ' is tried.
            If (txtMacroIvAcServerName <> "") And (txtMacroIvAcAddress <> "") And (nrMacroIvAcPort > 0) Then
                If IvAc.ConnectRemote(txtMacroIvAcServerName, txtMacroIvAcAddress, nrMacroIvAcPort, nrAutoSelect, nrIVAOautoaddInOut) Then
                    UpdateLogLines("Connected to MacroIvAc (" & txtMacroIvAcServerName & "  " & txtMacroIvAcAddress & "   " & nrMacroIvAcPort & ")")
                Else
                    UpdateLogLines("Unable to Connect to MacroIvAc !")
                End If
            Else
                UpdateLogLines("MacroIvAc Params missing !")
            End If
        End If
    End Sub

    Private Sub AutoRemoveTimerHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim SavePositions As Boolean
        ' The timer is stopped during the sweep so a slow removal cannot let ticks pile up. It
        ' restarts at the end.
        TmrAutoRemove.Stop()
        For Each myHolder As myStripHolder In Me.Controls().OfType(Of myStripHolder)
            With myHolder
                ' Counting down keeps the lower indices valid if RemoveStrip takes the control out
                ' of its holder.
                For n As Integer = .Controls.Count - 1 To 0 Step -1
                    Dim mfs As myFlightStrip = CType(myHolder.Controls.Item(n), myFlightStrip)
                    If mfs.RemoveTime <> Nothing Then
                        ' A strip due at 12:01:00 survives a tick at 12:00:55 and is removed on
                        ' the first tick after 12:01:00.
                        If mfs.RemoveTime < Now Then
                            RemoveStrip(mfs)
                            UpdateLogLines(mfs.CallSign + " (Auto)Removed ")
                            SavePositions = True
                        End If
                    End If
                Next
            End With
        Next
        ' Strip order is saved once per sweep, and only if something was removed.
        If SavePositions Then
            SaveStripsOrder()
        End If
        TmrAutoRemove.Start()
    End Sub
    Private Sub IvAcTimerHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Static phase As Integer
        Static chkAutoVerif As Integer
        Dim curSelected As String
        Dim myHolder As myStripHolder
        Dim IvdAcData As InterfaceIvAc.InOutData
        Dim myInOutList As Hashtable
        Dim stripType As String

        If chkIvAc = False Then Exit Sub
        Static LastSelected As String = ""
        ' The phase flips each tick, so the title alternates between "(.)" and "(!)" as a visible
        ' heartbeat.
        If phase = 1 Then
            phase = 0
        Else
            phase = 1
        End If
        Me.Text = IIf(phase = 1, "(.) ", "(!) ") + gsSessionName + " " + sApplicationName
        lblTitle.Text = Me.Text
        ' Stopped while the tick runs, then restarted with nrAutoSelect as the interval.
        myTimer.Stop()
        If chkIvAcRemote Then
            IvAc.UpdateDataFromRemote()
            curSelected = IvAc.SelectedCallsign
        Else
            curSelected = IvAc.SelectedCallsign
            ' With several local IvAc instances and none chosen (-1), the user is asked to pick
            ' one.
            If IvAc.MultipleInstances And (IvAc.SelectedInstance = -1) Then
                SelectOnlineInstance()
            End If
        End If

        If chkAutoShow Then
            ' The loop body runs at most once, because of the final Exit While. It only makes an
            ' exitable block.
            While True
                If curSelected <> "" Then
                    ' LastSelected is static and set only when a matching strip already exists. A
                    ' selected callsign without a strip is therefore looked at again on each tick.
                    If LastSelected <> curSelected Then
                        If Not ayAllStrips Is Nothing Then
                            If ayAllStrips.IndexOf(curSelected) >= 0 Then
                                LastSelected = curSelected
                                SelectStrip(curSelected)
                                Exit While
                            End If
                        End If
                        ' Without auto-add, a strip is created only while Alt or Shift is held.
                        If chkAutoAddOnSelect = False Then
                            If Not My.Computer.Keyboard.AltKeyDown And Not My.Computer.Keyboard.ShiftKeyDown Then
                                Exit While
                            End If
                        End If
                        ' The "Other" holder and type are the defaults, and "-1" means not
                        ' configured. In/out data below may replace them.
                        myHolder = Nothing : stripType = ""
                        If xFlpOther <> "" Then myHolder = Me.Controls.Item(xFlpOther)
                        If nStripsOther <> "-1" Then stripType = nStripsOther
                        ' In local mode, adding a strip restarts the countdown to the next in/out
                        ' table check.
                        If chkIvAcRemote = False Then
                            chkAutoVerif = 0
                        End If
                        myInOutList = Nothing
                        IvAc.RefreshData()
                        myInOutList = IvAc.TrafficData
                        If myInOutList.Count > 0 Then
                            If myInOutList.ContainsKey(curSelected) Then
                                IvdAcData = myInOutList.Item(curSelected)
                                ' For example, InOut "I" puts the strip in the inbound holder with
                                ' the inbound strip type. Any value other than "I" or "O" keeps
                                ' the "Other" defaults.
                                Select Case IvdAcData.InOut
                                    Case Is = "I"
                                        If xFlpInbound <> "" Then myHolder = Me.Controls.Item(xFlpInbound)
                                        If nStripsIn <> "-1" Then stripType = nStripsIn
                                    Case Is = "O"
                                        If xFlpOutbound <> "" Then myHolder = Me.Controls.Item(xFlpOutbound)
                                        If nStripsOut <> "-1" Then stripType = nStripsOut
                                End Select
                            End If
                        End If
                        ' Both a holder and a strip type are needed, or no strip is created.
                        If Not myHolder Is Nothing And stripType <> "" Then
                            If CreateStrip(curSelected, stripType, myHolder) Then
                                SelectStrip(curSelected)
                            End If
                        End If
                    End If
                End If
                Exit While
            End While
        End If
        If chkIvACAutoAddInOut Then
            ' nrAutoSelect is the tick interval in milliseconds. With nrAutoSelect = 2000 and
            ' nrIVAOautoaddInOut = 60, the check runs every 30 ticks, about once a minute.
            chkAutoVerif += nrAutoSelect
            If chkAutoVerif >= (nrIVAOautoaddInOut * 1000) Then
                chkAutoVerif = 0
                myInOutList = Nothing
                IvAc.RefreshData()
                If IvAc.Available Then
                    UpdateLogLines("Check IvAc In/Out Table for New Traffic")
                Else
                    UpdateLogLines("IvAc not Started")
                End If
                myInOutList = IvAc.TrafficData
                Dim n As Integer
                ' Callsigns that already have a strip, or were removed before, are dropped. Only
                ' new traffic is left to add.
                For n = 0 To ayAllStrips.Count - 1
                    If myInOutList.ContainsKey(ayAllStrips.Item(n)) Then
                        myInOutList.Remove(ayAllStrips.Item(n))
                    End If
                Next
                For n = 0 To ayRemovedStrips.Count - 1
                    If myInOutList.ContainsKey(ayRemovedStrips.Item(n)) Then
                        myInOutList.Remove(ayRemovedStrips.Item(n))
                    End If
                Next

                If myInOutList.Count > 0 Then
                    ' The SortedList is keyed by callsign, so CreateStripFromInOut gets the new
                    ' traffic in callsign order.
                    Dim StripErstellen As New SortedList
                    For Each myStrip As InterfaceIvAc.InOutData In myInOutList.Values
                        StripErstellen.Add(myStrip.Callsign, myStrip)
                    Next
                    CreateStripFromInOut(StripErstellen, Nothing)
                    UpdateLogLines("Created " + StripErstellen.Count.ToString + " Strips")
                    StripErstellen = Nothing
                    myInOutList = Nothing
                End If
            End If
        End If
        myTimer.Interval = nrAutoSelect
        myTimer.Start()
    End Sub
    ''' <summary>
    ''' Chooses which running client instance to follow. The dialog is skipped when neither client
    ''' is enabled.
    ''' </summary>
    Private Sub SelectOnlineInstance()
        Dim myform As New frmSelectOnlineInstance
        If chkIvAc Then
            myform.Tag = "IvAc"
        ElseIf chkEuroScope Then
            myform.Tag = "EuroScope"
        Else
            Exit Sub
        End If

        Dim SelID As Integer
        Select Case myform.ShowDialog
            ' On Cancel, instance 0 is chosen. The handlers only prompt while the instance is -1,
            ' so the dialog is not shown again on every tick.
            Case Is = Windows.Forms.DialogResult.Cancel
                myform.Dispose()
                If chkIvAc Then
                    IvAc.SelectedInstance = 0
                ElseIf chkEuroScope Then
                    ES.SelectedInstance = 0
                End If
            Case Else
                ' The chosen process ID is read from the dialog's label. Non-numeric text makes
                ' CInt throw.
                SelID = CInt(myform.lblPID.Text)
                myform.Dispose()
                If chkIvAc Then
                    IvAc.SelectedInstance = SelID
                    IvAc.RefreshData()
                ElseIf chkEuroScope Then
                    ES.SelectedInstance = 0
                    ES.SelectedInstance = SelID
                    Dim s As String = ES.SelectedCallsign
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Works like IvAcTimerHandler but has no remote mode and no in/out table. A new strip always
    ''' goes to the "Other" holder and type.
    ''' </summary>
    Private Sub EuroscopeTimerHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Static phase As Integer
        Dim curSelected As String
        Dim myHolder As myStripHolder

        If chkEuroScope = False Then Exit Sub
        Static LastSelected As String = ""
        If phase = 1 Then
            phase = 0
        Else
            phase = 1
        End If
        Me.Text = IIf(phase = 1, "(.) ", "(!) ") + gsSessionName + " " + sApplicationName

        Me.lblTitle.Text = Me.Text
        myTimer.Stop()
        curSelected = ES.SelectedCallsign
        If ES.MultipleInstances And (ES.SelectedInstance = -1) Then
            SelectOnlineInstance()
        End If

        If chkAutoShow Then
            While True
                curSelected = ES.SelectedCallsign
                If curSelected <> "" Then
                    ' The same selection as last time does nothing. LastSelected only changes when
                    ' a matching strip exists.
                    If LastSelected = curSelected Then Exit While
                    If Not ayAllStrips Is Nothing Then
                        If ayAllStrips.IndexOf(curSelected) >= 0 Then
                            LastSelected = curSelected
                            SelectStrip(curSelected)
                            Exit While
                        End If
                    End If
                    If chkAutoAddOnSelect = False Then
                        If Not My.Computer.Keyboard.AltKeyDown And Not My.Computer.Keyboard.ShiftKeyDown Then
                            Exit While
                        End If
                    End If
                    myHolder = Nothing : Dim stripType As String = ""
                    If xFlpOther <> "" Then myHolder = Me.Controls.Item(xFlpOther)
                    If nStripsOther <> "-1" Then stripType = nStripsOther
                    If Not myHolder Is Nothing And stripType <> "" Then
                        If CreateStrip(curSelected, stripType, myHolder) Then
                            SelectStrip(curSelected)
                        End If
                    End If
                End If
                Exit While
            End While
        End If
        myTimer.Interval = nrAutoSelect
        myTimer.Start()
    End Sub
    Private Sub SuspendTimer()
        ' This guard covers calls made before BackgroundSetup has created the timer.
        If myTimer Is Nothing Then Exit Sub
        ' The running state is kept so ResumeTimer restarts the timer only if it was running when
        ' suspended.
        myTimerStatus = myTimer.Enabled
        myTimer.Stop()
        myTimer.Enabled = False
    End Sub
    ''' <summary>
    ''' Call after SuspendTimer. A timer that was stopped when suspended stays stopped.
    ''' </summary>
    Public Sub ResumeTimer()
        If myTimerStatus = True Then
            myTimer.Enabled = True
            myTimer.Start()
        End If
    End Sub
End Class
