' Builds, stores and displays flight strips for the manager form. GenerateInitialImage merges a
' strip template with live pilot data and optional IvAc traffic data. It writes the result to the
' strip's data file and then asks the strip to render its image from that file. CreateStrip,
' MoveStrip and RemoveStrip keep strip controls, their files on disk and the holders in step, and
' SaveStripsOrder rewrites Sequence.ini from whatever the holders currently contain. The remaining
' methods manage the edit-strip window, the rolling log list and the form's start-up sequence,
' which sets the session path the other methods build their folders from.
Imports System.IO
Imports System.Text

Partial Public Class frmManager
    Inherits Form


    ' Strips all created in this instance of flight strip manager

    ' List of all CSIGN's terminated strips strips

    Public Sub GenerateInitialImage(ByVal fromStrip As myFlightStrip, Optional ByVal bRefreshOnlyData As Boolean = False)

        ' This is the 1st routine to run when a new strip is created. The image for the strip is generated here,
        ' against the strip template of the strip.


        ' We are creating a brand new strip so load up the latest Pilot information live from the VATSim whazzup data
        Dim iBreak, iRMKBreak As Integer
        Dim sFGBackR As Integer
        Dim sFGForeR As Integer

        ' GET THE MAIN STRIP FILENAME and DATA FILE NAME
        Dim sTemplate As String = fromStrip.StripType
        Dim sStripSourcefile As String = fromStrip.StripSourcefile
        Dim sDatafile As String = fromStrip.DATfile
        Dim iCounter As Integer

        Dim sFL As String
        Dim sWPT As String

        Dim sNewStrip As New StringBuilder

        'get base data from source
        Dim sStripData As String = File.ReadAllText(sStripSourcefile)

        ' These are the line lengths for wrapping route and remarks text; a template without
        ' @ROUTE_BREAK or @RMK_BREAK wraps at 20.
        iBreak = Val(GetStripSetting(sStripData, "@ROUTE_BREAK", "20"))
        iRMKBreak = Val(GetStripSetting(sStripData, "@RMK_BREAK", "20"))

        ' Both colour settings are ARGB integers stored as decimal text, and Val turns them back
        ' into numbers, so the default Color.Black.ToArgb text comes back as the same black
        ' through Color.FromArgb.
        sFGBackR = Val(Me.GetStripSetting(sStripData, "@MAGNIFIER_BACKCOLOR", Color.Black.ToArgb.ToString))
        sFGForeR = Val(Me.GetStripSetting(sStripData, "@MAGNIFIER_FORECOLOR", Color.White.ToArgb.ToString))

        fromStrip.MagnifyBackcolor = Color.FromArgb(sFGBackR)
        fromStrip.MagnifyForecolor = Color.FromArgb(sFGForeR)

        sFL = ""
        sWPT = ""

        ' Flight level and fix stay empty unless an IvAc interface exists; when it is not running,
        ' TargetData remains the freshly created InOutData and its fields are read as they are.
        If Not IsNothing(IvAc) Then

            Dim TargetData As New InterfaceIvAc.InOutData
            If IvAc.Running Then

                IvAc.RefreshData()

                TargetData = IvAc.SelectedTraffic(fromStrip.CallSign)
            End If
            If Not IsNothing(TargetData) Then
                sFL = TargetData.FlightLevel
                sWPT = TargetData.Waypoint
            End If
        End If


        Dim aPilot As OnlineNetworkInterface.PilotType

        ' CREATE AND POPULATE SOME HELPER ARRAYS SO WE CAN SEARCH LATER ON
        Dim aFproute As New List(Of String)(New String() {"", "", "", "", "", "", "", "", "", "", "", ""})
        ' The defaults of twelve empty entries keep the %ROUTE#n% and %RMK#n% lookups below in
        ' range when no pilot is found.
        Dim sRouteEnd As String = ""
        Dim aRemarks As New List(Of String)(New String() {"", "", "", "", "", "", "", "", "", "", "", ""})

        ' GET CALLSIGN PILOT DATA
        If CurrentOnlineNetwork.PilotsCount > 0 Then

            aPilot = CurrentOnlineNetwork.Pilot(fromStrip.CallSign)

            If Not IsNothing(aPilot.callsign) Then

                ' The wrapped list can be shorter than nine lines, so it is padded with empty
                ' strings up to ten entries; for example three wrapped lines get seven more, while
                ' ten or more are left untouched.
                aFproute = WordWrap(aPilot.fproute, iBreak)
                For iCounter = aFproute.Count To 9
                    aFproute.Add("")
                Next
                sRouteEnd = GetEndOfString(aPilot.fproute, 20)

                aRemarks = WordWrap(aPilot.fpremarks, iRMKBreak)
                For iCounter = aRemarks.Count To 9
                    aRemarks.Add("")
                Next
            End If

        Else
            aPilot = Nothing

        End If

        'GET RADIO CODE SEQUENCE
        Dim sRadioCode As String = Me.getRadioCall(fromStrip.CallSign, aPilot.fpremarks)

        ' BUILD ARRAY FOR PROCESSING FROM ini FILE
        Dim sArray() As String = sStripData.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

        Dim sLine As String
        Dim iLen As Integer

        ' SET THE REVISION NUMBER ON THE STRIP MANAGER SCREEN
        fromStrip.FPLRevision = aPilot.fprevision

        ' The loop starts at index 1, so the template's first row is never processed or copied
        ' into the data file; sArray was split on CR and LF separately with empty entries dropped,
        ' so CRLF line ends give no blank rows.
        Dim iEnd As Integer = sArray.Count - 1

        ' LOOP THROUGH ALL ROWS AND UPDATE FROM DATABASE FIELDS
        For iLen = 1 To iEnd


            ' READ THIS DATAROW
            sLine = sArray(iLen)

            ' On a data refresh the text and image rows come from the existing data file below
            If bRefreshOnlyData AndAlso (sLine.StartsWith("TXT|") Or sLine.StartsWith("IMG|")) Then Continue For

            ' BREAK INTO COLUMNS
            Dim rowData() As String = sLine.Split("|"c)

            ' The row kind is matched case-insensitively here, while the refresh filter above and
            ' the copy from the old data file below test the exact prefixes TXT| and IMG|.
            Select Case rowData(0).ToUpper

                ' In a text row, field 3 holds the bracketed column definition and everything from
                ' field 4 onward is the text with placeholders.
                Case "TXT", "DATA"
                    '*** GET TEXT ROW VARIABLES
                    Dim sText As String


                    ' GET THE STRIP DEFINITION
                    sText = sLine
                    ' Parentheses and spaces are stripped so that '(1, 2, 3)' becomes '1,2,3'
                    ' before the split.
                    sText = rowData(3).Replace("(", "").Replace(")", "").Replace(" ", "")

                    Dim sColumns() As String = sText.Split(","c)


                    ' Copying into a 20-slot array keeps columns 0 to 8 readable when the
                    ' definition has fewer values; CopyTo throws if it has more than 20.
                    Dim columns() As String = New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                    sColumns.CopyTo(columns, 0)

                    '*** GET TEXT ROW DATA
                    sText = String.Join("|", rowData, 4, rowData.Length - 4)

                    ' The text was rejoined from field 4 on with '|', so pipes inside the text
                    ' survive: 'TXT|a|b|(..)|x|y' yields 'x|y'.
                    sText = UpdateDataRow(sText, "%RADIO%", sRadioCode)
                    ' Each placeholder is replaced everywhere it occurs, and absent pilot fields
                    ' become empty text through UpdateDataRow.
                    sText = UpdateDataRow(sText, "%CSIGN%", fromStrip.CallSign)
                    sText = UpdateDataRow(sText, "%NAME%", aPilot.name)
                    sText = UpdateDataRow(sText, "%VID%", aPilot.vid)
                    sText = UpdateDataRow(sText, "%DEP%", aPilot.dep)
                    sText = UpdateDataRow(sText, "%ARR%", aPilot.dest)
                    sText = UpdateDataRow(sText, "%ACFT%", aPilot.fpac)
                    sText = UpdateDataRow(sText, "%TYPE%", aPilot.ifrvfr)
                    sText = UpdateDataRow(sText, "%RVSM%", aPilot.RVSMapproved)
                    sText = UpdateDataRow(sText, "%SPD%", aPilot.fpspd)
                    sText = UpdateDataRow(sText, "%SQK%", aPilot.sq)
                    sText = UpdateDataRow(sText, "%FPLFL%", aPilot.fpalt)
                    sText = UpdateDataRow(sText, "%FPLDEPTIME%", aPilot.fpdeptime)
                    sText = UpdateDataRow(sText, "%ACFT#2%", aPilot.aircraft)
                    sText = UpdateDataRow(sText, "%WAKE%", aPilot.wake)
                    sText = UpdateDataRow(sText, "%SUPADM%", aPilot.supadm)
                    sText = UpdateDataRow(sText, "%RMK%", aPilot.fpremarks)
                    sText = UpdateDataRow(sText, "%ALTERN%", aPilot.alternate)
                    sText = UpdateDataRow(sText, "%SQK%", aPilot.sq)
                    sText = UpdateDataRow(sText, "%RANK%", aPilot.ClearRank & " (" & aPilot.rank & ")")

                    ' %ROUTE% and %BEG_ROUTE% both receive the full filed route; only %END_ROUTE%
                    ' uses sRouteEnd.
                    sText = UpdateDataRow(sText, "%ROUTE%", aPilot.fproute)
                    sText = UpdateDataRow(sText, "%BEG_ROUTE%", aPilot.fproute)
                    sText = UpdateDataRow(sText, "%END_ROUTE%", sRouteEnd)

                    ' Placeholder numbers 1 to 9 map to list indexes 0 to 8, which the padding or
                    ' the twelve-entry defaults guarantee exist.
                    For iCounter = 1 To 9
                        sText = UpdateDataRow(sText, "%ROUTE#" & iCounter.ToString & "%", aFproute.Item(iCounter - 1))
                        sText = UpdateDataRow(sText, "%RMK#" & iCounter.ToString & "%", aRemarks.Item(iCounter - 1))
                    Next
                    sText = UpdateDataRow(sText, "%FL%", sFL)
                    sText = UpdateDataRow(sText, "%FIX%", sWPT)

                    ' Rows whose text is blank after substitution are dropped, so a row holding
                    ' only placeholders with no data never reaches the data file.
                    If sText.Trim <> "" Then

                        With sNewStrip
                            .Append(rowData(0) & "|")
                            .Append(rowData(1) & "|")
                            .Append(rowData(2) & "|")

                            ' The definition is rebuilt from columns 0 to 8 only, with a trailing
                            ' comma before the closing bracket.
                            .Append("(")
                            .Append(columns(0) & ",")
                            .Append(columns(1) & ",")
                            .Append(columns(2) & ",")
                            .Append(columns(3) & ",")
                            .Append(columns(4) & ",")
                            .Append(columns(5) & ",")

                            ' Column 6 is replaced with a marker chosen from the original row. It
                            ' becomes ROUTE for any %ROUTE%, %BEG_ROUTE%, %END_ROUTE% or %ROUTE#n%
                            ' placeholder; otherwise FL, then FIX, then the template value. For
                            ' example, '(1,2,3,4,5,6,7,8,9)' on a route row becomes
                            ' '(1,2,3,4,5,6,ROUTE,8,9,)'.
                            If sLine.IndexOf("ROUTE%") >= 0 Then
                                .Append("ROUTE,")
                            ElseIf sLine.IndexOf("%ROUTE") >= 0 Then
                                .Append("ROUTE,")
                            Else
                                If sLine.IndexOf("%FL%") >= 0 Then
                                    .Append("FL,")
                                ElseIf sLine.IndexOf("%FIX%") >= 0 Then
                                    .Append("FIX,")
                                Else
                                    .Append(columns(6) & ",")
                                End If
                            End If

                            .Append(columns(7) & ",")
                            .Append(columns(8) & ",")
                            .Append(")|")
                            .Append(sText).AppendLine()

                        End With
                    End If

                ' Image rows are copied unchanged, with no placeholder substitution.
                Case "IMG", "IMGDATA"

                    ' GET THE IMAGE FILENAME
                    Dim imgFile As String
                    imgFile = sLine
                    sNewStrip.Append(imgFile).AppendLine()

            End Select
        Next

        ' keep the text and image rows of the existing data file
        If bRefreshOnlyData = True Then
            ' On a refresh the old data file is read before it is overwritten, and its TXT and IMG
            ' rows are appended after the regenerated rows.
            For Each dataRow As String In File.ReadAllLines(sDatafile)
                If dataRow.StartsWith("TXT|") Or dataRow.StartsWith("IMG|") Then
                    sNewStrip.Append(dataRow).AppendLine()
                End If
            Next
        End If

        ' The whole data file is replaced, and the strip renders its image from this file, so the
        ' write must come before GenerateStripImageFromDatafile.
        File.WriteAllText(sDatafile, sNewStrip.ToString)

        sNewStrip = Nothing

        fromStrip.GenerateStripImageFromDatafile()



    End Sub

    Private Function GetStripSetting(ByVal sStripData As String, ByVal sItem As String, ByVal sDefault As String) As String

        Dim sValue As String

        ' The search runs on an upper-cased copy of the template, so lowercase keys in the file
        ' still match the upper-case names passed in; the value is everything after '=' up to the
        ' next line break, or to the end of the text on the last line.
        If sStripData.ToUpper.IndexOf(sItem & "=") > 0 Then
            sValue = sStripData.Substring(sStripData.ToUpper.IndexOf(sItem & "=") + Len(sItem) + 1)
            If sValue.IndexOf(Environment.NewLine) > 0 Then
                Return sValue.Substring(0, sValue.IndexOf(Environment.NewLine))
            Else
                Return sValue
            End If
        Else
            Return sDefault
        End If

    End Function

    Private Function UpdateDataRow(ByVal sSource As String, ByVal xMatch As String, Optional ByVal xValue As String = Nothing) As String

        Dim sResult As String
        Dim sValue As String

        ' Nothing is mapped to empty text before Replace, so absent pilot fields simply remove
        ' their placeholder.
        If xValue Is Nothing Then
            sValue = ""
        Else
            sValue = xValue
        End If

        sResult = sSource.Replace(xMatch, sValue)
        Return sResult

    End Function

    Private Sub SaveStripsOrder()

        ' *******************************************************************************************
        ' GET A LIST OF ALL STRIPS, BOY AND ORDER AND SAVE TO DATAFILE
        Dim sOutput As New StringBuilder
        Dim sSessionFile As String
        ' Sequence.ini is rewritten whole on every call from the holders' current contents.
        sSessionFile = sSessionPath & Path.DirectorySeparatorChar & "Sequence.ini"
        Dim iLen As Integer

        ' SAVE ORDER OF HIDDEN STRIP HOLDER
        sOutput.Append("[HiddenStripHolder]").AppendLine()
        ' The hidden holder's screen position is saved first, under its own section.
        sOutput.Append("X=" & hiddenFlp.Location.X.ToString).AppendLine()
        sOutput.Append("Y=" & hiddenFlp.Location.Y.ToString).AppendLine()

        For Each flp As myStripHolder In Me.Controls.OfType(Of myStripHolder)
            With flp
                ' Only tagged holders get an [Order.<Tag>] section, listing position=image file
                ' name without extension, starting at 0; every child of such a holder must be a
                ' myFlightStrip or the cast throws.
                If .Tag <> "" Then
                    sOutput.Append("[Order" + "." + .Tag + "]").AppendLine()
                    For iLen = 0 To .Controls.Count - 1
                        Dim thisStrip As myFlightStrip = CType(.Controls(iLen), myFlightStrip) ' (ByVal serialNumber)
                        sOutput.Append(iLen.ToString & "=" & System.IO.Path.GetFileNameWithoutExtension(thisStrip.IMGfile)).AppendLine()
                    Next
                End If
                ' Every holder's label is refreshed with its strip count, e.g. 'Label (3)'; an
                ' empty holder shows its label text followed by a space.
                .HolderLabel.Text = .LabelText & " " & IIf(.Controls.Count > 0, "(" & .Controls.Count.ToString & ")", "")

                ' Empty hidden holders are hidden here, but this method never makes them visible
                ' again.
                If .Hidden Then
                    ' If its a hidden strip holder and there are no strips in it, then hide it
                    If .Controls.Count = 0 Then .Visible = False
                End If
            End With
        Next

        File.WriteAllText(sSessionFile, sOutput.ToString)

        ' TIDY UP
        sOutput = Nothing
    End Sub


    Private Sub MoveStrip(ByVal whichStrip As myFlightStrip, ByVal flpSource As myStripHolder, ByVal flpDest As myStripHolder, ByVal WhichIndex As Integer)

        Dim SourceTag As String = flpSource.Tag
        Dim DestTag As String = flpDest.Tag

        ' Strip folders are named TEMP_ plus the holder's Tag, the same pattern CreateStrip and
        ' GetThisStripType use.
        Dim oSourceFile As String = sSessionPath & Path.DirectorySeparatorChar & "TEMP_" & SourceTag
        Dim oDestFile As String = sSessionPath & Path.DirectorySeparatorChar & "TEMP_" & DestTag

        ' FIRST MOVE THE STRIP DATA & IMAGE FILES 
        whichStrip.MoveStrip(oDestFile)

        Logfile(gsSessionName & ":  Moved Strip " & whichStrip.CallSign & " From " & SourceTag & " to " & DestTag)


        ' NOW UPDATE THE STRIP FLOWLAY CONTAINERS

        ' MAKE EM LOOK LIKE WERE NOT DOING ANYTHING BUT CHANGING THE BAY CUS'N THER DISPLAY
        flpDest.Visible = False
        flpSource.Visible = False
        flpSource.SuspendLayout()
        flpDest.SuspendLayout()

        flpDest.Controls.Add(whichStrip)
        flpSource.Controls.Remove(whichStrip)

        ' SetChildIndex runs after the add and places the strip at WhichIndex in the destination's
        ' control order.
        flpDest.Controls.SetChildIndex(whichStrip, WhichIndex)
        flpDest.ScrollControlIntoView(whichStrip)

        flpSource.ResumeLayout(True)
        flpDest.ResumeLayout(True)
        flpDest.Visible = True
        flpSource.Visible = True

        ' This method does not call SaveStripsOrder, so Sequence.ini keeps the old order until
        ' another call rewrites it.
        UpdateLogLines("Moved Strip " & whichStrip.CallSign & " from " & flpSource.LabelText & " to " & flpDest.LabelText)

    End Sub

    ''' <summary>
    ''' Order matters here. The editor is closed only if it shows this strip. The parent is captured
    ''' before removal because Parent is cleared once the control leaves its container. Dispose
    ''' comes last because the log lines still read the callsign.
    ''' </summary>
    Sub RemoveStrip(ByVal strip As myFlightStrip)

        ' FIRST IF ITS BEING EDITED THEN KILL EDIT SCREEN

        RemoveStripEditingForm(strip.Name)

        Dim stripHolder As myStripHolder
        stripHolder = DirectCast(strip.Parent, myStripHolder)

        'DELETE ALL THE FILES ASSOCIATED WITH THAT STRIP
        strip.RemoveFiles()

        ' REMOVE THE STRIP FROM THE DISPLAY

        stripHolder.SuspendLayout()
        stripHolder.Visible = False

        stripHolder.Controls.Remove(strip)

        stripHolder.ResumeLayout()
        stripHolder.Visible = True

        ' The order is saved after removal so Sequence.ini no longer lists the strip; the callsign
        ' then moves from the active list to the removed list.
        SaveStripsOrder()
        ayAllStrips.Remove(strip.CallSign)
        ayRemovedStrips.Add(strip.CallSign)
        Logfile(gsSessionName & ":  Removed Strip " & strip.CallSign & " From " & stripHolder.LabelText)
        UpdateLogLines("Removed Strip " & strip.CallSign & " from " & stripHolder.LabelText)

        strip.Dispose()

    End Sub

    ''' <summary>
    ''' Returns False after showing the error if building or adding the strip throws; returns True
    ''' once the strip is added, the order saved and the creation logged.
    ''' </summary>
    Private Function CreateStrip(ByVal sCallSign As String, ByVal sStripTemplate As String, ByVal whichbay As myStripHolder) As Boolean

        Dim sSaveToThisFolder As String = sSessionPath + Path.DirectorySeparatorChar + "TEMP_" + whichbay.Tag
        Dim sDatafile As String = sSaveToThisFolder & sCallSign & "." & sImageFormat

        ' CREATE FLIGHT STRIP IMAGE
        Try

            Dim flightStrip As myFlightStrip = NewStrip(sSaveToThisFolder, sCallSign, sStripTemplate, True)
            whichbay.Controls.Add(flightStrip)

            whichbay.ResumeLayout(True)
            ' Saving the order here makes the new strip part of Sequence.ini straight away.
            SaveStripsOrder()
            whichbay.ScrollControlIntoView(flightStrip)

            Logfile(gsSessionName & " Created Strip: " & flightStrip.CallSign &
                    " on " & whichbay.LabelText & " (" & whichbay.Tag & ")")

            Return True

        Catch ex As Exception
            MsgBox("Error:" & System.Environment.NewLine & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The strip type is the first line of the bay's &lt;source&gt;.INI (the name myFlightStrip
    ''' gives it) with '#' removed, upper-cased.
    ''' </summary>
    Private Function GetThisStripType(ByVal sSource, ByVal sBay) As String

        ' Reads <source>.INI from the TEMP_<bay> folder; splitting on CR and LF characters without
        ' dropping empties still leaves the first line in sArray(0), and an empty file yields an
        ' empty type.
        Dim sDataFile As String = sSessionPath + Path.DirectorySeparatorChar + "TEMP_" + sBay + System.IO.Path.DirectorySeparatorChar + sSource + ".INI"

        Dim sFile As String = File.ReadAllText(sDataFile)
        Dim sArray() As String = sFile.Split(vbCrLf.ToCharArray)
        Dim sStripType As String

        sStripType = sArray(0).Replace("#", "").ToUpper
        Return sStripType

    End Function


    ''' <summary>
    ''' Marks the strip as no longer new and hands it to the first open form named frmEditStrip, or
    ''' to a new editor when none is open; showing a new editor is left to its ShowStrip.
    ''' </summary>
    Private Sub ShowStrip(ByVal which As myFlightStrip)

        ' THIS PROCEDURE MANAGES WHICH STRIP IS CURRENTLY VISIBLE ON THE SCREEN
        Dim frm As Form
        Dim bIsOpen As Boolean

        which.IsNewStrip = False

        ' CHECK IF EDIT STRIP FORM IS LOADED

        bIsOpen = False

        For Each frm In System.Windows.Forms.Application.OpenForms
            If frm.Name.Equals("frmEditStrip") Then
                Dim myForm As frmEditStrip
                myForm = DirectCast(frm, frmEditStrip)
                myForm.ShowStrip(which)
                frm.Visible = True
                frm.BringToFront()
                bIsOpen = True
                Exit For
            End If
        Next

        If Not bIsOpen Then
            Dim newform As New frmEditStrip()
            newform.ShowStrip(which)
        End If

    End Sub

    ''' <summary>
    ''' With no argument the open editor is closed unconditionally; with a strip name it closes only
    ''' when that strip is the editor's current one. Clearing LastAutoSelectedStrip lets SelectStrip
    ''' show the same callsign again.
    ''' </summary>
    Private Sub RemoveStripEditingForm(Optional ByVal sOnlyIfCurrentStrip As String = "")

        Dim thisform As frmEditStrip = thisVisibleStrip()

        If thisform Is Nothing Then
            Exit Sub
        Else
            If sOnlyIfCurrentStrip = "" Then
                thisform.Close()
                LastAutoSelectedStrip = ""
            Else
                If thisform.CurrentStrip = sOnlyIfCurrentStrip Then
                    thisform.Close()
                    LastAutoSelectedStrip = ""
                End If
            End If
        End If
        thisform = Nothing

    End Sub

    ''' <summary>
    ''' Finds the editor by form Name rather than by type, returning the first match or Nothing.
    ''' </summary>
    Private Function thisVisibleStrip() As Form
        Dim frm As Form

        For Each frm In System.Windows.Forms.Application.OpenForms
            If frm.Name.Equals("frmEditStrip") Then
                Return frm
            End If
        Next

        Return Nothing

    End Function

    Private Sub CreateNotifyIcon()

        ' The tray icon reuses the form's own icon and announces the background download service.
        infoIcon = New System.Windows.Forms.NotifyIcon()
        Me.infoIcon.Icon = Me.Icon
        Me.infoIcon.Text = "Flight Strip Manager - Data Downloader"
        Me.infoIcon.Visible = True

        Me.infoIcon.ShowBalloonTip(100, "Flight Strip Manager", "Data Downloader Started", ToolTipIcon.Info)

        UpdateLogLines("Background Download Service Started")

    End Sub

    Sub UpdateLogLines(ByVal sMsg As String)

        ' ADD A NEW ITEM TO THE CONTROL

        Dim newitem As ListViewItem
        ' Each entry is prefixed with the local time as HH:mm:ss.
        Dim nA() As String = {Format(Now, "HH:mm:ss") & "  " & sMsg}
        newitem = New ListViewItem(nA)

        With lvwLines
            .Items.Add(newitem)

            ' Keeps at most 300 entries: the 301st addition drops the oldest one at index 0.
            If .Items.Count > 300 Then
                .Items.RemoveAt(0)
            End If

            ' Scrolls to the newest entry and clears any selection the list kept.
            .EnsureVisible(.Items.Count - 1)
            .SelectedItems.Clear()
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            newitem = Nothing
            nA = Nothing
            .Refresh()
        End With

    End Sub

    Private Sub SelectStrip(ByVal sCsign As String)

        Dim flp As myStripHolder
        Dim iLen As Integer
        ' A repeated request for the last auto-selected callsign is ignored, so the editor is not
        ' reloaded for the same strip.
        If LastAutoSelectedStrip = sCsign Then Exit Sub

        If Len(sCsign) > 0 Then

            ' Only tagged holders are searched, in control order; the first strip with a matching
            ' callsign is scrolled into view, focused and shown in the editor.
            For Each flp In Me.Controls.OfType(Of myStripHolder)
                With flp

                    If .Tag <> "" Then

                        For iLen = 0 To .Controls.Count - 1
                            Dim thisStrip As myFlightStrip = CType(.Controls(iLen), myFlightStrip) ' (ByVal serialNumber)
                            If thisStrip.CallSign = sCsign Then
                                .ScrollControlIntoView(thisStrip)
                                thisStrip.Focus()
                                Me.ShowStrip(thisStrip)
                                LastAutoSelectedStrip = sCsign
                                Exit Sub
                            End If
                        Next

                    End If

                End With
            Next
        End If
    End Sub

    Private Sub frmManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.EnableVisualStyles()
        ' The form stays hidden while the session loads and is shown only after its position is
        ' restored.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Visible = False

        AddHandler Me.MouseMove, AddressOf Me.Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Me.Sub_MouseDown

        AddHandler Me.lblTitle.MouseMove, AddressOf Me.Sub_MouseMove
        AddHandler Me.lblTitle.MouseDown, AddressOf Me.Sub_MouseDown

        ' The session path must be set first, since Manager.ini is found through it and the strip
        ' methods here build their folders from sSessionPath.
        sSessionPath = sSessionsFolder & System.IO.Path.DirectorySeparatorChar & gsSessionName
        sManagerConfigIni = sSessionPath & Path.DirectorySeparatorChar & "Manager.ini"

        If Not File.Exists(sManagerConfigIni) Then
            MsgBox("Session Configuration File missing - Session corrupted ", MsgBoxStyle.Critical, "Warning !")
            Me.Dispose()
            ' Exit Sub stops the rest of the start-up once the form has been disposed for a
            ' missing configuration.
            Exit Sub
        End If

        ' INITIALISE OBJECT
        CurrentOnlineNetwork = New OnlineNetworkInterface()

        ' Setup Online Source Data
        SetupOnlineSource()

        ' Get the latest database data from the users version
        LoadConsoleData()

        ' Set up the Manager
        SetupConsole()
        LoadContextMenus()

        ' LOAD ALL STRIPS SAVED IN THE TEMP FOLDER WHICH WILL DEPEND ON THE SESSION CONFIGURATION
        LoadStrips()

        ' LOAD BACKGROUND INFORMATION WINDOW
        CreateNotifyIcon()

        ' LOADING FORM POSITION
        RestorePosition(Me, sManagerConfigIni, "Manager", False)

        Me.Visible = True

        If File.Exists(sAppDataFolder & Path.DirectorySeparatorChar & "AIRLINES.DAT") Then
            Airlines = File.ReadAllLines(sAppDataFolder & Path.DirectorySeparatorChar & "AIRLINES.DAT")
            Debug.Print(Airlines.Count)
        End If

        ' IvAc takes precedence when both interface options are set, so only one of IvAc and ES is
        ' created.
        If chkIvAc Then
            IvAc = New InterfaceIvAc
            IvAc.IvAcDelay = nrIvAcDelay
            IvAc.RefreshData()
        ElseIf chkEuroScope Then
            ES = New InterfaceEuroScope
        End If

        ' !!! WARNING  BACKGROUND SERVICE - THREAD START UP AND SHUTDOWN !!!!

        Call BackgroundSetup()

        ' nrHolderOpacity is a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = Me.nrHolderOpacity / 100
        Me.AllowDrop = True

        StartUpTime = Now

        UpdateLogLines("Start up Complete !")

    End Sub

#Region "FORM BUTTONS"
    Private Sub btnCtrlMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnCtrlMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlMaximize.Click
        ' A maximize request is ignored while the form is disabled.
        If Me.Enabled Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If
    End Sub

    Private Sub btnCtrlClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlClose.Click
        Me.Close()
    End Sub

#End Region
    ''' <summary>
    ''' Runs on every disposal, including the missing-config exit in Load, so the start form always
    ''' comes back. It runs as the window goes, before Disposed: the application ends when no other
    ''' form is open then (seen on Mono), so the start form must be there already.
    ''' </summary>
    Private Sub frmManager_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
        ' HandleDestroyed also fires when the handle is only being recreated; the form lives on
        ' then, so no start form is opened.
        If Me.RecreatingHandle Then Exit Sub
        Dim sf As New frmStart
        sf.Show()
    End Sub

End Class
