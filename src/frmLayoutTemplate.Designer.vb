Partial Class frmLayoutTemplate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLayoutTemplate))
        Me.pnlappbar = New System.Windows.Forms.Panel()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnDeleteCancel = New System.Windows.Forms.Button()
        Me.btnDeleteConfirm = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.lblInfoHover = New System.Windows.Forms.Label()
        Me.lblInfoOp = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlOpen = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnEditTemplate = New System.Windows.Forms.Button()
        Me.lstLayouts = New System.Windows.Forms.ListBox()
        Me.pnlNetwork = New System.Windows.Forms.Panel()
        Me.lblAutoRemove = New System.Windows.Forms.Label()
        Me.chkIvAcES = New System.Windows.Forms.CheckBox()
        Me.lblLayoutNameNetwork = New System.Windows.Forms.Label()
        Me.lblNetworkError = New System.Windows.Forms.Label()
        Me.cboDataSource = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.nrAutoRemove = New System.Windows.Forms.NumericUpDown()
        Me.pnlIvAcES = New System.Windows.Forms.Panel()
        Me.chkIvAcRemote = New System.Windows.Forms.CheckBox()
        Me.lblAutoAddInOut = New System.Windows.Forms.Label()
        Me.nrAutoSelect = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.nrIVAOautoaddInOut = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkAutoAddOnSelect = New System.Windows.Forms.CheckBox()
        Me.chkIvACAutoAddInOut = New System.Windows.Forms.CheckBox()
        Me.chkAutoShow = New System.Windows.Forms.CheckBox()
        Me.chkAutoSelect = New System.Windows.Forms.CheckBox()
        Me.cboStripsOther = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cboOtherIO = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboStripsOut = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboStripsIn = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboOutbound = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboInbound = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkAutoRemove = New System.Windows.Forms.CheckBox()
        Me.pnlLayout = New System.Windows.Forms.Panel()
        Me.chkMagnify = New System.Windows.Forms.CheckBox()
        Me.pnlMagnifier = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.nrMagnifierOpacity = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.nrMagnifierSize = New System.Windows.Forms.NumericUpDown()
        Me.lblMagnifySize = New System.Windows.Forms.Label()
        Me.btnChgFg = New System.Windows.Forms.Button()
        Me.btnChgBg = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblRackExample = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btnChangeStripDefaultFont = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblFont = New System.Windows.Forms.TextBox()
        Me.nrLblHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nrStripOpacity = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nrHolderOpacity = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nrPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblLayoutError = New System.Windows.Forms.Label()
        Me.nrHoldersSpacing = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nrHolders = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nrStripSpacing = New System.Windows.Forms.NumericUpDown()
        Me.cboStrips = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlLayout2 = New System.Windows.Forms.Panel()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblBay = New System.Windows.Forms.Label()
        Me.lblInfoButtonsHolder = New System.Windows.Forms.Label()
        Me.pnlHoldersButton = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlHolder = New System.Windows.Forms.Panel()
        Me.nrVisibleStrips = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLayoutName = New System.Windows.Forms.Label()
        Me.lblLayout2Alert = New System.Windows.Forms.Label()
        Me.nrBays = New System.Windows.Forms.NumericUpDown()
        Me.cboHolderId = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.picScreen = New System.Windows.Forms.PictureBox()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.lblLayoutNamePreview = New System.Windows.Forms.Label()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.btnCtrlMinimize = New FlightStripManager.myControlButton()
        Me.btnCtrlMaximize = New FlightStripManager.myControlButton()
        Me.btnCtrlClose = New FlightStripManager.myControlButton()
        Me.pnlappbar.SuspendLayout()
        Me.pnlOpen.SuspendLayout()
        Me.pnlNetwork.SuspendLayout()
        CType(Me.nrAutoRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIvAcES.SuspendLayout()
        CType(Me.nrAutoSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrIVAOautoaddInOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLayout.SuspendLayout()
        Me.pnlMagnifier.SuspendLayout()
        CType(Me.nrMagnifierOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrMagnifierSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrLblHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrStripOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrHolderOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrHoldersSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrHolders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrStripSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLayout2.SuspendLayout()
        CType(Me.nrVisibleStrips, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrBays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlappbar
        '
        Me.pnlappbar.BackColor = System.Drawing.Color.Black
        Me.pnlappbar.Controls.Add(Me.btnNext)
        Me.pnlappbar.Controls.Add(Me.btnDeleteCancel)
        Me.pnlappbar.Controls.Add(Me.btnDeleteConfirm)
        Me.pnlappbar.Controls.Add(Me.btnBack)
        Me.pnlappbar.Controls.Add(Me.btnNo)
        Me.pnlappbar.Controls.Add(Me.btnYes)
        Me.pnlappbar.Controls.Add(Me.lblInfoHover)
        Me.pnlappbar.Controls.Add(Me.lblInfoOp)
        Me.pnlappbar.Location = New System.Drawing.Point(12, 524)
        Me.pnlappbar.Name = "pnlappbar"
        Me.pnlappbar.Size = New System.Drawing.Size(787, 75)
        Me.pnlappbar.TabIndex = 1
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(418, 22)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(120, 45)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Tag = "Return to previous window"
        Me.btnNext.Text = "Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnDeleteCancel
        '
        Me.btnDeleteCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteCancel.ForeColor = System.Drawing.Color.White
        Me.btnDeleteCancel.Location = New System.Drawing.Point(228, 25)
        Me.btnDeleteCancel.Name = "btnDeleteCancel"
        Me.btnDeleteCancel.Size = New System.Drawing.Size(120, 45)
        Me.btnDeleteCancel.TabIndex = 10
        Me.btnDeleteCancel.Tag = "Do not delete the selected Session"
        Me.btnDeleteCancel.Text = "No"
        Me.btnDeleteCancel.UseVisualStyleBackColor = True
        '
        'btnDeleteConfirm
        '
        Me.btnDeleteConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteConfirm.ForeColor = System.Drawing.Color.White
        Me.btnDeleteConfirm.Location = New System.Drawing.Point(177, 15)
        Me.btnDeleteConfirm.Name = "btnDeleteConfirm"
        Me.btnDeleteConfirm.Size = New System.Drawing.Size(120, 45)
        Me.btnDeleteConfirm.TabIndex = 9
        Me.btnDeleteConfirm.Tag = "Delete the selected Session"
        Me.btnDeleteConfirm.Text = "Delete"
        Me.btnDeleteConfirm.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(429, 12)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(120, 45)
        Me.btnBack.TabIndex = 7
        Me.btnBack.Tag = "Return to previous window"
        Me.btnBack.Text = "< Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.ForeColor = System.Drawing.Color.White
        Me.btnNo.Location = New System.Drawing.Point(511, 12)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(120, 45)
        Me.btnNo.TabIndex = 5
        Me.btnNo.Tag = "Do not close application"
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnYes
        '
        Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.ForeColor = System.Drawing.Color.White
        Me.btnYes.Location = New System.Drawing.Point(354, 12)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(120, 45)
        Me.btnYes.TabIndex = 4
        Me.btnYes.Tag = "Save Layout"
        Me.btnYes.Text = "Yes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'lblInfoHover
        '
        Me.lblInfoHover.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoHover.ForeColor = System.Drawing.Color.White
        Me.lblInfoHover.Location = New System.Drawing.Point(16, 45)
        Me.lblInfoHover.Name = "lblInfoHover"
        Me.lblInfoHover.Size = New System.Drawing.Size(99, 25)
        Me.lblInfoHover.TabIndex = 2
        Me.lblInfoHover.Text = "label Info Hover button"
        Me.lblInfoHover.Visible = False
        '
        'lblInfoOp
        '
        Me.lblInfoOp.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoOp.ForeColor = System.Drawing.Color.White
        Me.lblInfoOp.Location = New System.Drawing.Point(16, 25)
        Me.lblInfoOp.Name = "lblInfoOp"
        Me.lblInfoOp.Size = New System.Drawing.Size(99, 25)
        Me.lblInfoOp.TabIndex = 8
        Me.lblInfoOp.Text = "label Info Operation"
        Me.lblInfoOp.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(1, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(495, 37)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Flight Strip Manager - Layout Template"
        '
        'pnlOpen
        '
        Me.pnlOpen.Controls.Add(Me.btnNew)
        Me.pnlOpen.Controls.Add(Me.btnDelete)
        Me.pnlOpen.Controls.Add(Me.btnCopy)
        Me.pnlOpen.Controls.Add(Me.Label3)
        Me.pnlOpen.Controls.Add(Me.btnEditTemplate)
        Me.pnlOpen.Controls.Add(Me.lstLayouts)
        Me.pnlOpen.Location = New System.Drawing.Point(1, 43)
        Me.pnlOpen.Name = "pnlOpen"
        Me.pnlOpen.Size = New System.Drawing.Size(792, 464)
        Me.pnlOpen.TabIndex = 6
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.DarkBlue
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(593, 108)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(139, 54)
        Me.btnNew.TabIndex = 9
        Me.btnNew.Tag = "New Template"
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.DarkBlue
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.White
        Me.btnDelete.Location = New System.Drawing.Point(593, 234)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(139, 54)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Tag = "Delete Selected Template"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnCopy
        '
        Me.btnCopy.BackColor = System.Drawing.Color.DarkBlue
        Me.btnCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopy.ForeColor = System.Drawing.Color.White
        Me.btnCopy.Location = New System.Drawing.Point(593, 171)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(139, 54)
        Me.btnCopy.TabIndex = 6
        Me.btnCopy.Tag = "Clone Selected Template"
        Me.btnCopy.Text = "Clone"
        Me.btnCopy.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(27, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Layout Templates"
        '
        'btnEditTemplate
        '
        Me.btnEditTemplate.BackColor = System.Drawing.Color.DarkBlue
        Me.btnEditTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditTemplate.ForeColor = System.Drawing.Color.White
        Me.btnEditTemplate.Location = New System.Drawing.Point(593, 45)
        Me.btnEditTemplate.Name = "btnEditTemplate"
        Me.btnEditTemplate.Size = New System.Drawing.Size(139, 54)
        Me.btnEditTemplate.TabIndex = 4
        Me.btnEditTemplate.Tag = "Edit Selected Template"
        Me.btnEditTemplate.Text = "Edit"
        Me.btnEditTemplate.UseVisualStyleBackColor = False
        '
        'lstLayouts
        '
        Me.lstLayouts.BackColor = System.Drawing.Color.White
        Me.lstLayouts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstLayouts.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLayouts.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lstLayouts.FormattingEnabled = True
        Me.lstLayouts.ItemHeight = 20
        Me.lstLayouts.Location = New System.Drawing.Point(29, 45)
        Me.lstLayouts.Name = "lstLayouts"
        Me.lstLayouts.Size = New System.Drawing.Size(558, 382)
        Me.lstLayouts.Sorted = True
        Me.lstLayouts.TabIndex = 0
        '
        'pnlNetwork
        '
        Me.pnlNetwork.Controls.Add(Me.lblAutoRemove)
        Me.pnlNetwork.Controls.Add(Me.chkIvAcES)
        Me.pnlNetwork.Controls.Add(Me.lblLayoutNameNetwork)
        Me.pnlNetwork.Controls.Add(Me.lblNetworkError)
        Me.pnlNetwork.Controls.Add(Me.cboDataSource)
        Me.pnlNetwork.Controls.Add(Me.Label26)
        Me.pnlNetwork.Controls.Add(Me.nrAutoRemove)
        Me.pnlNetwork.Controls.Add(Me.pnlIvAcES)
        Me.pnlNetwork.Controls.Add(Me.chkAutoRemove)
        Me.pnlNetwork.Location = New System.Drawing.Point(485, 26)
        Me.pnlNetwork.Name = "pnlNetwork"
        Me.pnlNetwork.Size = New System.Drawing.Size(815, 477)
        Me.pnlNetwork.TabIndex = 21
        '
        'lblAutoRemove
        '
        Me.lblAutoRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRemove.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblAutoRemove.Location = New System.Drawing.Point(732, 94)
        Me.lblAutoRemove.Name = "lblAutoRemove"
        Me.lblAutoRemove.Size = New System.Drawing.Size(75, 29)
        Me.lblAutoRemove.TabIndex = 57
        Me.lblAutoRemove.Text = "seconds"
        '
        'chkIvAcES
        '
        Me.chkIvAcES.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkIvAcES.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkIvAcES.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIvAcES.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkIvAcES.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkIvAcES.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkIvAcES.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkIvAcES.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkIvAcES.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkIvAcES.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIvAcES.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkIvAcES.Location = New System.Drawing.Point(35, 79)
        Me.chkIvAcES.Name = "chkIvAcES"
        Me.chkIvAcES.Size = New System.Drawing.Size(276, 28)
        Me.chkIvAcES.TabIndex = 31
        Me.chkIvAcES.Text = "IvAc Interface"
        Me.chkIvAcES.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkIvAcES.UseVisualStyleBackColor = False
        '
        'lblLayoutNameNetwork
        '
        Me.lblLayoutNameNetwork.BackColor = System.Drawing.Color.DarkBlue
        Me.lblLayoutNameNetwork.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLayoutNameNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutNameNetwork.ForeColor = System.Drawing.Color.White
        Me.lblLayoutNameNetwork.Location = New System.Drawing.Point(0, 0)
        Me.lblLayoutNameNetwork.Name = "lblLayoutNameNetwork"
        Me.lblLayoutNameNetwork.Size = New System.Drawing.Size(815, 31)
        Me.lblLayoutNameNetwork.TabIndex = 28
        Me.lblLayoutNameNetwork.Text = "Layout Name"
        '
        'lblNetworkError
        '
        Me.lblNetworkError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblNetworkError.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetworkError.ForeColor = System.Drawing.Color.Red
        Me.lblNetworkError.Location = New System.Drawing.Point(0, 446)
        Me.lblNetworkError.Name = "lblNetworkError"
        Me.lblNetworkError.Size = New System.Drawing.Size(815, 31)
        Me.lblNetworkError.TabIndex = 25
        Me.lblNetworkError.Text = "alert"
        Me.lblNetworkError.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboDataSource
        '
        Me.cboDataSource.BackColor = System.Drawing.Color.AliceBlue
        Me.cboDataSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDataSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDataSource.ForeColor = System.Drawing.Color.Blue
        Me.cboDataSource.FormattingEnabled = True
        Me.cboDataSource.Location = New System.Drawing.Point(231, 45)
        Me.cboDataSource.Name = "cboDataSource"
        Me.cboDataSource.Size = New System.Drawing.Size(512, 37)
        Me.cboDataSource.Sorted = True
        Me.cboDataSource.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label26.Location = New System.Drawing.Point(9, 48)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(228, 29)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "Strips Data Source:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrAutoRemove
        '
        Me.nrAutoRemove.BackColor = System.Drawing.Color.AliceBlue
        Me.nrAutoRemove.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrAutoRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrAutoRemove.ForeColor = System.Drawing.Color.Blue
        Me.nrAutoRemove.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrAutoRemove.Location = New System.Drawing.Point(651, 89)
        Me.nrAutoRemove.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.nrAutoRemove.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nrAutoRemove.Name = "nrAutoRemove"
        Me.nrAutoRemove.Size = New System.Drawing.Size(75, 29)
        Me.nrAutoRemove.TabIndex = 53
        Me.nrAutoRemove.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'pnlIvAcES
        '
        Me.pnlIvAcES.Controls.Add(Me.chkIvAcRemote)
        Me.pnlIvAcES.Controls.Add(Me.lblAutoAddInOut)
        Me.pnlIvAcES.Controls.Add(Me.nrAutoSelect)
        Me.pnlIvAcES.Controls.Add(Me.Label28)
        Me.pnlIvAcES.Controls.Add(Me.Label25)
        Me.pnlIvAcES.Controls.Add(Me.nrIVAOautoaddInOut)
        Me.pnlIvAcES.Controls.Add(Me.Label27)
        Me.pnlIvAcES.Controls.Add(Me.chkAutoAddOnSelect)
        Me.pnlIvAcES.Controls.Add(Me.chkIvACAutoAddInOut)
        Me.pnlIvAcES.Controls.Add(Me.chkAutoShow)
        Me.pnlIvAcES.Controls.Add(Me.chkAutoSelect)
        Me.pnlIvAcES.Controls.Add(Me.cboStripsOther)
        Me.pnlIvAcES.Controls.Add(Me.Label24)
        Me.pnlIvAcES.Controls.Add(Me.cboOtherIO)
        Me.pnlIvAcES.Controls.Add(Me.Label23)
        Me.pnlIvAcES.Controls.Add(Me.cboStripsOut)
        Me.pnlIvAcES.Controls.Add(Me.Label15)
        Me.pnlIvAcES.Controls.Add(Me.Label21)
        Me.pnlIvAcES.Controls.Add(Me.cboStripsIn)
        Me.pnlIvAcES.Controls.Add(Me.Label22)
        Me.pnlIvAcES.Controls.Add(Me.cboOutbound)
        Me.pnlIvAcES.Controls.Add(Me.Label20)
        Me.pnlIvAcES.Controls.Add(Me.Label19)
        Me.pnlIvAcES.Controls.Add(Me.cboInbound)
        Me.pnlIvAcES.Controls.Add(Me.Label18)
        Me.pnlIvAcES.Location = New System.Drawing.Point(18, 131)
        Me.pnlIvAcES.Name = "pnlIvAcES"
        Me.pnlIvAcES.Size = New System.Drawing.Size(800, 373)
        Me.pnlIvAcES.TabIndex = 26
        '
        'chkIvAcRemote
        '
        Me.chkIvAcRemote.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkIvAcRemote.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkIvAcRemote.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIvAcRemote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkIvAcRemote.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkIvAcRemote.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkIvAcRemote.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkIvAcRemote.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkIvAcRemote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkIvAcRemote.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIvAcRemote.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkIvAcRemote.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkIvAcRemote.Location = New System.Drawing.Point(16, 12)
        Me.chkIvAcRemote.Margin = New System.Windows.Forms.Padding(0)
        Me.chkIvAcRemote.Name = "chkIvAcRemote"
        Me.chkIvAcRemote.Size = New System.Drawing.Size(214, 33)
        Me.chkIvAcRemote.TabIndex = 57
        Me.chkIvAcRemote.Text = "MacroIvAc"
        Me.chkIvAcRemote.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIvAcRemote.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkIvAcRemote.UseVisualStyleBackColor = False
        '
        'lblAutoAddInOut
        '
        Me.lblAutoAddInOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAddInOut.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblAutoAddInOut.Location = New System.Drawing.Point(362, 301)
        Me.lblAutoAddInOut.Name = "lblAutoAddInOut"
        Me.lblAutoAddInOut.Size = New System.Drawing.Size(75, 29)
        Me.lblAutoAddInOut.TabIndex = 56
        Me.lblAutoAddInOut.Text = "seconds"
        '
        'nrAutoSelect
        '
        Me.nrAutoSelect.BackColor = System.Drawing.Color.AliceBlue
        Me.nrAutoSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrAutoSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrAutoSelect.ForeColor = System.Drawing.Color.Blue
        Me.nrAutoSelect.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nrAutoSelect.Location = New System.Drawing.Point(283, 218)
        Me.nrAutoSelect.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nrAutoSelect.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nrAutoSelect.Name = "nrAutoSelect"
        Me.nrAutoSelect.Size = New System.Drawing.Size(75, 29)
        Me.nrAutoSelect.TabIndex = 51
        Me.nrAutoSelect.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label28.Location = New System.Drawing.Point(362, 224)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 29)
        Me.Label28.TabIndex = 55
        Me.Label28.Text = "ms."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(252, 206)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(40, 55)
        Me.Label25.TabIndex = 54
        Me.Label25.Text = "}"
        '
        'nrIVAOautoaddInOut
        '
        Me.nrIVAOautoaddInOut.BackColor = System.Drawing.Color.AliceBlue
        Me.nrIVAOautoaddInOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrIVAOautoaddInOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrIVAOautoaddInOut.ForeColor = System.Drawing.Color.Blue
        Me.nrIVAOautoaddInOut.Location = New System.Drawing.Point(283, 296)
        Me.nrIVAOautoaddInOut.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrIVAOautoaddInOut.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nrIVAOautoaddInOut.Name = "nrIVAOautoaddInOut"
        Me.nrIVAOautoaddInOut.Size = New System.Drawing.Size(75, 29)
        Me.nrIVAOautoaddInOut.TabIndex = 52
        Me.nrIVAOautoaddInOut.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label27.Location = New System.Drawing.Point(15, 163)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(324, 29)
        Me.Label27.TabIndex = 50
        Me.Label27.Text = "Auto Operations - Refresh Rate"
        '
        'chkAutoAddOnSelect
        '
        Me.chkAutoAddOnSelect.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAutoAddOnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkAutoAddOnSelect.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoAddOnSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoAddOnSelect.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkAutoAddOnSelect.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkAutoAddOnSelect.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkAutoAddOnSelect.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkAutoAddOnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAutoAddOnSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoAddOnSelect.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkAutoAddOnSelect.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkAutoAddOnSelect.Location = New System.Drawing.Point(6, 263)
        Me.chkAutoAddOnSelect.Margin = New System.Windows.Forms.Padding(0)
        Me.chkAutoAddOnSelect.Name = "chkAutoAddOnSelect"
        Me.chkAutoAddOnSelect.Size = New System.Drawing.Size(214, 33)
        Me.chkAutoAddOnSelect.TabIndex = 48
        Me.chkAutoAddOnSelect.Text = "AutoAddSelect"
        Me.chkAutoAddOnSelect.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoAddOnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkAutoAddOnSelect.UseVisualStyleBackColor = False
        '
        'chkIvACAutoAddInOut
        '
        Me.chkIvACAutoAddInOut.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkIvACAutoAddInOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkIvACAutoAddInOut.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIvACAutoAddInOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkIvACAutoAddInOut.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkIvACAutoAddInOut.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkIvACAutoAddInOut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkIvACAutoAddInOut.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkIvACAutoAddInOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkIvACAutoAddInOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIvACAutoAddInOut.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkIvACAutoAddInOut.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkIvACAutoAddInOut.Location = New System.Drawing.Point(6, 296)
        Me.chkIvACAutoAddInOut.Margin = New System.Windows.Forms.Padding(0)
        Me.chkIvACAutoAddInOut.Name = "chkIvACAutoAddInOut"
        Me.chkIvACAutoAddInOut.Size = New System.Drawing.Size(214, 33)
        Me.chkIvACAutoAddInOut.TabIndex = 47
        Me.chkIvACAutoAddInOut.Text = "AutoAddInOut"
        Me.chkIvACAutoAddInOut.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIvACAutoAddInOut.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkIvACAutoAddInOut.UseVisualStyleBackColor = False
        '
        'chkAutoShow
        '
        Me.chkAutoShow.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAutoShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkAutoShow.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoShow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoShow.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkAutoShow.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkAutoShow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkAutoShow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkAutoShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAutoShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoShow.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkAutoShow.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkAutoShow.Location = New System.Drawing.Point(6, 230)
        Me.chkAutoShow.Margin = New System.Windows.Forms.Padding(0)
        Me.chkAutoShow.Name = "chkAutoShow"
        Me.chkAutoShow.Size = New System.Drawing.Size(214, 33)
        Me.chkAutoShow.TabIndex = 46
        Me.chkAutoShow.Text = "AutoShow"
        Me.chkAutoShow.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoShow.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkAutoShow.UseVisualStyleBackColor = False
        '
        'chkAutoSelect
        '
        Me.chkAutoSelect.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAutoSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkAutoSelect.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoSelect.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkAutoSelect.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkAutoSelect.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkAutoSelect.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkAutoSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAutoSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoSelect.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkAutoSelect.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkAutoSelect.Location = New System.Drawing.Point(6, 197)
        Me.chkAutoSelect.Margin = New System.Windows.Forms.Padding(0)
        Me.chkAutoSelect.Name = "chkAutoSelect"
        Me.chkAutoSelect.Size = New System.Drawing.Size(214, 33)
        Me.chkAutoSelect.TabIndex = 45
        Me.chkAutoSelect.Text = "AutoSelect"
        Me.chkAutoSelect.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkAutoSelect.UseVisualStyleBackColor = False
        '
        'cboStripsOther
        '
        Me.cboStripsOther.BackColor = System.Drawing.Color.AliceBlue
        Me.cboStripsOther.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStripsOther.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStripsOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStripsOther.ForeColor = System.Drawing.Color.Blue
        Me.cboStripsOther.FormattingEnabled = True
        Me.cboStripsOther.Location = New System.Drawing.Point(520, 229)
        Me.cboStripsOther.Name = "cboStripsOther"
        Me.cboStripsOther.Size = New System.Drawing.Size(252, 32)
        Me.cboStripsOther.TabIndex = 44
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label24.Location = New System.Drawing.Point(378, 233)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(143, 29)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "Other:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOtherIO
        '
        Me.cboOtherIO.BackColor = System.Drawing.Color.AliceBlue
        Me.cboOtherIO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOtherIO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOtherIO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOtherIO.ForeColor = System.Drawing.Color.Blue
        Me.cboOtherIO.FormattingEnabled = True
        Me.cboOtherIO.Location = New System.Drawing.Point(520, 100)
        Me.cboOtherIO.Name = "cboOtherIO"
        Me.cboOtherIO.Size = New System.Drawing.Size(252, 32)
        Me.cboOtherIO.TabIndex = 42
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label23.Location = New System.Drawing.Point(344, 104)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(177, 29)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Other:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboStripsOut
        '
        Me.cboStripsOut.BackColor = System.Drawing.Color.AliceBlue
        Me.cboStripsOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStripsOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStripsOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStripsOut.ForeColor = System.Drawing.Color.Blue
        Me.cboStripsOut.FormattingEnabled = True
        Me.cboStripsOut.Location = New System.Drawing.Point(520, 194)
        Me.cboStripsOut.Name = "cboStripsOut"
        Me.cboStripsOut.Size = New System.Drawing.Size(252, 32)
        Me.cboStripsOut.TabIndex = 40
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label15.Location = New System.Drawing.Point(378, 198)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(143, 29)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Outbounds:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label21.Location = New System.Drawing.Point(345, 130)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(176, 32)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "Default Strips:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboStripsIn
        '
        Me.cboStripsIn.BackColor = System.Drawing.Color.AliceBlue
        Me.cboStripsIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStripsIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStripsIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStripsIn.ForeColor = System.Drawing.Color.Blue
        Me.cboStripsIn.FormattingEnabled = True
        Me.cboStripsIn.Location = New System.Drawing.Point(520, 159)
        Me.cboStripsIn.Name = "cboStripsIn"
        Me.cboStripsIn.Size = New System.Drawing.Size(252, 32)
        Me.cboStripsIn.TabIndex = 37
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label22.Location = New System.Drawing.Point(378, 163)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(143, 29)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "Inbounds:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOutbound
        '
        Me.cboOutbound.BackColor = System.Drawing.Color.AliceBlue
        Me.cboOutbound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutbound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOutbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOutbound.ForeColor = System.Drawing.Color.Blue
        Me.cboOutbound.FormattingEnabled = True
        Me.cboOutbound.Location = New System.Drawing.Point(520, 64)
        Me.cboOutbound.Name = "cboOutbound"
        Me.cboOutbound.Size = New System.Drawing.Size(252, 32)
        Me.cboOutbound.TabIndex = 35
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label20.Location = New System.Drawing.Point(349, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(172, 29)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Outbounds:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label19.Location = New System.Drawing.Point(345, 1)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(176, 32)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Default Bays:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboInbound
        '
        Me.cboInbound.BackColor = System.Drawing.Color.AliceBlue
        Me.cboInbound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInbound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboInbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInbound.ForeColor = System.Drawing.Color.Blue
        Me.cboInbound.FormattingEnabled = True
        Me.cboInbound.Location = New System.Drawing.Point(520, 29)
        Me.cboInbound.Name = "cboInbound"
        Me.cboInbound.Size = New System.Drawing.Size(252, 32)
        Me.cboInbound.TabIndex = 32
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label18.Location = New System.Drawing.Point(354, 33)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(167, 29)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Inbounds:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAutoRemove
        '
        Me.chkAutoRemove.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAutoRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkAutoRemove.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoRemove.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkAutoRemove.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkAutoRemove.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkAutoRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkAutoRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAutoRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoRemove.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkAutoRemove.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkAutoRemove.Location = New System.Drawing.Point(395, 85)
        Me.chkAutoRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.chkAutoRemove.Name = "chkAutoRemove"
        Me.chkAutoRemove.Size = New System.Drawing.Size(261, 33)
        Me.chkAutoRemove.TabIndex = 49
        Me.chkAutoRemove.Text = "AutoRemove"
        Me.chkAutoRemove.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAutoRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkAutoRemove.UseVisualStyleBackColor = False
        '
        'pnlLayout
        '
        Me.pnlLayout.Controls.Add(Me.chkMagnify)
        Me.pnlLayout.Controls.Add(Me.pnlMagnifier)
        Me.pnlLayout.Controls.Add(Me.btnChgFg)
        Me.pnlLayout.Controls.Add(Me.btnChgBg)
        Me.pnlLayout.Controls.Add(Me.Label32)
        Me.pnlLayout.Controls.Add(Me.lblRackExample)
        Me.pnlLayout.Controls.Add(Me.Label38)
        Me.pnlLayout.Controls.Add(Me.Label37)
        Me.pnlLayout.Controls.Add(Me.Label36)
        Me.pnlLayout.Controls.Add(Me.Label35)
        Me.pnlLayout.Controls.Add(Me.Label34)
        Me.pnlLayout.Controls.Add(Me.Label33)
        Me.pnlLayout.Controls.Add(Me.Label31)
        Me.pnlLayout.Controls.Add(Me.Label30)
        Me.pnlLayout.Controls.Add(Me.btnChangeStripDefaultFont)
        Me.pnlLayout.Controls.Add(Me.Label29)
        Me.pnlLayout.Controls.Add(Me.lblFont)
        Me.pnlLayout.Controls.Add(Me.nrLblHeight)
        Me.pnlLayout.Controls.Add(Me.Label17)
        Me.pnlLayout.Controls.Add(Me.nrStripOpacity)
        Me.pnlLayout.Controls.Add(Me.Label14)
        Me.pnlLayout.Controls.Add(Me.nrHolderOpacity)
        Me.pnlLayout.Controls.Add(Me.Label13)
        Me.pnlLayout.Controls.Add(Me.nrPercent)
        Me.pnlLayout.Controls.Add(Me.Label12)
        Me.pnlLayout.Controls.Add(Me.lblLayoutError)
        Me.pnlLayout.Controls.Add(Me.nrHoldersSpacing)
        Me.pnlLayout.Controls.Add(Me.Label6)
        Me.pnlLayout.Controls.Add(Me.nrHolders)
        Me.pnlLayout.Controls.Add(Me.Label5)
        Me.pnlLayout.Controls.Add(Me.nrStripSpacing)
        Me.pnlLayout.Controls.Add(Me.cboStrips)
        Me.pnlLayout.Controls.Add(Me.Label4)
        Me.pnlLayout.Controls.Add(Me.Label2)
        Me.pnlLayout.Controls.Add(Me.txtName)
        Me.pnlLayout.Controls.Add(Me.Label1)
        Me.pnlLayout.Location = New System.Drawing.Point(549, 15)
        Me.pnlLayout.Name = "pnlLayout"
        Me.pnlLayout.Size = New System.Drawing.Size(789, 477)
        Me.pnlLayout.TabIndex = 13
        '
        'chkMagnify
        '
        Me.chkMagnify.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMagnify.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.chkMagnify.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMagnify.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMagnify.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chkMagnify.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.chkMagnify.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.chkMagnify.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.chkMagnify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkMagnify.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMagnify.ForeColor = System.Drawing.Color.DarkBlue
        Me.chkMagnify.Location = New System.Drawing.Point(10, 346)
        Me.chkMagnify.Name = "chkMagnify"
        Me.chkMagnify.Size = New System.Drawing.Size(299, 28)
        Me.chkMagnify.TabIndex = 55
        Me.chkMagnify.Text = "Magnify CSign"
        Me.chkMagnify.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkMagnify.UseVisualStyleBackColor = False
        '
        'pnlMagnifier
        '
        Me.pnlMagnifier.Controls.Add(Me.Label41)
        Me.pnlMagnifier.Controls.Add(Me.nrMagnifierOpacity)
        Me.pnlMagnifier.Controls.Add(Me.Label42)
        Me.pnlMagnifier.Controls.Add(Me.Label39)
        Me.pnlMagnifier.Controls.Add(Me.nrMagnifierSize)
        Me.pnlMagnifier.Controls.Add(Me.lblMagnifySize)
        Me.pnlMagnifier.Location = New System.Drawing.Point(345, 339)
        Me.pnlMagnifier.Name = "pnlMagnifier"
        Me.pnlMagnifier.Size = New System.Drawing.Size(409, 46)
        Me.pnlMagnifier.TabIndex = 56
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label41.Location = New System.Drawing.Point(382, 16)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(25, 19)
        Me.Label41.TabIndex = 73
        Me.Label41.Text = "%"
        '
        'nrMagnifierOpacity
        '
        Me.nrMagnifierOpacity.BackColor = System.Drawing.Color.AliceBlue
        Me.nrMagnifierOpacity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrMagnifierOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrMagnifierOpacity.ForeColor = System.Drawing.Color.Blue
        Me.nrMagnifierOpacity.Location = New System.Drawing.Point(301, 4)
        Me.nrMagnifierOpacity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrMagnifierOpacity.Name = "nrMagnifierOpacity"
        Me.nrMagnifierOpacity.Size = New System.Drawing.Size(76, 38)
        Me.nrMagnifierOpacity.TabIndex = 72
        Me.nrMagnifierOpacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrMagnifierOpacity.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label42.Location = New System.Drawing.Point(191, 6)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(106, 29)
        Me.Label42.TabIndex = 71
        Me.Label42.Text = "Opacity"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label39.Location = New System.Drawing.Point(171, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(25, 19)
        Me.Label39.TabIndex = 70
        Me.Label39.Text = "%"
        '
        'nrMagnifierSize
        '
        Me.nrMagnifierSize.BackColor = System.Drawing.Color.AliceBlue
        Me.nrMagnifierSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrMagnifierSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrMagnifierSize.ForeColor = System.Drawing.Color.Blue
        Me.nrMagnifierSize.Increment = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nrMagnifierSize.Location = New System.Drawing.Point(86, 3)
        Me.nrMagnifierSize.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nrMagnifierSize.Name = "nrMagnifierSize"
        Me.nrMagnifierSize.Size = New System.Drawing.Size(82, 38)
        Me.nrMagnifierSize.TabIndex = 69
        Me.nrMagnifierSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrMagnifierSize.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'lblMagnifySize
        '
        Me.lblMagnifySize.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMagnifySize.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblMagnifySize.Location = New System.Drawing.Point(17, 6)
        Me.lblMagnifySize.Name = "lblMagnifySize"
        Me.lblMagnifySize.Size = New System.Drawing.Size(66, 29)
        Me.lblMagnifySize.TabIndex = 68
        Me.lblMagnifySize.Text = "Size"
        Me.lblMagnifySize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnChgFg
        '
        Me.btnChgFg.BackColor = System.Drawing.Color.DarkBlue
        Me.btnChgFg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChgFg.ForeColor = System.Drawing.Color.White
        Me.btnChgFg.Location = New System.Drawing.Point(511, 108)
        Me.btnChgFg.Name = "btnChgFg"
        Me.btnChgFg.Size = New System.Drawing.Size(180, 32)
        Me.btnChgFg.TabIndex = 54
        Me.btnChgFg.Text = "Change Foreground Color"
        Me.btnChgFg.UseVisualStyleBackColor = False
        '
        'btnChgBg
        '
        Me.btnChgBg.BackColor = System.Drawing.Color.DarkBlue
        Me.btnChgBg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChgBg.ForeColor = System.Drawing.Color.White
        Me.btnChgBg.Location = New System.Drawing.Point(325, 108)
        Me.btnChgBg.Name = "btnChgBg"
        Me.btnChgBg.Size = New System.Drawing.Size(180, 32)
        Me.btnChgBg.TabIndex = 53
        Me.btnChgBg.Text = "Change Background Color"
        Me.btnChgBg.UseVisualStyleBackColor = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label32.Location = New System.Drawing.Point(723, 260)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 16)
        Me.Label32.TabIndex = 44
        Me.Label32.Text = "(pixels)"
        '
        'lblRackExample
        '
        Me.lblRackExample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRackExample.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRackExample.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblRackExample.Location = New System.Drawing.Point(198, 109)
        Me.lblRackExample.Name = "lblRackExample"
        Me.lblRackExample.Size = New System.Drawing.Size(114, 32)
        Me.lblRackExample.TabIndex = 52
        Me.lblRackExample.Text = "Example"
        Me.lblRackExample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label38.Location = New System.Drawing.Point(12, 111)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(183, 29)
        Me.Label38.TabIndex = 50
        Me.Label38.Text = "Background"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label37.Location = New System.Drawing.Point(5, 5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(102, 31)
        Me.Label37.TabIndex = 49
        Me.Label37.Text = "Layout"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label36.Location = New System.Drawing.Point(12, 186)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(95, 32)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "Strips"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label35.Location = New System.Drawing.Point(725, 401)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(50, 16)
        Me.Label35.TabIndex = 47
        Me.Label35.Text = "(pixels)"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label34.Location = New System.Drawing.Point(746, 160)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(25, 19)
        Me.Label34.TabIndex = 46
        Me.Label34.Text = "%"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label33.Location = New System.Drawing.Point(729, 221)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(25, 19)
        Me.Label33.TabIndex = 45
        Me.Label33.Text = "%"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label31.Location = New System.Drawing.Point(286, 154)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(25, 19)
        Me.Label31.TabIndex = 43
        Me.Label31.Text = "%"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label30.Location = New System.Drawing.Point(729, 80)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 16)
        Me.Label30.TabIndex = 42
        Me.Label30.Text = "(pixels)"
        '
        'btnChangeStripDefaultFont
        '
        Me.btnChangeStripDefaultFont.BackColor = System.Drawing.Color.DarkBlue
        Me.btnChangeStripDefaultFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChangeStripDefaultFont.ForeColor = System.Drawing.Color.White
        Me.btnChangeStripDefaultFont.Location = New System.Drawing.Point(631, 302)
        Me.btnChangeStripDefaultFont.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChangeStripDefaultFont.Name = "btnChangeStripDefaultFont"
        Me.btnChangeStripDefaultFont.Size = New System.Drawing.Size(91, 31)
        Me.btnChangeStripDefaultFont.TabIndex = 41
        Me.btnChangeStripDefaultFont.Text = "Change Font"
        Me.btnChangeStripDefaultFont.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnChangeStripDefaultFont.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label29.Location = New System.Drawing.Point(8, 299)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(274, 34)
        Me.Label29.TabIndex = 40
        Me.Label29.Text = "Strip Text Default Font:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.AliceBlue
        Me.lblFont.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ForeColor = System.Drawing.Color.Blue
        Me.lblFont.Location = New System.Drawing.Point(288, 302)
        Me.lblFont.MaxLength = 30
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(340, 31)
        Me.lblFont.TabIndex = 39
        '
        'nrLblHeight
        '
        Me.nrLblHeight.BackColor = System.Drawing.Color.AliceBlue
        Me.nrLblHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrLblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrLblHeight.ForeColor = System.Drawing.Color.Blue
        Me.nrLblHeight.Location = New System.Drawing.Point(646, 390)
        Me.nrLblHeight.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nrLblHeight.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nrLblHeight.Name = "nrLblHeight"
        Me.nrLblHeight.Size = New System.Drawing.Size(77, 38)
        Me.nrLblHeight.TabIndex = 38
        Me.nrLblHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrLblHeight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label17.Location = New System.Drawing.Point(406, 395)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(236, 29)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Bay Label Height"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrStripOpacity
        '
        Me.nrStripOpacity.BackColor = System.Drawing.Color.AliceBlue
        Me.nrStripOpacity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrStripOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrStripOpacity.ForeColor = System.Drawing.Color.Blue
        Me.nrStripOpacity.Location = New System.Drawing.Point(647, 146)
        Me.nrStripOpacity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrStripOpacity.Name = "nrStripOpacity"
        Me.nrStripOpacity.Size = New System.Drawing.Size(75, 38)
        Me.nrStripOpacity.TabIndex = 31
        Me.nrStripOpacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrStripOpacity.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label14.Location = New System.Drawing.Point(373, 149)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(262, 29)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Strip Window Opacity"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrHolderOpacity
        '
        Me.nrHolderOpacity.BackColor = System.Drawing.Color.AliceBlue
        Me.nrHolderOpacity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrHolderOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrHolderOpacity.ForeColor = System.Drawing.Color.Blue
        Me.nrHolderOpacity.Location = New System.Drawing.Point(198, 146)
        Me.nrHolderOpacity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrHolderOpacity.Name = "nrHolderOpacity"
        Me.nrHolderOpacity.Size = New System.Drawing.Size(82, 38)
        Me.nrHolderOpacity.TabIndex = 29
        Me.nrHolderOpacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrHolderOpacity.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label13.Location = New System.Drawing.Point(18, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(177, 29)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Rack Opacity"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrPercent
        '
        Me.nrPercent.BackColor = System.Drawing.Color.AliceBlue
        Me.nrPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrPercent.ForeColor = System.Drawing.Color.Blue
        Me.nrPercent.Location = New System.Drawing.Point(648, 208)
        Me.nrPercent.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrPercent.Name = "nrPercent"
        Me.nrPercent.Size = New System.Drawing.Size(74, 38)
        Me.nrPercent.TabIndex = 27
        Me.nrPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrPercent.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label12.Location = New System.Drawing.Point(485, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 32)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Size on Rack"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLayoutError
        '
        Me.lblLayoutError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblLayoutError.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutError.ForeColor = System.Drawing.Color.Red
        Me.lblLayoutError.Location = New System.Drawing.Point(0, 446)
        Me.lblLayoutError.Name = "lblLayoutError"
        Me.lblLayoutError.Size = New System.Drawing.Size(789, 31)
        Me.lblLayoutError.TabIndex = 25
        Me.lblLayoutError.Text = "alert"
        Me.lblLayoutError.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'nrHoldersSpacing
        '
        Me.nrHoldersSpacing.BackColor = System.Drawing.Color.AliceBlue
        Me.nrHoldersSpacing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrHoldersSpacing.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrHoldersSpacing.ForeColor = System.Drawing.Color.Blue
        Me.nrHoldersSpacing.Location = New System.Drawing.Point(641, 64)
        Me.nrHoldersSpacing.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nrHoldersSpacing.Name = "nrHoldersSpacing"
        Me.nrHoldersSpacing.Size = New System.Drawing.Size(82, 38)
        Me.nrHoldersSpacing.TabIndex = 24
        Me.nrHoldersSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label6.Location = New System.Drawing.Point(325, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(311, 28)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Boards Horizontal Spacing"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrHolders
        '
        Me.nrHolders.BackColor = System.Drawing.Color.AliceBlue
        Me.nrHolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrHolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrHolders.ForeColor = System.Drawing.Color.Blue
        Me.nrHolders.Location = New System.Drawing.Point(200, 65)
        Me.nrHolders.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrHolders.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrHolders.Name = "nrHolders"
        Me.nrHolders.Size = New System.Drawing.Size(51, 38)
        Me.nrHolders.TabIndex = 22
        Me.nrHolders.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(44, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 27)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Boards"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrStripSpacing
        '
        Me.nrStripSpacing.BackColor = System.Drawing.Color.AliceBlue
        Me.nrStripSpacing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrStripSpacing.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrStripSpacing.ForeColor = System.Drawing.Color.Blue
        Me.nrStripSpacing.Location = New System.Drawing.Point(648, 249)
        Me.nrStripSpacing.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nrStripSpacing.Name = "nrStripSpacing"
        Me.nrStripSpacing.Size = New System.Drawing.Size(74, 38)
        Me.nrStripSpacing.TabIndex = 20
        Me.nrStripSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboStrips
        '
        Me.cboStrips.BackColor = System.Drawing.Color.AliceBlue
        Me.cboStrips.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStrips.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStrips.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStrips.ForeColor = System.Drawing.Color.Blue
        Me.cboStrips.FormattingEnabled = True
        Me.cboStrips.Location = New System.Drawing.Point(152, 210)
        Me.cboStrips.Name = "cboStrips"
        Me.cboStrips.Size = New System.Drawing.Size(310, 39)
        Me.cboStrips.Sorted = True
        Me.cboStrips.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(312, 250)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(333, 33)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Strips vertical spacing"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(44, 214)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 31)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Format:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.AliceBlue
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(200, 29)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(522, 31)
        Me.txtName.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(117, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 29)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Name"
        '
        'pnlLayout2
        '
        Me.pnlLayout2.Controls.Add(Me.btnFont)
        Me.pnlLayout2.Controls.Add(Me.btnColor)
        Me.pnlLayout2.Controls.Add(Me.Label16)
        Me.pnlLayout2.Controls.Add(Me.lblBay)
        Me.pnlLayout2.Controls.Add(Me.lblInfoButtonsHolder)
        Me.pnlLayout2.Controls.Add(Me.pnlHoldersButton)
        Me.pnlLayout2.Controls.Add(Me.Label9)
        Me.pnlLayout2.Controls.Add(Me.pnlHolder)
        Me.pnlLayout2.Controls.Add(Me.nrVisibleStrips)
        Me.pnlLayout2.Controls.Add(Me.Label8)
        Me.pnlLayout2.Controls.Add(Me.Label7)
        Me.pnlLayout2.Controls.Add(Me.lblLayoutName)
        Me.pnlLayout2.Controls.Add(Me.lblLayout2Alert)
        Me.pnlLayout2.Controls.Add(Me.nrBays)
        Me.pnlLayout2.Controls.Add(Me.cboHolderId)
        Me.pnlLayout2.Controls.Add(Me.Label10)
        Me.pnlLayout2.Controls.Add(Me.Label11)
        Me.pnlLayout2.Controls.Add(Me.txtLabel)
        Me.pnlLayout2.Controls.Add(Me.picScreen)
        Me.pnlLayout2.Location = New System.Drawing.Point(927, 88)
        Me.pnlLayout2.Name = "pnlLayout2"
        Me.pnlLayout2.Size = New System.Drawing.Size(775, 477)
        Me.pnlLayout2.TabIndex = 19
        '
        'btnFont
        '
        Me.btnFont.BackColor = System.Drawing.Color.DarkBlue
        Me.btnFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFont.ForeColor = System.Drawing.Color.White
        Me.btnFont.Location = New System.Drawing.Point(450, 279)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(98, 35)
        Me.btnFont.TabIndex = 37
        Me.btnFont.Text = "Font"
        Me.btnFont.UseVisualStyleBackColor = False
        '
        'btnColor
        '
        Me.btnColor.BackColor = System.Drawing.Color.DarkBlue
        Me.btnColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnColor.ForeColor = System.Drawing.Color.White
        Me.btnColor.Location = New System.Drawing.Point(450, 320)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(98, 35)
        Me.btnColor.TabIndex = 34
        Me.btnColor.Text = "Background"
        Me.btnColor.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label16.Location = New System.Drawing.Point(364, 206)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(211, 23)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Click to select bay # --->"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBay
        '
        Me.lblBay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBay.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblBay.Location = New System.Drawing.Point(34, 316)
        Me.lblBay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBay.Name = "lblBay"
        Me.lblBay.Size = New System.Drawing.Size(397, 39)
        Me.lblBay.TabIndex = 33
        Me.lblBay.Text = "Example"
        Me.lblBay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoButtonsHolder
        '
        Me.lblInfoButtonsHolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoButtonsHolder.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblInfoButtonsHolder.Location = New System.Drawing.Point(581, 45)
        Me.lblInfoButtonsHolder.Name = "lblInfoButtonsHolder"
        Me.lblInfoButtonsHolder.Size = New System.Drawing.Size(156, 31)
        Me.lblInfoButtonsHolder.TabIndex = 35
        Me.lblInfoButtonsHolder.Text = "<--- Click to select"
        Me.lblInfoButtonsHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlHoldersButton
        '
        Me.pnlHoldersButton.Location = New System.Drawing.Point(204, 42)
        Me.pnlHoldersButton.Name = "pnlHoldersButton"
        Me.pnlHoldersButton.Size = New System.Drawing.Size(371, 40)
        Me.pnlHoldersButton.TabIndex = 33
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label9.Location = New System.Drawing.Point(10, 198)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(215, 31)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Selected Bay"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlHolder
        '
        Me.pnlHolder.BackgroundImage = CType(resources.GetObject("pnlHolder.BackgroundImage"), System.Drawing.Image)
        Me.pnlHolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlHolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHolder.Location = New System.Drawing.Point(593, 96)
        Me.pnlHolder.Name = "pnlHolder"
        Me.pnlHolder.Size = New System.Drawing.Size(150, 337)
        Me.pnlHolder.TabIndex = 31
        '
        'nrVisibleStrips
        '
        Me.nrVisibleStrips.BackColor = System.Drawing.Color.AliceBlue
        Me.nrVisibleStrips.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrVisibleStrips.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrVisibleStrips.ForeColor = System.Drawing.Color.Blue
        Me.nrVisibleStrips.Location = New System.Drawing.Point(236, 234)
        Me.nrVisibleStrips.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nrVisibleStrips.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrVisibleStrips.Name = "nrVisibleStrips"
        Me.nrVisibleStrips.Size = New System.Drawing.Size(75, 38)
        Me.nrVisibleStrips.TabIndex = 30
        Me.nrVisibleStrips.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label8.Location = New System.Drawing.Point(27, 236)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(194, 31)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Visible Strips:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label7.Location = New System.Drawing.Point(9, 276)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 31)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Label:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLayoutName
        '
        Me.lblLayoutName.BackColor = System.Drawing.Color.DarkBlue
        Me.lblLayoutName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLayoutName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutName.ForeColor = System.Drawing.Color.White
        Me.lblLayoutName.Location = New System.Drawing.Point(0, 0)
        Me.lblLayoutName.Name = "lblLayoutName"
        Me.lblLayoutName.Size = New System.Drawing.Size(775, 31)
        Me.lblLayoutName.TabIndex = 26
        Me.lblLayoutName.Text = "Layout Name"
        '
        'lblLayout2Alert
        '
        Me.lblLayout2Alert.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblLayout2Alert.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayout2Alert.ForeColor = System.Drawing.Color.Red
        Me.lblLayout2Alert.Location = New System.Drawing.Point(0, 446)
        Me.lblLayout2Alert.Name = "lblLayout2Alert"
        Me.lblLayout2Alert.Size = New System.Drawing.Size(775, 31)
        Me.lblLayout2Alert.TabIndex = 25
        Me.lblLayout2Alert.Text = "alert"
        Me.lblLayout2Alert.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'nrBays
        '
        Me.nrBays.BackColor = System.Drawing.Color.AliceBlue
        Me.nrBays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrBays.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrBays.ForeColor = System.Drawing.Color.Blue
        Me.nrBays.Location = New System.Drawing.Point(280, 110)
        Me.nrBays.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nrBays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrBays.Name = "nrBays"
        Me.nrBays.Size = New System.Drawing.Size(75, 38)
        Me.nrBays.TabIndex = 20
        Me.nrBays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboHolderId
        '
        Me.cboHolderId.BackColor = System.Drawing.Color.AliceBlue
        Me.cboHolderId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHolderId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboHolderId.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHolderId.ForeColor = System.Drawing.Color.Blue
        Me.cboHolderId.FormattingEnabled = True
        Me.cboHolderId.Location = New System.Drawing.Point(128, 42)
        Me.cboHolderId.Name = "cboHolderId"
        Me.cboHolderId.Size = New System.Drawing.Size(70, 39)
        Me.cboHolderId.Sorted = True
        Me.cboHolderId.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label10.Location = New System.Drawing.Point(3, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(271, 31)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "# Bays in the Board:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label11.Location = New System.Drawing.Point(17, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(105, 31)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Board:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLabel
        '
        Me.txtLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.txtLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabel.ForeColor = System.Drawing.Color.Blue
        Me.txtLabel.Location = New System.Drawing.Point(124, 279)
        Me.txtLabel.MaxLength = 30
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(307, 31)
        Me.txtLabel.TabIndex = 14
        '
        'picScreen
        '
        Me.picScreen.BackColor = System.Drawing.Color.CornflowerBlue
        Me.picScreen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picScreen.Location = New System.Drawing.Point(582, 87)
        Me.picScreen.Name = "picScreen"
        Me.picScreen.Size = New System.Drawing.Size(170, 360)
        Me.picScreen.TabIndex = 34
        Me.picScreen.TabStop = False
        '
        'pnlPreview
        '
        Me.pnlPreview.Controls.Add(Me.lblLayoutNamePreview)
        Me.pnlPreview.Location = New System.Drawing.Point(958, 39)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(166, 162)
        Me.pnlPreview.TabIndex = 20
        '
        'lblLayoutNamePreview
        '
        Me.lblLayoutNamePreview.BackColor = System.Drawing.Color.DarkBlue
        Me.lblLayoutNamePreview.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLayoutNamePreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLayoutNamePreview.ForeColor = System.Drawing.Color.White
        Me.lblLayoutNamePreview.Location = New System.Drawing.Point(0, 0)
        Me.lblLayoutNamePreview.Name = "lblLayoutNamePreview"
        Me.lblLayoutNamePreview.Size = New System.Drawing.Size(166, 31)
        Me.lblLayoutNamePreview.TabIndex = 27
        Me.lblLayoutNamePreview.Text = "Layout Name"
        '
        'btnCtrlMinimize
        '
        Me.btnCtrlMinimize.BackColor = System.Drawing.Color.Transparent
        Me.btnCtrlMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMinimize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMinimize.Image = My.Resources.Resources.blue_iconize
        Me.btnCtrlMinimize.Location = New System.Drawing.Point(650, 1)
        Me.btnCtrlMinimize.Name = "btnCtrlMinimize"
        Me.btnCtrlMinimize.Size = New System.Drawing.Size(26, 19)
        Me.btnCtrlMinimize.TabIndex = 24
        Me.btnCtrlMinimize.Text = "btnCtrlClose"
        Me.btnCtrlMinimize.UseVisualStyleBackColor = True
        '
        'btnCtrlMaximize
        '
        Me.btnCtrlMaximize.BackColor = System.Drawing.Color.Transparent
        Me.btnCtrlMaximize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMaximize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMaximize.Image = My.Resources.Resources.blue_maximize
        Me.btnCtrlMaximize.Location = New System.Drawing.Point(676, 1)
        Me.btnCtrlMaximize.Name = "btnCtrlMaximize"
        Me.btnCtrlMaximize.Size = New System.Drawing.Size(25, 19)
        Me.btnCtrlMaximize.TabIndex = 23
        Me.btnCtrlMaximize.Text = "btnCtrlClose"
        Me.btnCtrlMaximize.UseVisualStyleBackColor = True
        '
        'btnCtrlClose
        '
        Me.btnCtrlClose.BackColor = System.Drawing.Color.Transparent
        Me.btnCtrlClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlClose.Image = My.Resources.Resources.blue_close
        Me.btnCtrlClose.Location = New System.Drawing.Point(701, 1)
        Me.btnCtrlClose.Name = "btnCtrlClose"
        Me.btnCtrlClose.Size = New System.Drawing.Size(42, 19)
        Me.btnCtrlClose.TabIndex = 22
        Me.btnCtrlClose.UseVisualStyleBackColor = True
        '
        'frmLayoutTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlNetwork)
        Me.Controls.Add(Me.pnlLayout)
        Me.Controls.Add(Me.btnCtrlMinimize)
        Me.Controls.Add(Me.btnCtrlMaximize)
        Me.Controls.Add(Me.btnCtrlClose)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlappbar)
        Me.Controls.Add(Me.pnlLayout2)
        Me.Controls.Add(Me.pnlOpen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLayoutTemplate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Flight Strip Manager"
        Me.pnlappbar.ResumeLayout(False)
        Me.pnlOpen.ResumeLayout(False)
        Me.pnlOpen.PerformLayout()
        Me.pnlNetwork.ResumeLayout(False)
        CType(Me.nrAutoRemove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIvAcES.ResumeLayout(False)
        Me.pnlIvAcES.PerformLayout()
        CType(Me.nrAutoSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrIVAOautoaddInOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLayout.ResumeLayout(False)
        Me.pnlLayout.PerformLayout()
        Me.pnlMagnifier.ResumeLayout(False)
        Me.pnlMagnifier.PerformLayout()
        CType(Me.nrMagnifierOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrMagnifierSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrLblHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrStripOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrHolderOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrHoldersSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrHolders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrStripSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLayout2.ResumeLayout(False)
        Me.pnlLayout2.PerformLayout()
        CType(Me.nrVisibleStrips, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrBays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
