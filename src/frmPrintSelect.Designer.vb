<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintSelect))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblCaption = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.optPrintFitMargins = New System.Windows.Forms.RadioButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.btnPreview = New System.Windows.Forms.Button
        Me.optPrintExtactSize = New System.Windows.Forms.RadioButton
        Me.btnPrintDefaults = New System.Windows.Forms.Button
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.lblInfo = New System.Windows.Forms.Label
        Me.nrWidth = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.nrHeight = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.nrSpace = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.nrWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.Color.DarkBlue
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(234, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(116, 45)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblCaption
        '
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCaption.Location = New System.Drawing.Point(12, 6)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(213, 21)
        Me.lblCaption.TabIndex = 22
        Me.lblCaption.Text = "Print Strip Options"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.BackColor = System.Drawing.Color.DarkBlue
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(234, 17)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(116, 45)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Tag = ""
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'optPrintFitMargins
        '
        Me.optPrintFitMargins.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPrintFitMargins.BackColor = System.Drawing.Color.DarkBlue
        Me.optPrintFitMargins.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintFitMargins.ForeColor = System.Drawing.Color.White
        Me.optPrintFitMargins.Location = New System.Drawing.Point(7, 326)
        Me.optPrintFitMargins.Name = "optPrintFitMargins"
        Me.optPrintFitMargins.Size = New System.Drawing.Size(95, 64)
        Me.optPrintFitMargins.TabIndex = 6
        Me.optPrintFitMargins.TabStop = True
        Me.optPrintFitMargins.Text = "Print Strips Fit to Margins"
        Me.optPrintFitMargins.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPrintFitMargins.UseVisualStyleBackColor = False
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Location = New System.Drawing.Point(7, 40)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(198, 276)
        Me.TreeView1.TabIndex = 0
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPreview.BackColor = System.Drawing.Color.DarkBlue
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.ForeColor = System.Drawing.Color.White
        Me.btnPreview.Location = New System.Drawing.Point(234, 60)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(116, 50)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Tag = ""
        Me.btnPreview.Text = "Print Preview"
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'optPrintExtactSize
        '
        Me.optPrintExtactSize.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPrintExtactSize.BackColor = System.Drawing.Color.DarkBlue
        Me.optPrintExtactSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintExtactSize.ForeColor = System.Drawing.Color.White
        Me.optPrintExtactSize.Location = New System.Drawing.Point(108, 327)
        Me.optPrintExtactSize.Name = "optPrintExtactSize"
        Me.optPrintExtactSize.Size = New System.Drawing.Size(97, 64)
        Me.optPrintExtactSize.TabIndex = 7
        Me.optPrintExtactSize.TabStop = True
        Me.optPrintExtactSize.Text = "Print Strips Exact Size"
        Me.optPrintExtactSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPrintExtactSize.UseVisualStyleBackColor = False
        '
        'btnPrintDefaults
        '
        Me.btnPrintDefaults.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrintDefaults.BackColor = System.Drawing.Color.DarkBlue
        Me.btnPrintDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintDefaults.ForeColor = System.Drawing.Color.White
        Me.btnPrintDefaults.Location = New System.Drawing.Point(234, 186)
        Me.btnPrintDefaults.Name = "btnPrintDefaults"
        Me.btnPrintDefaults.Size = New System.Drawing.Size(116, 50)
        Me.btnPrintDefaults.TabIndex = 4
        Me.btnPrintDefaults.Tag = ""
        Me.btnPrintDefaults.Text = "Set Paper Defaults"
        Me.btnPrintDefaults.UseVisualStyleBackColor = False
        '
        'PageSetupDialog1
        '
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(9, 394)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(341, 18)
        Me.lblInfo.TabIndex = 28
        Me.lblInfo.Text = "Select Strips to be printed"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'nrWidth
        '
        Me.nrWidth.BackColor = System.Drawing.Color.AliceBlue
        Me.nrWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrWidth.ForeColor = System.Drawing.Color.Blue
        Me.nrWidth.Location = New System.Drawing.Point(267, 337)
        Me.nrWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nrWidth.Name = "nrWidth"
        Me.nrWidth.Size = New System.Drawing.Size(67, 22)
        Me.nrWidth.TabIndex = 8
        Me.nrWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(216, 337)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 23)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Width:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrHeight
        '
        Me.nrHeight.BackColor = System.Drawing.Color.AliceBlue
        Me.nrHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrHeight.ForeColor = System.Drawing.Color.Blue
        Me.nrHeight.Location = New System.Drawing.Point(267, 362)
        Me.nrHeight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nrHeight.Name = "nrHeight"
        Me.nrHeight.Size = New System.Drawing.Size(67, 22)
        Me.nrHeight.TabIndex = 9
        Me.nrHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label17.Location = New System.Drawing.Point(216, 360)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 26)
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "Height:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(339, 342)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 18)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "mm"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(339, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 18)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "mm"
        '
        'nrSpace
        '
        Me.nrSpace.BackColor = System.Drawing.Color.AliceBlue
        Me.nrSpace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrSpace.ForeColor = System.Drawing.Color.Blue
        Me.nrSpace.Location = New System.Drawing.Point(234, 269)
        Me.nrSpace.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nrSpace.Name = "nrSpace"
        Me.nrSpace.Size = New System.Drawing.Size(67, 22)
        Me.nrSpace.TabIndex = 5
        Me.nrSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(203, 250)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(147, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Space between strips (mm)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(303, 271)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 21)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "mm"
        '
        'frmPrintSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(371, 419)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nrSpace)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nrWidth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nrHeight)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnPrintDefaults)
        Me.Controls.Add(Me.optPrintExtactSize)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.optPrintFitMargins)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label5)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrintSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.nrWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrSpace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents optPrintFitMargins As System.Windows.Forms.RadioButton
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents optPrintExtactSize As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrintDefaults As System.Windows.Forms.Button
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents nrWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nrHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nrSpace As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
