<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStripsSetsManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStripsSetsManager))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.PictureBox()
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemoveSymbol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloneGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetupStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloneStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.opnDlg = New System.Windows.Forms.OpenFileDialog()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNew = New System.Windows.Forms.Button()
        Me.pbDropSave = New System.Windows.Forms.PictureBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.pnlSize = New System.Windows.Forms.Panel()
        Me.nrWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nrHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        CType(Me.pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPopup.SuspendLayout()
        CType(Me.pbDropSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSize.SuspendLayout()
        CType(Me.nrWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.BackColor = System.Drawing.Color.DarkBlue
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(517, 9)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 60)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "Insert Selected image on the strip"
        Me.btnOK.Text = "Back"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Return to Settings panel")
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'flpButtons
        '
        Me.flpButtons.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.flpButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpButtons.Location = New System.Drawing.Point(7, 35)
        Me.flpButtons.MinimumSize = New System.Drawing.Size(2, 70)
        Me.flpButtons.Name = "flpButtons"
        Me.flpButtons.Padding = New System.Windows.Forms.Padding(3)
        Me.flpButtons.Size = New System.Drawing.Size(503, 94)
        Me.flpButtons.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.flpButtons, "Right Click to add a new Group")
        Me.flpButtons.WrapContents = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCaption.Location = New System.Drawing.Point(12, 9)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(486, 22)
        Me.lblCaption.TabIndex = 11
        Me.lblCaption.Text = "Customize Strip Sets"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pb
        '
        Me.pb.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pb.BackColor = System.Drawing.Color.Azure
        Me.pb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb.Image = CType(resources.GetObject("pb.Image"), System.Drawing.Image)
        Me.pb.Location = New System.Drawing.Point(517, 132)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(120, 106)
        Me.pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb.TabIndex = 12
        Me.pb.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pb, "Drop here your image to create a new Strip")
        '
        'mnuPopup
        '
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveSymbol, Me.mnuAddGroup, Me.mnuCloneGroup, Me.mnuRemoveGroup, Me.mnuSetupStrip, Me.mnuCloneStrip})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.Size = New System.Drawing.Size(178, 136)
        '
        'mnuRemoveSymbol
        '
        Me.mnuRemoveSymbol.Image = CType(resources.GetObject("mnuRemoveSymbol.Image"), System.Drawing.Image)
        Me.mnuRemoveSymbol.Name = "mnuRemoveSymbol"
        Me.mnuRemoveSymbol.Size = New System.Drawing.Size(177, 22)
        Me.mnuRemoveSymbol.Text = "Delete Object"
        '
        'mnuAddGroup
        '
        Me.mnuAddGroup.Image = CType(resources.GetObject("mnuAddGroup.Image"), System.Drawing.Image)
        Me.mnuAddGroup.Name = "mnuAddGroup"
        Me.mnuAddGroup.Size = New System.Drawing.Size(177, 22)
        Me.mnuAddGroup.Text = "Add New Strips Set"
        '
        'mnuCloneGroup
        '
        Me.mnuCloneGroup.Image = CType(resources.GetObject("mnuCloneGroup.Image"), System.Drawing.Image)
        Me.mnuCloneGroup.Name = "mnuCloneGroup"
        Me.mnuCloneGroup.Size = New System.Drawing.Size(177, 22)
        Me.mnuCloneGroup.Text = "Clone Strips Set"
        '
        'mnuRemoveGroup
        '
        Me.mnuRemoveGroup.Image = CType(resources.GetObject("mnuRemoveGroup.Image"), System.Drawing.Image)
        Me.mnuRemoveGroup.Name = "mnuRemoveGroup"
        Me.mnuRemoveGroup.Size = New System.Drawing.Size(177, 22)
        Me.mnuRemoveGroup.Text = "Remove Strips Set"
        '
        'mnuSetupStrip
        '
        Me.mnuSetupStrip.Image = CType(resources.GetObject("mnuSetupStrip.Image"), System.Drawing.Image)
        Me.mnuSetupStrip.Name = "mnuSetupStrip"
        Me.mnuSetupStrip.Size = New System.Drawing.Size(177, 22)
        Me.mnuSetupStrip.Text = "Customize Strip"
        '
        'mnuCloneStrip
        '
        Me.mnuCloneStrip.Image = CType(resources.GetObject("mnuCloneStrip.Image"), System.Drawing.Image)
        Me.mnuCloneStrip.Name = "mnuCloneStrip"
        Me.mnuCloneStrip.Size = New System.Drawing.Size(177, 22)
        Me.mnuCloneStrip.Text = "Clone Strip"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblInfo.Location = New System.Drawing.Point(9, 446)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(471, 25)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.Text = "#"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opnDlg
        '
        Me.opnDlg.Title = "Select Strip Image"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBrowse.BackColor = System.Drawing.Color.DarkBlue
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Location = New System.Drawing.Point(517, 244)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(120, 40)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Tag = "Select file to use as Sysmbol"
        Me.btnBrowse.Text = "Browse ..."
        Me.ToolTip1.SetToolTip(Me.btnBrowse, "Select image browsing for folder and files")
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnNew.BackColor = System.Drawing.Color.DarkBlue
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(517, 431)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(120, 40)
        Me.btnNew.TabIndex = 6
        Me.btnNew.Tag = "Create a new Strip"
        Me.btnNew.Text = "New Strip"
        Me.ToolTip1.SetToolTip(Me.btnNew, "Select image browsing for folder and files")
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'pbDropSave
        '
        Me.pbDropSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbDropSave.BackColor = System.Drawing.Color.DodgerBlue
        Me.pbDropSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDropSave.Image = CType(resources.GetObject("pbDropSave.Image"), System.Drawing.Image)
        Me.pbDropSave.Location = New System.Drawing.Point(553, 79)
        Me.pbDropSave.Name = "pbDropSave"
        Me.pbDropSave.Size = New System.Drawing.Size(38, 38)
        Me.pbDropSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbDropSave.TabIndex = 56
        Me.pbDropSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbDropSave, "Drop here your image to create a new Strip")
        Me.pbDropSave.Visible = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ListView1.AutoArrange = False
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.ForeColor = System.Drawing.Color.DarkBlue
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.Location = New System.Drawing.Point(7, 132)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(0)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.Size = New System.Drawing.Size(503, 314)
        Me.ListView1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ListView1, "Double Click to Edit Strip Attributes")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'pnlSize
        '
        Me.pnlSize.Controls.Add(Me.nrWidth)
        Me.pnlSize.Controls.Add(Me.Label3)
        Me.pnlSize.Controls.Add(Me.Label2)
        Me.pnlSize.Controls.Add(Me.nrHeight)
        Me.pnlSize.Controls.Add(Me.Label17)
        Me.pnlSize.Enabled = False
        Me.pnlSize.Location = New System.Drawing.Point(508, 317)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(127, 108)
        Me.pnlSize.TabIndex = 54
        '
        'nrWidth
        '
        Me.nrWidth.BackColor = System.Drawing.Color.AliceBlue
        Me.nrWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrWidth.ForeColor = System.Drawing.Color.Blue
        Me.nrWidth.Location = New System.Drawing.Point(57, 37)
        Me.nrWidth.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nrWidth.Name = "nrWidth"
        Me.nrWidth.Size = New System.Drawing.Size(67, 26)
        Me.nrWidth.TabIndex = 4
        Me.nrWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(6, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 27)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Width:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(-1, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 29)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Strips Size: (pixels)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrHeight
        '
        Me.nrHeight.BackColor = System.Drawing.Color.AliceBlue
        Me.nrHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrHeight.ForeColor = System.Drawing.Color.Blue
        Me.nrHeight.Location = New System.Drawing.Point(57, 67)
        Me.nrHeight.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nrHeight.Name = "nrHeight"
        Me.nrHeight.Size = New System.Drawing.Size(67, 26)
        Me.nrHeight.TabIndex = 5
        Me.nrHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label17.Location = New System.Drawing.Point(6, 66)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 27)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Height:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmStripsSetsManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.pbDropSave)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.flpButtons)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.pnlSize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(360, 400)
        Me.Name = "frmStripsSetsManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPopup.ResumeLayout(False)
        CType(Me.pbDropSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSize.ResumeLayout(False)
        CType(Me.nrWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.PictureBox
    Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemoveSymbol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents mnuAddGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opnDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents nrWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nrHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents pbDropSave As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSetupStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloneGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloneStrip As System.Windows.Forms.ToolStripMenuItem
End Class
