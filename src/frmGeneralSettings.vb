' Edits the application's network feed settings in a borderless, self-drawn window. On load the
' form lays out its panels and buttons, wires the drag and hover handlers, and then fills the text
' boxes and numeric fields from the application configuration file through IniReader. Save writes
' the same section/key pairs back and returns to the start form. A step counter, nStep, decides
' which panels and buttons SetupPanels shows: Yes and Next run ValidatePanel and then SetupPanels,
' while Back steps down and closes the form once the step drops below zero. Dragging the form body
' or the title moves the window, and each paint clips the form to a rounded outline.
Imports System.IO
Imports FlightStripManager.Org.Mentalis.Files

Public Class frmGeneralSettings

    Dim Point As New System.Drawing.Point
    ''' <summary>
    ''' Current step for SetupPanels and ValidatePanel; SetControls starts it at 0, and SetupPanels
    ''' resets any value above 1 to 1.
    ''' </summary>
    Dim nStep As Integer = 0

    ''' <summary>
    ''' U and N hold the cursor's offset from the form's top-left corner, captured on mouse down and
    ''' used while dragging.
    ''' </summary>
    Private U As Integer
    Private N As Integer

    ''' <summary>
    ''' Moves the form so the grabbed point stays under the cursor, but only while the left button
    ''' is held. For example, with U=30 and N=10 and the cursor at screen (200,100), the form moves
    ''' to (170,90).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Point = Control.MousePosition
            Point.X = Point.X - U
            Point.Y = Point.Y - N
            Me.Location = Point
        End If
    End Sub

    ''' <summary>
    ''' Records where inside the form the press happened. For example, a form at (100,50) clicked at
    ''' screen (130,60) gives U=30 and N=10.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        U = Control.MousePosition.X - Me.Location.X
        N = Control.MousePosition.Y - Me.Location.Y
    End Sub

    Private thisFont As Font
    Private iList As ImageList

    ''' <summary>
    ''' Each value is written under the same section and key that LoadSettings reads, so saved
    ''' settings come back on the next load; every Write names its section explicitly.
    ''' </summary>
    Private Sub SaveSettings()

        Dim iniG As New IniReader("")
        iniG.Filename = StripManager.ApplicationConfigFilename
        iniG.Section = "Settings"
        iniG.Write("Settings", "Name", txtIVAO.Text.Trim)
        iniG.Write("Settings", "StripsSpacing", nrReloadIVAO.Value.ToString)
        iniG.Write("IVAO", "Whazzup", txtIVAO.Text)
        iniG.Write("LinkIVAO", "Whazzup", txtIVAOdirect.Text)
        iniG.Write("FileIVAO", "Whazzup", txtIVAOshared.Text)
        iniG.Write("VATSIM", "Whazzup", txtVATSIM.Text)
        iniG.Write("LinkVATSIM", "Whazzup", txtVATSIMdirect.Text)
        iniG.Write("FileVATSIM", "Whazzup", txtVATSIMshared.Text)
        iniG.Write("OTHER", "Whazzup", txtOTHER.Text)

        iniG.Write("IVAO", "Reload", nrReloadIVAO.Value.ToString)
        iniG.Write("LinkIVAO", "Reload", nrReloadLinkIVAO.Value.ToString)
        iniG.Write("FileIVAO", "Reload", nrReloadFileIVAO.Value.ToString)
        iniG.Write("VATSIM", "Reload", nrReloadVATSIM.Value.ToString)
        iniG.Write("LinkVATSIM", "Reload", nrReloadLinkVATSIM.Value.ToString)
        iniG.Write("FileVATSIM", "Reload", nrReloadFileVATSIM.Value.ToString)
        iniG.Write("OTHER", "Reload", nrReloadOTHER.Value.ToString)

        iniG.Write("IVAO", "IvAcDelay", nrIvAcDelay.Value.ToString)

        iniG.Write("IVAO", "MacroIvAcServerName", txtMacroIvAcServerName.Text)
        iniG.Write("IVAO", "MacroIvAcAddress", txtMacroIvAcAddress.Text)
        iniG.Write("IVAO", "MacroIvAcPort", nrMacroIvAcPort.Value.ToString)

        iniG = Nothing

    End Sub

    ''' <summary>
    ''' Each control gets its stored value, or the literal default when the key is absent. Because
    ''' of On Error Resume Next, a failed read or a value the numeric control rejects (outside its
    ''' Minimum/Maximum) is skipped, and that control keeps its current value.
    ''' </summary>
    Private Sub LoadSettings(Optional ByVal bCopyFrom As Boolean = False)
        Dim sTmp As String = ""
        On Error Resume Next

        Dim iniG As New IniReader("")
        iniG.Filename = StripManager.ApplicationConfigFilename

        txtIVAO.Text = iniG.ReadString("IVAO", "Whazzup", "http://www.ivao.aero/whazzup/status.txt")
        txtIVAOdirect.Text = iniG.ReadString("LinkIVAO", "Whazzup", "http://de1.www.ivao.aero/whazzup.txt.gz1")
        txtIVAOshared.Text = iniG.ReadString("FileIVAO", "Whazzup", "")
        txtVATSIM.Text = iniG.ReadString("VATSIM", "Whazzup", "http://usa-s1.vatsim.net/data/status.txt")
        txtVATSIMdirect.Text = iniG.ReadString("LinkVATSIM", "Whazzup", "http://info.vroute.net/vatsim-data.txt")
        txtVATSIMshared.Text = iniG.ReadString("FileVATSIM", "Whazzup", "")
        txtOTHER.Text = iniG.ReadString("OTHER", "Whazzup", "")

        nrReloadIVAO.Value = iniG.ReadInteger("IVAO", "Reload", "120")
        nrReloadLinkIVAO.Value = iniG.ReadInteger("LinkIVAO", "Reload", "120")
        nrReloadFileIVAO.Value = iniG.ReadInteger("FileIVAO", "Reload", "20")
        nrReloadVATSIM.Value = iniG.ReadInteger("VATSIM", "Reload", "120")
        nrReloadLinkVATSIM.Value = iniG.ReadInteger("LinkVATSIM", "Reload", "120")
        nrReloadFileVATSIM.Value = iniG.ReadInteger("FileVATSIM", "Reload", "20")
        nrReloadOTHER.Value = iniG.ReadInteger("OTHER", "Reload", "20")

        nrIvAcDelay.Value = iniG.ReadInteger("IVAO", "IvAcDelay", "100")

        txtMacroIvAcServerName.Text = iniG.ReadString("IVAO", "MacroIvAcServerName", "MacroIvAc")
        txtMacroIvAcAddress.Text = iniG.ReadString("IVAO", "MacroIvAcAddress", "")
        nrMacroIvAcPort.Text = iniG.ReadInteger("IVAO", "MacroIvAcPort", "6811")

        iniG = Nothing

    End Sub

    ''' <summary>
    ''' Hides every panel except the app bar and all step buttons, then shows only those belonging
    ''' to nStep. Step 0 offers Back alone and step 1 adds Next. A step above 1 is reset to 1 in
    ''' this call without showing any panel.
    ''' </summary>
    Private Sub SetupPanels()

        ' Just setup the panels
        Dim C As Control
        For Each C In Me.Controls
            If TypeOf C Is Panel Then
                If C.Name <> pnlappbar.Name Then C.Visible = False
            End If
        Next

        btnNext.Visible = False
        btnBack.Visible = False
        btnYes.Visible = False
        btnDeleteConfirm.Visible = False

        Select Case nStep
            Case 0
                btnBack.Visible = True
                pnlNetwork.Visible = True
                lblInfoOp.Text = "Select an option"
                lblInfoOp.Visible = True
            Case 1
                btnNext.Visible = True
                btnBack.Visible = True
                pnlNetwork.Visible = True
                lblInfoOp.Text = "Setup Rack Layout"
                lblInfoOp.Visible = True
            Case Is > 1
                nStep = 1
        End Select

    End Sub

    ''' <summary>
    ''' Only step 1 is checked. The name is trimmed and slashes are stripped, and each problem
    ''' appends to lblNetworkError with a leading space; for example, " a/b " becomes "ab". The
    ''' existence check runs only when the box is enabled and no earlier error was found. nStep is
    ''' incremented whatever the outcome.
    ''' </summary>
    Private Sub ValidatePanel()

        Select Case nStep
            Case 1
                lblNetworkError.Text = ""
                txtIVAO.Text = txtIVAO.Text.Trim()
                If txtIVAO.Text = "" Then lblNetworkError.Text &= " Name missing"
                txtIVAO.Text = txtIVAO.Text.Replace("/", "").Replace("\", "")

                If Not StripManager.FilenameIsOK(txtIVAO.Text) Then lblNetworkError.Text &= " Not a valid name"

                If txtIVAO.Enabled And lblNetworkError.Text = "" Then
                    If StripManager.FileExists(StripManager.sLayoutTemplateFolder & _
                        Path.DirectorySeparatorChar & txtIVAO.Text & ".ini") Then
                        lblNetworkError.Text &= " " & UCase(txtIVAO.Text) & " already exists"
                    End If
                End If
                ' The error label is shown exactly when some error text was appended.
                lblNetworkError.Visible = IIf(lblNetworkError.Text <> "", True, False)

        End Select

        nStep = nStep + 1

    End Sub

    ''' <summary>
    ''' Opens a new start form before disposing this one, so each close returns to a fresh start
    ''' screen.
    ''' </summary>
    Private Sub CloseForm()
        Dim frmStart As New frmStart
        frmStart.Show()
        Me.Dispose()
    End Sub

    ' Set up the form, the button images and the handlers, then load the settings
    Private Sub frmGeneralSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetControls runs first so the layout and step 0 are in place before handlers are
        ' attached and the values are loaded.
        SetControls()

        iList = New ImageList
        iList.ColorDepth = ColorDepth.Depth24Bit
        iList.ImageSize = New Size(90, 28)
        ' Keys "0" and "1" select the off and on toggle images, each at 90x28 with 24-bit colour.
        iList.Images.Add("0", My.Resources.toggleOFF)
        iList.Images.Add("1", My.Resources.toggleON)

        ' Dragging works both on the form's bare surface and on the title label, because both
        ' route to the same pair of handlers.
        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown

        AddHandler lblTitle.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblTitle.MouseDown, AddressOf Sub_MouseDown

        AddHandler btnYes.MouseEnter, AddressOf Me.btn_MouseEnter
        AddHandler btnYes.MouseLeave, AddressOf Me.btn_MouseLeave

        AddHandler btnNo.MouseEnter, AddressOf Me.btn_MouseEnter
        AddHandler btnNo.MouseLeave, AddressOf Me.btn_MouseLeave

        AddHandler btnBack.MouseEnter, AddressOf Me.btn_MouseEnter
        AddHandler btnBack.MouseLeave, AddressOf Me.btn_MouseLeave

        AddHandler btnNext.MouseEnter, AddressOf Me.btn_MouseEnter
        AddHandler btnNext.MouseLeave, AddressOf Me.btn_MouseLeave

        ' Save uses its own leave handler so it returns to dark blue rather than the black used by
        ' the dialog buttons.
        AddHandler btnSave.MouseEnter, AddressOf Me.btnApp_MouseEnter
        AddHandler btnSave.MouseLeave, AddressOf Me.btnApp_MouseLeave

        ' Loading last overwrites whatever the designer put in the fields.
        LoadSettings()
    End Sub

    ' Paint border for comboboxes
    Private Sub cbo_PaintBorder(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.PaintEventArgs)
        ' sender is typed Object, so ClientRectangle is resolved by late binding at run time.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, _
            Color.DarkBlue, ButtonBorderStyle.Solid)
        Dim oCbo As ComboBox = CType(sender, ComboBox)
        Dim rcBorder As New Rectangle(oCbo.Location.X - 1, oCbo.Location.Y - 1, _
                oCbo.Width + 1, oCbo.Height + 1)
        Dim pen As New Pen(Color.DarkBlue, 2)
        e.Graphics.DrawRectangle(pen, rcBorder)
        oCbo.Refresh()
    End Sub

    ' Close the form
    Private Sub picClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseForm()
    End Sub

    ' Setup this form
    Private Sub SetControls()
        ' Center on the screen
        Dim r As Rectangle = Screen.FromControl(Me).WorkingArea
        ' Centers within the screen's working area. For example, a working area with Top 0 and
        ' height 1040 and a 600-high form gives Top = 0 + CInt(520 - 300) = 220.
        Me.Top = r.Top + CInt((r.Height / 2) - (Me.Height / 2))
        Me.Left = r.Left + CInt((r.Width / 2) - (Me.Width / 2))

        btnCtrlMaximize.Visible = False
        ' The close and minimize buttons sit at the top right, with close 3 px from the edge and
        ' minimize directly to its left.
        btnCtrlClose.Location = New Point(Me.Width - btnCtrlClose.Width - 3, 1)
        btnCtrlMinimize.Location = New Point(btnCtrlClose.Left - btnCtrlMinimize.Width, 1)

        pnlappbar.Width = Me.Width - 2
        pnlappbar.Left = 1
        pnlappbar.Height = 70
        pnlappbar.Top = Me.Height - pnlappbar.Height

        With pnlNetwork
            .Visible = True
            .Width = Me.Width - 2
            .Left = 1
            .Top = lblTitle.Height + lblTitle.Top
            ' The network panel fills the space from the bottom of the title down to the top of
            ' the app bar.
            .Height = pnlappbar.Top - .Top
        End With

        ' Yes sits 10 px from the app bar's right edge, and No sits left of it by Yes's width plus
        ' 10, both centered vertically in the 70 px bar.
        btnYes.Left = pnlappbar.Width - btnYes.Width - 10
        btnNo.Left = btnYes.Left - btnYes.Width - 10
        btnYes.Top = (pnlappbar.Height - btnYes.Height) \ 2
        btnNo.Top = btnYes.Top
        btnYes.Visible = False
        btnNo.Visible = False

        ' Back, Next, Save and the delete buttons reuse the Yes/No positions, so only their
        ' visibility tells them apart.
        btnBack.Location = btnNo.Location
        btnBack.Visible = False

        btnNext.Location = btnYes.Location
        btnNext.Visible = False
        btnNext.Size = btnBack.Size

        btnSave.Location = btnNext.Location
        btnSave.Size = btnNext.Size
        btnSave.Visible = True

        btnDeleteConfirm.Location = btnYes.Location
        btnDeleteCancel.Location = btnNo.Location
        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False

        With lblInfoOp
            .Left = 20
            ' lblInfoHover.Left is read here before lblInfoHover is moved below, so the width
            ' depends on its designer position.
            .Width = btnNo.Left - lblInfoHover.Left
            .Top = btnYes.Top
            .Visible = False
        End With
        lblInfoHover.Location = lblInfoOp.Location
        lblInfoHover.Size = lblInfoOp.Size

        lblNetworkError.Text = ""
        nStep = 0

        SetupPanels()
    End Sub


    ' don't let me draw outside the current window
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles Me.Paint

        ' Draw rounded border

        Dim iRadius As Integer
        Dim gp As New Drawing2D.GraphicsPath

        iRadius = 4
        gp.StartFigure()
        ' Builds a closed outline from four 90-degree corner arcs of radius 4 joined by straight
        ' edges running along the form's outer size.
        gp.AddArc(New Rectangle(0, 0, iRadius, iRadius), 180, 90)
        gp.AddLine(iRadius, 0, Me.Width - iRadius, 0)
        gp.AddArc(New Rectangle(Me.Width - iRadius, 0, iRadius, iRadius), -90, 90)
        gp.AddLine(Me.Width, iRadius, Me.Width, Me.Height - iRadius)
        gp.AddArc(New Rectangle(Me.Width - iRadius - 1, Me.Height - iRadius - 1, _
                iRadius, iRadius), 0, 90)
        gp.AddLine(Me.Width - iRadius, Me.Height, iRadius, Me.Height)
        gp.AddArc(New Rectangle(0, Me.Height - iRadius, iRadius, iRadius), 90, 90)
        gp.CloseFigure()
        Using borderPen As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(borderPen, gp)
        End Using
        ' Swapping in the new region clips the window to the rounded outline; the previous region
        ' is disposed only after it has been replaced.
        Dim oldRegion As Region = Me.Region
        Me.Region = New System.Drawing.Region(gp)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        gp.Dispose()

    End Sub

    Private Sub frmLayoutTemplate_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Resize

        ' Skipped while minimized. Otherwise a one-pixel dark blue frame is drawn straight onto
        ' the client area through a temporary Graphics.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Dim r As Rectangle
        Dim gg As Graphics
        r = New Rectangle(0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        gg = Me.CreateGraphics

        gg.DrawRectangle(Pens.DarkBlue, r)
        gg.Dispose()

    End Sub

    Private Sub btnCtrlClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCtrlClose.Click
        CloseForm()

    End Sub

    Private Sub btnCtrlMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCtrlMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnCtrlMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCtrlMaximize.Click
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ' save and close
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        SaveSettings()
        CloseForm()
    End Sub


    '#################################### No ###########################

    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click

        ' Hides the dialog buttons and every panel except the app bar, but leaves nStep unchanged.
        btnYes.Visible = False
        btnNo.Visible = False
        btnBack.Visible = False
        Dim C As Control
        For Each C In Me.Controls
            If TypeOf C Is Panel Then
                If C.Name <> pnlappbar.Name Then C.Visible = False
            End If
        Next
        lblInfoOp.Text = "Select an option"

    End Sub

    '#################################### Yes ###########################

    Private Sub btnYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' Validation advances the step before the panels are rebuilt for it. Settings are saved
        ' and the form restarts at step 0 only after the step has passed 4.
        ValidatePanel()
        SetupPanels()

        If nStep > 4 Then
            SaveSettings()
            nStep = 0
            SetupPanels()
        End If
    End Sub

    '#################################### Next ###########################

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ValidatePanel()
        SetupPanels()
    End Sub

    '#################################### Back ###########################

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        lblNetworkError.Text = ""
        ' Stepping back from 0 gives -1, which closes the form instead of showing a panel.
        nStep = (nStep - 1)
        If nStep < 0 Then
            CloseForm()
            Exit Sub
        End If
        SetupPanels()
    End Sub

    Private Sub btn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        btn.BackColor = Color.DodgerBlue
        ' The button's Tag supplies the hover text shown in lblInfoHover.
        lblInfoHover.Text = btn.Tag
        lblInfoHover.Visible = True
    End Sub

    Private Sub btn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        btn.BackColor = Color.Black
        lblInfoHover.Text = ""
        lblInfoHover.Visible = False
    End Sub

    Private Sub btnApp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        btn.BackColor = Color.DodgerBlue
        lblInfoHover.Text = btn.Tag
        lblInfoHover.Visible = True
    End Sub

    Private Sub btnApp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        btn.BackColor = Color.DarkBlue
        lblInfoHover.Text = ""
        lblInfoHover.Visible = False
    End Sub

End Class
