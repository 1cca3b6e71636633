Partial Class frmEditStrip
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditStrip))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbrOnTop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrRemoveStrip = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblMousePos = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFont = New System.Windows.Forms.ToolStripButton()
        Me.tbrSepFont = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrBold = New System.Windows.Forms.ToolStripButton()
        Me.tbrItalic = New System.Windows.Forms.ToolStripButton()
        Me.tbrUnderline = New System.Windows.Forms.ToolStripButton()
        Me.tbrStriked = New System.Windows.Forms.ToolStripButton()
        Me.tbrChecked = New System.Windows.Forms.ToolStripButton()
        Me.tbrCircle = New System.Windows.Forms.ToolStripButton()
        Me.tbrDiagonal = New System.Windows.Forms.ToolStripButton()
        Me.tbrCross = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrClose = New System.Windows.Forms.ToolStripButton()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.txtEdit = New System.Windows.Forms.TextBox()
        Me.mnuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTextAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIvAcClearToFIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddIvAcWaypoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImgAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddUTCTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddMinutes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAddFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIvAcClearToFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddIvAcFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefreshData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTextEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditRoute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNextFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewIvAcFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewIvAcWaypoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChgFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChgFontColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTextAddSign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextAddCircle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextAddCheckMark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextAddStrikeout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextAddDiagonalStrikeout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextAddCross = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextRemoveAttributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuImgRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImgAttrib = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgAttrCircle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgAttrCheckmark = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgAttrStrikeout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgAttrDiagonal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgAttrCross = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImgAttrRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.mnuStrip.SuspendLayout()
        Me.mnuLabel.SuspendLayout()
        Me.mnuImage.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrOnTop, Me.ToolStripSeparator10, Me.tbrRemoveStrip, Me.ToolStripSeparator12, Me.lblMousePos, Me.ToolStripSeparator1, Me.tbrFont, Me.tbrSepFont, Me.tbrBold, Me.tbrItalic, Me.tbrUnderline, Me.tbrStriked, Me.tbrChecked, Me.tbrCircle, Me.tbrDiagonal, Me.tbrCross, Me.ToolStripSeparator3, Me.tbrClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(377, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbrOnTop
        '
        Me.tbrOnTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrOnTop.Image = CType(resources.GetObject("tbrOnTop.Image"), System.Drawing.Image)
        Me.tbrOnTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrOnTop.Name = "tbrOnTop"
        Me.tbrOnTop.Size = New System.Drawing.Size(23, 22)
        Me.tbrOnTop.Text = "ToolStripButton1"
        Me.tbrOnTop.ToolTipText = "Window On Top"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'tbrRemoveStrip
        '
        Me.tbrRemoveStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrRemoveStrip.Image = CType(resources.GetObject("tbrRemoveStrip.Image"), System.Drawing.Image)
        Me.tbrRemoveStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRemoveStrip.Name = "tbrRemoveStrip"
        Me.tbrRemoveStrip.Size = New System.Drawing.Size(23, 22)
        Me.tbrRemoveStrip.Text = "Delete Strip"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'lblMousePos
        '
        Me.lblMousePos.BackColor = System.Drawing.Color.Transparent
        Me.lblMousePos.Name = "lblMousePos"
        Me.lblMousePos.Size = New System.Drawing.Size(55, 22)
        Me.lblMousePos.Text = "MousePos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrFont
        '
        Me.tbrFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFont.Image = CType(resources.GetObject("tbrFont.Image"), System.Drawing.Image)
        Me.tbrFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFont.Name = "tbrFont"
        Me.tbrFont.Size = New System.Drawing.Size(23, 22)
        Me.tbrFont.Text = "Font"
        Me.tbrFont.ToolTipText = "Change Font"
        '
        'tbrSepFont
        '
        Me.tbrSepFont.Name = "tbrSepFont"
        Me.tbrSepFont.Size = New System.Drawing.Size(6, 25)
        '
        'tbrBold
        '
        Me.tbrBold.CheckOnClick = True
        Me.tbrBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrBold.Image = CType(resources.GetObject("tbrBold.Image"), System.Drawing.Image)
        Me.tbrBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrBold.Name = "tbrBold"
        Me.tbrBold.Size = New System.Drawing.Size(23, 22)
        Me.tbrBold.Text = "Bold"
        '
        'tbrItalic
        '
        Me.tbrItalic.CheckOnClick = True
        Me.tbrItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrItalic.Image = CType(resources.GetObject("tbrItalic.Image"), System.Drawing.Image)
        Me.tbrItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrItalic.Name = "tbrItalic"
        Me.tbrItalic.Size = New System.Drawing.Size(23, 22)
        Me.tbrItalic.Text = "Italic"
        '
        'tbrUnderline
        '
        Me.tbrUnderline.CheckOnClick = True
        Me.tbrUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrUnderline.Image = CType(resources.GetObject("tbrUnderline.Image"), System.Drawing.Image)
        Me.tbrUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrUnderline.Name = "tbrUnderline"
        Me.tbrUnderline.Size = New System.Drawing.Size(23, 22)
        Me.tbrUnderline.Text = "Underline"
        '
        'tbrStriked
        '
        Me.tbrStriked.CheckOnClick = True
        Me.tbrStriked.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrStriked.Font = New System.Drawing.Font("Times New Roman", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Strikeout), System.Drawing.FontStyle))
        Me.tbrStriked.Image = CType(resources.GetObject("tbrStriked.Image"), System.Drawing.Image)
        Me.tbrStriked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrStriked.Name = "tbrStriked"
        Me.tbrStriked.Size = New System.Drawing.Size(23, 22)
        Me.tbrStriked.Text = "StrikeThrough"
        '
        'tbrChecked
        '
        Me.tbrChecked.CheckOnClick = True
        Me.tbrChecked.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChecked.Image = CType(resources.GetObject("tbrChecked.Image"), System.Drawing.Image)
        Me.tbrChecked.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChecked.Name = "tbrChecked"
        Me.tbrChecked.Size = New System.Drawing.Size(23, 22)
        Me.tbrChecked.Text = "Checked"
        '
        'tbrCircle
        '
        Me.tbrCircle.CheckOnClick = True
        Me.tbrCircle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrCircle.Image = CType(resources.GetObject("tbrCircle.Image"), System.Drawing.Image)
        Me.tbrCircle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrCircle.Name = "tbrCircle"
        Me.tbrCircle.Size = New System.Drawing.Size(23, 22)
        Me.tbrCircle.Text = "Circled"
        '
        'tbrDiagonal
        '
        Me.tbrDiagonal.CheckOnClick = True
        Me.tbrDiagonal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrDiagonal.Image = CType(resources.GetObject("tbrDiagonal.Image"), System.Drawing.Image)
        Me.tbrDiagonal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrDiagonal.Name = "tbrDiagonal"
        Me.tbrDiagonal.Size = New System.Drawing.Size(23, 22)
        Me.tbrDiagonal.Text = "Diagonal Strikeout"
        '
        'tbrCross
        '
        Me.tbrCross.CheckOnClick = True
        Me.tbrCross.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrCross.Image = CType(resources.GetObject("tbrCross.Image"), System.Drawing.Image)
        Me.tbrCross.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrCross.Name = "tbrCross"
        Me.tbrCross.Size = New System.Drawing.Size(23, 22)
        Me.tbrCross.Text = "Cross"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbrClose
        '
        Me.tbrClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrClose.Image = CType(resources.GetObject("tbrClose.Image"), System.Drawing.Image)
        Me.tbrClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrClose.Name = "tbrClose"
        Me.tbrClose.Size = New System.Drawing.Size(23, 22)
        Me.tbrClose.Text = "Close "
        Me.tbrClose.ToolTipText = "Close Strip"
        '
        'txtEdit
        '
        Me.txtEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEdit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEdit.Location = New System.Drawing.Point(71, 55)
        Me.txtEdit.MaxLength = 100
        Me.txtEdit.Name = "txtEdit"
        Me.txtEdit.Size = New System.Drawing.Size(54, 20)
        Me.txtEdit.TabIndex = 4
        Me.txtEdit.Visible = False
        '
        'mnuStrip
        '
        Me.mnuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextAdd, Me.mnuIvAcClearToFIX, Me.mnuAddIvAcWaypoint, Me.ToolStripSeparator4, Me.mnuImgAdd, Me.ToolStripSeparator6, Me.mnuAddTime, Me.mnuAddUTCTime, Me.mnuAddMinutes, Me.ToolStripSeparator9, Me.mnuAddFL, Me.mnuIvAcClearToFL, Me.mnuAddIvAcFL, Me.ToolStripSeparator5, Me.mnuReset, Me.mnuRefreshData, Me.ToolStripSeparator13, Me.mnuDeleteStrip})
        Me.mnuStrip.Name = "ContextMenuStrip1"
        Me.mnuStrip.Size = New System.Drawing.Size(184, 320)
        '
        'mnuTextAdd
        '
        Me.mnuTextAdd.Image = CType(resources.GetObject("mnuTextAdd.Image"), System.Drawing.Image)
        Me.mnuTextAdd.Name = "mnuTextAdd"
        Me.mnuTextAdd.Size = New System.Drawing.Size(183, 22)
        Me.mnuTextAdd.Text = "Add Text"
        '
        'mnuIvAcClearToFIX
        '
        Me.mnuIvAcClearToFIX.Image = CType(resources.GetObject("mnuIvAcClearToFIX.Image"), System.Drawing.Image)
        Me.mnuIvAcClearToFIX.Name = "mnuIvAcClearToFIX"
        Me.mnuIvAcClearToFIX.Size = New System.Drawing.Size(183, 22)
        Me.mnuIvAcClearToFIX.Text = "Cleared To FIX"
        '
        'mnuAddIvAcWaypoint
        '
        Me.mnuAddIvAcWaypoint.Image = CType(resources.GetObject("mnuAddIvAcWaypoint.Image"), System.Drawing.Image)
        Me.mnuAddIvAcWaypoint.Name = "mnuAddIvAcWaypoint"
        Me.mnuAddIvAcWaypoint.Size = New System.Drawing.Size(183, 22)
        Me.mnuAddIvAcWaypoint.Text = "Add IvAc Waypoint"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(180, 6)
        '
        'mnuImgAdd
        '
        Me.mnuImgAdd.Image = CType(resources.GetObject("mnuImgAdd.Image"), System.Drawing.Image)
        Me.mnuImgAdd.Name = "mnuImgAdd"
        Me.mnuImgAdd.Size = New System.Drawing.Size(183, 22)
        Me.mnuImgAdd.Text = "Add Symbol"
        Me.mnuImgAdd.ToolTipText = "Add Symbol"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(180, 6)
        '
        'mnuAddTime
        '
        Me.mnuAddTime.Image = CType(resources.GetObject("mnuAddTime.Image"), System.Drawing.Image)
        Me.mnuAddTime.Name = "mnuAddTime"
        Me.mnuAddTime.Size = New System.Drawing.Size(183, 22)
        Me.mnuAddTime.Text = "Add Local Time"
        '
        'mnuAddUTCTime
        '
        Me.mnuAddUTCTime.Image = CType(resources.GetObject("mnuAddUTCTime.Image"), System.Drawing.Image)
        Me.mnuAddUTCTime.Name = "mnuAddUTCTime"
        Me.mnuAddUTCTime.Size = New System.Drawing.Size(183, 22)
        Me.mnuAddUTCTime.Text = "Add UTC Time"
        '
        'mnuAddMinutes
        '
        Me.mnuAddMinutes.Image = CType(resources.GetObject("mnuAddMinutes.Image"), System.Drawing.Image)
        Me.mnuAddMinutes.Name = "mnuAddMinutes"
        Me.mnuAddMinutes.Size = New System.Drawing.Size(183, 22)
        Me.mnuAddMinutes.Text = "Add Minutes"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(180, 6)
        '
        'mnuAddFL
        '
        Me.mnuAddFL.Image = CType(resources.GetObject("mnuAddFL.Image"), System.Drawing.Image)
        Me.mnuAddFL.Name = "mnuAddFL"
        Me.mnuAddFL.Size = New System.Drawing.Size(183, 22)
        Me.mnuAddFL.Text = "Add Flight Level"
        '
        'mnuIvAcClearToFL
        '
        Me.mnuIvAcClearToFL.Image = CType(resources.GetObject("mnuIvAcClearToFL.Image"), System.Drawing.Image)
        Me.mnuIvAcClearToFL.Name = "mnuIvAcClearToFL"
        Me.mnuIvAcClearToFL.Size = New System.Drawing.Size(183, 22)
        Me.mnuIvAcClearToFL.Text = "Cleared To FL"
        '
        'mnuAddIvAcFL
        '
        Me.mnuAddIvAcFL.Image = CType(resources.GetObject("mnuAddIvAcFL.Image"), System.Drawing.Image)
        Me.mnuAddIvAcFL.Name = "mnuAddIvAcFL"
        Me.mnuAddIvAcFL.Size = New System.Drawing.Size(183, 22)
        Me.mnuAddIvAcFL.Text = "Add IvAc FlightLevel"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(180, 6)
        '
        'mnuReset
        '
        Me.mnuReset.Image = CType(resources.GetObject("mnuReset.Image"), System.Drawing.Image)
        Me.mnuReset.Name = "mnuReset"
        Me.mnuReset.Size = New System.Drawing.Size(183, 22)
        Me.mnuReset.Text = "Reset Strip"
        '
        'mnuRefreshData
        '
        Me.mnuRefreshData.Image = CType(resources.GetObject("mnuRefreshData.Image"), System.Drawing.Image)
        Me.mnuRefreshData.Name = "mnuRefreshData"
        Me.mnuRefreshData.Size = New System.Drawing.Size(183, 22)
        Me.mnuRefreshData.Text = "Refresh Data"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(180, 6)
        '
        'mnuDeleteStrip
        '
        Me.mnuDeleteStrip.Image = CType(resources.GetObject("mnuDeleteStrip.Image"), System.Drawing.Image)
        Me.mnuDeleteStrip.Name = "mnuDeleteStrip"
        Me.mnuDeleteStrip.Size = New System.Drawing.Size(183, 22)
        Me.mnuDeleteStrip.Text = "Remove Strip"
        '
        'mnuLabel
        '
        Me.mnuLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextEdit, Me.mnuEditRoute, Me.mnuNextFL, Me.mnuNewIvAcFL, Me.mnuNewIvAcWaypoint, Me.mnuTextRemove, Me.ToolStripSeparator7, Me.mnuChgFont, Me.mnuChgFontColor, Me.ToolStripSeparator8, Me.mnuTextAddSign, Me.mnuTextRemoveAttributes})
        Me.mnuLabel.Name = "ContextMenuStrip1"
        Me.mnuLabel.ShowCheckMargin = True
        Me.mnuLabel.Size = New System.Drawing.Size(203, 236)
        '
        'mnuTextEdit
        '
        Me.mnuTextEdit.Image = CType(resources.GetObject("mnuTextEdit.Image"), System.Drawing.Image)
        Me.mnuTextEdit.Name = "mnuTextEdit"
        Me.mnuTextEdit.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextEdit.Text = "Edit text"
        '
        'mnuEditRoute
        '
        Me.mnuEditRoute.Image = CType(resources.GetObject("mnuEditRoute.Image"), System.Drawing.Image)
        Me.mnuEditRoute.Name = "mnuEditRoute"
        Me.mnuEditRoute.Size = New System.Drawing.Size(202, 22)
        Me.mnuEditRoute.Text = "Edit Route"
        '
        'mnuNextFL
        '
        Me.mnuNextFL.Image = CType(resources.GetObject("mnuNextFL.Image"), System.Drawing.Image)
        Me.mnuNextFL.Name = "mnuNextFL"
        Me.mnuNextFL.Size = New System.Drawing.Size(202, 22)
        Me.mnuNextFL.Text = "New Flight Level"
        '
        'mnuNewIvAcFL
        '
        Me.mnuNewIvAcFL.Image = CType(resources.GetObject("mnuNewIvAcFL.Image"), System.Drawing.Image)
        Me.mnuNewIvAcFL.Name = "mnuNewIvAcFL"
        Me.mnuNewIvAcFL.Size = New System.Drawing.Size(202, 22)
        Me.mnuNewIvAcFL.Text = "New IvAc FL"
        '
        'mnuNewIvAcWaypoint
        '
        Me.mnuNewIvAcWaypoint.Image = CType(resources.GetObject("mnuNewIvAcWaypoint.Image"), System.Drawing.Image)
        Me.mnuNewIvAcWaypoint.Name = "mnuNewIvAcWaypoint"
        Me.mnuNewIvAcWaypoint.Size = New System.Drawing.Size(202, 22)
        Me.mnuNewIvAcWaypoint.Text = "New IvAc Waypoint"
        '
        'mnuTextRemove
        '
        Me.mnuTextRemove.Image = CType(resources.GetObject("mnuTextRemove.Image"), System.Drawing.Image)
        Me.mnuTextRemove.Name = "mnuTextRemove"
        Me.mnuTextRemove.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextRemove.Text = "Remove Text"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(199, 6)
        '
        'mnuChgFont
        '
        Me.mnuChgFont.Image = CType(resources.GetObject("mnuChgFont.Image"), System.Drawing.Image)
        Me.mnuChgFont.Name = "mnuChgFont"
        Me.mnuChgFont.Size = New System.Drawing.Size(202, 22)
        Me.mnuChgFont.Text = "Change Font"
        '
        'mnuChgFontColor
        '
        Me.mnuChgFontColor.Image = CType(resources.GetObject("mnuChgFontColor.Image"), System.Drawing.Image)
        Me.mnuChgFontColor.Name = "mnuChgFontColor"
        Me.mnuChgFontColor.Size = New System.Drawing.Size(202, 22)
        Me.mnuChgFontColor.Text = "Change Color"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(199, 6)
        '
        'mnuTextAddSign
        '
        Me.mnuTextAddSign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextAddCircle, Me.mnuTextAddCheckMark, Me.mnuTextAddStrikeout, Me.mnuTextAddDiagonalStrikeout, Me.mnuTextAddCross})
        Me.mnuTextAddSign.Image = CType(resources.GetObject("mnuTextAddSign.Image"), System.Drawing.Image)
        Me.mnuTextAddSign.Name = "mnuTextAddSign"
        Me.mnuTextAddSign.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextAddSign.Text = "Add ..."
        '
        'mnuTextAddCircle
        '
        Me.mnuTextAddCircle.Image = CType(resources.GetObject("mnuTextAddCircle.Image"), System.Drawing.Image)
        Me.mnuTextAddCircle.Name = "mnuTextAddCircle"
        Me.mnuTextAddCircle.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextAddCircle.Text = "Circle Around"
        '
        'mnuTextAddCheckMark
        '
        Me.mnuTextAddCheckMark.Image = CType(resources.GetObject("mnuTextAddCheckMark.Image"), System.Drawing.Image)
        Me.mnuTextAddCheckMark.Name = "mnuTextAddCheckMark"
        Me.mnuTextAddCheckMark.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextAddCheckMark.Text = "CheckMark"
        '
        'mnuTextAddStrikeout
        '
        Me.mnuTextAddStrikeout.Image = CType(resources.GetObject("mnuTextAddStrikeout.Image"), System.Drawing.Image)
        Me.mnuTextAddStrikeout.Name = "mnuTextAddStrikeout"
        Me.mnuTextAddStrikeout.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextAddStrikeout.Text = "Strikeout"
        '
        'mnuTextAddDiagonalStrikeout
        '
        Me.mnuTextAddDiagonalStrikeout.Image = CType(resources.GetObject("mnuTextAddDiagonalStrikeout.Image"), System.Drawing.Image)
        Me.mnuTextAddDiagonalStrikeout.Name = "mnuTextAddDiagonalStrikeout"
        Me.mnuTextAddDiagonalStrikeout.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextAddDiagonalStrikeout.Text = "Diagonal Strikeout"
        '
        'mnuTextAddCross
        '
        Me.mnuTextAddCross.Image = CType(resources.GetObject("mnuTextAddCross.Image"), System.Drawing.Image)
        Me.mnuTextAddCross.Name = "mnuTextAddCross"
        Me.mnuTextAddCross.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextAddCross.Text = "Cross"
        '
        'mnuTextRemoveAttributes
        '
        Me.mnuTextRemoveAttributes.Image = CType(resources.GetObject("mnuTextRemoveAttributes.Image"), System.Drawing.Image)
        Me.mnuTextRemoveAttributes.Name = "mnuTextRemoveAttributes"
        Me.mnuTextRemoveAttributes.Size = New System.Drawing.Size(202, 22)
        Me.mnuTextRemoveAttributes.Text = "Remove Attributes"
        '
        'mnuImage
        '
        Me.mnuImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImgRemove, Me.mnuImgReset, Me.ToolStripSeparator11, Me.mnuImgAttrib, Me.mnuImgAttrRemove})
        Me.mnuImage.Name = "ContextMenuStrip1"
        Me.mnuImage.ShowCheckMargin = True
        Me.mnuImage.Size = New System.Drawing.Size(198, 98)
        '
        'mnuImgRemove
        '
        Me.mnuImgRemove.Image = CType(resources.GetObject("mnuImgRemove.Image"), System.Drawing.Image)
        Me.mnuImgRemove.Name = "mnuImgRemove"
        Me.mnuImgRemove.Size = New System.Drawing.Size(197, 22)
        Me.mnuImgRemove.Text = "Remove Object"
        '
        'mnuImgReset
        '
        Me.mnuImgReset.Image = CType(resources.GetObject("mnuImgReset.Image"), System.Drawing.Image)
        Me.mnuImgReset.Name = "mnuImgReset"
        Me.mnuImgReset.Size = New System.Drawing.Size(197, 22)
        Me.mnuImgReset.Text = "Reset Object"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(194, 6)
        '
        'mnuImgAttrib
        '
        Me.mnuImgAttrib.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImgAttrCircle, Me.mnuImgAttrCheckmark, Me.mnuImgAttrStrikeout, Me.mnuImgAttrDiagonal, Me.mnuImgAttrCross})
        Me.mnuImgAttrib.Image = CType(resources.GetObject("mnuImgAttrib.Image"), System.Drawing.Image)
        Me.mnuImgAttrib.Name = "mnuImgAttrib"
        Me.mnuImgAttrib.Size = New System.Drawing.Size(197, 22)
        Me.mnuImgAttrib.Text = "Add ..."
        '
        'mnuImgAttrCircle
        '
        Me.mnuImgAttrCircle.Image = CType(resources.GetObject("mnuImgAttrCircle.Image"), System.Drawing.Image)
        Me.mnuImgAttrCircle.Name = "mnuImgAttrCircle"
        Me.mnuImgAttrCircle.Size = New System.Drawing.Size(172, 22)
        Me.mnuImgAttrCircle.Text = "Circle Around"
        '
        'mnuImgAttrCheckmark
        '
        Me.mnuImgAttrCheckmark.Image = CType(resources.GetObject("mnuImgAttrCheckmark.Image"), System.Drawing.Image)
        Me.mnuImgAttrCheckmark.Name = "mnuImgAttrCheckmark"
        Me.mnuImgAttrCheckmark.Size = New System.Drawing.Size(172, 22)
        Me.mnuImgAttrCheckmark.Text = "CheckMark"
        '
        'mnuImgAttrStrikeout
        '
        Me.mnuImgAttrStrikeout.Image = CType(resources.GetObject("mnuImgAttrStrikeout.Image"), System.Drawing.Image)
        Me.mnuImgAttrStrikeout.Name = "mnuImgAttrStrikeout"
        Me.mnuImgAttrStrikeout.Size = New System.Drawing.Size(172, 22)
        Me.mnuImgAttrStrikeout.Text = "Strikeout"
        '
        'mnuImgAttrDiagonal
        '
        Me.mnuImgAttrDiagonal.Image = CType(resources.GetObject("mnuImgAttrDiagonal.Image"), System.Drawing.Image)
        Me.mnuImgAttrDiagonal.Name = "mnuImgAttrDiagonal"
        Me.mnuImgAttrDiagonal.Size = New System.Drawing.Size(172, 22)
        Me.mnuImgAttrDiagonal.Text = "Diagonal Strikeout"
        '
        'mnuImgAttrCross
        '
        Me.mnuImgAttrCross.Image = CType(resources.GetObject("mnuImgAttrCross.Image"), System.Drawing.Image)
        Me.mnuImgAttrCross.Name = "mnuImgAttrCross"
        Me.mnuImgAttrCross.Size = New System.Drawing.Size(172, 22)
        Me.mnuImgAttrCross.Text = "Cross"
        '
        'mnuImgAttrRemove
        '
        Me.mnuImgAttrRemove.Image = CType(resources.GetObject("mnuImgAttrRemove.Image"), System.Drawing.Image)
        Me.mnuImgAttrRemove.Name = "mnuImgAttrRemove"
        Me.mnuImgAttrRemove.Size = New System.Drawing.Size(197, 22)
        Me.mnuImgAttrRemove.Text = "Remove Attributes"
        '
        'frmEditStrip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(377, 84)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEditStrip"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.mnuStrip.ResumeLayout(False)
        Me.mnuLabel.ResumeLayout(False)
        Me.mnuImage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
