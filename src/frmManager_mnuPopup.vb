' Builds and handles the strip context menu and the online-options menu of the manager form.
' mnuPopup_Opening looks at the control under the pointer, stores the target holder in xSourceFlp
' and shows only the items that fit a holder, its label or a strip. The add handlers later read
' xSourceFlp, and each add path ends in CreateStrip. The strip actions reach their strip through
' the menu's SourceControl. Traffic from IvAc is filtered against ayAllStrips and ayRemovedStrips,
' so only callsigns with no current or removed strip are offered.
Imports System.IO
Imports System.Runtime.InteropServices
Imports FlightStripManager.StripManager

Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Derives a spoken callsign. It first looks for a keyword in the remark text. Failing that, it
    ''' looks up the first three characters of sCsign in Airlines. It returns the first word after
    ''' the keyword, or the third colon-separated field of the first matching Airlines entry, or an
    ''' empty string when neither gives anything. Example: the remark "RMK CALLSIGN ALPHA 12" gives
    ''' "ALPHA".
    ''' </summary>
    Private Function getRadioCall(ByVal sCsign As String, ByVal sRemark As String)
        Dim sCall As String = sRemark
        getRadioCall = ""
        ' CALLSIGN is tested before CALL because CALL also matches inside CALLSIGN. In the other
        ' order, "CALLSIGN ALPHA" would give "SIGN ALPHA". Each offset equals its keyword's
        ' length, so Mid starts just past the keyword.
        If InStr(sCall, "CALLSIGN") > 0 Then
            sCall = Trim(Mid(sCall, InStr(sCall, "CALLSIGN") + 8))
        ElseIf InStr(sCall, "CALL") > 0 Then
            sCall = Trim(Mid(sCall, InStr(sCall, "CALL") + 4))
        ElseIf InStr(sCall, "RADIO") > 0 Then
            sCall = Trim(Mid(sCall, InStr(sCall, "RADIO") + 5))
        ElseIf InStr(sCall, "/CS") > 0 Then
            ' /CS is taken only when its first occurrence lies more than three characters past
            ' REG/CS. With no REG/CS, InStr returns 0, so "RMK/CS ALPHA" gives 4 - 0 = 4 and is
            ' kept. "REG/CS X" gives 4 - 1 = 3 and is cleared, and so is a /CS that starts in the
            ' first three positions.
            If InStr(sCall, "/CS") - InStr(sCall, "REG/CS") > 3 Then
                sCall = Trim(Mid(sCall, InStr(sCall, "/CS") + 3))
            Else
                sCall = ""
            End If
        Else
            sCall = ""
        End If
        ' Slashes and backslashes become spaces, so "ALPHA/B" is cut to "ALPHA" by the split
        ' below.
        sCall = sCall.Replace("/", " ").Replace("\", " ").Trim
        If Not sCall = "" Then
            If InStr(sCall, " ") > 0 Then
                Dim sSplitted() As String = sCall.Split(" ")
                Dim sAfterSplit As String = sSplitted(0)
                sCall = sAfterSplit
            End If
            Dim mCsign As String = sCall
            getRadioCall = Trim(mCsign)
        Else
            Dim mCsign As String
            If sCsign.Length >= 3 Then
                mCsign = sCsign.Substring(0, 3)
            Else
                mCsign = sCsign
            End If
            If Not Airlines Is Nothing Then
                Dim AirlData() As String
                ' Airlines entries take the form CODE:field:radio. The trailing colon in the
                ' predicate stops "ABC" from matching "ABCD:...". Example: "ABC123" gives "ABC",
                ' and the entry "ABC:Name:ALPHA" gives "ALPHA". Only the first match is used, and
                ' that entry needs at least three fields.
                AirlData = Array.FindAll(Airlines, New Predicate(Of String)(Function(s As String) As Boolean
                                                                                Return s.StartsWith(mCsign & ":")
                                                                            End Function))
                If AirlData.Count > 0 Then
                    Dim sAList() As String = AirlData(0).Split(":")
                    Dim mcCall As String = sAList(2)
                    getRadioCall = Trim(mcCall)
                Else
                    '### No airlines found with that code

                End If
            Else
                '### No airlines file found

            End If

        End If

    End Function

    ''' <summary>
    ''' When the menu opens on a strip, xSourceFlp is left as it was. Only cntStrip is set, to the
    ''' strip's parent, because the strip actions read SourceControl directly.
    ''' </summary>
    Private Sub mnuPopup_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPopup.Opening


        Dim ctl As Control = mnuPopup.SourceControl
        Dim ctrlOwner As ToolStripDropDownItem = CType(mnuPopup.OwnerItem, ToolStripDropDownItem)

        Dim cntStrip As myStripHolder = Nothing
        If TypeOf ctl Is myStripHolder Then
            xSourceFlp = ctl
            cntStrip = ctl
            ' Cancelling the event stops the menu from opening over a hidden holder.
            If cntStrip.Hidden Then
                '###Some stripholder are invisible and non useful
                e.Cancel = True
                Exit Sub
            End If
        ElseIf TypeOf ctl Is myStripHolderLabel Then
            Dim lbl As myStripHolderLabel = ctl
            xSourceFlp = lbl.StripHolder
            cntStrip = lbl.StripHolder
        End If

        If TypeOf ctl Is myFlightStrip Then
            Dim thisStrip As myFlightStrip = ctl
            mnuRefreshStrip.Text = "Reset Strip   (" & thisStrip.CallSign & ")"
            mnuRemoveStrip.Text = "Remove Strip   (" & thisStrip.CallSign & ")"
            mnuCloneStrip.Text = "Clone Strip   (" & thisStrip.CallSign & ")"
            thisStrip.IsNewStrip = False
            mnuPrinted.Checked = thisStrip.AlreadyPrinted
            ' Both check marks mirror the strip's current state, so the click handlers only need
            ' to toggle it.
            mnuToBeRemoved.Checked = thisStrip.RemoveTime <> Nothing

            cntStrip = ctl.Parent
        End If

        mnuPrinted.Visible = TypeOf ctl Is myFlightStrip
        mnuToBeRemoved.Visible = TypeOf ctl Is myFlightStrip

        mnuRefreshStrip.Visible = TypeOf ctl Is myFlightStrip
        ' Refresh Data is offered only on a strip, and only when the data source is neither
        ' SourceOTHER nor SourceNONE.
        mnuRefreshData.Visible =
          (TypeOf ctl Is myFlightStrip) _
          And nManagerDataSource <> StripDataSource.SourceOTHER _
          And nManagerDataSource <> StripDataSource.SourceNONE
        mnuRemoveStrip.Visible = TypeOf ctl Is myFlightStrip
        mnuCloneStrip.Visible = TypeOf ctl Is myFlightStrip And Not cntStrip.Hidden
        mnuSeparatorStrip.Visible = TypeOf ctl Is myFlightStrip
        mnuTransformStrip.Visible = TypeOf ctl Is myFlightStrip

        mnuEmptyBay.Visible = False
        mnuPrint.Visible = False
        mnuSeparatorEmpty.Visible = False
        ' The bay-wide items appear only on a holder or its label, and only when that holder
        ' contains at least one control.
        If Not TypeOf ctl Is myFlightStrip And Not IsNothing(xSourceFlp) Then
            mnuEmptyBay.Visible = xSourceFlp.Controls.Count > 0
            mnuSeparatorEmpty.Visible = xSourceFlp.Controls.Count > 0
            mnuPrint.Visible = xSourceFlp.Controls.Count > 0
        End If

        mnuSeparatorAdd.Visible = False

        Dim htTraffic As Hashtable
        htTraffic = Nothing
        ' The traffic table is read only while chkIvAc is set; otherwise htTraffic stays Nothing.
        ' That is why the IO item below checks chkIvAc before using it. Removing known callsigns
        ' makes the count one of new traffic only. For example, 5 entries with 2 current strips
        ' and 1 removed strip leave 3.
        If chkIvAc Then
            IvAc.RefreshData()
            htTraffic = IvAc.TrafficData()
            Dim nAllPosition, nRemovedPosition As Integer
            For nAllPosition = 0 To ayAllStrips.Count - 1
                If htTraffic.ContainsKey(ayAllStrips(nAllPosition)) Then
                    htTraffic.Remove(ayAllStrips(nAllPosition))
                End If
            Next
            For nRemovedPosition = 0 To ayRemovedStrips.Count - 1
                If htTraffic.ContainsKey(ayRemovedStrips(nRemovedPosition)) Then
                    htTraffic.Remove(ayRemovedStrips(nRemovedPosition))
                End If
            Next
        End If

        ' The mnuADDSTRIP_* items are shown only on a holder or its label. The IvAc branch takes
        ' precedence, so the ES branch runs only when IvAc is Nothing. The add separator turns on
        ' once an add item stays visible.
        For Each myItem As ToolStripMenuItem In mnuPopup.Items.OfType(Of ToolStripMenuItem)()
            If myItem.Name Like "mnuADDSTRIP_*" Then
                '###MAKE AVAILABLE "CREATE NEW STRIP" ONLY IF NOT ON AN EXISTING STRIP
                myItem.Visible = TypeOf ctl Is myStripHolder Or TypeOf ctl Is myStripHolderLabel
                If Not IvAc Is Nothing Then
                    Dim sCurrentSelectedCallsign As String
                    sCurrentSelectedCallsign = IvAc.SelectedCallsign()
                    If TypeOf ctl Is myStripHolder Or TypeOf ctl Is myStripHolderLabel Then
                        Select Case myItem.Name
                            Case "mnuADDSTRIP_IvAcSelected"
                                ' The item shows only when a callsign is selected and chkIvAc is
                                ' on. Its text names that callsign whenever the item is enabled.
                                myItem.Visible = sCurrentSelectedCallsign <> "" And chkIvAc
                                myItem.Text = IIf(myItem.Enabled, "Add " & sCurrentSelectedCallsign & " strip", "Add IvAc Selected")
                            Case "mnuADDSTRIP_IO"
                                If chkIvAc = True Then
                                    myItem.Visible = htTraffic.Count > 0
                                    myItem.Text = "Add IvAc InOut (" & htTraffic.Count.ToString & " new)"
                                Else
                                    myItem.Visible = False
                                End If
                        End Select
                    End If
                    If myItem.Visible Then mnuSeparatorAdd.Visible = True
                ElseIf Not ES Is Nothing Then
                    Dim sCurrentSelectedCallsign As String
                    sCurrentSelectedCallsign = ES.SelectedCallsign()
                    If TypeOf ctl Is myStripHolder Or TypeOf ctl Is myStripHolderLabel Then
                        Select Case myItem.Name
                            Case "mnuADDSTRIP_EuroscopeSelected"
                                ' Follows the same rule with ES.SelectedCallsign and chkEuroScope.
                                ' In this branch the in/out item is always hidden.
                                myItem.Visible = sCurrentSelectedCallsign <> "" And chkEuroScope
                                myItem.Text = IIf(myItem.Enabled, "Add " & sCurrentSelectedCallsign & " strip", "Add EuroScope Selected")
                                If myItem.Visible Then mnuSeparatorAdd.Visible = True
                            Case "mnuADDSTRIP_IO"
                                myItem.Visible = False
                        End Select
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds a new strip to the same holder as the clicked strip. The prompt is given the clicked
    ''' strip's type, taken from GetThisStripType with its callsign and the holder's Tag. An empty
    ''' callsign from the prompt ends the handler.
    ''' </summary>
    Private Sub mnuCloneStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCloneStrip.Click

        Dim mnuMenu As ToolStripMenuItem = sender
        Dim ctxMenu As ContextMenuStrip = mnuMenu.Owner
        Dim thisStrip As myFlightStrip = ctxMenu.SourceControl
        Dim xStart As myStripHolder = ctxMenu.SourceControl.Parent

        Dim toBeAdded As StripToAdd
        Dim sStripType As String = GetThisStripType(thisStrip.CallSign, xStart.Tag)
        toBeAdded = RequestCallsign("", sStripType)

        If toBeAdded.CallSign = "" Then Exit Sub 'non esiste un callsign senza nome ;-)
        CreateStrip(toBeAdded.CallSign, toBeAdded.StripType, xStart)

    End Sub

    Private Sub mnuRemoveStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveStrip.Click

        Dim mnuMenu As ToolStripMenuItem = sender
        Dim ctxMenu As ContextMenuStrip = mnuMenu.Owner
        Dim thisStrip As myFlightStrip = ctxMenu.SourceControl

        RemoveStrip(thisStrip)

    End Sub

    ''' <summary>
    ''' Flips the printed flag. mnuPopup_Opening shows it as this item's check mark the next time
    ''' the menu opens.
    ''' </summary>
    Private Sub mnuPrinted_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrinted.Click

        Dim mnuMenu As ToolStripMenuItem = sender
        Dim ctxMenu As ContextMenuStrip = mnuMenu.Owner
        Dim thisStrip As myFlightStrip = ctxMenu.SourceControl

        thisStrip.AlreadyPrinted = Not thisStrip.AlreadyPrinted

    End Sub

    ''' <summary>
    ''' Toggles scheduled removal. A set RemoveTime is cleared; otherwise it is set nrAutoRemove
    ''' seconds ahead, so 300 at 14:10:00 gives 14:15:00. Invalidate repaints the strip so the
    ''' change shows at once.
    ''' </summary>
    Private Sub mnuToBeRemoved_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToBeRemoved.Click

        Dim mnuMenu As ToolStripMenuItem = sender
        Dim ctxMenu As ContextMenuStrip = mnuMenu.Owner
        Dim thisStrip As myFlightStrip = ctxMenu.SourceControl

        If thisStrip.RemoveTime <> Nothing Then
            thisStrip.RemoveTime = Nothing
        Else
            thisStrip.RemoveTime = DateAdd(DateInterval.Second, nrAutoRemove, Now())
        End If
        thisStrip.Invalidate()

    End Sub


    ''' <summary>
    ''' The clicked item's Tag is passed to RequestCallsign as the strip type. The strip goes into
    ''' the holder stored by mnuPopup_Opening, and nothing happens if no holder was stored.
    ''' </summary>
    Private Sub mnuAddStripHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim sSender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If Not xSourceFlp Is Nothing Then
            Dim xStart As myStripHolder = xSourceFlp
            Dim toBeAdded As StripToAdd
            toBeAdded = RequestCallsign("", sSender.Tag)
            If toBeAdded.CallSign = "" Then Exit Sub 'non esiste un callsign senza nome ;-)

            CreateStrip(toBeAdded.CallSign, toBeAdded.StripType, xStart)
        End If

    End Sub

    ''' <summary>
    ''' Adds a strip for the IvAc-selected callsign after a fresh RefreshData. The callsign may
    ''' already have a strip: it is in ayAllStrips and a control named mySTRIP_ plus the callsign is
    ''' found in the form's control tree. In that case the existing strip is focused and shown
    ''' instead of creating a duplicate.
    ''' </summary>
    Private Sub mnuIvAcSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        IvAc.RefreshData()
        Dim sSender As ToolStripMenuItem
        If IvAc.SelectedCallsign() = "" Then
            Exit Sub
        End If
        Dim sThisCallsign As String = IvAc.SelectedCallsign()
        If Not ayAllStrips Is Nothing Then
            If ayAllStrips.IndexOf(sThisCallsign) >= 0 Then
                Dim ctrls As Control()
                ctrls = Me.Controls.Find("mySTRIP_" & sThisCallsign, True)
                If ctrls.Count > 0 Then
                    Dim thisStrip As myFlightStrip
                    thisStrip = ctrls(0)
                    thisStrip.Focus()
                    ShowStrip(thisStrip)
                    Exit Sub
                End If
            End If
        End If
        Dim sStripType As String = ""
        sSender = CType(sender, ToolStripMenuItem)
        If Not xSourceFlp Is Nothing Then
            Dim xStart As myStripHolder = xSourceFlp
            If sThisCallsign = "" Then Exit Sub
            ' The callsign is fixed and the name box disabled, so the dialog only picks the strip
            ' type. The network is passed to PrepareForm only when it reports pilots.
            Dim FrmC As New frmRequestCallsign
            FrmC.Tag = sStripsSourcePath
            If CurrentOnlineNetwork.PilotsCount > 0 Then FrmC.PrepareForm(CurrentOnlineNetwork, "") Else FrmC.PrepareForm(Nothing, "")
            Dim sTitle As String = ""
            Dim sAdvise As String = "Select Strip Type"
            FrmC.lblAdvise.Text = sAdvise
            FrmC.txtName.Text = sThisCallsign
            FrmC.txtName.Enabled = False
            Dim dResult As DialogResult = FrmC.ShowDialog()
            ' SelectedImage is read before Dispose. A result other than OK, or an empty type,
            ' aborts.
            sStripType = FrmC.SelectedImage
            FrmC.Dispose()

            If dResult <> Windows.Forms.DialogResult.OK Or sStripType = "" Then Exit Sub

            CreateStrip(sThisCallsign, sStripType, xStart)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as mnuIvAcSelected_Click, but takes the callsign from
    ''' ES.SelectedCallsign and does no refresh first.
    ''' </summary>
    Private Sub mnuEuroscopeSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim sSender As ToolStripMenuItem
        If ES.SelectedCallsign() = "" Then
            Exit Sub
        End If
        Dim sThisCallsign As String = ES.SelectedCallsign()
        If Not ayAllStrips Is Nothing Then
            If ayAllStrips.IndexOf(sThisCallsign) >= 0 Then
                Dim ctrls As Control()
                ctrls = Me.Controls.Find("mySTRIP_" & sThisCallsign, True)
                If ctrls.Count > 0 Then
                    Dim thisStrip As myFlightStrip
                    thisStrip = ctrls(0)
                    thisStrip.Focus()
                    ShowStrip(thisStrip)
                    Exit Sub
                End If
            End If
        End If
        Dim sStripType As String = ""
        sSender = CType(sender, ToolStripMenuItem)
        If Not xSourceFlp Is Nothing Then
            Dim xStart As myStripHolder = xSourceFlp
            If sThisCallsign = "" Then Exit Sub
            Dim FrmC As New frmRequestCallsign
            FrmC.Tag = sStripsSourcePath
            If CurrentOnlineNetwork.PilotsCount > 0 Then FrmC.PrepareForm(CurrentOnlineNetwork, "") Else FrmC.PrepareForm(Nothing, "")
            Dim sTitle As String = ""
            Dim sAdvise As String = "Select Strip Type"
            FrmC.lblAdvise.Text = sAdvise
            FrmC.txtName.Text = sThisCallsign
            FrmC.txtName.Enabled = False
            Dim dResult As DialogResult = FrmC.ShowDialog()
            sStripType = FrmC.SelectedImage
            FrmC.Dispose()

            If dResult <> Windows.Forms.DialogResult.OK Or sStripType = "" Then Exit Sub
            CreateStrip(sThisCallsign, sStripType, xStart)
        End If

    End Sub

    ''' <summary>
    ''' Leaves both callsign and type to RequestCallsign, since no preset type is passed. It needs a
    ''' holder stored by mnuPopup_Opening.
    ''' </summary>
    Private Sub mnuAddGeneric_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuADDSTRIP_Generic.Click

        If xSourceFlp Is Nothing Then Exit Sub
        Dim xStart As myStripHolder = xSourceFlp
        Dim toBeAdded As StripToAdd
        toBeAdded = RequestCallsign("", "")
        If toBeAdded.CallSign = "" Then Exit Sub 'non esiste un callsign senza nome ;-)

        CreateStrip(toBeAdded.CallSign, toBeAdded.StripType, xStart)

    End Sub

    ''' <summary>
    ''' Adds several in/out strips at once. Traffic is refreshed and filtered as in
    ''' mnuPopup_Opening, and no dialog opens when nothing new remains. SuspendTimer runs only once
    ''' the dialog is sure to open, so the earlier exits need no ResumeTimer.
    ''' </summary>
    Private Sub mnuIvAcIO_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If xSourceFlp Is Nothing Then Exit Sub

        Dim xStart As myStripHolder = xSourceFlp
        IvAc.RefreshData()
        If IvAc.TrafficCount < 1 Then Exit Sub
        Dim htTraffic As Hashtable
        htTraffic = IvAc.TrafficData()

        Dim nAllPosition, nRemovedPosition As Integer
        For nAllPosition = 0 To ayAllStrips.Count - 1
            If htTraffic.ContainsKey(ayAllStrips(nAllPosition)) Then
                htTraffic.Remove(ayAllStrips(nAllPosition))
            End If
        Next
        For nRemovedPosition = 0 To ayRemovedStrips.Count - 1
            If htTraffic.ContainsKey(ayRemovedStrips(nRemovedPosition)) Then
                htTraffic.Remove(ayRemovedStrips(nRemovedPosition))
            End If
        Next
        If htTraffic.Count < 1 Then
            '### NEW AIRCRAFT SELECTION IS NOW 0 DUE TO MERGING WITH EXISTING STRIPS
            '### DIALOG HAS TO BE ABORTED
            Exit Sub
        End If
        Call SuspendTimer()
        Dim frmLooker As New frmAddIvAcIO
        frmLooker.PopulateListView(htTraffic)

        Dim result As DialogResult
        result = frmLooker.ShowDialog()
        Dim sItems As SortedList
        sItems = frmLooker.ItemsToAdd
        frmLooker.Dispose()

        ' When the dialog is not confirmed and myTimerStatus is set, the timer resumes and nothing
        ' is added.
        If result <> DialogResult.OK Then
            '###Not confirmed
            If myTimerStatus Then
                Call ResumeTimer()
                Exit Sub
            End If
        End If

        If sItems Is Nothing Then
            '###NOTHING SELECTED TO ADD
            Call ResumeTimer()
        ElseIf sItems.Count < 1 Then
            '### error case
            Call ResumeTimer()
        Else
            Call CreateStripFromInOut(sItems, xStart)
            Call ResumeTimer()

        End If

    End Sub

    ''' <summary>
    ''' Creates one strip per selected item and skips callsigns already in ayAllStrips. Items are
    ''' read late-bound, so each must expose Callsign and inout. The wait cursor covers the whole
    ''' loop.
    ''' </summary>
    Private Sub CreateStripFromInOut(ByVal sItemsList As SortedList, Optional ByVal defaultHolder As myStripHolder = Nothing)

        Me.Cursor = Cursors.WaitCursor
        For Each IoListItem As Object In sItemsList.Values
            Dim sThisCallsign As String = IoListItem.Callsign
            Dim sStripType As String = "ARR"

            If Not ayAllStrips Is Nothing Then
                If ayAllStrips.IndexOf(sThisCallsign) < 0 Then
                    If Not ayAllStrips.IndexOf(sThisCallsign) >= 0 Then

                        Dim xStart As myStripHolder = Nothing
                        Select Case IoListItem.inout
                            Case "I"
                                If xFlpInbound <> "" Then xStart = Me.Controls(xFlpInbound)
                                If nStripsIn <> "-1" Then sStripType = nStripsIn
                            Case "O"
                                If xFlpOutbound <> "" Then xStart = Me.Controls(xFlpOutbound)
                                If nStripsOut <> "-1" Then sStripType = nStripsOut
                            Case Else
                                If xFlpOther <> "" Then xStart = Me.Controls(xFlpOther)
                                If nStripsOther <> "-1" Then sStripType = nStripsOther
                        End Select

                        If xStart Is Nothing Then
                            If Not defaultHolder Is Nothing Then xStart = defaultHolder
                        End If
                        If Not xStart Is Nothing Then
                            Dim lastCreated As Boolean = CreateStrip(sThisCallsign, sStripType, xStart)
                            ' The first item that CreateStrip reports as not created ends the
                            ' loop, so the items after it are skipped.
                            If Not lastCreated Then Exit For
                        End If
                    End If
                End If
            End If
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the options menu at the click point. The enable item matching the data source group is
    ''' shown, and other sources hide both. Check marks are copied from the chk flags. The auto
    ''' options stay enabled only while chkIvAc or chkEuroScope is on.
    ''' </summary>
    Private Sub btnIvAcES_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIvAcES.MouseClick

        Select Case nManagerDataSource
            Case StripDataSource.SourceIVAO, StripDataSource.LinkIVAO, StripDataSource.FileIVAO
                mnuChkIvAc.Visible = True
                mnuChkES.Visible = False
            Case StripDataSource.SourceVATSIM, StripDataSource.LinkVATSIM, StripDataSource.FileVATSIM
                mnuChkIvAc.Visible = False
                mnuChkES.Visible = True
            Case Else
                mnuChkIvAc.Visible = False
                mnuChkES.Visible = False
        End Select
        mnuChkIvAc.Checked = chkIvAc
        mnuChkES.Checked = chkEuroScope
        mnuIvAcAutoShow.Checked = chkAutoShow
        mnuIvAcAutoSelect.Checked = chkAutoSelect
        mnuIvAcAutoAddOnSelect.Checked = chkAutoAddOnSelect
        mnuIvAcAutoAddOnInOut.Checked = chkIvACAutoAddInOut
        mnuAutoRemove.Checked = chkAutoRemove
        mnuIvAcAutoShow.Enabled = chkIvAc Or chkEuroScope
        mnuIvAcAutoSelect.Enabled = chkIvAc Or chkEuroScope
        mnuIvAcAutoAddOnSelect.Enabled = chkIvAc Or chkEuroScope
        mnuIvAcAutoAddOnInOut.Enabled = chkIvAc Or chkEuroScope

        '### enable or disable Macro option
        mnuConnectMacroIvAc.Visible = chkIvAc And chkIvAcRemote
        ' The connect item's check mark and text follow IvAc.Connected each time the menu opens.
        If chkIvAcRemote Then
            mnuConnectMacroIvAc.Checked = IvAc.Connected
            mnuConnectMacroIvAc.Text = IIf(IvAc.Connected, "Disconnect From MacroIvAc", "Connect to MacroIvAc")
        End If
        mnuOnlineOptions.Show(sender, e.Location)

    End Sub

    ''' <summary>
    ''' Each handled item's Tag names the flag it toggles. The Tag is compared in upper case, and an
    ''' unlisted tag changes nothing.
    ''' </summary>
    Private Sub mnuOnlineHandler(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles mnuChkIvAc.Click, mnuChkES.Click _
                    , mnuIvAcAutoAddOnInOut.Click, mnuIvAcAutoAddOnSelect.Click, mnuIvAcAutoSelect.Click, mnuIvAcAutoShow.Click, mnuAutoRemove.Click

        Select Case sender.tag.ToString.ToUpper
            Case "AUTOSELECT"
                chkAutoSelect = Not chkAutoSelect
            Case "AUTOADD"
                chkAutoAddOnSelect = Not chkAutoAddOnSelect
            Case "AUTOREMOVE"
                chkAutoRemove = Not chkAutoRemove
                ' The auto-remove timer starts only when the flag is now on and the timer is idle;
                ' otherwise it is stopped.
                If chkAutoRemove And TmrAutoRemove.Enabled = False Then
                    TmrAutoRemove.Start()
                Else
                    TmrAutoRemove.Stop()
                End If
            Case "AUTOADDINOUT"
                chkIvACAutoAddInOut = Not chkIvACAutoAddInOut
            Case "AUTOSHOW"
                chkAutoShow = Not chkAutoShow
            Case "IVACENABLE"
                chkIvAc = Not chkIvAc
                ' The instance selector shows only when chkIvAc is on and chkIvAcRemote is off.
                ' myTimer starts when the flag turns on while the timer is idle, and stops
                ' otherwise.
                mnuSelectIvAcInstance.Visible = chkIvAc And Not chkIvAcRemote
                If chkIvAc And Not myTimer.Enabled Then
                    myTimer.Start()
                Else
                    myTimer.Stop()
                End If
            Case "EUROSCOPEENABLE"
                chkEuroScope = Not chkEuroScope
                ' Mirrors the IVACENABLE case for chkEuroScope, on the same myTimer.
                mnuSelectEuroScopeInstance.Visible = chkEuroScope
                If chkEuroScope And Not myTimer.Enabled Then
                    myTimer.Start()
                Else
                    myTimer.Stop()
                End If
        End Select

    End Sub

End Class
