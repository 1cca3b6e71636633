' Lets the user edit one flight strip at a time on its template image. ShowStrip saves the strip
' being left and clears its labels, symbols and picture, then builds a fresh picture box, loads
' the strip's data, icon and size, and shows the form. All style input (toolbar toggles, font and
' size combos, colour picker, font dialog) goes through ChangeStyle, which rebuilds StripFont and
' applies it to the edit box and the selected label, then sets bStripToSave. UpdateStripFont works
' the other way: it copies a label's font and symbols into the toolbar, and while it does so
' bEditing keeps ColorChange and FontSizeChange idle. Closing saves the strip, the window position
' and the top-most option.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.IO.MemoryStream
Imports Ionic.Zip


Partial Public Class frmEditStrip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the call sign of the strip on show, which ShowStrip sets each time it switches strips.
    ''' </summary>
    Public Property CurrentStrip() As String
        Get
            Return _CurrentStrip
        End Get
        Set(ByVal value As String)
            _CurrentStrip = value
        End Set
    End Property

#Region "Form Events"

#Region "MOVE FORM"
    ''' <summary>
    ''' The cursor keeps the offset taken at the press. A press at screen (500,300) with the form at
    ''' (400,250) gives U=100 and N=50, so a move to (520,310) puts the form at (420,260).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If MouseIsDown Then
                Point = Windows.Forms.Control.MousePosition
                Point.X = Point.X - U
                Point.Y = Point.Y - N
                Me.Location = Point
            End If
        Else
            ' A move with the button up ends the drag, so only a press on the tool strip starts one.
            MouseIsDown = False
        End If
    End Sub
    ''' <summary>
    ''' Records where inside the form the tool strip was grabbed, so the drag in Sub_MouseMove does
    ''' not jump the corner to the cursor.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MouseIsDown = True
        U = Windows.Forms.Control.MousePosition.X - Me.Location.X
        N = Windows.Forms.Control.MousePosition.Y - Me.Location.Y
    End Sub
#End Region

    Private Sub frmEditStrip_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Runs on the first Show in ShowStrip, once pbStrip exists: SetupControls reads its width.
        knownColorsHashtable = BuildKnownColorsHashtable()
        iniManager = New Org.Mentalis.Files.IniReader(sManagerConfigIni)
        Me.KeyPreview = True
        ' New texts take the default font and colour of the session's layout.
        StripDefaultFont = StringToFont(iniManager.ReadString("Settings", "DefaultFont", FontToString(New Font("Tahoma", 22))))
        StripDefaultColor = Color.FromArgb(iniManager.ReadInteger("Settings", "DefaultFontColor", Color.Black.ToArgb))
        StripFont = StripDefaultFont
        SetupControls()
        AddHandler ToolStrip1.MouseMove, AddressOf Sub_MouseMove
        AddHandler ToolStrip1.MouseDown, AddressOf Sub_MouseDown
        ' Any nonzero value in the Default section turns top-most on; closing writes it back as 0
        ' or 1.
        tbrOnTop.Checked = (iniManager.ReadInteger("Default", "TopMost", 0) <> 0)
        MakeTopMost(Me.Handle, tbrOnTop.Checked)
        ' The "EditStrip" key pairs with SavePosition in FormClosing.
        RestorePosition(Me, ApplicationConfigFilename, "EditStrip")
    End Sub

    ''' <summary>
    ''' Shows the strip for editing, saving first the strip being left.
    ''' </summary>
    Public Sub ShowStrip(which As myFlightStrip)
        ' On the first call no strip has been shown yet, so there is nothing to save.
        If ManagerStrip IsNot Nothing Then SaveStrip()
        ManagerStrip = which
        CurrentStrip = which.CallSign
        ' The labels, symbols and strip picture of the strip being left go.
        txtEdit.Visible = False
        SelectedLabel = Nothing
        SelectedImage = Nothing
        ' ToList takes a snapshot first, because removing controls while enumerating the live
        ' collection would break the loop.
        For Each ctrl As Control In Controls.OfType(Of Control)().Where(Function(c) TypeOf c Is myDragLabel OrElse TypeOf c Is myDragResizePictureBox OrElse c Is pbStrip).ToList()
            Controls.Remove(ctrl)
            ctrl.Dispose()
        Next

        ' The strip is edited on its template image, at full size, just below the toolbar.
        pbstripDelta = ToolStrip1.Height
        pbStrip = New PictureBox
        ' The template is the strip's source file with its extension switched to sImageFormat. The
        ' image is copied into a new Bitmap so the file image can be disposed at once rather than
        ' kept open by the picture box.
        Using skeleton As Image = Image.FromFile(IO.Path.ChangeExtension(which.StripSourcefile, sImageFormat))
            pbStrip.Image = New Bitmap(skeleton)
        End Using
        With pbStrip
            .SizeMode = PictureBoxSizeMode.AutoSize
            .Location = New Point(0, pbstripDelta)
            .ContextMenuStrip = mnuStrip
        End With
        AddHandler pbStrip.Paint, AddressOf Strip_Paint
        AddHandler pbStrip.Click, AddressOf Strip_Click
        AddHandler pbStrip.MouseMove, AddressOf Strip_MouseMove
        AddHandler pbStrip.MouseWheel, AddressOf Text_MouseWheel
        Controls.Add(pbStrip)

        ' These run after pbStrip is added, since the icon is drawn from pbStrip.Image.
        LoadStripData()
        UpdateIvAcFields()
        GenerateIconFromStrip()
        ' The width never drops below 450, the same floor that SetupControls and thisForm_Paint
        ' use. A 300x60 strip under a 25-pixel toolbar gives a 450x85 client area.
        Me.ClientSize = New Size(Math.Max(pbStrip.Width, 450), pbStrip.Height + pbstripDelta)
        Me.Show()
    End Sub

    Private Sub frmEditStrip_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Check if some editing has been done
        bStripToSave = True
        SaveStrip()
        bStripToSave = False

        StripManager.SavePosition(Me, StripManager.ApplicationConfigFilename, "EditStrip")

        ' save option
        iniManager.Write("Default", "TopMost", CInt(Convert.ToInt16(tbrOnTop.Checked)))

        'NOTE: not nice but should be done
        pbStrip.Dispose()

        Me.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Runs once from Load, so whether the combos sit in the toolbar is decided by the first
    ''' strip's width only.
    ''' </summary>
    Private Sub SetupControls()

        cboColor = New myFontColorPickerCombo
        With cboColor
            .FlatStyle = FlatStyle.Flat
            .Enabled = True
            .OrderByHSB = True
            .Width = 200
            .BackColor = Color.White
            .ForeColor = Color.Black
        End With
        ' The colour picker, font combo and size combo each feed a different handler, but all of
        ' them end in ChangeStyle.
        AddHandler cboColor.OnPickedColorChanged, AddressOf ColorChange

        cboFont = New myFontCombo
        With cboFont
            .FlatStyle = FlatStyle.Flat
            .Enabled = True
            .ReloadFonts()
            .Width = 200
        End With
        AddHandler cboFont.SelectedIndexChanged, AddressOf FontSizeChange

        cboFontSize = New ComboBox
        With cboFontSize
            .FlatStyle = FlatStyle.Flat
            .DropDownStyle = ComboBoxStyle.DropDownList
            For i As Integer = 4 To 80
                .Items.Add(CStr(i))
            Next

            .Width = 40
            ' Items start at 4, so index 7 selects 11. The handler is attached only afterwards, so
            ' this initial selection does not run ChangeStyle.
            .SelectedIndex = 7
        End With
        AddHandler cboFontSize.SelectedIndexChanged, AddressOf ChangeStyle

        With lblMousePos
            .Font = New Font("Tahoma", 8, FontStyle.Regular)
            .AutoSize = False
            .Width = 80
            .BackColor = Color.Transparent
            .Text = "Mouse"
        End With

        ' The three combos fit only on a strip at least 450 pixels wide; on narrower strips they
        ' are hidden instead.
        If Not pbStrip.Width < 450 Then

            'Toolbar controls
            ToolStrip1.SuspendLayout()
            'Add backcolor selection
            Dim cboBackColor As New ToolStripControlHost(cboColor)
            cboBackColor.Margin = Padding.Empty
            cboBackColor.Padding = Padding.Empty
            ToolStrip1.Items.Add(cboBackColor)
            ToolStrip1.Items.Add(New ToolStripSeparator)

            'Add font selection
            Dim cboName As New ToolStripControlHost(cboFont)
            cboName.Margin = Padding.Empty
            cboName.Padding = Padding.Empty
            ToolStrip1.Items.Add(cboName)
            ToolStrip1.ResumeLayout(True)
            ToolStrip1.Items.Add(New ToolStripSeparator)


            'Add fontsize
            Dim cboSize As New ToolStripControlHost(cboFontSize)
            cboSize.Margin = Padding.Empty
            cboSize.Padding = Padding.Empty
            ToolStrip1.Items.Add(cboSize)
            ToolStrip1.Items.Add(New ToolStripSeparator)
            ToolStrip1.ResumeLayout()

        Else
            cboColor.Visible = False
            cboFont.Visible = False
            cboFontSize.Visible = False

        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the window region on every paint, using the same 450-pixel minimum width as
    ''' ShowStrip.
    ''' </summary>
    Private Sub thisForm_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


        Dim wW = IIf(pbStrip.Width <= 450, 450, pbStrip.Width)
        Dim wH As Integer = pbStrip.Height + ToolStrip1.Height
        Dim oldRegion As Region = Me.Region

        ' The cut shape runs along the toolbar's bottom edge, slants up just left of the close
        ' button, then follows the top, right and bottom edges. This removes the area above the
        ' toolbar left of that point. GraphicsPath joins each added line to the one before it.
        If bCuttedForm Then
            Dim FmPath As New GraphicsPath
            FmPath.StartFigure()
            FmPath.AddLine(0, ToolStrip1.Height - 2, wW - tbrClose.Size.Width - 35, ToolStrip1.Height - 2)
            FmPath.AddLine(wW - tbrClose.Size.Width - 35, ToolStrip1.Height - 2, wW - tbrClose.Size.Width - 8, 0)
            ' Up
            FmPath.AddLine(wW - tbrClose.Size.Width - 2, 0, wW, 0)
            ' Right
            FmPath.AddLine(wW, 0, wW, wH)
            ' Down 
            FmPath.AddLine(wW, wH, 0, wH)
            ' Left
            FmPath.CloseFigure()
            Me.Region = New Region(FmPath)
            FmPath.Dispose()
        Else
            Dim rct As New Rectangle(0, 0, wW, wH)
            Dim Rgn As New Region(rct)
            Me.Region = Rgn
        End If
        ' The region being replaced is disposed only after the new one is in place.
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
    End Sub

    ''' <summary>
    ''' The strip image is squeezed to 16x11 at y=2 with black lower and right edges and white upper
    ''' and left edges, giving a raised look, and is then turned into the window icon.
    ''' </summary>
    Private Sub GenerateIconFromStrip()
        Dim ico As Icon
        Dim bmp16 As New Bitmap(16, 16)
        Dim g16 As Graphics = Graphics.FromImage(bmp16)
        Dim bmp16_resized As Bitmap

        g16.InterpolationMode = InterpolationMode.High
        g16.Clear(Color.Transparent)
        g16.DrawImage(pbStrip.Image, 0, 2, 16, 11)
        g16.DrawLine(Pens.Black, 0, 12, 14, 12) ' Down
        g16.DrawLine(Pens.Black, 14, 12, 14, 4) ' Right
        g16.DrawLine(Pens.White, 0, 2, 14, 2) ' Up
        g16.DrawLine(Pens.White, 0, 2, 0, 12) ' Left

        bmp16_resized = ResizeImage(bmp16, New Size(16, 16), False)
        ico = Icon.FromHandle(bmp16_resized.GetHicon)
        Me.Icon = ico

        g16.Flush()
        bmp16.Dispose()
        g16.Dispose()
        g16 = Nothing
        bmp16 = Nothing

    End Sub

    Private Sub ChangeStyle()

        Dim TmpFont As System.Drawing.Font = StripFont
        ' In VB, CInt(True) is -1 with all bits set, so And keeps the flag, while False is 0 and
        ' drops it. Bold and Italic checked give 1 Or 2 = 3.
        Dim TmpStyle As FontStyle = (FontStyle.Bold And CInt(tbrBold.Checked)) Or (FontStyle.Italic And CInt(tbrItalic.Checked)) Or (FontStyle.Underline And CInt(tbrUnderline.Checked)) Or (FontStyle.Strikeout And CInt(tbrStriked.Checked))
        Dim TmpName As FontFamily = TmpFont.FontFamily
        Dim TmpSize As Single = TmpFont.Size

        ' The family is replaced only when the font combo shows a different name, and the size
        ' always comes from the size combo through Val.
        If TmpFont.Name <> cboFont.Text Then
            TmpName = New FontFamily(cboFont.Text)
        End If

        If TmpSize <> Val(cboFontSize.Text) Then
            TmpSize = Val(cboFontSize.Text)
        End If

        StripFont = New Font(TmpName, TmpSize, TmpStyle)


        ' The box only grows to fit the text measured in the new font, then moves back inside the
        ' strip picture. A 30-high box at top 80 on a strip ending at 100 moves to top 70.
        If txtEdit.Visible Then
            ' resize textbox if needed (in case of bigger font)
            Dim g As Graphics = Me.CreateGraphics
            Dim sf As SizeF = g.MeasureString(txtEdit.Text, StripFont)
            If txtEdit.Height < sf.Height Then
                txtEdit.Height = sf.Height
            End If
            If txtEdit.Width < sf.Width Then
                txtEdit.Width = sf.Width
            End If
            If txtEdit.Top + txtEdit.Height > pbStrip.Height + pbStrip.Top Then
                txtEdit.Top = pbStrip.Height + pbStrip.Top - txtEdit.Height
            End If
            If txtEdit.Left + txtEdit.Width > pbStrip.Width + pbStrip.Left Then
                txtEdit.Left = pbStrip.Width + pbStrip.Left - txtEdit.Width
            End If
            g.Dispose()
        End If
        ' update TextBox Font
        txtEdit.Font = StripFont

        ' The selected label takes its colour from the edit box and its four symbol flags from the
        ' toolbar toggles.
        If Not SelectedLabel Is Nothing Then
            SelectedLabel.Font = txtEdit.Font
            SelectedLabel.ForeColor = txtEdit.ForeColor

            SelectedLabel.WithCheckMark = tbrChecked.Checked
            SelectedLabel.WithCircle = tbrCircle.Checked
            SelectedLabel.WithDiagonalStrikeout = tbrDiagonal.Checked
            SelectedLabel.WithCross = tbrCross.Checked
            SelectedLabel.Refresh()
            pbStrip.Refresh()
        End If

        bStripToSave = True

    End Sub

    Private Sub tbrOnTop_Click(sender As System.Object, e As System.EventArgs) Handles tbrOnTop.Click
        ' The checked state is flipped here and then applied to the window handle.
        tbrOnTop.Checked = Not tbrOnTop.Checked

        MakeTopMost(Me.Handle, (tbrOnTop.CheckState = CheckState.Checked))
    End Sub

    ''' <summary>
    ''' Every style and symbol toggle shares ChangeStyle, which reads all of them at once.
    ''' </summary>
    Private Sub tbrBold_Click(sender As System.Object, e As System.EventArgs) Handles tbrStriked.Click, tbrBold.Click, tbrUnderline.Click, tbrItalic.Click, tbrChecked.Click, tbrCircle.Click, tbrDiagonal.Click, tbrCross.Click
        ChangeStyle()
    End Sub

    ''' <summary>
    ''' The dialog opens on the current font and picked colour. On OK, a throwaway label carries the
    ''' chosen font into UpdateStripFont, while the colour goes straight to the edit box.
    ''' </summary>
    Private Sub tbrFont_Click(sender As System.Object, e As System.EventArgs) Handles tbrFont.Click
        Dim lbl As myDragLabel

        If Not StripFont Is Nothing Then
            FontDialog1.Font = StripFont
            FontDialog1.Color = cboColor.PickedColor
        Else
            FontDialog1.Font = Nothing
        End If

        FontDialog1.ShowColor = True
        FontDialog1.ShowApply = True

        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbl = New myDragLabel
            lbl.Font = FontDialog1.Font
            txtEdit.ForeColor = FontDialog1.Color
            UpdateStripFont(lbl)
            lbl = Nothing
            bStripToSave = True
        End If
    End Sub

    Private Sub UpdateStripFont(ByRef ctrl As myDragLabel)
        Dim wasEditing As Boolean
        Dim fnt As System.Drawing.Font = ctrl.Font

        ' The previous value is restored at the end, so a nested call does not clear an outer
        ' bEditing.
        wasEditing = bEditing
        bEditing = True

        ' The edit box is the source of the style that ChangeStyle gives the selected label, also
        ' when the size combo set below runs it, so it takes that label's own colour first. A
        ' throwaway label (font dialog, strip click) carries only a font.
        If ctrl Is SelectedLabel Then txtEdit.ForeColor = ctrl.ForeColor
        StripFont = fnt
        tbrBold.Checked = StripFont.Bold
        tbrUnderline.Checked = StripFont.Underline
        tbrStriked.Checked = StripFont.Strikeout
        tbrItalic.Checked = StripFont.Italic

        ' Any exception from setting the combos is ignored, and the symbol toggles below are still
        ' updated.
        Try
            cboFont.Text = StripFont.FontFamily.Name
            cboFontSize.Text = CStr(StripFont.Size)
        Catch ex As Exception
        End Try

        tbrChecked.Checked = ctrl.WithCheckMark
        tbrCircle.Checked = ctrl.WithCircle
        tbrDiagonal.Checked = ctrl.WithDiagonalStrikeout
        tbrCross.Checked = ctrl.WithCross

        bEditing = wasEditing

        ' Restyling is applied at once only while a text is being edited.
        If txtEdit.Visible Then ChangeStyle()
    End Sub

    ''' <summary>
    ''' Ignored while UpdateStripFont fills the toolbar. Otherwise it sets the edit box colour from
    ''' the picked colour's name, gives focus back to the strip, and restyles.
    ''' </summary>
    Private Sub ColorChange()
        If Not bEditing Then
            txtEdit.ForeColor = Color.FromName(cboColor.PickedColor.Name)
            pbStrip.Focus()
            ChangeStyle()
        End If
    End Sub

    Private Sub FontSizeChange()
        If Not bEditing Then
            If Not StripFont Is Nothing Then
                ' Builds the font from the combos alone with the regular style; ChangeStyle then
                ' reapplies the toolbar's style flags.
                StripFont = New Font(New FontFamily(cboFont.Text), Val(cboFontSize.Text))
                ChangeStyle()
                pbStrip.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts with the six IvAc items hidden. The clear-to items appear only while IvAc runs, and
    ''' the add/new pairs appear only when its data for this call sign has a non-empty level or
    ''' waypoint.
    ''' </summary>
    Private Sub mnuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuStrip.Opening
        Dim mgr As frmManager
        Dim trafficData As InterfaceIvAc.InOutData = Nothing
        Dim sWaypoint As String
        Dim sFlightLevel As String

        mnuAddIvAcFL.Visible = False
        mnuNewIvAcFL.Visible = False
        mnuNewIvAcWaypoint.Visible = False
        mnuAddIvAcWaypoint.Visible = False
        mnuIvAcClearToFIX.Visible = False
        mnuIvAcClearToFL.Visible = False
        ' Texts and symbols added from the menu go where the strip was right-clicked.
        clickPos = PointToClient(Control.MousePosition)

        mgr = thisManager()

        ' Without a manager, or without its IvAc link, every IvAc item stays hidden.
        If mgr Is Nothing Then
        Else
            If IsNothing(mgr.IvAc) Then
                Exit Sub
            End If

            If mgr.IvAc.Running Then
                mnuIvAcClearToFIX.Visible = True
                mnuIvAcClearToFL.Visible = True
                ' Data is refreshed before the lookup so the menu reflects the current traffic for
                ' the strip's call sign.
                mgr.IvAc.RefreshData()
                trafficData = mgr.IvAc.SelectedTraffic(ManagerStrip.CallSign)
            End If

            If Not IsNothing(trafficData) Then
                sFlightLevel = trafficData.FlightLevel
                If sFlightLevel <> "" Then
                    mnuAddIvAcFL.Visible = True
                    mnuNewIvAcFL.Visible = True
                End If

                sWaypoint = trafficData.Waypoint
                If sWaypoint <> "" Then
                    mnuAddIvAcWaypoint.Visible = True
                    mnuNewIvAcWaypoint.Visible = True
                End If
            End If

            trafficData = Nothing
            mgr = Nothing
        End If
    End Sub

End Class
