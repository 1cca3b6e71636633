' Edits the text fields of one flight strip template. ShowStrip loads the template image into a
' picture box and turns each TXT or DATA line of its pipe-separated data file into a draggable
' label kept behind that image. Strip_Paint then draws each label's text and marks onto the image.
' Clicks, wheel turns and double-clicks on the image are routed to the label under the pointer,
' which the toolbar, the menus and the edit box then restyle, rewrite or remove. Each change sets
' bStripToSave, and SaveStripData rewrites the file from its kept lines plus one line per label.
' GenerateStripImageFromDatafile renders the same file format straight to a PNG, without any
' labels.
Imports System.IO
Imports System.Text

Partial Public Class frmStripSetupData

  Private sStripPath As String
  Private sStripName As String
  ''' <summary>
  ''' Lines of the data file as last read by SaveStripData; the local of the same name in
  ''' GenerateStripImageFromDatafile hides it there.
  ''' </summary>
  Private sContent() As String
  Private StripBackColor As Color
  Private StripForeColor As Color
  ''' <summary>
  ''' Toolbar font state: UpdateStripFont copies a label's font here, and ChangeStyle replaces it
  ''' with a font rebuilt from the Bold, Italic and Underline buttons.
  ''' </summary>
  Private StripFont As Font
  ''' <summary>
  ''' Set to Tahoma 10 on load; AddText gives it to new labels and Strip_Click resets the toolbar to
  ''' it.
  ''' </summary>
  Private StripDefaultFont As Font
  Private StripDefaultColor As Color
  Private m_MouseIsDown As Boolean = False
  Private DragOggetto As Control = Nothing
  Private Dragged As Boolean = False
  Private _TypesOggettiDragging As New List(Of Type)
  Private LastPos As Point
  Private clickPos As Point
  ''' <summary>
  ''' Set to True around programmatic font and button updates and restored or cleared afterwards.
  ''' </summary>
  Private bEditing As Boolean
  ''' <summary>
  ''' When True, cancelling the edit box removes the selected label instead of keeping it;
  ''' RemoveTextBox clears it on every call.
  ''' </summary>
  Private bInsertingNewText As Boolean
  ''' <summary>
  ''' Maps a placeholder token such as %CSIGN% to its FPLdataItem. Being a SortedList, it keeps the
  ''' keys in sorted order, which sets the order of the menu entries and of the token search in
  ''' LoadStripData.
  ''' </summary>
  Private DataFields As SortedList
  Private sSourceStripFilename As String
  ''' <summary>
  ''' Created in ShowStrip; the labels' form coordinates and the image coordinates differ by its
  ''' Top.
  ''' </summary>
  Private pbStrip As PictureBox
  Private bCuttedForm As Boolean = True
  ''' <summary>
  ''' Converts between the two coordinate systems: labels are placed at file Y plus this value and
  ''' saved at Top minus it.
  ''' </summary>
  Private pbstripDelta As Integer
  ''' <summary>
  ''' The label that the menus, the toolbar and the edit box act on; Nothing when no field is
  ''' chosen.
  ''' </summary>
  Private SelectedLabel As myDragLabel
  ''' <summary>
  ''' Dirty flag; SaveStrip and SaveStripData write nothing while it is False.
  ''' </summary>
  Private bStripToSave As Boolean = False
  Private mapStrip As Bitmap
  ''' <summary>
  ''' True between a press on the tool strip and the next mouse move with the left button up.
  ''' </summary>
  Private MouseIsDown As Boolean = False
  ''' <summary>
  ''' Scratch location reused while the window is being dragged.
  ''' </summary>
  Private Point As New Point
  ''' <summary>
  ''' U and N hold the offset from the window's top-left corner to the pointer at the press, so the
  ''' window follows the pointer without jumping.
  ''' </summary>
  Private U As Integer
  Private N As Integer
  Private _CurrentStrip As String = ""

  ''' <summary>
  ''' frmStripSetupData_Load has no Handles clause, so it is wired here.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
    AddHandler Me.Load, AddressOf frmStripSetupData_Load
  End Sub

  ''' <summary>
  ''' Opens the data file FileName in StripPath over the template image of the same name, so
  ''' "EXAMPLE.tmp" is shown on EXAMPLE.png. The strip sits below the toolbar, which makes
  ''' pbstripDelta the toolbar height.
  ''' </summary>
  Public Sub ShowStrip(ByVal StripPath As String, ByVal FileName As String)
    sStripPath = StripPath
    ' FileName may carry an extension; the image is looked up by the bare name plus sImageFormat.
    sStripName = Path.GetFileNameWithoutExtension(FileName)
    sSourceStripFilename = sStripPath & Path.DirectorySeparatorChar & FileName
    ' The image is copied so the template file is not held open while the form is shown.
    Dim b As New Bitmap(sStripPath & Path.DirectorySeparatorChar & sStripName & "." & sImageFormat)
    pbStrip = New PictureBox
    With pbStrip
      .Name = "pbStrip"
      .Image = New Bitmap(b)
      .SizeMode = PictureBoxSizeMode.AutoSize
      ' Top equals the toolbar height, which becomes pbstripDelta below.
      .Location = New Point(0, ToolStrip1.Height)
    End With
    b.Dispose()
    pbstripDelta = pbStrip.Top
    AddHandler pbStrip.Paint, AddressOf Strip_Paint
    AddHandler pbStrip.Click, AddressOf Strip_Click
    ' Wheel turns over the image are resolved to the label under the pointer in Text_MouseWheel.
    AddHandler pbStrip.MouseWheel, AddressOf Text_MouseWheel
    AddHandler pbStrip.MouseClick, AddressOf Strip_MouseClick
    Me.Controls.Add(pbStrip)
    ' Order matters: the tokens must exist before LoadStripData swaps them for display values, and
    ' the image must be set before GenerateIconFromStrip shrinks it.
    SetupDataItems()
    LoadStripData()
    GenerateIconFromStrip()
    ' thisForm_Paint cuts the window to the wider of the strip and the toolbar plus 50, so the
    ' toolbar keeps its own width and sits at the right, where the close button gets its tab.
    ToolStrip1.Dock = DockStyle.None
    ' Width is the strip or the toolbar plus 50, whichever is larger: a 600 px strip with a 300 px
    ' toolbar gives 600, a 200 px strip gives 350.
    Dim prop As Integer = IIf(pbStrip.Width > ToolStrip1.Width + 50, pbStrip.Width, ToolStrip1.Width + 50)
    ' Right-aligns the toolbar within that width.
    ToolStrip1.Left = prop - ToolStrip1.Width
    Me.ClientSize = New Size(prop, pbStrip.Height + ToolStrip1.Height)
  End Sub

  ''' <summary>
  ''' The labels lie behind the strip, so a click on a drawn field goes to the label under it, as
  ''' Text_MouseWheel does for the wheel; a left click brings it up to be dragged. A right click
  ''' elsewhere opens the menu, and fields added from it are placed at that point.
  ''' </summary>
  Private Sub Strip_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    ' Turns the click from picture box coordinates into form coordinates, where label Bounds live:
    ' with the strip at top 25, a click at (10,5) becomes (10,30).
    Dim pr As New Point(e.X + pbStrip.Left, e.Y + pbStrip.Top)
    ' The first label in Controls order whose bounds hold the point takes the click.
    For Each lbl As myDragLabel In Me.Controls.OfType(Of myDragLabel)()
      If lbl.Bounds.Contains(pr) Then
        ' The event is re-aimed at the label, with coordinates relative to it, so its menu opens
        ' at the click spot.
        Text_Selected(lbl, New MouseEventArgs(e.Button, e.Clicks, pr.X - lbl.Left, pr.Y - lbl.Top, e.Delta))
        Exit Sub
      End If
    Next
    If e.Button = MouseButtons.Right Then
      ' Kept for mnuAddTextHandler, which places the new field at this form point.
      clickPos = pr
      mnuStrip.Show(pbStrip, e.Location)
    End If
  End Sub

  Private Sub frmStripSetupData_Load(ByVal sender As Object, ByVal e As EventArgs)
    ' ShowStrip runs before the form loads and has already set up the data fields listed here.
    LoadContextMenu()
    StripDefaultFont = New Font("Tahoma", 10)
    StripDefaultColor = Color.Black
    ' StripFont starts as the very same object as the default; ChangeStyle later replaces it with
    ' a new Font instead of changing it.
    StripFont = StripDefaultFont
    ' The window has no title bar; it is moved by dragging its tool strip, as the strip editor is.
    AddHandler ToolStrip1.MouseMove, AddressOf Sub_MouseMove
    AddHandler ToolStrip1.MouseDown, AddressOf Sub_MouseDown
  End Sub

  ''' <summary>
  ''' Moves the window so that the pointer keeps the offset (U, N) to its corner that it had at the
  ''' press.
  ''' </summary>
  Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    If e.Button = MouseButtons.Left Then
      If MouseIsDown Then
        ' MousePosition and the form's Location are both in screen coordinates, so no conversion
        ' is needed.
        Point = MousePosition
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
  ''' Example: the pointer at screen (500,300) on a window at (400,250) gives U 100 and N 50.
  ''' </summary>
  Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    MouseIsDown = True
    U = MousePosition.X - Me.Location.X
    N = MousePosition.Y - Me.Location.Y
  End Sub


  ''' <summary>
  ''' Writes pending changes before the picture box and the form are disposed.
  ''' </summary>
  Private Sub frmStripSetupData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    SaveStrip()
    bStripToSave = False
    pbStrip.Dispose()
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' Rebuilds the window region on every paint, using the same width rule as ShowStrip.
  ''' </summary>
  Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
    Dim prop1 As Integer
    Dim prop = IIf(pbStrip.Width > ToolStrip1.Width + 50, pbStrip.Width, ToolStrip1.Width + 50)
    prop1 = pbStrip.Height + ToolStrip1.Height
    ' The old region is disposed only after the new one has been assigned.
    Dim oldRegion As Region = Me.Region
    If bCuttedForm Then
      Dim dim1 As New System.Drawing.Drawing2D.GraphicsPath()

      ' Outline: along the toolbar's lower edge from the left, a slant up to the top before the
      ' close button, across to the right edge, down and back; with width 600, a 24 px toolbar and
      ' a 23 px button, the slant runs from (542,22) to (569,0).
      dim1.StartFigure()
      dim1.AddLine(0, ToolStrip1.Height - 2, prop - tbrClose.Size.Width - 35, ToolStrip1.Height - 2)
      dim1.AddLine(prop - tbrClose.Size.Width - 35, ToolStrip1.Height - 2, prop - tbrClose.Size.Width - 8, 0)
      dim1.AddLine(prop - tbrClose.Size.Width - 2, 0, prop, 0)
      dim1.AddLine(prop, 0, prop, prop1)
      dim1.AddLine(prop, prop1, 0, prop1)
      dim1.CloseFigure()
      Me.Region = New Region(dim1)
      dim1.Dispose()
      'Where Me is the form you're working with.
    Else
      ' Without the cut, the region is the plain client rectangle.
      Dim rect1 As New Rectangle(0, 0, prop, prop1)
      Dim reg1 As New Region(rect1)
      Me.Region = reg1
    End If
    If oldRegion IsNot Nothing Then oldRegion.Dispose()
  End Sub

  ''' <summary>
  ''' Builds the form icon as a 16x16 copy of the strip: the image is squeezed into a 16x11 band
  ''' from y 2, then black lines on the bottom and right and white lines on the top and left give it
  ''' a raised look.
  ''' </summary>
  Private Sub GenerateIconFromStrip()
    Dim bitmap1 As Bitmap = New Bitmap(16, 16)
    Dim graphics1 As Graphics = Graphics.FromImage(bitmap1)
    graphics1.InterpolationMode = Drawing2D.InterpolationMode.High
    graphics1.Clear(Color.Transparent)
    graphics1.DrawImage(pbStrip.Image, 0, 2, 16, 11)
    '3d frame 
    graphics1.DrawLine(Pens.Black, 0, 12, 14, 12)
    graphics1.DrawLine(Pens.Black, 14, 12, 14, 4)

    graphics1.DrawLine(Pens.White, 0, 2, 14, 2)
    graphics1.DrawLine(Pens.White, 0, 2, 0, 12)

    Dim bmp As Bitmap = ResizeImage(bitmap1, New Size(16, 16), False)
    Dim icn As Icon = Icon.FromHandle(bmp.GetHicon)
    Me.Icon = icn
    graphics1.Flush()
    bitmap1.Dispose()
    graphics1.Dispose()
    graphics1 = Nothing
    bitmap1 = Nothing
  End Sub
  ''' <summary>
  ''' Each key is a token as written in a data line's text; its FPLdataItem's Description names it
  ''' in menus and tooltips, and its DisplayValue is shown in place of the token.
  ''' </summary>
  Private Sub SetupDataItems()
    DataFields = New SortedList()
    DataFields.Add("%RADIO%", New FPLdataItem("Radio Call", "RADIO_CALL"))
    DataFields.Add("%CSIGN%", New FPLdataItem("CallSign", "CSIGN"))
    DataFields.Add("%NAME%", New FPLdataItem("Pilot Name", "PILOT_NAME"))
    DataFields.Add("%VID%", New FPLdataItem("Pilot ID", "ID"))
    DataFields.Add("%DEP%", New FPLdataItem("Departure Aerodrome", "DEPT"))
    DataFields.Add("%ARR%", New FPLdataItem("Destination Aerodrome", "DEST"))
    DataFields.Add("%ACFT%", New FPLdataItem("Aircraft Type and Equipment", "ACFT"))
    DataFields.Add("%TYPE%", New FPLdataItem("Flight Rules", "xFR"))
    DataFields.Add("%RVSM%", New FPLdataItem("RVSM Approved", "RVSM"))
    DataFields.Add("%SPD%", New FPLdataItem("Speed", "SPD"))
    DataFields.Add("%SQK%", New FPLdataItem("Squawk", "SQWK"))
    DataFields.Add("%FPLFL%", New FPLdataItem("FL/Altitude (Planned)", "FLEV"))
    DataFields.Add("%FPLDEPTIME%", New FPLdataItem("Departure Time", "ETD"))
    DataFields.Add("%ACFT#2%", New FPLdataItem("Aircraft Type (ICAO)", "ICAO"))
    DataFields.Add("%WAKE%", New FPLdataItem("Wake Category", "WK"))
    DataFields.Add("%SUPADM%", New FPLdataItem("Pilot SUP/ADMIN Status", "SUP"))
    DataFields.Add("%RMK%", New FPLdataItem("Remarks", "REMARKS_FULL"))
    DataFields.Add("%ALTERN%", New FPLdataItem("Alternate Aerodrome", "ALTN"))
    DataFields.Add("%RANK%", New FPLdataItem("Pilot Rank", "RANK"))
    DataFields.Add("%FL%", New FPLdataItem("Current IvAc Tag FL", "FL"))
    DataFields.Add("%FIX%", New FPLdataItem("Current IvAc Tag Fix", "FIX"))

    DataFields.Add("%ROUTE%", New FPLdataItem("Route", "ROUTE_FULL"))
    DataFields.Add("%BEG_ROUTE%", New FPLdataItem("Route (Beginning)", "ROUTE_BEGIN"))
    DataFields.Add("%END_ROUTE%", New FPLdataItem("Route (End)", "ROUTE_END"))
    ' Adds 18 numbered tokens, %ROUTE#1% to %ROUTE#9% and %RMK#1% to %RMK#9%, for 42 keys in all;
    ' the # keeps them out of the main Add menu.
    For i As Integer = 1 To 9
      DataFields.Add("%ROUTE#" & i.ToString & "%", New FPLdataItem("Route piece #" & i, "ROUTE_PART_" & i))
      DataFields.Add("%RMK#" & i.ToString & "%", New FPLdataItem("Remarks piece #" & i, "REMARKS_PART_" & i))
    Next
  End Sub
  ''' <summary>
  ''' Builds three drop-downs from DataFields: keys without # go under mnuTextAdd, %ROUTE#n% keys
  ''' under mnuRTEx and %RMK#n% keys under mnuRMKx. Each item's Tag carries its token, which
  ''' mnuAddTextHandler looks up again.
  ''' </summary>
  Private Sub LoadContextMenu()
    Dim mnuDD As New ToolStripDropDown
    For i As Integer = 0 To DataFields.Count - 1
      If Not DataFields.Keys(i).ToString.IndexOf("#") >= 0 Then
        Dim mnu As New ToolStripMenuItem
        ' The suffix is the DataFields index, and each drop-down uses its own prefix, so the names
        ' do not clash.
        mnu.Name = "mnuADD_" & i.ToString
        Dim rule As FPLdataItem = DataFields.Values(i)
        mnu.Tag = DataFields.Keys(i)
        mnu.Text = rule.Description
        AddHandler mnu.Click, AddressOf mnuAddTextHandler
        mnuDD.Items.Add(mnu)
      End If
    Next
    ' A menu keeps its existing drop-down when no key matched.
    If mnuDD.Items.Count > 0 Then mnuTextAdd.DropDown = mnuDD

    Dim mnuDDr As New ToolStripDropDown
    For i As Integer = 0 To DataFields.Count - 1
      If DataFields.Keys(i).ToString.IndexOf("%ROUTE#") >= 0 Then
        Dim mnu As New ToolStripMenuItem
        mnu.Name = "mnuRTE_" & i.ToString
        Dim rule As FPLdataItem = DataFields.Values(i)
        mnu.Tag = DataFields.Keys(i)
        mnu.Text = rule.Description
        AddHandler mnu.Click, AddressOf mnuAddTextHandler
        mnuDDr.Items.Add(mnu)
      End If
    Next
    If mnuDDr.Items.Count > 0 Then mnuRTEx.DropDown = mnuDDr

    Dim mnuDDm As New ToolStripDropDown
    For i As Integer = 0 To DataFields.Count - 1
      If DataFields.Keys(i).ToString.IndexOf("%RMK#") >= 0 Then
        Dim mnu As New ToolStripMenuItem
        mnu.Name = "mnuRMK_" & i.ToString
        Dim rule As FPLdataItem = DataFields.Values(i)
        mnu.Tag = DataFields.Keys(i)
        mnu.Text = rule.Description
        AddHandler mnu.Click, AddressOf mnuAddTextHandler
        mnuDDm.Items.Add(mnu)
      End If
    Next
    If mnuDDm.Items.Count > 0 Then mnuRMKx.DropDown = mnuDDm

  End Sub
  Private Sub ChangeStyle()
    ' A Boolean converts to -1 (all bits set) or 0, so FontStyle.Bold And True keeps Bold and And
    ' False gives 0; with Bold and Italic checked the style becomes Bold Or Italic.
    StripFont = New Font(StripFont.FontFamily, StripFont.Size, CType((FontStyle.Bold And tbrBold.Checked) Or (FontStyle.Italic And tbrItalic.Checked) Or (FontStyle.Underline And tbrUnderline.Checked), FontStyle))
    ' With no label chosen, only StripFont and the dirty flag change.
    If Not SelectedLabel Is Nothing Then
      SelectedLabel.Font = StripFont
      SelectedLabel.Refresh()
      pbStrip.Refresh()
    End If
    bStripToSave = True
  End Sub

  Private Sub tbrBold_Click(sender As System.Object, e As System.EventArgs) Handles tbrBold.Click, tbrItalic.Click, tbrUnderline.Click
    ChangeStyle()
  End Sub

  Private Sub tbrFont_Click(sender As System.Object, e As System.EventArgs) Handles tbrFont.Click
    If SelectedLabel Is Nothing Then
      Exit Sub
    End If
    FontDialog1.Font = SelectedLabel.Font
    FontDialog1.Color = SelectedLabel.ForeColor
    FontDialog1.ShowColor = True
    FontDialog1.ShowApply = True

    If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      SelectedLabel.Font = FontDialog1.Font
      SelectedLabel.ForeColor = FontDialog1.Color
      ' UpdateStripFont sets the style buttons from the chosen font, and its ChangeStyle call then
      ' reapplies a font rebuilt from those buttons.
      UpdateStripFont(SelectedLabel)
      bStripToSave = True
    End If
  End Sub
  ''' <summary>
  ''' Copies a label's font into StripFont and the three style buttons, then calls ChangeStyle,
  ''' which sets the label's font to one rebuilt from that family, size and those buttons.
  ''' </summary>
  Private Sub UpdateStripFont(ByRef ctrl As myDragLabel)
    Dim f As Font = ctrl.Font
    ' bEditing is forced on while the buttons change and then put back as it was.
    Dim bSavEdit As Boolean = bEditing
    bEditing = True
    StripFont = f
    tbrBold.Checked = StripFont.Bold
    tbrUnderline.Checked = StripFont.Underline
    tbrItalic.Checked = StripFont.Italic
    bEditing = bSavEdit
    ChangeStyle()
  End Sub
  ''' <summary>
  ''' The item's Tag is the token. The new label shows its DisplayValue, takes the Description as
  ''' Scope and tooltip, and keeps the raw token as Content, which SaveStripData writes.
  ''' </summary>
  Private Sub mnuAddTextHandler(ByVal sender As Object, ByVal e As EventArgs)
    Dim mnu As ToolStripMenuItem = sender

    Dim rule As FPLdataItem = DataFields(mnu.Tag)
    AddText(clickPos, rule.DisplayValue, rule.Description, mnu.Tag)
  End Sub

  ''' <summary>
  ''' Emptying the box first sends RemoveTextBox down its blank-text branch, which removes the label
  ''' and saves the file.
  ''' </summary>
  Private Sub mnuTextRemove_Click(sender As System.Object, e As System.EventArgs) Handles mnuTextRemove.Click
    If SelectedLabel Is Nothing Then Exit Sub
    txtEdit.Text = ""
    RemoveTextBox()
  End Sub

  ''' <summary>
  ''' Acts only when a label is chosen; tbrFont_Click does the dialog work.
  ''' </summary>
  Private Sub mnuChgFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChgFont.Click
    If SelectedLabel Is Nothing Then Exit Sub
    tbrFont.PerformClick()
  End Sub
  Private Sub mnuChgFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChgFontColor.Click
    If SelectedLabel Is Nothing Then Exit Sub
    tbrFont.PerformClick()
  End Sub

  Private Sub Strip_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    RepaintStrip(sender, e.Graphics)
  End Sub

  ''' <summary>
  ''' Draws every myDragLabel among the picture box parent's controls onto the picture box surface,
  ''' shifted from form to image coordinates, so what is seen is this painted copy, not the label
  ''' controls.
  ''' </summary>
  Public Sub RepaintStrip(ByVal target As PictureBox, ByVal grx As Graphics)
    For Each ctrl In target.Parent.Controls
      If TypeOf ctrl Is myDragLabel Then
        Dim lbl As myDragLabel = ctrl
        Dim bounds As Rectangle = ctrl.Bounds
        bounds.X = lbl.Left
        ' A label at form top 40 with a delta of 25 is drawn at image y 15.
        bounds.Y = lbl.Top - (pbstripDelta)
        grx.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        grx.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        grx.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Using br As New SolidBrush(lbl.ForeColor)
          grx.DrawString(lbl.Text, lbl.Font, br, bounds.X, bounds.Y)
        End Using
        If lbl.WithCircle Then
          Dim r As Rectangle = bounds
          ' Inflate grows each side: an 80x16 label gets 10 px more on the left and right and 1 px
          ' more on the top and bottom, an ellipse box of 100x18.
          r.Inflate(bounds.Width \ 8, bounds.Height \ 12)
          Using pn As New Pen(lbl.ForeColor, 2)
            grx.DrawEllipse(pn, r)
          End Using
        End If
        If lbl.WithCheckMark Then
          ' Line weight grows by 1 for each 35 px of height: 16 px gives 2, 70 px gives 4.
          Dim CheckMarkThickness As Integer = bounds.Height \ 35 + 2
          Using pn As New Pen(lbl.ForeColor, CheckMarkThickness)
            ' The long stroke runs from the top-right corner to a point a quarter of the height in
            ' and half of it down; the short stroke ends at the same point, starting a third of
            ' the height in and a sixth of it down.
            grx.DrawLine(pn, lbl.Left + lbl.Width, lbl.Top - pbstripDelta, lbl.Left + lbl.Width - bounds.Height \ 4, bounds.Height \ 2 + lbl.Top - pbstripDelta)
            grx.DrawLine(pn, lbl.Left + lbl.Width - bounds.Height \ 3, lbl.Top - pbstripDelta + bounds.Height \ 6, lbl.Left + lbl.Width - bounds.Height \ 4, bounds.Height \ 2 + lbl.Top - pbstripDelta)
          End Using
        End If
        If lbl.WithStrikeout Then
          Dim ThroughLineThickness As Integer = bounds.Height \ 35 + 2
          Using pn As New Pen(lbl.ForeColor, ThroughLineThickness)
            ' A horizontal stroke through half the label's height.
            grx.DrawLine(pn, lbl.Left, lbl.Top - pbstripDelta + lbl.Height \ 2, lbl.Left + lbl.Width, lbl.Top - pbstripDelta + lbl.Height \ 2)
          End Using
        End If
        If lbl.WithDiagonalStrikeout Then
          Dim DiagonalStrikeoutThickness As Integer = bounds.Height \ 35 + 2
          Using pn As New Pen(lbl.ForeColor, DiagonalStrikeoutThickness)
            ' From the bottom-left corner to the top-right corner.
            grx.DrawLine(pn, lbl.Left, lbl.Top - pbstripDelta + lbl.Height, lbl.Left + lbl.Width, lbl.Top - pbstripDelta)
          End Using
        End If
        If lbl.WithCross Then
          Dim CrossThickness As Integer = bounds.Height \ 35 + 2
          Using pn As New Pen(lbl.ForeColor, CrossThickness)
            ' Both diagonals of the label.
            grx.DrawLine(pn, lbl.Left, lbl.Top - pbstripDelta + lbl.Height, lbl.Left + lbl.Width, lbl.Top - pbstripDelta)
            grx.DrawLine(pn, lbl.Left + lbl.Width, lbl.Top - pbstripDelta + lbl.Height, lbl.Left, lbl.Top - pbstripDelta)
          End Using
        End If

      End If
    Next
  End Sub
  ''' <summary>
  ''' Each TXT or DATA line holds four or more |-separated fields: (x,y,w,h), (font string), then
  ''' (color,circle,check,strike,diagonal,cross,…) and the text. All other lines are skipped here.
  ''' </summary>
  Private Sub LoadStripData()
    Dim lines() As String
    Dim stripName As String = sStripName
    Dim dataFile As String = sSourceStripFilename
    pbStrip.BringToFront()

    If FileExists(dataFile) Then
      Dim s As String = File.ReadAllText(dataFile)
      ' Splitting on both CR and LF and dropping empty entries gives one entry per nonblank line,
      ' whether the file uses CRLF or LF.
      lines = s.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
      For i As Integer = 0 To lines.Count - 1
        Dim data = lines(i)
        Dim x() As String = data.Split("|")
        Select Case x(0).ToUpper
          Case "TXT", "DATA" 'ONLY REMOVABLES HAVE MOVABLES
            ' From (12,30,80,16) only 12 and 30 are used here, since AutoSize sizes the label.
            Dim paramsLine As String = x(1).Replace("(", "").Replace(")", "")
            Dim paramsVals() As String = paramsLine.Split(",")
            paramsLine = x(2).Replace("(", "").Replace(")", "")
            Dim Fnt As Font = StripManager.FontConverter.ConvertFromString(paramsLine)
            paramsLine = x(3).Replace("(", "").Replace(")", "")
            Dim aa() As String = paramsLine.Split(",")
            ' Twenty empty slots, so flags missing from a short list read as Val("") = 0, that is
            ' off.
            Dim atemp() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
            aa.CopyTo(atemp, 0)

            ' The text is the rest of the line, "|" included.
            x(4) = String.Join("|", x, 4, x.Length - 4)
            Dim ctrlDragResize As New myDragLabel()
            With ctrlDragResize
              ' Y is moved from image coordinates into form coordinates.
              .Location = New Point(Val(paramsVals(0)), Val(paramsVals(1)) + pbstripDelta)
              .BackColor = Color.White
              .Padding = New Padding(0)
              .Margin = New Padding(0)
              .Text = x(4)
              ToolTip1.SetToolTip(ctrlDragResize, x(4))
              ' Only the first token found, in DataFields key order, is replaced in both the text
              ' and the tooltip.
              For key As Integer = 0 To DataFields.Count - 1
                If x(4).IndexOf(DataFields.Keys(key)) >= 0 Then
                  Dim act As FPLdataItem = DataFields.Values(key)
                  Dim [mod] As String = ToolTip1.GetToolTip(ctrlDragResize)
                  [mod] = [mod].Replace(DataFields.Keys(key), act.Description)
                  ToolTip1.SetToolTip(ctrlDragResize, [mod])
                  .Text = .Text.Replace(DataFields.Keys(key), act.DisplayValue)
                  Exit For
                End If
              Next
              ' "DATA" for data lines and empty for TXT lines; this decides the keyword
              ' SaveStripData writes back.
              .DataOrigin = IIf(x(0).ToUpper = "DATA", "DATA", "")
              .Name = "Lbl_" & i
              .AutoSize = True
              .Font = Fnt
              .BoundedControl = pbStrip
              ' The color is the signed integer that ToArgb wrote.
              .ForeColor = Color.FromArgb(Val(atemp(0)))
              .WithCircle = (Val(atemp(1)) <> 0)
              .WithCheckMark = (Val(atemp(2)) <> 0)
              .WithStrikeout = (Val(atemp(3)) <> 0)
              .WithDiagonalStrikeout = (Val(atemp(4)) <> 0)
              .WithCross = (Val(atemp(5)) <> 0)
              ' Scope is the tooltip, in which the token has been replaced by its description.
              .Scope = ToolTip1.GetToolTip(ctrlDragResize)
              ' Content keeps the raw text, tokens included.
              .Content = x(4)
            End With
            AddHandler ctrlDragResize.MouseClick, AddressOf Text_Selected
            AddHandler ctrlDragResize.DoubleClick, AddressOf EditText
            AddHandler ctrlDragResize.MouseWheel, AddressOf Text_MouseWheel
            AddHandler ctrlDragResize.HasMoved, AddressOf Text_Moved
            Me.Controls.Add(ctrlDragResize)
            ' Sent behind the picture box, so only the painted copy is seen; the image's own
            ' handlers pass clicks and wheel turns on to the label.
            ctrlDragResize.SendToBack()
        End Select
      Next
      pbStrip.BringToFront()
      pbStrip.Invalidate()
    End If
  End Sub
  ''' <summary>
  ''' A right click opens the label menu at the click. A left click marks the label selected, loads
  ''' its style into the toolbar and raises it above the image so it can be dragged.
  ''' </summary>
  Private Sub Text_Selected(ByVal sender As Object, ByVal e As MouseEventArgs)
    Dim sel As myDragLabel = sender
    ' Deselects every other label and pushes it back behind the image.
    RemoveAllSelectedItems(sel)
    SelectedLabel = sel
    Select Case e.Button
      Case Windows.Forms.MouseButtons.Right
        mnuLabel.Show(CType(sel, Control), e.Location)
      Case Windows.Forms.MouseButtons.Left
        sel.Selected = True
        UpdateStripFont(SelectedLabel)
        SelectedLabel = sel
        Dim s As Integer = SelectedLabel.Font.Size
        SelectedLabel.Font = New Font(SelectedLabel.Font.FontFamily, s + Math.Sign(e.Delta), SelectedLabel.Font.Style)
        sel.BringToFront()
        sel.Focus()
        bEditing = False
    End Select
  End Sub
  ''' <summary>
  ''' Finds the target label: over the picture box, the one under the pointer, as in
  ''' Strip_MouseClick; over a label, that label itself.
  ''' </summary>
  Private Sub Text_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
    Dim pr As Point
    SelectedLabel = Nothing
    Debug.Print("Wheel " & sender.name)
    If TypeOf sender Is PictureBox Then
      ' PointToClient of the form turns the screen MousePosition into form coordinates, which
      ' match the labels' Location.
      pr = sender.Parent.PointToClient(MousePosition)
      For Each ctrl As Object In Me.Controls.OfType(Of myDragLabel)()
        Dim br As New Rectangle(CType(ctrl, myDragLabel).Location, CType(ctrl, myDragLabel).Size)
        If br.Contains(pr) Then
          SelectedLabel = CType(ctrl, myDragLabel)
          Exit For
        End If
      Next
    Else
      SelectedLabel = sender
    End If
    ' A wheel turn over bare image changes nothing.
    If SelectedLabel Is Nothing Then Exit Sub

    RemoveAllSelectedItems(SelectedLabel)
    SelectedLabel.Selected = True
    bEditing = True
    bStripToSave = True
    UpdateStripFont(SelectedLabel)
    ' The size is held as a whole number and moves by the sign of Delta, so one notch of 120 adds
    ' one point and -120 removes one.
    Dim s As Integer = SelectedLabel.Font.Size
    SelectedLabel.Font = New Font(SelectedLabel.Font.FontFamily, s + Math.Sign(e.Delta), SelectedLabel.Font.Style)
    bEditing = False
    pbStrip.Invalidate()
  End Sub
  ''' <summary>
  ''' Marks the file for saving once a label has been dragged.
  ''' </summary>
  Private Sub Text_Moved(ByVal sender As Object, ByVal e As EventArgs)
    If sender Is Nothing Then Exit Sub
    Dim sel As myDragLabel = sender
    bStripToSave = True
  End Sub

  ''' <summary>
  ''' Lays txtEdit over the double-clicked label with the same font, color and size, and copies that
  ''' style into the toolbar; the box is read-only, so only Enter or Esc in txtEdit_KeyPress close
  ''' it.
  ''' </summary>
  Private Sub EditText(ByVal sender As Object, ByVal e As EventArgs)
    If sender Is Nothing Then Exit Sub
    bEditing = True
    Dim lbTxt As myDragLabel = sender
    Dim lblTemp As Label = sender
    lbTxt.Selected = True
    RemoveAllSelectedItems(lbTxt)
    SelectedLabel = lbTxt
    Dim g As System.Drawing.Graphics = lbTxt.CreateGraphics
    With txtEdit
      ' Small offsets line the box text up with the label text.
      .Left = lbTxt.Left + 2
      .Top = lbTxt.Top - 1
      .Font = lbTxt.Font
      .Text = lblTemp.Text
      .Size = lbTxt.Size
      .MaxLength = 200
      .ForeColor = lbTxt.ForeColor
      .BackColor = Color.White
      Dim sz = g.MeasureString(lblTemp.Text, lbTxt.Font)
      ' The box is at least as wide as five W characters in the label's font, so short texts stay
      ' readable.
      If (sz.Width < g.MeasureString("WWWWW", lbTxt.Font).Width) Then .Width = g.MeasureString("WWWWW", lbTxt.Font).Width
      .BringToFront()
      .Visible = True
    End With
    StripFont = txtEdit.Font
    tbrBold.Checked = txtEdit.Font.Bold
    tbrItalic.Checked = txtEdit.Font.Italic
    tbrUnderline.Checked = txtEdit.Font.Underline
    ' From here on, errors in this method are ignored.
    On Error Resume Next
    bEditing = False
    ' The label goes behind the image, and the box stays on top.
    lbTxt.SendToBack()
    txtEdit.ReadOnly = True
  End Sub

  ''' <summary>
  ''' Enter (13) writes the box back, saves and clears all selection; Esc (27) closes the box
  ''' without saving.
  ''' </summary>
  Private Sub txtEdit_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEdit.KeyPress
    If Asc(e.KeyChar) = 13 Then
      RemoveTextBox()
      e.Handled = True
      SelectedLabel = Nothing
      pbStrip.Invalidate()
      RemoveAllSelectedItems()
    ElseIf Asc(e.KeyChar) = 27 Then
      RemoveTextBox(False)
      e.Handled = True
    End If

  End Sub
  Private Sub txtEdit_LostFocus(sender As Object, e As System.EventArgs) Handles txtEdit.LostFocus
  End Sub
  ''' <summary>
  ''' Closes the edit box for SelectedLabel. Saving copies the box text, font and color back, or
  ''' removes the label when the text is blank, then marks and saves the file. Cancelling keeps the
  ''' label unchanged unless bInsertingNewText is set, in which case the label is removed.
  ''' </summary>
  Private Sub RemoveTextBox(Optional ByVal bSave As Boolean = True)
    ' TypeOf on Nothing is False, so with no selection only bInsertingNewText is reset.
    If TypeOf SelectedLabel Is myDragLabel Then
      If bSave Then
        If txtEdit.Text.Trim <> "" Then ' continue only if there is something to save
          With SelectedLabel
            .Text = txtEdit.Text
            .Font = txtEdit.Font
            .ForeColor = txtEdit.ForeColor
          End With
          txtEdit.Visible = False
          SelectedLabel.SendToBack()
          SelectedLabel = Nothing
        Else
          Me.Controls.Remove(SelectedLabel)
          txtEdit.Visible = False
          SelectedLabel = Nothing
        End If
        bStripToSave = True
        SaveStrip()
        pbStrip.Invalidate()
        pbStrip.Focus()
      Else
        If bInsertingNewText Then
          Me.Controls.Remove(SelectedLabel)
          txtEdit.Visible = False
          SelectedLabel.SendToBack()
          SelectedLabel = Nothing
          pbStrip.Invalidate()
          pbStrip.Focus()
        Else
          txtEdit.Visible = False
          SelectedLabel.SendToBack()
          SelectedLabel = Nothing
          pbStrip.Invalidate()
          pbStrip.Focus()
        End If
      End If
    End If
    bInsertingNewText = False
  End Sub

  ''' <summary>
  ''' Delete removes the chosen label through the menu handler, but does nothing while the edit box
  ''' is shown.
  ''' </summary>
  Private Sub frmEditStrip_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Delete Then
      If txtEdit.Visible Then
        Exit Sub
      ElseIf Not SelectedLabel Is Nothing Then
        mnuTextRemove.PerformClick()
      End If
    End If
  End Sub


  ''' <summary>
  ''' Creates a label centred vertically on pnt, in form coordinates, with the default font and
  ''' color. An empty Labeltext gives placeholder text and leaves the new label selected; a given
  ''' text leaves nothing selected.
  ''' </summary>
  Private Sub AddText(ByVal pnt As Point, Optional ByVal Labeltext As String = "", Optional ByVal lblScope As String = "", Optional ByVal lblContent As String = "")
    ' A Static local keeps counting across calls, so the added labels get distinct names.
    Static addedCount As Integer
    addedCount = addedCount + 1
    Dim lbl As New myDragLabel
    With lbl
      .Name = "lblAdded_" & addedCount
      .Location = pnt
      .Padding = System.Windows.Forms.Padding.Empty
      .Margin = System.Windows.Forms.Padding.Empty
      .ForeColor = StripDefaultColor
      .BackColor = Color.White
      If Labeltext = "" Then
        .Text = "<enter text>"
      Else
        .Text = Labeltext
      End If
      .Scope = lblScope
      .Content = lblContent
      ' A label becomes a DATA line only when it carries a token as content.
      .DataOrigin = IIf(lblContent <> "", "DATA", "")
      .Margin = New Padding(0)
      .AutoSize = True
      .Font = StripDefaultFont
      .BoundedControl = pbStrip
      .Refresh()
      ' Refresh lets AutoSize set the height before the label is raised by half of it: a 20 px
      ' label placed at y 100 ends at top 90.
      .Top -= lbl.Height \ 2
    End With
    ToolTip1.SetToolTip(lbl, lbl.Scope)
    AddHandler lbl.MouseClick, AddressOf Text_Selected
    AddHandler lbl.DoubleClick, AddressOf EditText
    AddHandler lbl.MouseWheel, AddressOf Text_MouseWheel
    AddHandler lbl.HasMoved, AddressOf Text_Moved
    Me.Controls.Add(lbl)
    pbStrip.Refresh()
    SelectedLabel = lbl
    If Labeltext = "" Then
    Else
      SelectedLabel = Nothing
    End If
    bStripToSave = True

  End Sub
  ''' <summary>
  ''' A click on bare image deselects everything, commits any open edit and resets the toolbar to
  ''' the default font through a throwaway label.
  ''' </summary>
  Private Sub Strip_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    RemoveAllSelectedItems()
    If txtEdit.Visible Then RemoveTextBox()
    SelectedLabel = Nothing
    Dim lbl As New myDragLabel
    lbl.Font = StripDefaultFont
    UpdateStripFont(lbl)
    lbl = Nothing
    sender.Focus()
  End Sub
  ''' <summary>
  ''' Writes only when something has changed, and always clears the flag.
  ''' </summary>
  Private Sub SaveStrip()
    If bStripToSave Then
      SaveStripData()
    End If
    bStripToSave = False
  End Sub

  ''' <summary>
  ''' Rebuilds the data file from its kept lines plus one line per label, in the same format that
  ''' LoadStripData reads.
  ''' </summary>
  Public Sub SaveStripData()
    If Not bStripToSave Then Exit Sub
    Dim stripName As String = sStripName
    Dim stripFileName As String = sSourceStripFilename
    Dim sb As New StringBuilder
    ' Lines starting with @, # or ;, blank lines and the IMG and IMGDATA lines, which this form
    ' draws but does not edit, are copied back. The current labels are written after them.
    sContent = File.ReadAllLines(sSourceStripFilename)
    For Each ln In sContent
      If ln.Trim.StartsWith("@") Then
        sb.Append(ln).AppendLine()
      ElseIf ln.Trim.StartsWith("#") Then
        sb.Append(ln).AppendLine()
      ElseIf ln.Trim = "" Then
        sb.Append(ln).AppendLine()
      ElseIf ln.Trim.StartsWith(";") Then
        sb.Append(ln).AppendLine()
      ElseIf ln.Trim.ToUpper.StartsWith("IMG") Then
        sb.Append(ln).AppendLine()
      End If
    Next
    ' Labels are written in Controls order, which is their z-order.
    For Each ctrl As Object In Me.Controls.OfType(Of myDragLabel)()
      Dim lbl As myDragLabel = ctrl
      Dim sbb As New StringBuilder
      With sbb
        If lbl.DataOrigin <> "" Then
          .Append("DATA|")
        Else
          .Append("TXT|")
        End If
        Dim bounds As Rectangle = ctrl.Bounds
        ' Top is turned back from form into image coordinates: a label at top 40 with a delta of
        ' 25 is saved at 15. Width and height are read only by GenerateStripImageFromDatafile.
        .Append("(" & bounds.Left & "," & bounds.Top - pbstripDelta & "," & bounds.Width & "," & bounds.Height & ")|")
        .Append("(" & StripManager.FontConverter.ConvertToString(lbl.Font) & ")|")
        .Append("(")
        .Append(lbl.ForeColor.ToArgb & ",")
        .Append(IIf(lbl.WithCircle, "1", "0") & ",")
        .Append(IIf(lbl.WithCheckMark, "1", "0") & ",")
        .Append(IIf(lbl.WithStrikeout, "1", "0") & ",")
        .Append(IIf(lbl.WithDiagonalStrikeout, "1", "0") & ",")
        .Append(IIf(lbl.WithCross, "1", "0") & ",")
        ' Three empty slots follow the six values, so a black label with a check mark writes
        ' (-16777216,0,1,0,0,0,,,,).
        .Append(",")
        .Append(",")
        .Append(",")
        .Append(")|")
        ' Content holds the raw text with tokens, not the displayed values.
        .Append(lbl.Content)
      End With
      sb.Append(sbb.ToString).AppendLine()
    Next
    ' Overwrites the source data file.
    File.WriteAllText(stripFileName, sb.ToString)
  End Sub
  ''' <summary>
  ''' Renders a strip to CurrentStrip.IMGfile. The template named by StripType in the session strips
  ''' folder is copied onto a fresh canvas, then every TXT/DATA text with its marks and every
  ''' IMG/IMGDATA picture with its marks is drawn in file order. Without a data file the bare
  ''' template is saved; without the template nothing is written.
  ''' </summary>
  Public Sub GenerateStripImageFromDatafile(ByRef CurrentStrip As myFlightStrip)
    Dim StripType As String = CurrentStrip.StripType
    Dim stripFileName As String = CurrentStrip.DATfile
    Dim strPngFilePath As String = sSessionPath & Path.DirectorySeparatorChar & "strips" & Path.DirectorySeparatorChar & StripType & "." & sImageFormat
    Dim sContent() As String
    If Not FileExists(strPngFilePath) Then Exit Sub

    Dim imginput As Image = Image.FromFile(strPngFilePath)
    ' A 24-bit canvas with no alpha channel, the same size as the template.
    Dim img As New Bitmap(imginput.Width, imginput.Height, Imaging.PixelFormat.Format24bppRgb)
    Dim g As Graphics = Graphics.FromImage(img)

    With g
      .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
      .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
      .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
      .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
      .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
      .DrawImage(imginput, New Rectangle(New Point(0, 0), New Size(imginput.Width, imginput.Height)), 0, 0, imginput.Width, imginput.Height, GraphicsUnit.Pixel)

    End With
    imginput.Dispose()
    If Not FileExists(stripFileName) Then
      img.Save(CurrentStrip.IMGfile, Imaging.ImageFormat.Png)
      imginput.Dispose()
      img.Dispose()
      g.Dispose()
      Exit Sub
    End If
    Dim s As String = File.ReadAllText(stripFileName)
    sContent = s.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
    For i As Integer = 0 To sContent.Count - 1
      Dim data = sContent(i)
      Dim x() As String = data.Split("|")
      Select Case x(0).ToUpper
        Case "TXT", "DATA" 'ONLY REMOVABLES HAVE MOVABLES
          Dim params As String = x(1).Replace("(", "").Replace(")", "")
          Dim paramsVals() As String = params.Split(",")
          params = x(2).Replace("(", "").Replace(")", "")
          Dim Fnt As Font = StripManager.FontConverter.ConvertFromString(params)
          params = x(3).Replace("(", "").Replace(")", "").Replace(" ", "")
          Dim aa() As String = params.Split(",")
          Dim atemp() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
          aa.CopyTo(atemp, 0)
          ' Here positions are image coordinates as stored, and width and height set the box for
          ' the marks.
          Dim Rect = New Rectangle(Val(paramsVals(0)), Val(paramsVals(1)), Val(paramsVals(2)), Val(paramsVals(3)))
          Using txtBrush As New SolidBrush(Color.FromArgb(Val(atemp(0))))
            ' The text is drawn as stored, with tokens left in and "|" characters restored from
            ' the split.
            g.DrawString(String.Join("|", x, 4, x.Length - 4), Fnt, txtBrush, Rect.X, Rect.Y)
          End Using
          Fnt.Dispose()
          If Not Val(atemp(1)) = 0 Then
            Dim r As Rectangle = Rect
            r.Inflate(Rect.Width \ 8, Rect.Height \ 12)
            Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), 2)
              g.DrawEllipse(markPen, r)
            End Using
          End If
          If Not Val(atemp(2)) = 0 Then
            Dim CheckMarkThickness As Integer = Rect.Height \ 35 + 2
            Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), CheckMarkThickness)
              g.DrawLine(markPen, Rect.Left + Rect.Width, Rect.Top, Rect.Left + Rect.Width - Rect.Height \ 4, Rect.Height \ 2 + Rect.Top)
              g.DrawLine(markPen, Rect.Left + Rect.Width - Rect.Height \ 3, Rect.Top + Rect.Height \ 6, Rect.Left + Rect.Width - Rect.Height \ 4, Rect.Height \ 2 + Rect.Top)
            End Using
          End If
          If Not Val(atemp(3)) = 0 Then
            Dim ThroughLineThickness As Integer = Rect.Height \ 35 + 2
            Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), ThroughLineThickness)
              g.DrawLine(markPen, Rect.Left, Rect.Top + Rect.Height \ 2, Rect.Left + Rect.Width, Rect.Top + Rect.Height \ 2)
            End Using
          End If
          If Not Val(atemp(4)) = 0 Then
            Dim DiagonalStrikeoutThickness As Integer = Rect.Height \ 35 + 2
            Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), DiagonalStrikeoutThickness)
              g.DrawLine(markPen, Rect.Left, Rect.Top + Rect.Height, Rect.Left + Rect.Width, Rect.Top)
            End Using
          End If
          If Not Val(atemp(5)) = 0 Then
            Dim CrossThickness As Integer = Rect.Height \ 35 + 2
            Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), CrossThickness)
              g.DrawLine(markPen, Rect.Left, Rect.Top + Rect.Height, Rect.Left + Rect.Width, Rect.Top)
              g.DrawLine(markPen, Rect.Left + Rect.Width, Rect.Top + Rect.Height, Rect.Left, Rect.Top)
            End Using
          End If
        ' Picture lines hold (x,y,w,h), a file name in sImgFolder, and an optional marks group
        ' built like a text line's.
        Case "IMG", "IMGDATA"
          Dim params1 As String = x(1).Replace("(", "").Replace(")", "")
          Dim paramsVals1() As String = params1.Split(",")
          params1 = x(2)

          Dim location As New Point(Val(paramsVals1(0)), Val(paramsVals1(1)))
          Dim width As Integer = Val(paramsVals1(2))
          Dim height As Integer = Val(paramsVals1(3))
          Dim imgFile As String = sImgFolder & Path.DirectorySeparatorChar & params1
          ' A missing picture file is skipped, but its marks are still drawn.
          If FileExists(imgFile) Then
            Dim id As System.Drawing.Image = Drawing.Image.FromFile(imgFile)
            g.DrawImage(id, location.X, location.Y, width, height)
            id.Dispose()
          End If

          ' The marks group is optional on picture lines.
          If x.Count > 3 Then
            params1 = x(3).Replace("(", "").Replace(")", "").Replace(" ", "")
            Dim paramsVals2() As String = params1.Split(",")
            Dim atemp() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
            paramsVals2.CopyTo(atemp, 0)
            Dim rect = New Rectangle(Val(paramsVals1(0)), Val(paramsVals1(1)), Val(paramsVals1(2)), Val(paramsVals1(3)))
            If Not Val(atemp(1)) = 0 Then
              Dim r As Rectangle = rect
              r.Inflate(rect.Width \ 8, rect.Height \ 12)
              Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), 2)
                g.DrawEllipse(markPen, r)
              End Using
            End If
            If Not Val(atemp(2)) = 0 Then
              Dim CheckMarkThickness As Integer = rect.Height \ 35 + 2
              Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), CheckMarkThickness)
                g.DrawLine(markPen, rect.Left + rect.Width, rect.Top, rect.Left + rect.Width - rect.Height \ 4, rect.Height \ 2 + rect.Top)
                g.DrawLine(markPen, rect.Left + rect.Width - rect.Height \ 3, rect.Top + rect.Height \ 6, rect.Left + rect.Width - rect.Height \ 4, rect.Height \ 2 + rect.Top)
              End Using
            End If
            If Not Val(atemp(3)) = 0 Then
              Dim ThroughLineThickness As Integer = rect.Height \ 35 + 2
              Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), ThroughLineThickness)
                g.DrawLine(markPen, rect.Left, rect.Top + rect.Height \ 2, rect.Left + rect.Width, rect.Top + rect.Height \ 2)
              End Using
            End If
            If Not Val(atemp(4)) = 0 Then
              Dim DiagonalStrikeoutThickness As Integer = rect.Height \ 35 + 2
              Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), DiagonalStrikeoutThickness)
                g.DrawLine(markPen, rect.Left, rect.Top + rect.Height, rect.Left + rect.Width, rect.Top)
              End Using
            End If
            If Not Val(atemp(5)) = 0 Then
              Dim CrossThickness As Integer = rect.Height \ 35 + 2
              Using markPen As New Pen(Color.FromArgb(Val(atemp(0))), CrossThickness)
                g.DrawLine(markPen, rect.Left, rect.Top + rect.Height, rect.Left + rect.Width, rect.Top)
                g.DrawLine(markPen, rect.Left + rect.Width, rect.Top + rect.Height, rect.Left, rect.Top)
              End Using
            End If
          End If
      End Select
    Next
    img.Save(CurrentStrip.IMGfile, Imaging.ImageFormat.Png)
    img.Dispose()
    g.Dispose()
  End Sub

  ''' <summary>
  ''' Deselects every label except lblExcept, matched by Name, and pushes each one behind the image;
  ''' unless bExceptSymbols is set, every myDragResizePictureBox is repainted and sent back too.
  ''' </summary>
  Private Sub RemoveAllSelectedItems(Optional ByVal lblExcept As myDragLabel = Nothing, Optional ByVal bExceptSymbols As Boolean = False)
    For Each ctrl In Me.Controls.OfType(Of myDragLabel)()
      Dim skip As Boolean = False
      If Not lblExcept Is Nothing Then
        If ctrl.Name = lblExcept.Name Then skip = True
      End If
      If skip = False Then
        Dim lblRes As myDragLabel
        lblRes = ctrl
        If lblRes.Selected Then
          lblRes.Selected = False
          lblRes.Invalidate()
        End If
        lblRes.SendToBack()
      End If
    Next
    If Not bExceptSymbols Then
      For Each ctrl2 In Me.Controls.OfType(Of myDragResizePictureBox)()
        Dim ps As myDragResizePictureBox
        ps = ctrl2
        ps.Invalidate()
        ps.SendToBack()
      Next
    End If
    pbStrip.Invalidate()
  End Sub

  ''' <summary>
  ''' Closing raises FormClosing, which saves any pending changes.
  ''' </summary>
  Private Sub tbrClose_Click(sender As System.Object, e As System.EventArgs) Handles tbrClose.Click
    Me.Close()
  End Sub
End Class
