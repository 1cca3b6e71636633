' Start window of the application: a borderless, centred form that lists existing session folders
' and layout templates. From it the user can open, start, clone, rename or delete a session, or go
' on to the settings forms. Load lays out the panels, wires shared hover and drag handlers, fills
' both lists through CheckFiles, then clicks the button named by the shared sMainFunction value.
' Opening, starting or cloning a session stores the session name in shared globals, shows
' frmManager and disposes this form. The open, new, settings, credits and exit panels share one
' rectangle and are switched only by visibility, while btnBack and btnNo hide them all again.
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class frmStart
    ''' <summary>
    ''' Full paths of the session folders and layout template .ini files from the last CheckFiles;
    ''' Load reads their counts to enable btnOpen and btnNew.
    ''' </summary>
    Dim arySessions() As String
    Dim aryManagers() As String
    ''' <summary>
    ''' Reused as the new form position while dragging.
    ''' </summary>
    Dim Point As New Point
    ''' <summary>
    ''' Cursor offset from the form's top-left corner captured on mouse down (U horizontal, N
    ''' vertical), so the form keeps the same grab point while it is dragged.
    ''' </summary>
    Dim U As Integer
    Dim N As Integer
    ''' <summary>
    ''' Drags the borderless form with the left button, placing it at the cursor minus the stored
    ''' offset. Example: form at (100,50), press at (130,60) gives U=30 and N=10; moving the cursor
    ''' to (200,90) puts the form at (170,80).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, _
                       ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = Control.MousePosition
            Point.X = Point.X - U
            Point.Y = Point.Y - N
            Me.Location = Point
        End If
    End Sub

    ''' <summary>
    ''' Captures the offset on every press, in screen coordinates like the move handler, so a drag
    ''' from the form or the title label starts without a jump.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, _
                       ByVal e As System.Windows.Forms.MouseEventArgs)
        U = Control.MousePosition.X - Me.Location.X
        N = Control.MousePosition.Y - Me.Location.Y
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from disk and refreshes the open button caption; called at load, after a
    ''' rename and after deletes.
    ''' </summary>
    Private Sub CheckFiles()
        ' Each subfolder of the sessions folder is one session; each .ini file in the layout
        ' template folder is one template, listed without its extension.
        arySessions = Directory.GetDirectories(sSessionsFolder)
        aryManagers = Directory.GetFiles(sLayoutTemplateFolder, "*.ini")
        lstSessions.Items.Clear()
        For Each dirName As String In arySessions
            Dim dirinfo As String = IO.Path.GetFileName(dirName)
            lstSessions.Items.Add(dirinfo)
            ' The session whose name matches gsCurrentSession, compared without regard to case, is
            ' preselected; if none matches, the first item is selected.
            If dirinfo.ToUpper = gsCurrentSession.ToUpper Then
                lstSessions.SelectedItems.Add(dirinfo)
            End If
        Next
        If lstSessions.Items.Count > 0 Then
            If lstSessions.SelectedItems.Count < 1 Then lstSessions.SelectedItems.Add(lstSessions.Items(0))
        End If

        lstManagers.Items.Clear()
        For Each fileName As String In aryManagers
            Dim Fileinfo As String = IO.Path.GetFileNameWithoutExtension(fileName)
            lstManagers.Items.Add(Fileinfo)
            lstManagers.SelectedItems.Add(Fileinfo)
        Next
        If lstManagers.Items.Count > 0 Then
            If lstManagers.SelectedItems.Count < 1 Then lstManagers.SelectedItems.Add(lstManagers.Items(0))
        End If

        ' The caption gains a second line with the count, e.g. three session folders give "(3
        ' Available)"; with none it stays on one line.
        btnOpen.Text = "Open Existing Session" & IIf(arySessions.Count > 0, Environment.NewLine & "(" & arySessions.Count.ToString & " Available)", "")
    End Sub

    ''' <summary>
    ''' Order matters: layout and handlers are set while the form is hidden, then the lists are
    ''' filled, then the enable flags that depend on the arrays CheckFiles fills, and only then is
    ''' the form shown and a button clicked.
    ''' </summary>
    Private Sub frmStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pauses only on a plain start, when no previous action is recorded in sMainFunction.
        If sMainFunction = "" Then Threading.Thread.Sleep(1700)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Visible = False
        Me.Text = sApplicationName
        StripManager.StartUp()
        SetControls()

        ' Both the form and the title label serve as drag handles.
        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblTitle.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblTitle.MouseDown, AddressOf Sub_MouseDown

        ' Three hover families: btn_ for the confirm and back buttons (black on leave), btnApp_
        ' for menu buttons and btnSession_ for session actions (dark blue on leave); each shows
        ' the button's Tag in lblInfoHover.
        AddHandler btnYes.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnYes.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnNo.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnNo.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnBack.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnBack.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnOpen.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnOpen.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnNew.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnNew.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnCredits.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnCredits.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnClose.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnClose.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnSetup.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnSetup.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnThankYou.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnThankYou.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnUpdates.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnUpdates.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnStripTemplates.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnStripTemplates.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnManagerTemplates.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnManagerTemplates.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnGeneralSettings.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnGeneralSettings.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnAppData.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnAppData.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnManageSymbols.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnManageSymbols.MouseLeave, AddressOf btnApp_MouseLeave

        AddHandler btnDeleteSession.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnDeleteSession.MouseLeave, AddressOf btnSession_MouseLeave
        AddHandler btnStartNew.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnStartNew.MouseLeave, AddressOf btnSession_MouseLeave

        AddHandler btnOpenSession.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnOpenSession.MouseLeave, AddressOf btnSession_MouseLeave
        AddHandler btnCloneSession.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnCloneSession.MouseLeave, AddressOf btnSession_MouseLeave
        AddHandler btnRenameSession.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnRenameSession.MouseLeave, AddressOf btnSession_MouseLeave
        AddHandler btnSwitchNew.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnSwitchNew.MouseLeave, AddressOf btnSession_MouseLeave
        AddHandler btnSwitchOpen.MouseEnter, AddressOf btnSession_MouseEnter
        AddHandler btnSwitchOpen.MouseLeave, AddressOf btnSession_MouseLeave


        CheckFiles()

        ' Must follow CheckFiles, which fills the arrays; no sessions disables Open and no
        ' templates disables New.
        btnOpen.Enabled = arySessions.Count > 0
        btnNew.Enabled = aryManagers.Count > 0

        ' Shown before the PerformClick calls below, because a button that cannot be selected, on
        ' a hidden form or when disabled, ignores PerformClick; a disabled btnOpen or btnNew
        ' therefore still does nothing here.
        Me.Visible = True

        ' This form's own handlers set sMainFunction before handing over to another form, so a
        ' later load of the start form reopens the matching panel; an empty value marks a fresh
        ' start and is logged.
        Select Case sMainFunction
            Case "Settings"
                btnSetup.PerformClick()
            Case "OpenSession"
                btnOpen.PerformClick()
            Case "NewSession"
                btnNew.PerformClick()
            Case ""
                Logfile("00 Application Start")
        End Select
    End Sub
    ''' <summary>
    ''' Centres the form in the working area of its screen and lays out every panel and button from
    ''' the form size. Example: a working area 800 high starting at Top 0 and a form 400 high give
    ''' Top 200.
    ''' </summary>
    Private Sub SetControls()
        Dim workingArea As Drawing.Rectangle = Screen.FromControl(Me).WorkingArea
        Me.Top = workingArea.Top + CInt(((workingArea.Height / 2)) - (Me.Height / 2))
        Me.Left = workingArea.Left + CInt(((workingArea.Width / 2)) - (Me.Width / 2))

        ' Maximize is hidden; close and minimize sit at the top right, 3 pixels in from the edge.
        btnCtrlMaximize.Visible = False
        btnCtrlClose.Location = New Point(Me.Width - btnCtrlClose.Width - 3, 1)
        btnCtrlMinimize.Location = New Point(btnCtrlClose.Left - btnCtrlMinimize.Width, 1)

        ' A 70-pixel app bar runs across the bottom, inset 1 pixel on each side to leave room for
        ' the border.
        pnlappbar.Width = Me.Width - 2
        pnlappbar.Left = 1
        pnlappbar.Height = 70
        pnlappbar.Top = Me.Height - pnlappbar.Height

        ' pnlOpen fills the space between the bottom of the title label and the top of the app
        ' bar; the other content panels copy its bounds, so they overlap exactly and are switched
        ' only by visibility.
        With pnlOpen
            .Visible = False
            .Width = Me.Width - 2
            .Left = 1
            .Top = lblTitle.Height + lblTitle.Top
            .Height = pnlappbar.Top - .Top
        End With

        pnlNew.Location = pnlOpen.Location
        pnlNew.Size = pnlOpen.Size
        pnlNew.Visible = False

        pnlExit.Location = pnlOpen.Location
        pnlExit.Size = pnlOpen.Size
        pnlExit.Visible = False
        ' Making the form its parent puts pnlExit in Me.Controls, so the loops in btnNo_Click and
        ' btnBack_Click hide it along with the other panels.
        pnlExit.Parent = Me

        pnlCredits.Location = pnlOpen.Location
        pnlCredits.Size = pnlOpen.Size
        pnlCredits.Visible = False

        pnlSettings.Location = pnlOpen.Location
        pnlSettings.Size = pnlOpen.Size
        pnlSettings.Visible = False

        ' btnYes is right-aligned 10 pixels from the bar's edge, and btnNo sits one btnYes width
        ' plus 10 to its left. btnBack and the delete confirm/cancel pair reuse these slots, so
        ' the handlers show only one set at a time.
        btnYes.Left = pnlappbar.Width - btnYes.Width - 10
        btnNo.Left = btnYes.Left - btnYes.Width - 10
        btnBack.Location = btnNo.Location
        btnBack.Visible = False

        ' Centred vertically in the bar with integer division, e.g. a 30-pixel button in the
        ' 70-pixel bar gets Top 20.
        btnYes.Top = (pnlappbar.Height - btnYes.Height) \ 2
        btnNo.Top = btnYes.Top
        btnYes.Visible = False
        btnNo.Visible = False

        btnDeleteConfirm.Location = btnYes.Location
        btnDeleteCancel.Location = btnNo.Location
        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False

        ' lblInfoOp holds the prompt for the current step and lblInfoHover takes the same place
        ' for hover hints, so handlers hide one when they show the other.
        With lblInfoOp
            .Left = 20
            .Width = btnNo.Left - lblInfoHover.Left
            .Top = btnYes.Top
            .Visible = False
        End With
        lblInfoHover.Location = lblInfoOp.Location
        lblInfoHover.Size = lblInfoOp.Size

        lblInfoOp.Text = "Select an option"
    End Sub
    ''' <summary>
    ''' Draws a 2-pixel black border along a rectangle with 4-pixel corner arcs and clips the form
    ''' to that shape by setting Region on each paint.
    ''' </summary>
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim formGraphics As Graphics = e.Graphics
        Dim borderPath As New GraphicsPath
        Dim R As Integer = 4
        borderPath.StartFigure()
        borderPath.AddArc(New Rectangle(0, 0, R, R), 180, 90)
        borderPath.AddLine(R, 0, Me.Width - R, 0)
        borderPath.AddArc(New Rectangle(Me.Width - R, 0, R, R), -90, 90)
        borderPath.AddLine(Me.Width, R, Me.Width, Me.Height - R)
        borderPath.AddArc(New Rectangle(Me.Width - R - 1, Me.Height - R - 1, R, R), 0, 90)
        borderPath.AddLine(Me.Width - R, Me.Height, R, Me.Height)
        borderPath.AddArc(New Rectangle(0, Me.Height - R, R, R), 90, 90)
        borderPath.CloseFigure()
        Using p As New Pen(Color.Black, 2)
            formGraphics.DrawPath(p, borderPath)
        End Using
        ' The previous region is disposed only after the new one is assigned, so the form never
        ' refers to a disposed region.
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(borderPath)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        borderPath.Dispose()
    End Sub

    Private Sub btnCtrlMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnCtrlMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlMaximize.Click
        If Me.Enabled Then Me.WindowState = FormWindowState.Maximized
    End Sub
    ''' <summary>
    ''' Opens the exit confirmation in the app bar, where btnYes exits and btnNo returns to the
    ''' menu; BringToFront lifts pnlExit above the other overlapping panels.
    ''' </summary>
    Private Sub btnCtrlClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlClose.Click
        lblInfoHover.Visible = False
        pnlExit.BringToFront()
        pnlExit.Visible = True
        btnYes.Visible = True
        btnNo.Visible = True
        btnBack.Visible = False
        lblInfoOp.Visible = True
        lblInfoOp.Text = "Confirm Exit Application ?"
    End Sub
    ''' <summary>
    ''' Closing this form ends the whole application, after the exit is logged. A close raised by
    ''' Application.Exit itself does not call it again.
    ''' </summary>
    Private Sub frmStart_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Logfile("99 Application Exit")
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub

    ''' <summary>
    ''' The New, Open and Settings panels each show btnBack so the user can return to the menu.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        btnBack.Visible = True
        lblInfoHover.Visible = False
        lblInfoOp.Text = "Start a new session"
        lblInfoOp.Visible = True
        pnlNew.Visible = True
    End Sub

    ''' <summary>
    ''' Same exit prompt as the title-bar close button, but without bringing pnlExit to the front.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        lblInfoHover.Visible = False
        pnlExit.Visible = True
        btnYes.Visible = True
        btnNo.Visible = True
        btnBack.Visible = False
        lblInfoOp.Visible = True
        lblInfoOp.Text = "Confirm Exit Application ?"
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        lblInfoHover.Visible = False
        btnYes.Visible = False
        btnNo.Visible = False
        btnBack.Visible = True
        lblInfoOp.Visible = True
        lblInfoOp.Text = "Open an existing session"
        pnlOpen.Visible = True
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        btnBack.Visible = True
        lblInfoHover.Visible = False
        lblInfoOp.Text = "Change Application Settings"
        lblInfoOp.Visible = True
        pnlSettings.Visible = True
    End Sub

    ''' <summary>
    ''' The credits stay up until btnThankYou or btnUpdates hides them.
    ''' </summary>
    Private Sub btnCredits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredits.Click
        pnlCredits.BringToFront()
        pnlCredits.Visible = True
    End Sub

    ''' <summary>
    ''' Hides the credits and passes a web address to Explorer.exe to open.
    ''' </summary>
    Private Sub btnUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdates.Click
        pnlCredits.Visible = False
        Process.Start("Explorer.exe", "http://flightstrips.example")
    End Sub

    Private Sub btnThankYou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThankYou.Click
        pnlCredits.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the first selected session. It stores the name in gsCurrentSession and gsSessionName,
    ''' checks that the folder still exists, logs, records OpenSession in sMainFunction and replaces
    ''' this form with frmManager. If the folder is gone, the handler returns with both globals
    ''' already changed.
    ''' </summary>
    Private Sub btnOpenSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSession.Click
        lblInfoHover.Visible = True
        lblInfoHover.Text = "Open an existing session"
        If lstSessions.SelectedItems.Count > 0 Then
            gsCurrentSession = lstSessions.SelectedItems(0)
            gsSessionName = gsCurrentSession
            Dim CurrentSessionFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar & gsCurrentSession
            If Not Directory.Exists(CurrentSessionFolder) Then Exit Sub
            lstSessions.SelectedItems.Clear()
            Logfile("Started session: " & gsSessionName)
            sMainFunction = "OpenSession"
            Dim frmMngr As New frmManager
            frmMngr.Show()
            Me.Dispose()
        End If
        pnlOpen.Visible = True
    End Sub

    ''' <summary>
    ''' Only asks for confirmation; the deletion itself happens in btnDeleteConfirm_Click, whose
    ''' buttons take the btnYes/btnNo slots.
    ''' </summary>
    Private Sub btnDeleteSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSession.Click
        lblInfoOp.Visible = True
        lblInfoOp.Text = "Delete selected sessions ?"
        btnDeleteCancel.Visible = True
        btnDeleteConfirm.Visible = True
        btnBack.Visible = False
    End Sub

    ''' <summary>
    ''' Both switch handlers hide the current panel and reuse the target button's click path, so
    ''' they do nothing while that button is disabled.
    ''' </summary>
    Private Sub btnSwitchNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitchNew.Click
        pnlOpen.Visible = False
        btnNew.PerformClick()
    End Sub
    Private Sub btnSwitchOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitchOpen.Click
        pnlNew.Visible = False
        btnOpen.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds a new session from the selected template, naming it template, date and time; e.g.
    ''' template Default started at 14:05 gives "Default - &lt;year&gt;_&lt;month&gt;_&lt;day&gt; -
    ''' 14_05". It creates the folder, copies the template .ini as Manager.ini, then any same-named
    ''' template folder, then the strip set the ini names, and opens frmManager.
    ''' </summary>
    Private Sub btnStartNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartNew.Click
        lblInfoHover.Visible = True
        lblInfoHover.Text = "Start a new session"
        If lstManagers.SelectedItems.Count > 0 Then
            gsSessionName = lstManagers.SelectedItems(0) + " - " + Format(Now, "yyyy\_MM\_dd") + " - " + Format(Now, "HH\_mm")
            Logfile("Starting session: " & gsSessionName)
            Dim CurrentSessionFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar & gsSessionName
            ' Creating the folder and copying the .ini are each skipped when the target already
            ' exists, so existing files are not overwritten.
            If Not Directory.Exists(CurrentSessionFolder) Then Directory.CreateDirectory(CurrentSessionFolder)

            Dim CurrentSessionIni As String = CurrentSessionFolder & System.IO.Path.DirectorySeparatorChar & "Manager.ini"
            If Not File.Exists(CurrentSessionIni) Then File.Copy(sLayoutTemplateFolder & System.IO.Path.DirectorySeparatorChar + lstManagers.SelectedItems(0) & ".ini", CurrentSessionIni)

            ' If a folder next to the template has the template's name, it is copied into the
            ' session folder as well. A second start in the same minute keeps the files there.
            If Directory.Exists(sLayoutTemplateFolder & System.IO.Path.DirectorySeparatorChar + lstManagers.SelectedItems(0)) Then
                Try
                    My.Computer.FileSystem.CopyDirectory(sLayoutTemplateFolder & System.IO.Path.DirectorySeparatorChar + lstManagers.SelectedItems(0), CurrentSessionFolder)
                Catch ex As Exception

                End Try
            End If

            ' Manager.ini must be in place before this read; the Strips key in its Settings
            ' section names the strip template, and the value is empty when the key is absent.
            Dim iFile As New FlightStripManager.Org.Mentalis.Files.IniReader(CurrentSessionIni)
            Dim LayoutStripTemplate As String = iFile.ReadString("Settings", "Strips", "")
            iFile = Nothing

            ' The resolved template folder's contents go into a Strips subfolder of the session; a
            ' copy failure is ignored, so the session still opens.
            Dim TemplateStripsFolder As String = NameOnDisk(sStripTemplateFolder + System.IO.Path.DirectorySeparatorChar + LayoutStripTemplate)
            Dim CurrentSessionStripsFolder As String = sSessionsFolder & System.IO.Path.DirectorySeparatorChar & gsSessionName & System.IO.Path.DirectorySeparatorChar & "Strips"
            If Directory.Exists(TemplateStripsFolder) Then
                Try
                    My.Computer.FileSystem.CopyDirectory(TemplateStripsFolder, CurrentSessionStripsFolder)
                Catch ex As Exception

                End Try
            End If

            ' Records the action for a later start-form load, then hands control to frmManager.
            sMainFunction = "NewSession"
            Dim frmMngr As New frmManager
            frmMngr.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub lstSessions_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSessions.DoubleClick
        btnOpenSession.PerformClick()
    End Sub

    ''' <summary>
    ''' Copies the whole selected session folder to a new name, formed like a new session's from the
    ''' old name plus date and time, then opens the copy. On any copy failure the error is shown and
    ''' the start form stays open.
    ''' </summary>
    Private Sub btnCloneSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloneSession.Click
        lblInfoHover.Visible = True
        lblInfoHover.Text = "Cloning an existing session"
        If lstSessions.SelectedItems.Count > 0 Then
            Dim oldSession As String = lstSessions.SelectedItems(0)
            Dim OldSessionFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar & oldSession
            gsSessionName = oldSession + " - " + Format(Now, "yyyy\_MM\_dd") + " - " + Format(Now, "HH\_mm")
            Dim CurrentSessionFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar & gsSessionName
            Logfile("Cloning session " & oldSession & " as " & gsSessionName)
            ' The wait cursor is restored on both the success and the failure path.
            Me.Cursor = Cursors.WaitCursor
            Try
                Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(OldSessionFolder, CurrentSessionFolder)
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox(ex.Message & vbNewLine & vbLf & "Error Cloning Session to " & gsSessionName, MsgBoxStyle.Exclamation, sApplicationName & " Rename Existing Session")
                Exit Sub
            End Try
            lstSessions.SelectedItems.Clear()
            Logfile("Started session: " & gsSessionName)
            sMainFunction = "OpenSession"
            Dim frmMngr As New frmManager
            frmMngr.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Prompts until the name is valid and unused, pre-filling each retry with the last entry. An
    ''' empty answer, which InputBox also returns on Cancel, or the same name ignoring case, ends
    ''' the handler without change.
    ''' </summary>
    Private Sub btnRenameSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameSession.Click
        lblInfoHover.Visible = True
        lblInfoHover.Text = "Rename an existing session"
        If lstSessions.SelectedItems.Count > 0 Then
            Dim oldSession As String = lstSessions.SelectedItems(0)
            Dim OldSessionFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar & oldSession
            Dim newName As String = oldSession
            While True
                newName = InputBox("Rename " & oldSession & vbNewLine & vbLf & "New Name:", sApplicationName & " Rename Existing Session", newName)
                If newName = "" Then Exit Sub
                If UCase(newName) = UCase(oldSession) Then Exit Sub

                If Not FilenameIsOK(newName) Then
                    MsgBox(newName & " Name not valid !", MsgBoxStyle.Exclamation, sApplicationName & " Rename Existing Session")
                Else
                    Dim newFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar & newName
                    ' An existing folder of that name blocks the rename, and the prompt repeats.
                    If Directory.Exists(newFolder) Then
                        MsgBox("Session " & newName & " Already exists !", MsgBoxStyle.Exclamation, sApplicationName & " Rename Existing Session")
                    Else
                        Try
                            ' RenameDirectory takes only the new name, not a path, so the folder
                            ' stays in the sessions folder.
                            Microsoft.VisualBasic.FileIO.FileSystem.RenameDirectory(OldSessionFolder, newName)
                            Logfile("Renamed session: " & OldSessionFolder & " > " & newFolder)
                        Catch ex As Exception
                            MsgBox(ex.Message & vbNewLine & vbLf & "Error renaming Session to " & newName, MsgBoxStyle.Exclamation, sApplicationName & " Rename Existing Session")
                            Exit Sub
                        End Try
                        Exit While
                    End If
                End If
            End While
            ' The list is rebuilt from disk, then the renamed entry is selected by setting the
            ' list's Text.
            CheckFiles()
            lstSessions.SelectedItems.Clear()
            Try
                lstSessions.Text = newName
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Shows the last write time of the selected session folder as day name, day, month name, year
    ''' and 24-hour time; the label is left unchanged if the folder no longer exists.
    ''' </summary>
    Private Sub lstSessions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSessions.SelectedIndexChanged
        If lstSessions.SelectedIndex <> -1 Then
            Dim sessionPath As String = sSessionsFolder & System.IO.Path.DirectorySeparatorChar + lstSessions.Items(lstSessions.SelectedIndex)
            If My.Computer.FileSystem.DirectoryExists(sessionPath) Then
                lblSessionInfo.Visible = True
                Dim info As DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(sessionPath)
                lblSessionInfo.Text = "Last edit: " & Format(info.LastWriteTime, "dddd dd MMMM yyyy HH:mm")
            End If
        Else
            lblSessionInfo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A double click on a template starts a new session from it, like double-clicking a session
    ''' opens it.
    ''' </summary>
    Private Sub lstManagers_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstManagers.DoubleClick
        btnStartNew.PerformClick()
    End Sub
    ''' <summary>
    ''' Returns to the main menu by hiding the confirm and back buttons and every Panel directly on
    ''' the form except the app bar.
    ''' </summary>
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        btnYes.Visible = False
        btnNo.Visible = False
        btnBack.Visible = False
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is Panel AndAlso ctrl.Name <> pnlappbar.Name Then ctrl.Visible = False
        Next
        lblInfoOp.Text = "Select an option"
    End Sub

    ''' <summary>
    ''' Ends the application; the exit is logged in frmStart_FormClosing.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Same reset as btnNo_Click, reached from the panels that show btnBack.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        btnYes.Visible = False
        btnNo.Visible = False
        btnBack.Visible = False
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is Panel AndAlso ctrl.Name <> pnlappbar.Name Then ctrl.Visible = False
        Next
        lblInfoOp.Text = "Select an option"
    End Sub
    ''' <summary>
    ''' Withdraws the delete prompt and brings btnBack back into its shared slot.
    ''' </summary>
    Private Sub btnDeleteCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCancel.Click
        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False
        btnBack.Visible = True
        pnlappbar.BackColor = Color.Black
        lblInfoOp.Text = "Open an existing session"
        lblInfoOp.Visible = False
    End Sub
    Private Sub btnDeleteCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCancel.MouseEnter
        btnDeleteCancel.BackColor = Color.Red
    End Sub

    Private Sub btnDeleteCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCancel.MouseLeave
        btnDeleteCancel.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Sends each selected session folder to the Recycle Bin with the standard shell dialogs. A
    ''' failure on one folder, including the user cancelling a dialog, is skipped and the loop goes
    ''' on. The list is rebuilt only after the loop, so SelectedItems stays stable while it is read.
    ''' </summary>
    Private Sub btnDeleteConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConfirm.Click
        If lstSessions.SelectedItems.Count > 0 Then
            For cont As Integer = 0 To lstSessions.SelectedItems.Count - 1
                Dim CurrentSessionFolder As String = STRIPMANAGER.sSessionsFolder & System.IO.Path.DirectorySeparatorChar + lstSessions.SelectedItems(cont)
                Try
                    My.Computer.FileSystem.DeleteDirectory(CurrentSessionFolder, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                    Logfile("removed session: " & CurrentSessionFolder)
                Catch ex As Exception
                End Try
            Next
            CheckFiles()
        End If
        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False
        btnBack.Visible = True
        lblInfoOp.Text = "Open an existing session"
        lblInfoHover.Visible = False
    End Sub
    Private Sub btnDeleteConfirm_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConfirm.MouseEnter
        btnDeleteConfirm.BackColor = Color.Green
    End Sub

    Private Sub btnDeleteConfirm_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConfirm.MouseLeave
        btnDeleteConfirm.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Hover colours the button and shows its Tag as a hint; leaving clears the hint.
    ''' </summary>
    Private Sub btn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myControl As Button = sender
        myControl.BackColor = Color.DodgerBlue
        lblInfoHover.Text = myControl.Tag
        lblInfoHover.Visible = True
    End Sub

    Private Sub btn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myControl As Button = sender
        myControl.BackColor = Color.Black
        lblInfoHover.Text = ""
        lblInfoHover.Visible = False
    End Sub

    Private Sub btnApp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myControl As Button = sender
        myControl.BackColor = Color.DodgerBlue
        lblInfoHover.Text = myControl.Tag
        lblInfoHover.Visible = True
    End Sub

    Private Sub btnApp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myControl As Button = sender
        myControl.BackColor = Color.DarkBlue
        lblInfoHover.Text = ""
        lblInfoHover.Visible = False
    End Sub

    ''' <summary>
    ''' The delete button turns red on hover as a warning, while the other session buttons turn
    ''' blue.
    ''' </summary>
    Private Sub btnSession_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myControl As Button = sender
        If myControl.Name = btnDeleteSession.Name Then
            myControl.BackColor = Color.Red
        Else
            myControl.BackColor = Color.DodgerBlue
        End If
        lblInfoHover.Text = myControl.Tag
        lblInfoHover.Visible = True
    End Sub

    Private Sub btnSession_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myControl As Button = sender
        myControl.BackColor = Color.DarkBlue
        lblInfoHover.Text = ""
        lblInfoHover.Visible = False
    End Sub

    ''' <summary>
    ''' General settings and manager templates replace this form, while symbols and strip templates
    ''' open as modal dialogs over it. All four record Settings in sMainFunction, so a later load of
    ''' the start form reopens the settings panel.
    ''' </summary>
    Private Sub btnGeneralSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeneralSettings.Click
        sMainFunction = "Settings"
        Dim frmGeneral As New frmGeneralSettings
        frmGeneral.Show()
        Me.Dispose()
    End Sub

    Private Sub btnManagerTemplates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManagerTemplates.Click
        sMainFunction = "Settings"
        Dim frmLayout As New frmLayoutTemplate
        frmLayout.Show()
        Me.Dispose()
    End Sub
    Private Sub btnManageSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManageSymbols.Click
        sMainFunction = "Settings"
        Dim frmSymbols As New frmManageSymbols
        frmSymbols.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the application data folder in Explorer.
    ''' </summary>
    Private Sub btnAppData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppData.Click
        System.Diagnostics.Process.Start("Explorer.exe", STRIPMANAGER.sAppDataFolder)
    End Sub

    Private Sub btnStripTemplates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStripTemplates.Click
        sMainFunction = "Settings"
        Dim frmStripsSets As New frmStripsSetsManager
        frmStripsSets.ShowDialog()

    End Sub

End Class
