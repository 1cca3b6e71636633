<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStripSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStripSetup))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.PictureBox()
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemoveSymbol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.opnDlg = New System.Windows.Forms.OpenFileDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.nrRMK = New System.Windows.Forms.NumericUpDown()
        Me.nrRTE = New System.Windows.Forms.NumericUpDown()
        Me.lblRackExample = New System.Windows.Forms.Label()
        Me.chkColorPicker = New System.Windows.Forms.CheckBox()
        Me.btnData = New System.Windows.Forms.Button()
        Me.btnImage = New System.Windows.Forms.Button()
        Me.btnChgFg = New System.Windows.Forms.Button()
        Me.btnChgBg = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.btnExternalPainter = New System.Windows.Forms.Button()
        CType(Me.pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPopup.SuspendLayout()
        CType(Me.nrRMK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrRTE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.BackColor = System.Drawing.Color.DarkBlue
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(511, 2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(123, 55)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Tag = "Save Strip Definition"
        Me.btnOK.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Save strip attributes")
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblCaption
        '
        Me.lblCaption.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCaption.Location = New System.Drawing.Point(31, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(463, 29)
        Me.lblCaption.TabIndex = 11
        Me.lblCaption.Text = "Customize Strip "
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pb
        '
        Me.pb.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pb.BackColor = System.Drawing.Color.DodgerBlue
        Me.pb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb.Location = New System.Drawing.Point(8, 306)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(626, 133)
        Me.pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb.TabIndex = 12
        Me.pb.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pb, "Preview Strip")
        '
        'mnuPopup
        '
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemoveSymbol, Me.mnuAddGroup, Me.mnuRemoveGroup})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.Size = New System.Drawing.Size(157, 70)
        '
        'mnuRemoveSymbol
        '
        Me.mnuRemoveSymbol.Image = CType(resources.GetObject("mnuRemoveSymbol.Image"), System.Drawing.Image)
        Me.mnuRemoveSymbol.Name = "mnuRemoveSymbol"
        Me.mnuRemoveSymbol.Size = New System.Drawing.Size(156, 22)
        Me.mnuRemoveSymbol.Text = "Delete Object"
        '
        'mnuAddGroup
        '
        Me.mnuAddGroup.Image = CType(resources.GetObject("mnuAddGroup.Image"), System.Drawing.Image)
        Me.mnuAddGroup.Name = "mnuAddGroup"
        Me.mnuAddGroup.Size = New System.Drawing.Size(156, 22)
        Me.mnuAddGroup.Text = "Add Group"
        '
        'mnuRemoveGroup
        '
        Me.mnuRemoveGroup.Image = CType(resources.GetObject("mnuRemoveGroup.Image"), System.Drawing.Image)
        Me.mnuRemoveGroup.Name = "mnuRemoveGroup"
        Me.mnuRemoveGroup.Size = New System.Drawing.Size(156, 22)
        Me.mnuRemoveGroup.Text = "Remove Group"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Location = New System.Drawing.Point(5, 442)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(626, 20)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.Text = "#"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opnDlg
        '
        Me.opnDlg.Title = "Select Symbol Image"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.Color.DarkBlue
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(511, 58)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(123, 55)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Tag = "Cancel changes"
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Cancel all changes made")
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'nrRMK
        '
        Me.nrRMK.BackColor = System.Drawing.Color.AliceBlue
        Me.nrRMK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrRMK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrRMK.ForeColor = System.Drawing.Color.Blue
        Me.nrRMK.Location = New System.Drawing.Point(237, 117)
        Me.nrRMK.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.nrRMK.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrRMK.Name = "nrRMK"
        Me.nrRMK.Size = New System.Drawing.Size(82, 31)
        Me.nrRMK.TabIndex = 58
        Me.nrRMK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nrRMK, "Split text every n charachter")
        Me.nrRMK.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nrRTE
        '
        Me.nrRTE.BackColor = System.Drawing.Color.AliceBlue
        Me.nrRTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrRTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrRTE.ForeColor = System.Drawing.Color.Blue
        Me.nrRTE.Location = New System.Drawing.Point(237, 80)
        Me.nrRTE.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.nrRTE.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrRTE.Name = "nrRTE"
        Me.nrRTE.Size = New System.Drawing.Size(82, 31)
        Me.nrRTE.TabIndex = 56
        Me.nrRTE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nrRTE, "Split text every n charachter")
        Me.nrRTE.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblRackExample
        '
        Me.lblRackExample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRackExample.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRackExample.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblRackExample.Location = New System.Drawing.Point(238, 249)
        Me.lblRackExample.Name = "lblRackExample"
        Me.lblRackExample.Padding = New System.Windows.Forms.Padding(4)
        Me.lblRackExample.Size = New System.Drawing.Size(133, 41)
        Me.lblRackExample.TabIndex = 60
        Me.lblRackExample.Text = "Example"
        Me.lblRackExample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblRackExample, "Hover to display callsign magnifier")
        '
        'chkColorPicker
        '
        Me.chkColorPicker.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkColorPicker.AutoSize = True
        Me.chkColorPicker.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkColorPicker.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.chkColorPicker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkColorPicker.Image = CType(resources.GetObject("chkColorPicker.Image"), System.Drawing.Image)
        Me.chkColorPicker.Location = New System.Drawing.Point(601, 263)
        Me.chkColorPicker.Name = "chkColorPicker"
        Me.chkColorPicker.Size = New System.Drawing.Size(22, 22)
        Me.chkColorPicker.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.chkColorPicker, "Click to activate Color Picker")
        Me.chkColorPicker.UseVisualStyleBackColor = True
        '
        'btnData
        '
        Me.btnData.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnData.BackColor = System.Drawing.Color.DarkBlue
        Me.btnData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnData.ForeColor = System.Drawing.Color.White
        Me.btnData.Location = New System.Drawing.Point(24, 154)
        Me.btnData.Name = "btnData"
        Me.btnData.Size = New System.Drawing.Size(197, 68)
        Me.btnData.TabIndex = 67
        Me.btnData.Tag = "Edit Strip Data Elements"
        Me.btnData.Text = "Edit Strip Data Elements"
        Me.ToolTip1.SetToolTip(Me.btnData, "Edit Strips Data Elements")
        Me.btnData.UseVisualStyleBackColor = False
        '
        'btnImage
        '
        Me.btnImage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnImage.BackColor = System.Drawing.Color.DarkBlue
        Me.btnImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImage.ForeColor = System.Drawing.Color.White
        Me.btnImage.Location = New System.Drawing.Point(227, 154)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(197, 68)
        Me.btnImage.TabIndex = 68
        Me.btnImage.Tag = "Edit Background Image"
        Me.btnImage.Text = "Edit Background Image"
        Me.ToolTip1.SetToolTip(Me.btnImage, "Edit Strips Data Elements")
        Me.btnImage.UseVisualStyleBackColor = False
        '
        'btnChgFg
        '
        Me.btnChgFg.BackColor = System.Drawing.Color.DarkBlue
        Me.btnChgFg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChgFg.ForeColor = System.Drawing.Color.White
        Me.btnChgFg.Location = New System.Drawing.Point(492, 249)
        Me.btnChgFg.Name = "btnChgFg"
        Me.btnChgFg.Size = New System.Drawing.Size(94, 41)
        Me.btnChgFg.TabIndex = 62
        Me.btnChgFg.Text = "Change Foreground"
        Me.btnChgFg.UseVisualStyleBackColor = False
        '
        'btnChgBg
        '
        Me.btnChgBg.BackColor = System.Drawing.Color.DarkBlue
        Me.btnChgBg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChgBg.ForeColor = System.Drawing.Color.White
        Me.btnChgBg.Location = New System.Drawing.Point(398, 249)
        Me.btnChgBg.Name = "btnChgBg"
        Me.btnChgBg.Size = New System.Drawing.Size(88, 41)
        Me.btnChgBg.TabIndex = 61
        Me.btnChgBg.Text = "Change Background"
        Me.btnChgBg.UseVisualStyleBackColor = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label38.Location = New System.Drawing.Point(17, 257)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(215, 29)
        Me.Label38.TabIndex = 59
        Me.Label38.Text = "Callsign Magnifier Color"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label13.Location = New System.Drawing.Point(20, 117)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(210, 29)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "Split FP Remarks Text"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(32, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(199, 27)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Split FP ROUTE Text"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label37.Location = New System.Drawing.Point(9, 54)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(195, 25)
        Me.Label37.TabIndex = 63
        Me.Label37.Text = "Strip Data source"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label33.Location = New System.Drawing.Point(325, 122)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(83, 19)
        Me.Label33.TabIndex = 64
        Me.Label33.Text = "Characters"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(325, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 19)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Characters"
        '
        'btnExternalPainter
        '
        Me.btnExternalPainter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExternalPainter.BackColor = System.Drawing.Color.DarkBlue
        Me.btnExternalPainter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExternalPainter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExternalPainter.ForeColor = System.Drawing.Color.White
        Me.btnExternalPainter.Location = New System.Drawing.Point(430, 154)
        Me.btnExternalPainter.Name = "btnExternalPainter"
        Me.btnExternalPainter.Size = New System.Drawing.Size(197, 68)
        Me.btnExternalPainter.TabIndex = 69
        Me.btnExternalPainter.Tag = "Run Externa Image Editing Program"
        Me.btnExternalPainter.Text = "Run External Image Editing Program"
        Me.ToolTip1.SetToolTip(Me.btnExternalPainter, "Run Externa Image Editing Program")
        Me.btnExternalPainter.UseVisualStyleBackColor = False
        '
        'frmStripSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExternalPainter)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.btnImage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnData)
        Me.Controls.Add(Me.chkColorPicker)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.btnChgFg)
        Me.Controls.Add(Me.nrRMK)
        Me.Controls.Add(Me.lblRackExample)
        Me.Controls.Add(Me.btnChgBg)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.nrRTE)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupStrip"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ToolTip1.SetToolTip(Me, "Click and Drag on Title label to move form")
        CType(Me.pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPopup.ResumeLayout(False)
        CType(Me.nrRMK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrRTE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.PictureBox
    Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemoveSymbol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents mnuAddGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemoveGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opnDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents btnChgFg As System.Windows.Forms.Button
    Friend WithEvents btnChgBg As System.Windows.Forms.Button
    Friend WithEvents lblRackExample As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents nrRMK As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nrRTE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents chkColorPicker As System.Windows.Forms.CheckBox
    Friend WithEvents btnData As System.Windows.Forms.Button
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents btnExternalPainter As System.Windows.Forms.Button
End Class
