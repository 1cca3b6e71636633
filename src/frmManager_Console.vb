' Builds the manager console window and fills it with strips, using settings read from two ini
' files. SetupOnlineSource reads the data source, interface flags and the In/Out/Other bay numbers
' into shared fields. SetupConsole uses those fields to lay out one strip holder panel per bay,
' with a header label above and a drop-target label below, plus a hidden "RACK" holder, and then
' sizes the form around them. LoadStrips then fills every holder from the per-bay order sections
' of Sequence.ini, reading strip images from each holder's BaseDir. That BaseDir and the hiddenFlp
' field are set by SetupConsole, so SetupOnlineSource, SetupConsole and LoadStrips must run in
' that order.
Imports System.IO
Imports Microsoft.Win32

Imports FlightStripManager.Org.Mentalis.Files
Imports FlightStripManager.Org.Mentalis.Network.ProxySocket


Partial Public Class frmManager
    Inherits Form


#Region "Setup"
    ''' <summary>
    ''' Lays out holders as columns, one per holder index, with that holder's bays stacked top to
    ''' bottom, then sizes the form to the widest row and the tallest column.
    ''' </summary>
    Private Sub SetupConsole()
        Dim nBgImage As Bitmap
        Dim nBottomY As Long

        Dim aBgFile As String = ""
        FlowLayoutPanel1.Visible = False

        ' A bay image in the session folder takes precedence over one in the application data
        ' folder. If neither exists, the design-time background of FlowLayoutPanel1 is used as the
        ' shared default.
        If File.Exists(sSessionPath & Path.DirectorySeparatorChar & "bay." & sImageFormat) Then
            aBgFile = sSessionPath & Path.DirectorySeparatorChar & "bay." & sImageFormat
        Else
            If File.Exists(sAppDataFolder & Path.DirectorySeparatorChar & "bay." & sImageFormat) Then
                aBgFile = sAppDataFolder & Path.DirectorySeparatorChar & "bay." & sImageFormat
            End If
        End If

        nBgImage = Nothing
        If aBgFile <> "" Then
            nBgImage = Image.FromFile(aBgFile)
        Else
            nBgImage = CType(FlowLayoutPanel1.BackgroundImage, Bitmap)
        End If

        Me.Text = sManagerName

        Dim nBtmY As Long = 0
        ' nBottomY restarts under the title for each holder, because each holder is a separate
        ' column.
        For nHolder As Integer = 0 To nrHolders - 1
            nBottomY = lblTitle.Top + lblTitle.Height + 2
            For nBay As Integer = 0 To CInt(BaysPerHolders(nHolder)) - 1

                Dim tempDirName As String = "TEMP_" & Format(nHolder, "00") & "." & Format(nBay, "00")
                ' Combined index into the per-bay arrays (BayMaxStrips, BayLabels, colours and
                ' fonts). For example, holder 2 bay 3 gives 23, so the indexes stay distinct only
                ' while a holder has fewer than ten bays.
                Dim baynr As Integer = nHolder * 10 + nBay
                Dim flpHolderI As New myStripHolder


                'flpHolderI
                With flpHolderI
                    .SuspendLayout()
                    .Width = stripW + 30
                    ' Example: 5 strips with stripH 40 and spacing 2 give 5 * 42 + 2 = 212 pixels.
                    .Height = BayMaxStrips(baynr) * (stripH + nrStripSpacing) + 2 ' Calculate the real required height based on number of strips displayed in the bay
                    ' The "HH.BB" tag, e.g. "02.03", keys everything for this bay: control names,
                    ' the TEMP_02.03 strip folder, the bay-02-03 image file and the "Order.02.03"
                    ' section that LoadStrips reads.
                    .Tag = Format(nHolder, "00") & "." & Format(nBay, "00")
                    ' Columns step by panel width plus holder spacing. With a width of 230 and
                    ' spacing 5, holder 1 starts at 230 + 5 + 10 = 245.
                    .Left = nHolder * .Width + nHolder * nrHoldersSpacing + 10
                    ' Leaves room above the panel for the header label, which is placed at Top
                    ' minus nrLblHeight.
                    .Top = nBottomY + nrLblHeight + 1
                    .BaseDir = sSessionPath & Path.DirectorySeparatorChar & tempDirName
                    .BackColor = Color.FromArgb(BayLabelsBackColor(baynr))
                    .ForeColor = Color.FromArgb(BayLabelsForeColor(baynr))
                    .BorderStyle = BorderStyle.None
                    .AutoScroll = True
                    .Name = "flpBay." + .Tag
                    .Padding = New Padding(0)
                    .Margin = New Padding(0)
                    .AllowDrop = True
                    .Visible = False

                    .ResumeLayout(True)
                    .LabelText = BayLabels(baynr)
                    ' The bay settings are strings that Val turns into numbers. The default "-1"
                    ' matches no bay, so the matching holder name stays unset.
                    If baynr = Val(nBayInbound) Then
                        xFlpInbound = .Name
                    End If
                    If baynr = Val(nBayOutbound) Then
                        xFlpOutbound = .Name
                    End If
                    If baynr = Val(nBayOther) Then
                        xFlpOther = .Name
                    End If

                    Dim aBayImage As String = ""
                    ' Per-bay image lookup, with the same session-over-app-data precedence as the
                    ' shared bay image.
                    If File.Exists(sSessionPath & Path.DirectorySeparatorChar & "bay-" & .Tag.Replace(".", "-") & "." & sImageFormat) Then
                        aBayImage = sSessionPath & Path.DirectorySeparatorChar & "bay-" & .Tag.Replace(".", "-") & "." & sImageFormat
                    Else
                        If File.Exists(sAppDataFolder & Path.DirectorySeparatorChar & "bay-" & .Tag.Replace(".", "-") & "." & sImageFormat) Then
                            aBayImage = sAppDataFolder & Path.DirectorySeparatorChar & "bay-" & .Tag.Replace(".", "-") & "." & sImageFormat
                        End If
                    End If

                    Dim nBayImage As Bitmap = Nothing

                    If aBayImage <> "" Then
                        nBayImage = Image.FromFile(aBayImage)
                        ' Only the resized copy is kept on the panel, so the file image can be
                        ' disposed at once. The shared nBgImage on the else branch must stay alive
                        ' until the loop ends.
                        .BackgroundImage = ResizeImage(nBayImage, .Size, False)
                        .BackgroundImageLayout = FlowLayoutPanel1.BackgroundImageLayout

                        nBayImage.Dispose()
                    Else
                        .BackgroundImage = ResizeImage(nBgImage, .Size, False)
                        .BackgroundImageLayout = FlowLayoutPanel1.BackgroundImageLayout
                    End If

                    nBayImage = Nothing

                End With

                ' Also wired on the bottom label and the rack, so all drag sources share one
                ' cursor feedback routine.
                AddHandler flpHolderI.GiveFeedback, AddressOf SetCursorFeedback
                Me.Controls.Add(flpHolderI)

                'lblTop
                Dim LblHeaderI As New myStripHolderLabel
                With LblHeaderI
                    ' Links the label back to its holder, and the holder to the label after the
                    ' label is added.
                    .StripHolder = flpHolderI
                    .Size = New Size(flpHolderI.Width, nrLblHeight)
                    .Left = flpHolderI.Left
                    .Top = flpHolderI.Top - nrLblHeight
                    .Tag = Format(nHolder, "00") & "." & Format(nBay, "00")
                    .Name = "lblBayTop." + .Tag
                    .BackColor = Color.FromArgb(BayLabelsBackColor(baynr))
                    .ForeColor = Color.FromArgb(BayLabelsForeColor(baynr))
                    .BorderStyle = BorderStyle.FixedSingle
                    .Visible = True
                    .Margin = New Padding(0)

                    .TextAlign = ContentAlignment.MiddleCenter
                    .ContextMenuStrip = mnuPopup

                    .Font = StringToFont(BayLabelsFont(baynr))
                    .Text = BayLabels(baynr)

                End With
                Me.Controls.Add(LblHeaderI)
                flpHolderI.HolderLabel = LblHeaderI
                ' The holder takes the header font, which is parsed from the bay's font setting.
                flpHolderI.Font = LblHeaderI.Font

                'lblLast
                Dim LblBottomI As New myStripHolderLabel
                With LblBottomI
                    .StripHolder = flpHolderI
                    ' Half the header height using integer division, e.g. 25 \ 2 = 12.
                    .Size = New Size(LblHeaderI.Size.Width, LblHeaderI.Size.Height \ 2)
                    .Left = flpHolderI.Left
                    ' Sits directly under the panel. Its drag handlers let a strip be dropped
                    ' below the last strip of the bay.
                    .Top = flpHolderI.Top + flpHolderI.Height
                    .Tag = Format(nHolder, "00") & "." & Format(nBay, "00")
                    .Name = "lblBayBottom." + .Tag
                    .BackColor = Color.Transparent
                    .ForeColor = Color.Gray
                    .BorderStyle = BorderStyle.None
                    .Visible = True
                    .Margin = New Padding(0)

                    .TextAlign = ContentAlignment.MiddleCenter
                    .Font = New System.Drawing.Font("Tahoma", 10, FontStyle.Bold)
                    .Text = ""
                    .AllowDrop = True ' Important for proper drop (workaround a VB glitch)
                End With
                Me.Controls.Add(LblBottomI)

                AddHandler LblBottomI.GiveFeedback, AddressOf SetCursorFeedback
                AddHandler LblBottomI.DragDrop, AddressOf lblBottom_DragDrop
                AddHandler LblBottomI.DragOver, AddressOf lblBottom_DragOver
                AddHandler LblBottomI.DragLeave, AddressOf lblBottom_DragLeave

                ' Advances past this bay: panel height plus the full header and the half-height
                ' bottom label. For example, 212 + 1.5 * 24 adds 248. nBtmY keeps the lowest point
                ' reached by any column, to size the form.
                nBottomY = flpHolderI.Height + (1.5 * nrLblHeight) + nBottomY
                nBtmY = Math.Max(nBtmY, nBottomY)
                nBottomY += 2
            Next
        Next


        ' The rack is a single-strip holder that takes no drops and does not scroll. It starts
        ' hidden at 0,0, and LoadStrips later moves it to the position saved in Sequence.ini.
        Dim sHiddenFlowName As String = "TEMP_RACK"
        hiddenFlp = New myStripHolder
        With hiddenFlp
            .SuspendLayout()
            .Width = stripW + 2
            .Height = stripH + nrStripSpacing + 2
            .Tag = "RACK"
            .Hidden = True
            .Left = 0
            .Top = 0
            .BaseDir = sSessionPath & Path.DirectorySeparatorChar & sHiddenFlowName
            .BackColor = Me.BackColor
            .ForeColor = Me.ForeColor
            .BorderStyle = BorderStyle.FixedSingle
            .AutoScroll = False
            .Name = "flpBay." + .Tag
            .Padding = New Padding(0)
            .Margin = New Padding(0)
            .AllowDrop = False
            .Visible = False
            .ResumeLayout(True)
            .LabelText = "RACK"
        End With
        AddHandler hiddenFlp.GiveFeedback, AddressOf SetCursorFeedback
        Me.Controls.Add(hiddenFlp)

        Dim hiddenLbl As New myStripHolderLabel
        With hiddenLbl
            .StripHolder = hiddenFlp
            .Visible = False
            .Text = "RACK"
            .BackColor = Color.Red
            .ForeColor = Color.White
        End With
        Me.Controls.Add(hiddenLbl)
        hiddenFlp.HolderLabel = hiddenLbl


        ' Width example: 3 holders, stripW 200 and spacing 5 give 3 * 224 + 15 + 20 = 707.
        Me.Width = nrHolders * (stripW + 24) + nrHolders * nrHoldersSpacing + 20
        ' Height is the tallest bay column plus the line list docked at the bottom.
        Me.Height = nBtmY + lvwLines.Height

        lblTitle.Text = Me.Text
        btnCtrlMaximize.Visible = False

        ' Caption buttons are placed right to left: close at the right edge, minimize to its left,
        ' and the interface button to the left of that.
        btnCtrlClose.Location = New Point(Me.Width - btnCtrlClose.Width - 3, 1)
        btnCtrlMinimize.Location = New Point(btnCtrlClose.Left - btnCtrlMinimize.Width, 1)
        If chkIvAc Or chkEuroScope Then
            btnIvAcES.Location = New Point(btnCtrlMinimize.Left - btnCtrlMinimize.Width, 1)
            btnIvAcES.Visible = True
        Else
            btnIvAcES.Visible = False
        End If

        With lvwLines
            .Dock = DockStyle.None
            .View = View.Details
            .BorderStyle = BorderStyle.None
            .Location = New Point(2, Me.Height - lvwLines.Height - 2)
            .Width = Me.Width - 4
            .Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            .Invalidate()
        End With

        lblTitle.Location = New Point(2, 2)
        ' The title width is measured from btnIvAcES even when that button is hidden.
        lblTitle.Size = New Size(btnIvAcES.Left - 10, btnCtrlClose.Height + btnCtrlClose.Top)

        Me.Visible = True

        ' Only an image loaded from a file is disposed. The FlowLayoutPanel1 fallback still
        ' belongs to that control.
        If aBgFile <> "" AndAlso Not (nBgImage Is Nothing) Then nBgImage.Dispose()
        aBgFile = ""
        ' The form background uses the same session-over-app-data lookup. The line list gets its
        ' own copy resized to its size, kept in lvwBackground.
        If File.Exists(sSessionPath & Path.DirectorySeparatorChar & "background." & sImageFormat) Then
            aBgFile = sSessionPath & Path.DirectorySeparatorChar & "background." & sImageFormat
        Else
            If File.Exists(sAppDataFolder & Path.DirectorySeparatorChar & "background." & sImageFormat) Then
                aBgFile = sAppDataFolder & Path.DirectorySeparatorChar & "background." & sImageFormat
            End If
        End If

        nBgImage = Nothing
        If aBgFile <> "" Then
            nBgImage = Image.FromFile(aBgFile)
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Me.BackgroundImage = ResizeImage(nBgImage, New Size(Me.Size.Width + 5, Me.Size.Height + 5), False)
            lvwBackground = ResizeImage(nBgImage, lvwLines.Size, False)
            lvwLines.BackgroundImage = lvwBackground
            lvwLines.BackgroundImageTiled = True
            lblTitle.BackColor = Color.Transparent
            lvwLines.Invalidate()
            Me.Invalidate()
        End If
        ' The source image can be released because only the resized copies are assigned to
        ' controls.
        If Not (nBgImage Is Nothing) Then nBgImage.Dispose()

        FlowLayoutPanel1.Visible = False

    End Sub
    ''' <summary>
    ''' Per-manager choices come from sManagerConfigIni through ini. Network addresses, reload
    ''' values and rating lists come from the shared iniConfig.
    ''' </summary>
    Private Sub SetupOnlineSource()
        Dim ini As New IniReader(sManagerConfigIni)

        nManagerDataSource = ini.ReadInteger("Settings", "OnlineDataSource", 0)

        With CurrentOnlineNetwork
            ' Each network case sets a cache file, a status URL and a reload interval. The
            ' file-based cases read a local path instead and leave the URL empty.
            Select Case nManagerDataSource
                Case StripDataSource.SourceNONE
                    .NetworkWhazzupFile = ""
                    .OnlineStatusURL = ""
                    .RefreshInterval = 600
                Case StripDataSource.SourceIVAO
                    .NetworkWhazzupFile = sRunningDataFolder & Path.DirectorySeparatorChar & "whazzupIVAO.tmp"
                    .OnlineStatusURL = iniConfig.ReadString("IVAO", "Whazzup", "http://www.ivao.aero/whazzup/status.txt")
                    .RefreshInterval = iniConfig.ReadInteger("IVAO", "Reload", 120)
                    ' The reload value is raised to a floor, e.g. a configured 30 becomes 60.
                    If .RefreshInterval < 60 Then .RefreshInterval = 60
                Case StripDataSource.LinkIVAO
                    .NetworkWhazzupFile = sRunningDataFolder & Path.DirectorySeparatorChar & "whazzupIVAO.tmp"
                    .OnlineStatusURL = iniConfig.ReadString("LinkIVAO", "Whazzup", "http://de1.www.ivao.aero/whazzup.txt.gz1")
                    .RefreshInterval = iniConfig.ReadInteger("LinkIVAO", "Reload", 120)
                    If .RefreshInterval < 60 Then .RefreshInterval = 60
                Case StripDataSource.FileIVAO
                    .NetworkWhazzupFile = iniConfig.ReadString("FileIVAO", "Whazzup")
                    .OnlineStatusURL = ""
                    .RefreshInterval = iniConfig.ReadInteger("FileIVAO", "Reload", 20)
                    If .RefreshInterval < 15 Then .RefreshInterval = 10
                Case StripDataSource.SourceVATSIM
                    .NetworkWhazzupFile = sRunningDataFolder & Path.DirectorySeparatorChar & "whazzupVATSIM.tmp"
                    .OnlineStatusURL = iniConfig.ReadString("VATSIM", "Whazzup", "http://usa-s1.vatsim.net/data/status.txt")
                    .RefreshInterval = iniConfig.ReadInteger("VATSIM", "Reload", 120)
                    If .RefreshInterval < 120 Then .RefreshInterval = 120
                Case StripDataSource.LinkVATSIM
                    .NetworkWhazzupFile = sRunningDataFolder & Path.DirectorySeparatorChar & "whazzupVATSIM.tmp"
                    .OnlineStatusURL = iniConfig.ReadString("LinkVATSIM", "Whazzup", "http://info.vroute.net/vatsim-data.txt")
                    .RefreshInterval = iniConfig.ReadInteger("LinkVATSIM", "Reload", 120)
                    If .RefreshInterval < 120 Then .RefreshInterval = 120
                Case StripDataSource.FileVATSIM
                    .NetworkWhazzupFile = iniConfig.ReadString("FileVATSIM", "Whazzup")
                    .OnlineStatusURL = ""
                    .RefreshInterval = iniConfig.ReadInteger("FileVATSIM", "Reload", 20)
                    If .RefreshInterval < 10 Then .RefreshInterval = 10
                Case StripDataSource.SourceOTHER
                    .NetworkWhazzupFile = iniConfig.ReadString("OTHER", "Whazzup")
                    .OnlineStatusURL = ""
                    .RefreshInterval = iniConfig.ReadInteger("OTHER", "Reload", 60)
                ' An unknown source value leaves the fields of CurrentOnlineNetwork as they were,
                ' apart from the empty-file fallback below.
                Case Else
            End Select


            ' When the case produced no file path, the session's whazzup.tmp is used. This covers
            ' SourceNONE and file or OTHER sources whose Whazzup key is missing.
            If .NetworkWhazzupFile = "" Then .NetworkWhazzupFile = sSessionPath & Path.DirectorySeparatorChar & "whazzup.tmp"
        End With


        ' Only the exact value 1 enables a flag. Any other integer reads as False.
        chkAutoRemove = IIf(ini.ReadInteger("Settings", "AutoRemove", 0) = 1, True, False)
        nrAutoRemove = ini.ReadInteger("Settings", "AutoRemoveRefresh", 600)
        chkMagnify = IIf(ini.ReadInteger("Settings", "MagnifyCallsign", 1) = 1, True, False)
        MagnifyOpacity = ini.ReadInteger("Settings", "MagnifyOpacity", 70)
        MagnifySize = ini.ReadInteger("Settings", "MagnifySize", 50)

        ' Interface flags are read only for the matching network family. For other sources chkIvAc
        ' and chkEuroScope keep whatever values they already had.
        Select Case nManagerDataSource
            Case StripDataSource.SourceIVAO, StripDataSource.LinkIVAO, StripDataSource.FileIVAO
                chkIvAc = IIf(ini.ReadInteger("Settings", "EnableInterface", 0) = 1, True, False)
                chkIvACAutoAddInOut = IIf(ini.ReadInteger("Settings", "IvACAutoAddInOut", 0) = 1, True, False)
                nrIVAOautoaddInOut = ini.ReadInteger("Settings", "IVAOautoaddInOut", 20)
                sRatings = iniConfig.ReadString("Ratings", "IVAO", "OBS,FS1,FS2,FS3,PP,SPP,CP,ATP,SFI,CFI")

                nrIvAcDelay = iniConfig.ReadInteger("IVAO", "IvAcDelay", "100")
                txtMacroIvAcServerName = iniConfig.ReadString("IVAO", "MacroIvAcServerName", "MacroIvAc")
                txtMacroIvAcAddress = iniConfig.ReadString("IVAO", "MacroIvAcAddress", "")
                nrMacroIvAcPort = iniConfig.ReadInteger("IVAO", "MacroIvAcPort", "6811")

            Case StripDataSource.SourceVATSIM, StripDataSource.LinkVATSIM, StripDataSource.FileVATSIM
                chkEuroScope = IIf(ini.ReadInteger("Settings", "EnableInterface", 0) = 1, True, False)
                sRatings = iniConfig.ReadString("Ratings", "VATSIM", "OBS,P0,P1,P2,P3,P4,P5,P6,P7,P8,P9")

            Case Else
        End Select


        ' Bay and strip numbers stay strings here. SetupConsole compares them with Val, and "-1"
        ' selects no bay.
        nBayInbound = ini.ReadString("Settings", "In", "-1")
        nBayOutbound = ini.ReadString("Settings", "Out", "-1")
        nBayOther = ini.ReadString("Settings", "Other", "-1")
        nStripsIn = ini.ReadString("Settings", "InStrip", "-1")
        nStripsOut = ini.ReadString("Settings", "OutStrip", "-1")
        nStripsOther = ini.ReadString("Settings", "OtherStrip", "-1")

        chkAutoAddOnSelect = IIf(ini.ReadInteger("Settings", "AutoAddOnSelect", 0) = 1, True, False)
        chkAutoSelect = IIf(ini.ReadInteger("Settings", "AutoSelect", 0) = 1, True, False)
        chkAutoShow = IIf(ini.ReadInteger("Settings", "AutoShow", 0) = 1, True, False)
        chkIvAcRemote = IIf(ini.ReadInteger("Settings", "MacroIvAc", 0) = 1, True, False)
        nrAutoSelect = ini.ReadInteger("Settings", "AutoSelectRefresh", 1000)

        ' The local instance picker appears only when the interface is on and the remote macro
        ' mode is off.
        Me.mnuSelectIvAcInstance.Visible = chkIvAc And Not chkIvAcRemote
        Me.mnuSelectEuroScopeInstance.Visible = chkEuroScope
        ini = Nothing

    End Sub
    ''' <summary>
    ''' Starts with empty strip lists and refills every holder, the RACK holder included, from
    ''' Sequence.ini in the session folder.
    ''' </summary>
    Private Sub LoadStrips()

        ayAllStrips = New ArrayList
        ayRemovedStrips = New ArrayList

        Me.Cursor = Cursors.AppStarting
        Dim ini As New IniReader(sSessionPath & Path.DirectorySeparatorChar & "Sequence.ini")
        ' OfType also returns hiddenFlp, whose tag "RACK" makes it read the "Order.RACK" section
        ' and the TEMP_RACK folder.
        For Each flp As myStripHolder In Me.Controls.OfType(Of myStripHolder)()
            With flp
                .Visible = False
                .SuspendLayout()
                ' Every holder created by SetupConsole has a non-empty tag, so each one is loaded.
                If .Tag <> "" Then
                    AddHandler flp.DragDrop, AddressOf flp_DragDrop

                    .ContextMenuStrip = Me.mnuPopup
                    Dim tempDirName As String = "TEMP_" + .Tag
                    Dim flpBaseDir As String = .BaseDir
                    ' Creates a missing bay folder so that strip files can later be written there.
                    If Not (Directory.Exists(flpBaseDir)) Then
                        Directory.CreateDirectory(flpBaseDir)
                    End If

                    ini.Section = "Order." + .Tag

                    ' Keys "0", "1", ... are read in order until the first empty value. A gap in
                    ' the numbering ends the bay, and at most 10000 strips are read.
                    For i As Integer = 0 To 9999
                        Dim callsign As String = ini.ReadString(i.ToString)
                        If callsign = "" Then
                            Exit For
                        Else
                            Dim sStripBase As String = flpBaseDir & Path.DirectorySeparatorChar & callsign & "." & sImageFormat
                            ' A callsign listed in the order whose image file is missing in the
                            ' bay folder is skipped, not added.
                            If FileExists(sStripBase) Then
                                Dim flpStrip As myFlightStrip = NewStrip(flpBaseDir, callsign, "", False)
                                .Controls.Add(flpStrip)
                            End If
                        End If
                    Next

                    .ResumeLayout(True)
                    .Visible = True
                End If
            End With
        Next

        ' Restores the saved rack position, defaulting to the top-left corner.
        hiddenFlp.Left = ini.ReadInteger("HiddenStripHolder", "X", 0)
        hiddenFlp.Top = ini.ReadInteger("HiddenStripHolder", "Y", 0)
        ' A rack that holds strips is brought in front of the bay panels it may overlap.
        If hiddenFlp.Controls.Count > 0 Then
            hiddenFlp.Visible = True
            hiddenFlp.BringToFront()
        End If

        ini = Nothing
        SaveStripsOrder()
        Me.Cursor = Cursors.Default

    End Sub


#End Region


End Class
