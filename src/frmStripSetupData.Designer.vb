<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStripSetupData
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStripSetupData))
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.lblMousePos = New System.Windows.Forms.ToolStripLabel()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tbrFont = New System.Windows.Forms.ToolStripButton()
    Me.tbrSepFont = New System.Windows.Forms.ToolStripSeparator()
    Me.tbrBold = New System.Windows.Forms.ToolStripButton()
    Me.tbrItalic = New System.Windows.Forms.ToolStripButton()
    Me.tbrUnderline = New System.Windows.Forms.ToolStripButton()
    Me.tbrClose = New System.Windows.Forms.ToolStripButton()
    Me.FontDialog1 = New System.Windows.Forms.FontDialog()
    Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
    Me.txtEdit = New System.Windows.Forms.TextBox()
    Me.mnuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuTextAdd = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuRTEx = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuRMKx = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuTextRemove = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
    Me.mnuChgFont = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuChgFontColor = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.ToolStrip1.SuspendLayout()
    Me.mnuStrip.SuspendLayout()
    Me.mnuLabel.SuspendLayout()
    Me.SuspendLayout()
    '
    'ToolStrip1
    '
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMousePos, Me.ToolStripSeparator1, Me.tbrFont, Me.tbrSepFont, Me.tbrBold, Me.tbrItalic, Me.tbrUnderline, Me.tbrClose})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.Size = New System.Drawing.Size(211, 25)
    Me.ToolStrip1.TabIndex = 2
    Me.ToolStrip1.Text = "ToolStrip1"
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
    Me.mnuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextAdd, Me.mnuRTEx, Me.mnuRMKx})
    Me.mnuStrip.Name = "ContextMenuStrip1"
    Me.mnuStrip.Size = New System.Drawing.Size(185, 92)
    '
    'mnuTextAdd
    '
    Me.mnuTextAdd.Image = CType(resources.GetObject("mnuTextAdd.Image"), System.Drawing.Image)
    Me.mnuTextAdd.Name = "mnuTextAdd"
    Me.mnuTextAdd.Size = New System.Drawing.Size(184, 22)
    Me.mnuTextAdd.Text = "Add FPL item"
    '
    'mnuRTEx
    '
    Me.mnuRTEx.Name = "mnuRTEx"
    Me.mnuRTEx.Size = New System.Drawing.Size(184, 22)
    Me.mnuRTEx.Text = "Add Partial Route "
    '
    'mnuRMKx
    '
    Me.mnuRMKx.Name = "mnuRMKx"
    Me.mnuRMKx.Size = New System.Drawing.Size(184, 22)
    Me.mnuRMKx.Text = "Add partial Remarks "
    '
    'mnuLabel
    '
    Me.mnuLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextRemove, Me.ToolStripSeparator7, Me.mnuChgFont, Me.mnuChgFontColor})
    Me.mnuLabel.Name = "ContextMenuStrip1"
    Me.mnuLabel.ShowCheckMargin = True
    Me.mnuLabel.Size = New System.Drawing.Size(173, 76)
    '
    'mnuTextRemove
    '
    Me.mnuTextRemove.Image = CType(resources.GetObject("mnuTextRemove.Image"), System.Drawing.Image)
    Me.mnuTextRemove.Name = "mnuTextRemove"
    Me.mnuTextRemove.Size = New System.Drawing.Size(172, 22)
    Me.mnuTextRemove.Text = "Remove Text"
    '
    'ToolStripSeparator7
    '
    Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
    Me.ToolStripSeparator7.Size = New System.Drawing.Size(169, 6)
    '
    'mnuChgFont
    '
    Me.mnuChgFont.Image = CType(resources.GetObject("mnuChgFont.Image"), System.Drawing.Image)
    Me.mnuChgFont.Name = "mnuChgFont"
    Me.mnuChgFont.Size = New System.Drawing.Size(172, 22)
    Me.mnuChgFont.Text = "Change Font"
    '
    'mnuChgFontColor
    '
    Me.mnuChgFontColor.Image = CType(resources.GetObject("mnuChgFontColor.Image"), System.Drawing.Image)
    Me.mnuChgFontColor.Name = "mnuChgFontColor"
    Me.mnuChgFontColor.Size = New System.Drawing.Size(172, 22)
    Me.mnuChgFontColor.Text = "Change Color"
    '
    'frmStripSetupData
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(211, 86)
    Me.ControlBox = False
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.txtEdit)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.Name = "frmStripSetupData"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.mnuStrip.ResumeLayout(False)
    Me.mnuLabel.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tbrFont As System.Windows.Forms.ToolStripButton
  Friend WithEvents tbrSepFont As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tbrBold As System.Windows.Forms.ToolStripButton
  Friend WithEvents tbrItalic As System.Windows.Forms.ToolStripButton
  Friend WithEvents tbrUnderline As System.Windows.Forms.ToolStripButton
  Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
  Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
  Friend WithEvents txtEdit As System.Windows.Forms.TextBox
  Friend WithEvents mnuStrip As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuTextAdd As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuLabel As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuTextRemove As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuChgFont As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuChgFontColor As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents lblMousePos As System.Windows.Forms.ToolStripLabel
  Friend WithEvents tbrClose As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  Friend WithEvents mnuRTEx As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuRMKx As System.Windows.Forms.ToolStripMenuItem
End Class
