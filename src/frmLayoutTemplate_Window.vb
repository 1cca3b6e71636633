' Runs a borderless, multi-step wizard window for creating, copying, editing and deleting layout
' templates, and the holder and bay editor inside it. The Load handler lays out all step panels in
' one shared rectangle, sets up the image toggles and hover handlers, then calls CheckLayouts and
' CheckStrips. A step counter, nStep, is shared with SetupPanels and ValidatePanel. Yes and Next
' validate and then redraw, Back steps down, and Yes saves once nStep passes 4. Bay settings live
' in flat arrays indexed by holder times ten plus bay, which NewButton, SetupBays, PreviewBays and
' the label editor all read and write.
Imports System.IO

Partial Public Class frmLayoutTemplate
    Inherits Form

    ' Form Load
    Private Sub frmLayoutTemplate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' SetControls has to run first: it sizes pnlOpen, copies that rectangle to the other step
        ' panels, and sets nStep to 0 before its own SetupPanels call.
        SetControls()

        ' Both image lists hold the same two pictures under the keys "0" (the OFF resource) and
        ' "1" (the ON resource). The 90x28 list serves the auto-sized toggles and the 70x25 list
        ' serves the fixed-size ones.
        iList = New ImageList()

        With iList
            .ColorDepth = ColorDepth.Depth24Bit
            .ImageSize = New Drawing.Size(90, 28)
        End With

        iList.Images.Add("0", My.Resources.toggleOFF)
        iList.Images.Add("1", My.Resources.toggleON)

        iListSmall = New ImageList()

        With iListSmall
            .ColorDepth = ColorDepth.Depth24Bit
            .ImageSize = New Drawing.Size(70, 25)
        End With

        iListSmall.Images.Add("0", My.Resources.toggleOFF)
        iListSmall.Images.Add("1", My.Resources.toggleON)

        ' All eight toggles share chkIvAcEsToggleImage as their CheckedChanged handler.
        ' BackgroundImage is cleared so that only the ImageList picture is drawn.
        With chkMagnify
            .AutoSize = True
            .Text = "Magnify Strip Callsign"
            .BackgroundImage = Nothing
            .ImageList = iList
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        With chkIvAcES
            .AutoSize = True
            .Text = "Sw Interface"
            .BackgroundImage = Nothing
            .ImageList = iList
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        With chkAutoRemove
            .AutoSize = True
            .Text = "Auto Remove"
            .BackgroundImage = Nothing
            .ImageList = iList
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        ' These five toggles get a fixed size instead of AutoSize and use the smaller image list.
        With chkIvAcRemote
            .ImageList = iListSmall
            .Size = New Drawing.Size(270, 35)
            .Text = "MacroIvAc Remote"
            .BackgroundImage = Nothing
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        With chkAutoSelect
            .ImageList = iListSmall
            .Size = New Drawing.Size(250, 35)
            .Text = "Select Traffic"
            .BackgroundImage = Nothing
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        With chkAutoShow
            .ImageList = iListSmall
            .Size = New Drawing.Size(250, 35)
            .Text = "Show Strip"
            .BackgroundImage = Nothing
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        With chkIvACAutoAddInOut
            .ImageList = iListSmall
            .Size = New Drawing.Size(250, 35)
            .Text = "Add Strip by In/Out"
            .BackgroundImage = Nothing
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        With chkAutoAddOnSelect
            .ImageList = iListSmall
            .Size = New Drawing.Size(250, 35)
            .Text = "Add on Select"
            .BackgroundImage = Nothing
            AddHandler .CheckedChanged, AddressOf chkIvAcEsToggleImage
        End With

        ' CheckedChanged fires only when the value changes, so the handler is called once by hand
        ' for each toggle to match its image to the initial Checked state.
        chkIvAcEsToggleImage(chkMagnify, e)
        chkIvAcEsToggleImage(chkIvAcES, e)
        chkIvAcEsToggleImage(chkAutoRemove, e)
        chkIvAcEsToggleImage(chkAutoSelect, e)
        chkIvAcEsToggleImage(chkAutoShow, e)
        chkIvAcEsToggleImage(chkIvACAutoAddInOut, e)
        chkIvAcEsToggleImage(chkAutoAddOnSelect, e)
        chkIvAcEsToggleImage(chkIvAcRemote, e)

        ' The same mouse handlers are wired to the form and to lblTitle, so pressing and moving
        ' the mouse over the title label behaves as it does over the form itself.
        AddHandler MouseMove, AddressOf Sub_MouseMove
        AddHandler MouseDown, AddressOf Sub_MouseDown
        AddHandler lblTitle.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblTitle.MouseDown, AddressOf Sub_MouseDown

        ' Wizard buttons turn DodgerBlue on hover and go back to black. The app buttons below go
        ' back to DarkBlue instead. Both kinds put the button's Tag text into lblInfoHover.
        AddHandler btnYes.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnYes.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnNo.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnNo.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnBack.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnBack.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnNext.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnNext.MouseLeave, AddressOf btn_MouseLeave

        AddHandler btnEditTemplate.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnEditTemplate.MouseLeave, AddressOf btnApp_MouseLeave

        AddHandler btnNew.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnNew.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnCopy.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnCopy.MouseLeave, AddressOf btnApp_MouseLeave
        AddHandler btnDelete.MouseEnter, AddressOf btnApp_MouseEnter
        AddHandler btnDelete.MouseLeave, AddressOf btnApp_MouseLeave

        ' This makes the step panels direct children of the form, which btnNo_Click relies on when
        ' it hides every form-level Panel except pnlappbar.
        pnlPreview.Parent = Me
        pnlNetwork.Parent = Me
        pnlLayout2.Parent = Me
        pnlLayout.Parent = Me

        CheckLayouts()
        CheckStrips()

    End Sub

    ''' <summary>
    ''' Draws a dark-blue border on the sender's client area. It then draws a 2-pixel rectangle
    ''' built from the combo box's Location, which is in its parent's coordinates, starting one
    ''' pixel outside the box's top-left corner.
    ''' </summary>
    Private Sub cbo_PaintBorder(sender As Object, e As PaintEventArgs)
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.DarkBlue, ButtonBorderStyle.Solid)

        Dim cb As ComboBox = sender
        Dim r As New Rectangle(cb.Location.X - 1, cb.Location.Y - 1, cb.Width + 1, cb.Height + 1)
        Dim p As New Pen(Color.DarkBlue, 2)
        e.Graphics.DrawRectangle(p, r)
        cb.Refresh()
    End Sub

    ' Set Controls
    Private Sub SetControls()
        ' The custom caption buttons are pinned top-right, the 70-pixel app bar sits at the
        ' bottom, and pnlOpen fills the gap under the title. For example, with an 800x600 form and
        ' lblTitle at top 0 with height 40, the bar's top is 530 and pnlOpen is 798x490 at (1,40).
        btnCtrlMaximize.Visible = False
        btnCtrlClose.Location = New Drawing.Point(Width - btnCtrlClose.Width - 3, 1)
        btnCtrlMinimize.Location = New Drawing.Point(btnCtrlClose.Left - btnCtrlMinimize.Width, 1)

        pnlappbar.Width = Width - 2
        pnlappbar.Left = 1

        pnlappbar.Height = 70
        pnlappbar.Top = Height - pnlappbar.Height

        With pnlOpen
            .Visible = True
            .Width = Width - 2
            .Left = 1
            .Top = lblTitle.Height + lblTitle.Top
            .Height = pnlappbar.Top - .Top
        End With

        ' Every step panel takes pnlOpen's exact bounds, so the panels stack on top of one another
        ' in the same space.
        pnlLayout.Location = pnlOpen.Location
        pnlLayout.Size = pnlOpen.Size
        pnlLayout.Visible = False

        pnlLayout2.Location = pnlOpen.Location
        pnlLayout2.Size = pnlOpen.Size
        pnlLayout2.Visible = False

        pnlPreview.Location = pnlOpen.Location
        pnlPreview.Size = pnlOpen.Size
        pnlPreview.Visible = False

        pnlNetwork.Location = pnlOpen.Location
        pnlNetwork.Size = pnlOpen.Size
        pnlNetwork.Visible = False

        ' Yes sits 10 pixels from the bar's right edge, and No sits one button width plus 10 to
        ' its left. With a 798-pixel bar and 100-pixel buttons, Yes.Left is 688 and No.Left is
        ' 578. Both are centred vertically using integer division.
        btnYes.Left = pnlappbar.Width - btnYes.Width - 10
        btnNo.Left = btnYes.Left - btnYes.Width - 10

        btnYes.Top = (pnlappbar.Height - btnYes.Height) \ 2
        btnNo.Top = btnYes.Top

        btnYes.Visible = False
        btnNo.Visible = False

        ' Back and Next, and later the delete Cancel and Confirm buttons, reuse the No and Yes
        ' slots, so in each pair the forward or confirming action is on the right.
        btnBack.Location = btnNo.Location
        btnBack.Visible = False

        btnNext.Location = btnYes.Location
        btnNext.Visible = False

        btnDeleteConfirm.Location = btnYes.Location
        btnDeleteCancel.Location = btnNo.Location

        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False

        ' lblInfoOp spans from x=20 to btnNo's left edge. lblInfoHover takes the same bounds, so
        ' hover text appears in the same place as the operation text.
        With lblInfoOp
            .Left = 20
            .Width = btnNo.Left - .Left
            .Top = btnYes.Top
            .Visible = False
        End With

        lblInfoHover.Location = lblInfoOp.Location
        lblInfoHover.Size = lblInfoOp.Size

        lblLayoutError.Text = ""
        lblNetworkError.Text = ""

        ' With Sorted off, items keep their insertion order, so a SelectedIndex maps directly to
        ' this list. Index 0 is the prompt, not a data source.
        cboDataSource.Sorted = False
        cboDataSource.Items.Add("<select data source>")
        cboDataSource.Items.Add("None")
        cboDataSource.Items.Add("IVAO (random data server)")
        cboDataSource.Items.Add("IVAO (fixed data server)")
        cboDataSource.Items.Add("IVAO (local/shared file)")
        cboDataSource.Items.Add("VATSIM (random data server)")
        cboDataSource.Items.Add("VATSIM (fixed data server)")
        cboDataSource.Items.Add("VATSIM (local/shared file)")
        cboDataSource.Items.Add("Other (local/shared file)")

        nStep = 0

        SetupPanels()
    End Sub

    ''' <summary>
    ''' Builds a path with 4-pixel corner arcs around the form, outlines it with a 2-pixel black
    ''' pen, and makes it the window Region so the area outside the path is clipped away.
    ''' </summary>
    Private Sub thisForm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim p As New Drawing2D.GraphicsPath
        Dim d As Integer
        d = 4
        p.StartFigure()
        p.AddArc(New Rectangle(0, 0, d, d), 180, 90)
        p.AddLine(40, 0, Width - d, 0)
        p.AddArc(New Rectangle(Width - d, 0, d, d), -90, 90)
        p.AddLine(Width, d, Width, Height - d)
        p.AddArc(New Rectangle(Width - d - 1, Height - d - 1, d, d), 0, 90)
        p.AddLine(Width - d, Height, d, Height)
        p.AddArc(New Rectangle(0, Height - d, d, d), 90, 90)
        p.CloseFigure()
        Using pen As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(pen, p)
        End Using
        ' The old Region is held until the new one is assigned, so it can be disposed without the
        ' form ever being left with a disposed region. The path is disposed only after the Region
        ' has been built from it.
        Dim oldRegion As Region = Region
        Region = New Region(p)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        p.Dispose()
    End Sub

    Private Sub frmLayoutTemplate_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' A minimised form reports no usable client size, which would produce a negative rectangle
        ' below.
        If WindowState = FormWindowState.Minimized Then Return
        Dim r As Rectangle
        Dim g As Graphics

        ' Width-1 and Height-1 keep the right and bottom edges of the 1-pixel outline inside the
        ' client area. Anything drawn through CreateGraphics is not retained, so the next repaint
        ' of that area replaces it.
        r = New Rectangle(0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        g = CreateGraphics()
        g.DrawRectangle(System.Drawing.Pens.DarkBlue, r)
        g.Dispose()
    End Sub

    Private Sub btnCtrlClose_Click(sender As Object, e As EventArgs) Handles btnCtrlClose.Click
        CloseForm()
    End Sub

    Private Sub btnCtrlMinimize_Click(sender As Object, e As EventArgs) Handles btnCtrlMinimize.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnCtrlMaximize_Click(sender As Object, e As EventArgs) Handles btnCtrlMaximize.Click
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Hides the hover text, shows the operation text, calls NewLayout, and moves the wizard to
    ''' step 1.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        lblInfoHover.Visible = False

        lblInfoOp.Text = "Create a New Layout"
        lblInfoOp.Visible = True

        NewLayout()

        nStep = 1
        SetupPanels()

        ' From here on, any runtime error in the rest of the method is skipped, so a failure while
        ' enabling or focusing txtName does not stop the wizard.
        On Error Resume Next

        txtName.Enabled = True

        txtName.Focus()

    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        btnDeleteCancel.Visible = True
        btnDeleteConfirm.Visible = True

        lblInfoOp.Visible = True
        lblInfoOp.Text = "Confirm Remove Selected layout ?"

    End Sub

    ''' <summary>
    ''' Edit and Copy both call NewLayout and then EditLayout, and they differ in two ways. Edit
    ''' passes False and disables txtName so the name stays fixed; Copy passes True and leaves the
    ''' name editable. The second text assignment replaces the first, so "Create a New Layout" is
    ''' what is shown.
    ''' </summary>
    Private Sub btnEditTemplate_Click(sender As Object, e As EventArgs) Handles btnEditTemplate.Click
        lblInfoHover.Visible = False
        lblInfoOp.Visible = True
        lblInfoOp.Text = "Edit/Create Layout"

        lblInfoHover.Visible = False
        lblInfoOp.Text = "Create a New Layout"
        lblInfoOp.Visible = True

        NewLayout()
        EditLayout(False)

        nStep = 1
        SetupPanels()

        On Error Resume Next

        txtName.Enabled = False
        txtName.Focus()

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        lblInfoHover.Visible = False
        lblInfoOp.Visible = True
        lblInfoOp.Text = "Edit/Create Layout"

        lblInfoHover.Visible = False
        lblInfoOp.Text = "Create a New Layout"
        lblInfoOp.Visible = True

        NewLayout()
        EditLayout(True)

        nStep = 1
        SetupPanels()

        On Error Resume Next

        txtName.Enabled = True
        txtName.Focus()

    End Sub

    ''' <summary>
    ''' Hides the wizard buttons and every Panel placed directly on the form, including pnlOpen;
    ''' only pnlappbar is skipped. nStep itself is not changed here.
    ''' </summary>
    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        btnYes.Visible = False
        btnNo.Visible = False
        btnBack.Visible = False

        For Each obj As Control In Me.Controls
            If TypeOf (obj) Is Panel AndAlso obj.Name <> pnlappbar.Name Then
                obj.Visible = False
            End If
        Next

        lblInfoOp.Text = "Select an option"

    End Sub

    ''' <summary>
    ''' ValidatePanel runs first, then the panels are redrawn for whatever nStep is afterwards. Only
    ''' Yes saves: once nStep is above 4 it calls SaveLayout and CheckLayouts, then resets to step 0
    ''' and redraws.
    ''' </summary>
    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click

        ValidatePanel()
        SetupPanels()

        If nStep > 4 Then
            ' Save new layout
            SaveLayout()

            CheckLayouts()

            nStep = 0
            SetupPanels()
        End If
    End Sub

    ''' <summary>
    ''' Performs the same validation and redraw as Yes, but never saves, whatever the step.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ValidatePanel()
        SetupPanels()
    End Sub

    ''' <summary>
    ''' Clears both error labels so messages from the step being left do not carry over. Pressing
    ''' Back at step 0 makes nStep -1, which closes the form instead of redrawing.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click

        lblLayoutError.Text = ""
        lblNetworkError.Text = ""

        nStep -= 1
        If nStep < 0 Then
            CloseForm()
            Exit Sub
        End If
        SetupPanels()

    End Sub


    ''' <summary>
    ''' Hides the confirm pair and sets the bar back to black without touching any files.
    ''' </summary>
    Private Sub btnDeleteCancel_Click(sender As Object, e As EventArgs) Handles btnDeleteCancel.Click
        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False
        pnlappbar.BackColor = Color.Black

        lblInfoOp.Text = "Select an option"
        lblInfoOp.Visible = False

    End Sub

    Private Sub btnDeleteCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnDeleteCancel.MouseEnter
        btnDeleteCancel.BackColor = Color.Red
    End Sub

    Private Sub btnDeleteCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnDeleteCancel.MouseLeave
        btnDeleteCancel.BackColor = Color.Black
    End Sub

    Private Sub btnDeleteConfirm_Click(sender As Object, e As EventArgs) Handles btnDeleteConfirm.Click
        ' For each selected name, removes both the folder of that name and the .ini file beside it
        ' under sLayoutTemplateFolder. For example, selecting "Tower" sends Tower and Tower.ini to
        ' the recycle bin. Each delete has its own Try, so a missing folder does not stop the .ini
        ' delete or the next item.
        If lstLayouts.SelectedItems.Count > 0 Then

            For f As Integer = 0 To lstLayouts.SelectedItems.Count - 1
                ' Remove all files 
                Dim sFolder As String = StripManager.sLayoutTemplateFolder + Path.DirectorySeparatorChar + lstLayouts.SelectedItems(f)
                Try
                    My.Computer.FileSystem.DeleteDirectory(sFolder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As Exception

                End Try

                Dim sFile As String = StripManager.sLayoutTemplateFolder + Path.DirectorySeparatorChar + lstLayouts.SelectedItems(f) + ".ini"
                Try
                    ' FileIO.FileSystem, not My.Computer.FileSystem: on Mono this overload of the My
                    ' proxy deletes a directory of that name, so the .ini stayed behind.
                    FileIO.FileSystem.DeleteFile(sFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As Exception

                End Try
            Next

            ' CheckLayouts runs only after the loop, because the loop keeps reading
            ' lstLayouts.SelectedItems by index.
            CheckLayouts()
        End If

        btnDeleteConfirm.Visible = False
        btnDeleteCancel.Visible = False

        lblInfoOp.Text = "Select an option"
        lblInfoHover.Visible = False

    End Sub

    Private Sub btnDeleteConfirm_MouseEnter(sender As Object, e As EventArgs) Handles btnDeleteConfirm.MouseEnter
        btnDeleteConfirm.BackColor = Color.Green
    End Sub

    Private Sub btnDeleteConfirm_MouseLeave(sender As Object, e As EventArgs) Handles btnDeleteConfirm.MouseLeave
        btnDeleteConfirm.BackColor = Color.Black
    End Sub

    Private Sub btn_MouseEnter(sender As Object, e As EventArgs)
        With CType(sender, Button)
            .BackColor = Color.DodgerBlue
            lblInfoHover.Text = CType(.Tag, String)
            lblInfoHover.Visible = True
        End With
    End Sub

    Private Sub btn_MouseLeave(sender As Object, e As EventArgs)
        With CType(sender, Button)
            .BackColor = Color.Black
            lblInfoHover.Text = ""
            lblInfoHover.Visible = False
        End With
    End Sub

    Private Sub btnApp_MouseEnter(sender As Object, e As EventArgs)
        With CType(sender, Button)
            .BackColor = Color.DodgerBlue
            lblInfoHover.Text = CType(.Tag, String)
            lblInfoHover.Visible = True
        End With
    End Sub

    Private Sub btnApp_MouseLeave(sender As Object, e As EventArgs)
        With CType(sender, Button)
            .BackColor = Color.DarkBlue
            lblInfoHover.Text = ""
            lblInfoHover.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Builds a push-style radio button for bay i of the holder selected in cboHolderId. The flat
    ''' index holder*10+i gives each holder ten slots, so holder 2, bay 3 is index 23. A blank label
    ''' becomes "Bay #i" and a max-strip count of 0 becomes 4, and both defaults are written back to
    ''' the arrays. The button text is the label, a line feed and the count in brackets, for example
    ''' "Bay #3" over "(4)".
    ''' </summary>
    Private Function NewButton(ByVal i As Integer) As RadioButton
        Dim holderIndex As Integer
        Dim btnIndex As Integer

        Dim btn As New RadioButton

        holderIndex = cboHolderId.SelectedIndex
        Dim btnText As String = ""
        btnIndex = holderIndex * 10 + i


        With btn
            .AutoSize = False
            .Appearance = Appearance.Button
            ' Tag holds the bay number as a string; txtLabel_LostFocus reads it back with Val to
            ' rebuild the flat index.
            .Tag = CType(i, String)

            ' Or evaluates both sides, but VB treats a Nothing string as equal to "", so a null
            ' label is handled either way.
            If BayLabels(btnIndex) Is Nothing Or BayLabels(btnIndex) = "" Then BayLabels(btnIndex) = "Bay #" & i

            BayMaxStrips(btnIndex) = IIf(BayMaxStrips(btnIndex) = 0, 4, BayMaxStrips(btnIndex))

            btnText = BayLabels(btnIndex) & vbLf & "(" & BayMaxStrips(btnIndex) & ")"

            .Text = btnText
            .Name = "btnBay" & i
            .Left = 2
            .Width = pnlHolder.Width - 4

            ' The colours come from stored ARGB integers, and a stored 0 gives fully transparent
            ' black.
            .BackColor = Color.FromArgb(BayLabelsBackColor(btnIndex))
            .ForeColor = Color.FromArgb(BayLabelsForeColor(btnIndex))

            .TextAlign = ContentAlignment.MiddleCenter
            ' Each button gets its own Font instance, which SetupBays disposes when it clears the
            ' panel.
            .Font = New Font("Tahoma", 16, FontStyle.Bold)

            AddHandler btn.CheckedChanged, AddressOf BaySelected
        End With

        Return btn

    End Function

    ''' <summary>
    ''' Rebuilds pnlHolder's bay buttons for the selected holder. Old controls are removed from the
    ''' end backwards, each disposed along with its font unless that font is the panel's own, since
    ''' NewButton creates a new Font for every button.
    ''' </summary>
    Private Sub SetupBays()

        Dim scaleheight As Integer

        scaleheight = Screen.PrimaryScreen.Bounds.Height \ picScreen.Height

        For k As Integer = pnlHolder.Controls.Count - 1 To 0 Step -1
            Dim oldCtrl As Control = pnlHolder.Controls(k)
            Dim oldFont As Font = oldCtrl.Font
            oldCtrl.Dispose()
            If oldFont IsNot pnlHolder.Font Then oldFont.Dispose()
        Next
        pnlHolder.Controls.Clear()

        Dim iholder As Integer = cboHolderId.SelectedIndex
        ' With no holder selected (-1), the panel is left empty.
        If iholder < 0 Then Return

        For i As Integer = 0 To nrBays.Value - 1
            pnlHolder.Controls.Add(NewButton(i))
        Next

        Dim ntop As Integer = 0
        ' Gives every button an equal integer share of the panel height; a 400-pixel panel with 3
        ' bays gives 133 each. ntop stays 0, so every Top is 0 here, and PreviewBays, which both
        ' callers run next, does the stacking.
        pnlHolder.Height = picScreen.Height - pnlHolder.Top * 2
        For Each b As RadioButton In pnlHolder.Controls
            b.Height = pnlHolder.Height \ nrBays.Value
            b.Top = ntop * b.Height
        Next

    End Sub

    ''' <summary>
    ''' Scales each bay to the preview picture by the ratio of picScreen's height to the primary
    ''' screen's height. Each bay's height is ((max strips + spacing) * stripH + label height) *
    ''' scaley. With a 1080-pixel screen, a 270-pixel picture, 4 strips, spacing 1, stripH 60 and
    ''' label 30, that is (5*60+30)*0.25 = 82.5, which is stored as 82 (round half to even).
    ''' </summary>
    Private Sub PreviewBays()
        Dim scaley As Single
        Dim ntotHeight As Integer
        Dim i As Integer
        Dim nStopTop As Integer

        scaley = picScreen.Height / Screen.PrimaryScreen.Bounds.Height

        pnlHolder.Top = picScreen.Top + 2

        Dim iHolder As Integer = cboHolderId.SelectedIndex
        If iHolder < 0 Then Return

        Dim ibay As Integer
        ntotHeight = 0
        For i = 0 To nrBays.Value - 1
            ibay = iHolder * 10 + i
            BayMaxStrips(ibay) = IIf(BayMaxStrips(ibay) = 0, 4, BayMaxStrips(ibay))

            ' Get Total Height
            ntotHeight += ((BayMaxStrips(ibay) + nrStripSpacing.Value) * StripManager.stripH + nrLblHeight.Value) * scaley + 2
        Next
        ' The panel height adds 2 pixels per bay, matching the 2-pixel gaps used when stacking the
        ' buttons below.
        pnlHolder.Height = ntotHeight

        i = 0
        ibay = 0
        nStopTop = 2
        ' Controls come back in the order NewButton added them, so the i-th control pairs with bay
        ' i and its array entries.
        For Each b As RadioButton In pnlHolder.Controls

            ibay = iHolder * 10 + i

            b.Height = ((BayMaxStrips(ibay) + nrStripSpacing.Value) * StripManager.stripH + nrLblHeight.Value) * scaley
            b.Top = nStopTop
            nStopTop += b.Height + 2

            i += 1
        Next


    End Sub

    ''' <summary>
    ''' Stores the new bay count for the current holder, rebuilds the buttons, checks only the first
    ''' one (which raises BaySelected) and then rescales the preview.
    ''' </summary>
    Private Sub nrBays_ValueChanged(sender As Object, e As EventArgs) Handles nrBays.ValueChanged
        Dim iHolder As Integer = cboHolderId.SelectedIndex
        If iHolder < 0 Then Exit Sub

        BaysPerHolders(iHolder) = CInt(nrBays.Value)

        SetupBays()
        For Each obj As RadioButton In pnlHolder.Controls
            obj.Checked = True
            Exit For
        Next

        PreviewBays()


    End Sub

    Private Sub cboHolderId_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHolderId.SelectedIndexChanged

        Dim iHolder As Integer = cboHolderId.SelectedIndex

        ' The stored count is raised to at least 1. Assigning nrBays.Value raises ValueChanged
        ' when the value differs, so the bays can be rebuilt there and then again here.
        Dim retVal As Integer = BaysPerHolders(iHolder)
        If retVal < 1 Then retVal = 1
        nrBays.Value = retVal

        SetupBays()
        For Each obj As RadioButton In pnlHolder.Controls
            obj.Checked = True
            Exit For
        Next

        ' Highlights the holder button whose Tag equals the 1-based holder number, so index 0
        ' matches Tag "1", and turns every other button white.
        For Each ctrl As Button In pnlHoldersButton.Controls
            ctrl.BackColor = IIf(ctrl.Tag = (iHolder + 1).ToString, Drawing.Color.LightGreen, Drawing.Color.White)
        Next

        PreviewBays()

    End Sub

    ''' <summary>
    ''' Commits the edited label when the text box loses focus. Only the first checked bay is
    ''' updated; its Tag and the holder give the flat index, and the array, the button text and
    ''' lblBay are all refreshed.
    ''' </summary>
    Private Sub txtLabel_LostFocus(sender As Object, e As EventArgs) Handles txtLabel.LostFocus

        Dim iHolder As Integer = cboHolderId.SelectedIndex
        Dim iBay As Integer
        Dim btnIndex As Integer

        For Each ctrl As RadioButton In pnlHolder.Controls
            If ctrl.Checked Then
                iBay = Val(ctrl.Tag)
                btnIndex = iHolder * 10 + iBay
                BayLabels(btnIndex) = txtLabel.Text
                ctrl.Text = BayLabels(btnIndex) & vbLf & "(" & BayMaxStrips(btnIndex) & ")"
                lblBay.Text = ctrl.Text
                Exit For
            End If
        Next

    End Sub
End Class
