<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStripPainter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStripPainter))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.lblMousePos = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPointer = New System.Windows.Forms.ToolStripButton
        Me.btnLine = New System.Windows.Forms.ToolStripButton
        Me.btnRectangle = New System.Windows.Forms.ToolStripButton
        Me.btnImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnLineThick1 = New System.Windows.Forms.ToolStripButton
        Me.btnLineThick2 = New System.Windows.Forms.ToolStripButton
        Me.btnLineThick3 = New System.Windows.Forms.ToolStripButton
        Me.btnLineThick4 = New System.Windows.Forms.ToolStripButton
        Me.btnLineThick5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnLineColor = New System.Windows.Forms.ToolStripButton
        Me.lblColor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnBackColor = New System.Windows.Forms.ToolStripButton
        Me.btnBringToFront = New System.Windows.Forms.ToolStripButton
        Me.btnSendToBack = New System.Windows.Forms.ToolStripButton
        Me.btnRemove = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.picCanvas = New System.Windows.Forms.PictureBox
        Me.dlgBackColor = New System.Windows.Forms.ColorDialog
        Me.lblCaption = New System.Windows.Forms.Label
        Me.btnCtrlMinimize = New FlightStripManager.myControlButton
        Me.btnCtrlMaximize = New FlightStripManager.myControlButton
        Me.btnCtrlClose = New FlightStripManager.myControlButton
        Me.ToolStrip1.SuspendLayout()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMousePos, Me.ToolStripSeparator1, Me.btnPointer, Me.btnLine, Me.btnRectangle, Me.btnImage, Me.ToolStripSeparator2, Me.btnLineThick1, Me.btnLineThick2, Me.btnLineThick3, Me.btnLineThick4, Me.btnLineThick5, Me.ToolStripSeparator3, Me.btnLineColor, Me.lblColor, Me.ToolStripSeparator4, Me.btnBackColor, Me.btnBringToFront, Me.btnSendToBack, Me.btnRemove, Me.btnSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(32, 35)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(450, 25)
        Me.ToolStrip1.TabIndex = 6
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
        'btnPointer
        '
        Me.btnPointer.CheckOnClick = True
        Me.btnPointer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPointer.Image = CType(resources.GetObject("btnPointer.Image"), System.Drawing.Image)
        Me.btnPointer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPointer.Name = "btnPointer"
        Me.btnPointer.Size = New System.Drawing.Size(23, 22)
        Me.btnPointer.Text = "Selector"
        Me.btnPointer.ToolTipText = "Pointer"
        '
        'btnLine
        '
        Me.btnLine.CheckOnClick = True
        Me.btnLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLine.Image = CType(resources.GetObject("btnLine.Image"), System.Drawing.Image)
        Me.btnLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLine.Name = "btnLine"
        Me.btnLine.Size = New System.Drawing.Size(23, 22)
        Me.btnLine.Text = "Line"
        '
        'btnRectangle
        '
        Me.btnRectangle.CheckOnClick = True
        Me.btnRectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRectangle.Image = CType(resources.GetObject("btnRectangle.Image"), System.Drawing.Image)
        Me.btnRectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRectangle.Name = "btnRectangle"
        Me.btnRectangle.Size = New System.Drawing.Size(23, 22)
        Me.btnRectangle.Text = "Rectangle"
        Me.btnRectangle.ToolTipText = "Rectangle"
        '
        'btnImage
        '
        Me.btnImage.CheckOnClick = True
        Me.btnImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImage.Image = CType(resources.GetObject("btnImage.Image"), System.Drawing.Image)
        Me.btnImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(23, 22)
        Me.btnImage.Text = "Image"
        Me.btnImage.ToolTipText = "Image"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnLineThick1
        '
        Me.btnLineThick1.CheckOnClick = True
        Me.btnLineThick1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineThick1.Image = CType(resources.GetObject("btnLineThick1.Image"), System.Drawing.Image)
        Me.btnLineThick1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLineThick1.Name = "btnLineThick1"
        Me.btnLineThick1.Size = New System.Drawing.Size(23, 22)
        Me.btnLineThick1.Text = "1"
        '
        'btnLineThick2
        '
        Me.btnLineThick2.CheckOnClick = True
        Me.btnLineThick2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineThick2.Image = CType(resources.GetObject("btnLineThick2.Image"), System.Drawing.Image)
        Me.btnLineThick2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLineThick2.Name = "btnLineThick2"
        Me.btnLineThick2.Size = New System.Drawing.Size(23, 22)
        Me.btnLineThick2.Text = "2"
        '
        'btnLineThick3
        '
        Me.btnLineThick3.CheckOnClick = True
        Me.btnLineThick3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineThick3.Image = CType(resources.GetObject("btnLineThick3.Image"), System.Drawing.Image)
        Me.btnLineThick3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLineThick3.Name = "btnLineThick3"
        Me.btnLineThick3.Size = New System.Drawing.Size(23, 22)
        Me.btnLineThick3.Text = "3"
        '
        'btnLineThick4
        '
        Me.btnLineThick4.CheckOnClick = True
        Me.btnLineThick4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineThick4.Image = CType(resources.GetObject("btnLineThick4.Image"), System.Drawing.Image)
        Me.btnLineThick4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLineThick4.Name = "btnLineThick4"
        Me.btnLineThick4.Size = New System.Drawing.Size(23, 22)
        Me.btnLineThick4.Text = "4"
        '
        'btnLineThick5
        '
        Me.btnLineThick5.CheckOnClick = True
        Me.btnLineThick5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineThick5.Image = CType(resources.GetObject("btnLineThick5.Image"), System.Drawing.Image)
        Me.btnLineThick5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLineThick5.Name = "btnLineThick5"
        Me.btnLineThick5.Size = New System.Drawing.Size(23, 22)
        Me.btnLineThick5.Text = "5"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnLineColor
        '
        Me.btnLineColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineColor.Image = CType(resources.GetObject("btnLineColor.Image"), System.Drawing.Image)
        Me.btnLineColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(23, 22)
        Me.btnLineColor.Text = "Line Color"
        Me.btnLineColor.ToolTipText = "Line Color"
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.Black
        Me.lblColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.lblColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnBackColor
        '
        Me.btnBackColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBackColor.Image = CType(resources.GetObject("btnBackColor.Image"), System.Drawing.Image)
        Me.btnBackColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(23, 22)
        Me.btnBackColor.Text = "Erase Background with color"
        Me.btnBackColor.ToolTipText = "Erase Background with color"
        '
        'btnBringToFront
        '
        Me.btnBringToFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBringToFront.Image = CType(resources.GetObject("btnBringToFront.Image"), System.Drawing.Image)
        Me.btnBringToFront.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBringToFront.Name = "btnBringToFront"
        Me.btnBringToFront.Size = New System.Drawing.Size(23, 22)
        Me.btnBringToFront.Text = "Bring To Front"
        Me.btnBringToFront.ToolTipText = "Bring To Front"
        '
        'btnSendToBack
        '
        Me.btnSendToBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSendToBack.Image = CType(resources.GetObject("btnSendToBack.Image"), System.Drawing.Image)
        Me.btnSendToBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSendToBack.Name = "btnSendToBack"
        Me.btnSendToBack.Size = New System.Drawing.Size(23, 22)
        Me.btnSendToBack.Text = "Send To Back"
        Me.btnSendToBack.ToolTipText = "Send To Back"
        '
        'btnRemove
        '
        Me.btnRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(23, 22)
        Me.btnRemove.Text = "Delete Object"
        Me.btnRemove.ToolTipText = "Delete Object"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 22)
        Me.btnSave.Text = "Save Strip"
        '
        'picCanvas
        '
        Me.picCanvas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCanvas.Location = New System.Drawing.Point(12, 74)
        Me.picCanvas.Name = "picCanvas"
        Me.picCanvas.Size = New System.Drawing.Size(546, 106)
        Me.picCanvas.TabIndex = 4
        Me.picCanvas.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCaption.Location = New System.Drawing.Point(12, 9)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(344, 22)
        Me.lblCaption.TabIndex = 12
        Me.lblCaption.Text = "Customize Strip Background Image"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCtrlMinimize
        '
        Me.btnCtrlMinimize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMinimize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMinimize.Image = My.Resources.Resources.blue_iconize
        Me.btnCtrlMinimize.Location = New System.Drawing.Point(541, 9)
        Me.btnCtrlMinimize.Name = "btnCtrlMinimize"
        Me.btnCtrlMinimize.Size = New System.Drawing.Size(26, 19)
        Me.btnCtrlMinimize.TabIndex = 21
        Me.btnCtrlMinimize.Text = "btnCtrlClose"
        Me.btnCtrlMinimize.UseVisualStyleBackColor = True
        '
        'btnCtrlMaximize
        '
        Me.btnCtrlMaximize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMaximize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMaximize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMaximize.Image = My.Resources.Resources.blue_maximize
        Me.btnCtrlMaximize.Location = New System.Drawing.Point(567, 9)
        Me.btnCtrlMaximize.Name = "btnCtrlMaximize"
        Me.btnCtrlMaximize.Size = New System.Drawing.Size(25, 19)
        Me.btnCtrlMaximize.TabIndex = 20
        Me.btnCtrlMaximize.Text = "btnCtrlClose"
        Me.btnCtrlMaximize.UseVisualStyleBackColor = True
        '
        'btnCtrlClose
        '
        Me.btnCtrlClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlClose.Image = My.Resources.Resources.blue_close
        Me.btnCtrlClose.Location = New System.Drawing.Point(592, 9)
        Me.btnCtrlClose.Name = "btnCtrlClose"
        Me.btnCtrlClose.Size = New System.Drawing.Size(42, 19)
        Me.btnCtrlClose.TabIndex = 19
        Me.btnCtrlClose.UseVisualStyleBackColor = True
        '
        'frmStripPainter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(669, 204)
        Me.Controls.Add(Me.btnCtrlMinimize)
        Me.Controls.Add(Me.btnCtrlMaximize)
        Me.Controls.Add(Me.btnCtrlClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.picCanvas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmStripPainter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmStripPainter"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents lblMousePos As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPointer As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLine As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRectangle As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLineThick1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLineThick2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLineThick3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLineThick4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLineThick5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLineColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnBackColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBringToFront As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSendToBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents picCanvas As System.Windows.Forms.PictureBox
    Friend WithEvents dlgBackColor As System.Windows.Forms.ColorDialog
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents btnCtrlMinimize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlMaximize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlClose As FlightStripManager.myControlButton
End Class
