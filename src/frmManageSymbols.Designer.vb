<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageSymbols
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageSymbols))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.PictureBox()
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemoveSymbol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.opnDlg = New System.Windows.Forms.OpenFileDialog()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbDropSave = New System.Windows.Forms.PictureBox()
        CType(Me.pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPopup.SuspendLayout()
        CType(Me.pbDropSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.Location = New System.Drawing.Point(12, 149)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.ShowItemToolTips = True
        Me.ListView1.Size = New System.Drawing.Size(460, 299)
        Me.ListView1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ListView1, "Right Click on Symbol to remove it")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.BackColor = System.Drawing.Color.DarkBlue
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(488, 9)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(130, 62)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "Insert Selected image on the strip"
        Me.btnOK.Text = "Back"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Return to Settings panel")
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'flpButtons
        '
        Me.flpButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpButtons.Location = New System.Drawing.Point(12, 37)
        Me.flpButtons.MinimumSize = New System.Drawing.Size(2, 70)
        Me.flpButtons.Name = "flpButtons"
        Me.flpButtons.Size = New System.Drawing.Size(460, 106)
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
        Me.lblCaption.Size = New System.Drawing.Size(460, 25)
        Me.lblCaption.TabIndex = 11
        Me.lblCaption.Text = "Customize Symbols"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pb
        '
        Me.pb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb.BackColor = System.Drawing.Color.Azure
        Me.pb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb.Image = CType(resources.GetObject("pb.Image"), System.Drawing.Image)
        Me.pb.InitialImage = Nothing
        Me.pb.Location = New System.Drawing.Point(488, 178)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(130, 111)
        Me.pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb.TabIndex = 12
        Me.pb.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pb, "Drop here your image to create a new Symbol")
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
        Me.lblInfo.Location = New System.Drawing.Point(12, 451)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(460, 18)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.Text = "#"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'opnDlg
        '
        Me.opnDlg.Title = "Select Symbol Image"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBrowse.BackColor = System.Drawing.Color.DarkBlue
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.White
        Me.btnBrowse.Location = New System.Drawing.Point(488, 314)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(130, 62)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Tag = "Select file to use as Sysmbol"
        Me.btnBrowse.Text = "Browse ..."
        Me.ToolTip1.SetToolTip(Me.btnBrowse, "Select image browsing for folder and files")
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'pbDropSave
        '
        Me.pbDropSave.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDropSave.BackColor = System.Drawing.Color.DodgerBlue
        Me.pbDropSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDropSave.Image = CType(resources.GetObject("pbDropSave.Image"), System.Drawing.Image)
        Me.pbDropSave.Location = New System.Drawing.Point(488, 77)
        Me.pbDropSave.Name = "pbDropSave"
        Me.pbDropSave.Size = New System.Drawing.Size(137, 77)
        Me.pbDropSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbDropSave.TabIndex = 57
        Me.pbDropSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbDropSave, "Drop here your image to create a new Symbol")
        Me.pbDropSave.Visible = False
        '
        'frmManageSymbols
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbDropSave)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.flpButtons)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(360, 400)
        Me.Name = "frmManageSymbols"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPopup.ResumeLayout(False)
        CType(Me.pbDropSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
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
    Friend WithEvents pbDropSave As System.Windows.Forms.PictureBox
End Class
