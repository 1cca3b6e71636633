Partial Class frmManager
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManager))
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEmptyBay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparatorEmpty = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuADDSTRIP_Typed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuADDSTRIP_Generic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparatorAdd = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefreshStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefreshData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSeparatorStrip = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRemoveStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloneStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTransformStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToBeRemoved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrinted = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTipStrips = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCtrlMaximize = New myControlButton()
        Me.btnCtrlClose = New myControlButton()
        Me.btnIvAcES = New myControlButton()
        Me.btnCtrlMinimize = New myControlButton()
        Me.mnuOnlineOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChkIvAc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChkES = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuIvAcAutoSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIvAcAutoShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIvAcAutoAddOnSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIvAcAutoAddOnInOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAutoRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConnectMacroIvAc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectIvAcInstance = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lvwLines = New System.Windows.Forms.ListView()
        Me.Ora = New System.Windows.Forms.ColumnHeader()
        Me.Testo = New System.Windows.Forms.ColumnHeader()
        Me.mnuSelectEuroScopeInstance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopup.SuspendLayout()
        Me.mnuOnlineOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuPopup
        '
        Me.mnuPopup.BackColor = System.Drawing.Color.Transparent
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEmptyBay, Me.mnuPrint, Me.mnuSeparatorEmpty, Me.mnuADDSTRIP_Typed, Me.mnuADDSTRIP_Generic, Me.mnuSeparatorAdd, Me.mnuRefreshStrip, Me.mnuRefreshData, Me.mnuSeparatorStrip, Me.mnuRemoveStrip, Me.mnuCloneStrip, Me.mnuTransformStrip, Me.mnuToBeRemoved, Me.mnuPrinted})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.ShowCheckMargin = True
        Me.mnuPopup.Size = New System.Drawing.Size(221, 264)
        '
        'mnuEmptyBay
        '
        Me.mnuEmptyBay.Image = CType(resources.GetObject("mnuEmptyBay.Image"), System.Drawing.Image)
        Me.mnuEmptyBay.Name = "mnuEmptyBay"
        Me.mnuEmptyBay.Size = New System.Drawing.Size(220, 22)
        Me.mnuEmptyBay.Text = "Remove All Strips"
        '
        'mnuPrint
        '
        Me.mnuPrint.Image = CType(resources.GetObject("mnuPrint.Image"), System.Drawing.Image)
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(220, 22)
        Me.mnuPrint.Text = "Print Strips"
        '
        'mnuSeparatorEmpty
        '
        Me.mnuSeparatorEmpty.BackColor = System.Drawing.Color.Red
        Me.mnuSeparatorEmpty.Name = "mnuSeparatorEmpty"
        Me.mnuSeparatorEmpty.Size = New System.Drawing.Size(217, 6)
        '
        'mnuADDSTRIP_Typed
        '
        Me.mnuADDSTRIP_Typed.Name = "mnuADDSTRIP_Typed"
        Me.mnuADDSTRIP_Typed.Size = New System.Drawing.Size(220, 22)
        Me.mnuADDSTRIP_Typed.Text = "Add . . ."
        '
        'mnuADDSTRIP_Generic
        '
        Me.mnuADDSTRIP_Generic.Image = CType(resources.GetObject("mnuADDSTRIP_Generic.Image"), System.Drawing.Image)
        Me.mnuADDSTRIP_Generic.Name = "mnuADDSTRIP_Generic"
        Me.mnuADDSTRIP_Generic.Size = New System.Drawing.Size(220, 22)
        Me.mnuADDSTRIP_Generic.Text = "Add Generic Strip"
        '
        'mnuSeparatorAdd
        '
        Me.mnuSeparatorAdd.Name = "mnuSeparatorAdd"
        Me.mnuSeparatorAdd.Size = New System.Drawing.Size(217, 6)
        '
        'mnuRefreshStrip
        '
        Me.mnuRefreshStrip.Image = CType(resources.GetObject("mnuRefreshStrip.Image"), System.Drawing.Image)
        Me.mnuRefreshStrip.Name = "mnuRefreshStrip"
        Me.mnuRefreshStrip.Size = New System.Drawing.Size(220, 22)
        Me.mnuRefreshStrip.Text = "Reset Strip"
        '
        'mnuRefreshData
        '
        Me.mnuRefreshData.Image = CType(resources.GetObject("mnuRefreshData.Image"), System.Drawing.Image)
        Me.mnuRefreshData.Name = "mnuRefreshData"
        Me.mnuRefreshData.Size = New System.Drawing.Size(220, 22)
        Me.mnuRefreshData.Text = "Refresh Data"
        '
        'mnuSeparatorStrip
        '
        Me.mnuSeparatorStrip.Name = "mnuSeparatorStrip"
        Me.mnuSeparatorStrip.Size = New System.Drawing.Size(217, 6)
        '
        'mnuRemoveStrip
        '
        Me.mnuRemoveStrip.Image = CType(resources.GetObject("mnuRemoveStrip.Image"), System.Drawing.Image)
        Me.mnuRemoveStrip.Name = "mnuRemoveStrip"
        Me.mnuRemoveStrip.Size = New System.Drawing.Size(220, 22)
        Me.mnuRemoveStrip.Text = "Remove Strip"
        '
        'mnuCloneStrip
        '
        Me.mnuCloneStrip.Image = CType(resources.GetObject("mnuCloneStrip.Image"), System.Drawing.Image)
        Me.mnuCloneStrip.Name = "mnuCloneStrip"
        Me.mnuCloneStrip.Size = New System.Drawing.Size(220, 22)
        Me.mnuCloneStrip.Text = "Clone Strip"
        '
        'mnuTransformStrip
        '
        Me.mnuTransformStrip.Image = CType(resources.GetObject("mnuTransformStrip.Image"), System.Drawing.Image)
        Me.mnuTransformStrip.Name = "mnuTransformStrip"
        Me.mnuTransformStrip.Size = New System.Drawing.Size(220, 22)
        Me.mnuTransformStrip.Text = "Transform Strip"
        '
        'mnuToBeRemoved
        '
        Me.mnuToBeRemoved.Image = CType(resources.GetObject("mnuToBeRemoved.Image"), System.Drawing.Image)
        Me.mnuToBeRemoved.Name = "mnuToBeRemoved"
        Me.mnuToBeRemoved.Size = New System.Drawing.Size(220, 22)
        Me.mnuToBeRemoved.Text = "Mark To Be Removed"
        '
        'mnuPrinted
        '
        Me.mnuPrinted.Image = CType(resources.GetObject("mnuPrinted.Image"), System.Drawing.Image)
        Me.mnuPrinted.Name = "mnuPrinted"
        Me.mnuPrinted.Size = New System.Drawing.Size(220, 22)
        Me.mnuPrinted.Text = "Mark as already printed"
        '
        'ToolTipStrips
        '
        Me.ToolTipStrips.BackColor = System.Drawing.Color.White
        Me.ToolTipStrips.ForeColor = System.Drawing.Color.Blue
        '
        'btnCtrlMaximize
        '
        Me.btnCtrlMaximize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMaximize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMaximize.Image = My.Resources.blue_maximize
        Me.btnCtrlMaximize.Location = New System.Drawing.Point(663, -2)
        Me.btnCtrlMaximize.Name = "btnCtrlMaximize"
        Me.btnCtrlMaximize.Size = New System.Drawing.Size(25, 19)
        Me.btnCtrlMaximize.TabIndex = 6
        Me.ToolTipStrips.SetToolTip(Me.btnCtrlMaximize, "Maximize")
        Me.btnCtrlMaximize.UseVisualStyleBackColor = True
        '
        'btnCtrlClose
        '
        Me.btnCtrlClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlClose.Image = CType(resources.GetObject("btnCtrlClose.Image"), System.Drawing.Image)
        Me.btnCtrlClose.Location = New System.Drawing.Point(688, -2)
        Me.btnCtrlClose.Name = "btnCtrlClose"
        Me.btnCtrlClose.Size = New System.Drawing.Size(42, 19)
        Me.btnCtrlClose.TabIndex = 5
        Me.ToolTipStrips.SetToolTip(Me.btnCtrlClose, "Close Flight Strip Manager")
        Me.btnCtrlClose.UseVisualStyleBackColor = True
        '
        'btnIvAcES
        '
        Me.btnIvAcES.BackColor = System.Drawing.SystemColors.Control
        Me.btnIvAcES.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnIvAcES.Image = My.Resources.blue_extra
        Me.btnIvAcES.Location = New System.Drawing.Point(597, -2)
        Me.btnIvAcES.Name = "btnIvAcES"
        Me.btnIvAcES.Size = New System.Drawing.Size(26, 19)
        Me.btnIvAcES.TabIndex = 7
        Me.ToolTipStrips.SetToolTip(Me.btnIvAcES, "Controller Software  Functions")
        Me.btnIvAcES.UseVisualStyleBackColor = True
        '
        'btnCtrlMinimize
        '
        Me.btnCtrlMinimize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMinimize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMinimize.Image = CType(resources.GetObject("btnCtrlMinimize.Image"), System.Drawing.Image)
        Me.btnCtrlMinimize.Location = New System.Drawing.Point(637, -2)
        Me.btnCtrlMinimize.Name = "btnCtrlMinimize"
        Me.btnCtrlMinimize.Size = New System.Drawing.Size(26, 19)
        Me.btnCtrlMinimize.TabIndex = 4
        Me.btnCtrlMinimize.Text = "MyControlButton1"
        Me.ToolTipStrips.SetToolTip(Me.btnCtrlMinimize, "Minimize")
        Me.btnCtrlMinimize.UseVisualStyleBackColor = True
        '
        'mnuOnlineOptions
        '
        Me.mnuOnlineOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChkIvAc, Me.mnuChkES, Me.ToolStripSeparator2, Me.mnuIvAcAutoSelect, Me.mnuIvAcAutoShow, Me.mnuIvAcAutoAddOnSelect, Me.mnuIvAcAutoAddOnInOut, Me.ToolStripSeparator3, Me.mnuAutoRemove, Me.mnuConnectMacroIvAc, Me.mnuSelectIvAcInstance, Me.mnuSelectEuroScopeInstance})
        Me.mnuOnlineOptions.Name = "mnuIvAcOptions"
        Me.mnuOnlineOptions.ShowCheckMargin = True
        Me.mnuOnlineOptions.Size = New System.Drawing.Size(285, 258)
        Me.mnuOnlineOptions.Tag = "IVACENABLE"
        '
        'mnuChkIvAc
        '
        Me.mnuChkIvAc.Image = CType(resources.GetObject("mnuChkIvAc.Image"), System.Drawing.Image)
        Me.mnuChkIvAc.Name = "mnuChkIvAc"
        Me.mnuChkIvAc.Size = New System.Drawing.Size(284, 22)
        Me.mnuChkIvAc.Tag = "IVACENABLE"
        Me.mnuChkIvAc.Text = "Enable IvAc Interface"
        '
        'mnuChkES
        '
        Me.mnuChkES.Image = CType(resources.GetObject("mnuChkES.Image"), System.Drawing.Image)
        Me.mnuChkES.Name = "mnuChkES"
        Me.mnuChkES.Size = New System.Drawing.Size(284, 22)
        Me.mnuChkES.Tag = "EUROSCOPEENABLE"
        Me.mnuChkES.Text = "Enable EuroScope Interface"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(281, 6)
        '
        'mnuIvAcAutoSelect
        '
        Me.mnuIvAcAutoSelect.Name = "mnuIvAcAutoSelect"
        Me.mnuIvAcAutoSelect.Size = New System.Drawing.Size(284, 22)
        Me.mnuIvAcAutoSelect.Tag = "AUTOSELECT"
        Me.mnuIvAcAutoSelect.Text = "Auto Select Traffic"
        '
        'mnuIvAcAutoShow
        '
        Me.mnuIvAcAutoShow.Name = "mnuIvAcAutoShow"
        Me.mnuIvAcAutoShow.Size = New System.Drawing.Size(284, 22)
        Me.mnuIvAcAutoShow.Tag = "AUTOSHOW"
        Me.mnuIvAcAutoShow.Text = "Auto Show Strip"
        '
        'mnuIvAcAutoAddOnSelect
        '
        Me.mnuIvAcAutoAddOnSelect.Name = "mnuIvAcAutoAddOnSelect"
        Me.mnuIvAcAutoAddOnSelect.Size = New System.Drawing.Size(284, 22)
        Me.mnuIvAcAutoAddOnSelect.Tag = "AUTOADD"
        Me.mnuIvAcAutoAddOnSelect.Text = "Auto Add Strip when Traffic Selected"
        '
        'mnuIvAcAutoAddOnInOut
        '
        Me.mnuIvAcAutoAddOnInOut.Name = "mnuIvAcAutoAddOnInOut"
        Me.mnuIvAcAutoAddOnInOut.Size = New System.Drawing.Size(284, 22)
        Me.mnuIvAcAutoAddOnInOut.Tag = "AUTOADDINOUT"
        Me.mnuIvAcAutoAddOnInOut.Text = "Auto Add Strip on New In/Out"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(281, 6)
        '
        'mnuAutoRemove
        '
        Me.mnuAutoRemove.Name = "mnuAutoRemove"
        Me.mnuAutoRemove.Size = New System.Drawing.Size(284, 22)
        Me.mnuAutoRemove.Tag = "AUTOREMOVE"
        Me.mnuAutoRemove.Text = "Auto Remove Strip "
        '
        'mnuConnectMacroIvAc
        '
        Me.mnuConnectMacroIvAc.Image = CType(resources.GetObject("mnuConnectMacroIvAc.Image"), System.Drawing.Image)
        Me.mnuConnectMacroIvAc.Name = "mnuConnectMacroIvAc"
        Me.mnuConnectMacroIvAc.Size = New System.Drawing.Size(284, 22)
        Me.mnuConnectMacroIvAc.Text = "Connect to MacroIvAc"
        '
        'mnuSelectIvAcInstance
        '
        Me.mnuSelectIvAcInstance.Image = CType(resources.GetObject("mnuSelectIvAcInstance.Image"), System.Drawing.Image)
        Me.mnuSelectIvAcInstance.Name = "mnuSelectIvAcInstance"
        Me.mnuSelectIvAcInstance.Size = New System.Drawing.Size(284, 22)
        Me.mnuSelectIvAcInstance.Text = "Select IvAc Window"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblTitle.Location = New System.Drawing.Point(20, 3)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(495, 18)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "Flight Strip Manager - Layout Template"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.BackgroundImage = CType(resources.GetObject("FlowLayoutPanel1.BackgroundImage"), System.Drawing.Image)
        Me.FlowLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(23, 51)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 10)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(112, 79)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'lvwLines
        '
        Me.lvwLines.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwLines.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Ora, Me.Testo})
        Me.lvwLines.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwLines.FullRowSelect = True
        Me.lvwLines.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwLines.Location = New System.Drawing.Point(199, 341)
        Me.lvwLines.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwLines.MultiSelect = False
        Me.lvwLines.Name = "lvwLines"
        Me.lvwLines.Size = New System.Drawing.Size(327, 57)
        Me.lvwLines.TabIndex = 9
        Me.lvwLines.UseCompatibleStateImageBehavior = False
        Me.lvwLines.View = System.Windows.Forms.View.Details
        '
        'Ora
        '
        Me.Ora.Text = ""
        '
        'Testo
        '
        Me.Testo.Text = ""
        '
        'mnuSelectEuroScopeInstance
        '
        Me.mnuSelectEuroScopeInstance.Image = CType(resources.GetObject("mnuSelectEuroScopeInstance.Image"), System.Drawing.Image)
        Me.mnuSelectEuroScopeInstance.Name = "mnuSelectEuroScopeInstance"
        Me.mnuSelectEuroScopeInstance.Size = New System.Drawing.Size(284, 22)
        Me.mnuSelectEuroScopeInstance.Text = "Select EuroScope Window"
        '
        'frmManager
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(739, 460)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvwLines)
        Me.Controls.Add(Me.btnCtrlMaximize)
        Me.Controls.Add(Me.btnCtrlClose)
        Me.Controls.Add(Me.btnIvAcES)
        Me.Controls.Add(Me.btnCtrlMinimize)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.mnuPopup.ResumeLayout(False)
        Me.mnuOnlineOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemoveStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipStrips As System.Windows.Forms.ToolTip
    Friend WithEvents mnuCloneStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bgwDownloader As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuEmptyBay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOnlineOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuIvAcAutoSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIvAcAutoShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIvAcAutoAddOnSelect As System.Windows.Forms.ToolStripMenuItem
End Class
