' Handles four jobs for the manager form: a type-to-find search that moves the cursor to a strip
' by callsign prefix, teardown when the form closes, reading the board layout from the manager
' ini, and building the add-strip menus. LoadConsoleData sets sStripsSourcePath and creates one
' temp folder per bay under sSessionPath. LoadContextMenus reads strip types from that same path.
' Cleanup runs on FormClosing; it stops the timer and workers, disposes the strips and controls,
' and removes the session folder.
Option Explicit On

Imports Ionic.Zip
Imports System.Threading
Imports System.IO
Imports System.ComponentModel

Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private f As Object
    ''' <summary>
    ''' Prefix typed so far, kept between keystrokes; Escape, a Backspace down to nothing, or a
    ''' failed search resets it to empty.
    ''' </summary>
    Private sSearch As String = ""

    ''' <summary>
    ''' Letters and digits extend the prefix and Backspace trims it. Any other key leaves it as is
    ''' but still searches again. The prefix is upper-cased before the Like test, so typing a, f, r
    ''' builds the pattern AFR*, which matches a callsign such as AFR123.
    ''' </summary>
    Private Sub frmManager_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim bFound As Boolean = False
        ' With no strips loaded, keys are ignored and the prefix is left untouched.
        If ayAllStrips.Count < 1 Then Return
        Dim vCtl As myStripHolder
        If (e.KeyChar >= "A"c And e.KeyChar <= "Z"c) Or (e.KeyChar >= "a"c And e.KeyChar <= "z"c) Or (e.KeyChar >= "0"c And e.KeyChar <= "9"c) Then
            sSearch &= e.KeyChar
        ElseIf e.KeyChar = CChar(ChrW(Keys.Back)) Then
            ' Deleting the last character returns before the search, so an empty prefix never
            ' triggers the miss beep.
            If sSearch.Length > 1 Then
                sSearch = sSearch.Substring(0, sSearch.Length - 1)
            Else
                sSearch = ""
                Return
            End If
        ElseIf e.KeyChar = CChar(ChrW(Keys.Escape)) Then
            sSearch = ""
            Return
        End If
        If Len(sSearch) > 0 Then
            ' The timer is paused for the scan, and both the match exit and the miss path resume
            ' it.
            SuspendTimer()
            UpdateLogLines("Searching " & sSearch & "... strip")
            For Each vCtl In Me.Controls.OfType(Of myStripHolder)
                With vCtl
                    ' Only holders with a non-empty Tag are scanned, and every child of such a
                    ' holder is cast to myFlightStrip.
                    If .Tag <> "" Then
                        For i = 0 To .Controls.Count - 1
                            Dim strip As myFlightStrip = CType(.Controls(i), myFlightStrip)
                            If strip.CallSign Like sSearch.ToUpper & "*" Then
                                .ScrollControlIntoView(strip)
                                strip.Focus()
                                bFound = True
                                ' The first match in control order wins; the cursor lands at the
                                ' strip's centre, half of stripW and stripH into it.
                                Windows.Forms.Cursor.Position = strip.PointToScreen(New Point(stripW \ 2, stripH \ 2))
                                ResumeTimer()
                                Exit Sub
                            End If
                        Next
                    End If
                End With
            Next
            ' When nothing matches, the text is cleared and a beep signals the miss.
            ResumeTimer()
            sSearch = ""
            Beep()
        End If
    End Sub

    Private Sub frmManager_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Cleanup()
    End Sub

    Private Sub Cleanup()
        Me.BackgroundImage = Nothing
        lvwLines.BackgroundImage = Nothing
        ' The timer is stopped before any controls are disposed below.
        SuspendTimer()

        ' exit Ivao/Vatsim threads
        If chkIvAcRemote Then IvAc.DisconnectRemote()
        IvAc = Nothing
        lvwLines.Dispose()

        ' Stop data downloader
        If nManagerDataSource <> StripDataSource.SourceNONE Then
            infoIcon.ShowBalloonTip(100, "Flight Strip Manager", "Removing Data Downloader", ToolTipIcon.Info)
            ' Each worker gets a cancel request and 200 ms before disposal, so n workers add about
            ' n times 200 ms to closing.
            For Each w As BackgroundWorker In m_WorkerList
                w.CancelAsync()
                Thread.Sleep(200)
                w.Dispose()
            Next
            ' The list is changed only after the loop, since removing items during For Each over
            ' it would throw.
            m_WorkerList.Remove(bgwDownloader)
            bgwDownloader = Nothing
            Thread.Sleep(100)
        End If
        ' The tray icon goes for every source; with None it stayed in the tray after the board.
        infoIcon.Visible = False
        ' do we have a strip editor still open?
        RemoveStripEditingForm("")
        ' do we have still a printing form open?
        For Each frm As Form In Windows.Forms.Application.OpenForms
            ' Only the first print form found is closed, and the loop is left at once instead of
            ' going on over OpenForms after Close.
            If frm.Name.Equals("frmPrintSelect") Then
                frm.Close()
                Exit For
            End If
        Next
        ' The window position is saved while the form is still intact, before its controls are
        ' stripped below.
        SavePosition(Me, sManagerConfigIni, "Manager")
        For Each vCtl As myStripHolder In Me.Controls.OfType(Of myStripHolder)
            With vCtl
                .Visible = False
                If .Tag <> "" Then
                    ' Runs from the last index down because each Remove shifts later children
                    ' left. The image is released before the strip is disposed.
                    For i = .Controls.Count - 1 To 0 Step -1
                        Dim strip As myFlightStrip = CType(.Controls(i), myFlightStrip)
                        strip.Image = Nothing
                        .Controls.Remove(.Controls(i))
                        strip.Dispose()
                    Next
                End If
                .BackgroundImage = Nothing
                .Refresh()
            End With
        Next
        Me.Refresh()
        ' The title label is the one control kept; it shows the form text while everything else is
        ' removed.
        lblTitle.Text = Me.Text : lblTitle.Refresh()
        For i = Me.Controls.Count - 1 To 0 Step -1
            Dim vCtl As Control = Me.Controls(i)
            If vCtl.Name <> lblTitle.Name Then
                Me.Controls.RemoveAt(i)
                vCtl.Dispose() : vCtl = Nothing
            End If
        Next

        Thread.Sleep(100)
        ' delete all temp files
        If ayAllStrips.Count < 1 Then
            Dim bRetry As Boolean = True, nTries As Integer = 0
            While bRetry
                Try
                    bRetry = False
                    ' A locked file makes the delete throw. It is then retried every 10 ms, for at
                    ' most a second, and not at all once the folder is gone.
                    My.Computer.FileSystem.DeleteDirectory(sSessionPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Catch ex As Exception
                    nTries += 1
                    ' 100 tries at 10 ms apart bound the wait to roughly one second.
                    bRetry = nTries < 100 AndAlso Directory.Exists(sSessionPath) : Thread.Sleep(10)
                End Try
            End While
        End If
    End Sub

    Private Sub LoadConsoleData()
        Dim sDir As String = "", sBayPath As String, vIni As Org.Mentalis.Files.IniReader
        sStripsSourcePath = sSessionPath & Path.DirectorySeparatorChar & "Strips"
        ' A failing read or conversion from here on is skipped, and that setting keeps whatever
        ' value it already had.
        On Error Resume Next
        vIni = New Org.Mentalis.Files.IniReader(sManagerConfigIni)
        vIni.Section = "Settings"
        sManagerName = vIni.ReadString("Settings", "Name", "<undefined>")
        nrHolders = vIni.ReadInteger("Settings", "Holders", 1)
        nrHoldersSpacing = vIni.ReadInteger("Settings", "HoldersSpacing", 4)
        sStripsLayout = vIni.ReadString("Settings", "Strips", "")
        nrStripSpacing = vIni.ReadInteger("Settings", "StripsSpacing", 2)
        nrPercent = vIni.ReadInteger("Settings", "StripsPercent", 50)
        nrHolderOpacity = vIni.ReadInteger("Settings", "HoldersOpacity", 100)
        nrLblHeight = vIni.ReadInteger("Settings", "LabelHeight", 20)      ' label Bay default height
        ' The font string goes through FontConverter, with Tahoma 10pt as the fallback.
        lblBayFont = CType(FontConverter.ConvertFromString(vIni.ReadString("Settings", "LabelFont", "Tahoma 10pt;")), Font)
        lblBayBackColor = Color.FromArgb(vIni.ReadInteger("Settings", "LabelBackColor", Color.Red.ToArgb))
        lblBayForeColor = Color.FromArgb(vIni.ReadInteger("Settings", "LabelForeColor", Color.White.ToArgb))
        Me.BackColor = Color.FromArgb(vIni.ReadInteger("Settings", "RackBackColor", Color.White.ToArgb))
        Me.ForeColor = Color.FromArgb(vIni.ReadInteger("Settings", "RackForeColor", Color.DarkBlue.ToArgb))
        ' common form background color
        lblTitle.BackColor = Me.BackColor : lblTitle.ForeColor = Me.ForeColor
        lvwLines.BackColor = Me.BackColor : lvwLines.ForeColor = Me.ForeColor
        SetStripSize(sStripsSourcePath, nrPercent)
        Dim nIdx As Integer
        For i As Integer = 0 To nrHolders - 1
            BaysPerHolders(i) = vIni.ReadInteger("Holder." & i.ToString, "BAYxHolder", 1)
            For j As Integer = 0 To BaysPerHolders(i) - 1
                ' Bays are stored at holder times ten plus bay, so holder 2 bay 3 uses slot 23. A
                ' bay number of 10 or more would land on the next holder's slots.
                nIdx = i * 10 + j
                BayLabels(nIdx) = vIni.ReadString("Holder." & i.ToString, "BayLabel." & j.ToString, "")
                BayMaxStrips(nIdx) = vIni.ReadInteger("Holder." & i.ToString, "BayMaxStrips." & j.ToString, "8")
                BayLabelsBackColor(nIdx) = vIni.ReadInteger("Holder." & i.ToString, "LabelBackColor." & j.ToString, (Color.Red).ToArgb)
                BayLabelsForeColor(nIdx) = vIni.ReadInteger("Holder." & i.ToString, "LabelForeColor." & j.ToString, Color.White.ToArgb)
                BayLabelsFont(nIdx) = vIni.ReadString("Holder." & i.ToString, "LabelFont." & j.ToString, FontToString(New Font("Tahoma", 10)))

                ' create tmp directory
                sBayPath = "TEMP_" & String.Format("{0:00}", i) & "." & String.Format("{0:00}", j)
                sDir = sSessionPath & Path.DirectorySeparatorChar & sBayPath
                If Not Directory.Exists(sDir) Then Directory.CreateDirectory(sDir)
            Next
        Next
        vIni = Nothing
    End Sub

    Public Sub LoadContextMenus()
        ' Returns silently when the strips folder is missing, leaving the menus as they were.
        If Not FolderExists(sStripsSourcePath) Then Return
        ' Each .ini in the strips folder defines one strip type. For example, cargo.ini becomes an
        ' item tagged CARGO with text CARGO strip.
        Dim sFiles() As String = Directory.GetFiles(sStripsSourcePath, "*.ini")
        If sFiles.Count > 0 Then
            Dim mnuItems(sFiles.Count - 1) As ToolStripMenuItem
            For i As Integer = 0 To sFiles.Count - 1
                mnuItems(i) = New ToolStripMenuItem()
                mnuItems(i).Name = "mnuADDSTRIP_" & i.ToString
                Dim sType As String = Path.GetFileNameWithoutExtension(sFiles(i)).ToUpper
                mnuItems(i).Tag = sType
                mnuItems(i).Text = sType & " strip"
                Dim sImage As String = NameOnDisk(sStripsSourcePath & Path.DirectorySeparatorChar & sType & "." & sImageFormat)
                If File.Exists(sImage) Then
                    ' Using disposes the full-size bitmap once the 16 by 16 copy is made,
                    ' releasing the file Image.FromFile keeps open.
                    Using bmp As Bitmap = CType(Image.FromFile(sImage), Bitmap)
                        mnuItems(i).Image = ResizeImage(bmp, New Size(16, 16), False)
                    End Using
                End If
                AddHandler mnuItems(i).Click, AddressOf mnuAddStripHandler
            Next
            Dim ddStrips As New ToolStripDropDown()
            ddStrips.Items.AddRange(mnuItems)
            mnuADDSTRIP_Typed.DropDown = ddStrips
            ' The IvAc items take precedence, and the EuroScope item is added only when IvAc is
            ' off. All of these are added only when at least one strip type exists.
            If chkIvAc Then
                Dim mnuIO As New ToolStripMenuItem()
                With mnuIO
                    .Name = "mnuADDSTRIP_IO"
                    .Tag = ""
                    .Text = "Add IvAc In/Out Strip"
                End With
                mnuPopup.Items.Add(mnuIO)
                AddHandler mnuIO.Click, AddressOf mnuIvAcIO_Click
                Dim mnuSelected As New ToolStripMenuItem()
                With mnuSelected
                    .Name = "mnuADDSTRIP_IvAcSelected"
                    .Tag = ""
                    .Text = "Add IvAc Selected"
                End With
                mnuPopup.Items.Add(mnuSelected)
                AddHandler mnuSelected.Click, AddressOf mnuIvAcSelected_Click
            ElseIf chkEuroScope Then
                Dim mnuEuroScope As New ToolStripMenuItem("Add EuroScope Strip", Nothing, AddressOf mnuEuroscopeSelected_Click, "mnuADDSTRIP_EuroscopeSelected")
                mnuPopup.Items.Add(mnuEuroScope)
            End If
        End If
    End Sub

End Class
