<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeneralSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeneralSettings))
        Me.pnlappbar = New System.Windows.Forms.Panel()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnDeleteCancel = New System.Windows.Forms.Button()
        Me.btnDeleteConfirm = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.lblInfoHover = New System.Windows.Forms.Label()
        Me.lblInfoOp = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlNetwork = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nrMacroIvAcPort = New System.Windows.Forms.NumericUpDown()
        Me.txtMacroIvAcAddress = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMacroIvAcServerName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.nrIvAcDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nrReloadOTHER = New System.Windows.Forms.NumericUpDown()
        Me.nrReloadFileVATSIM = New System.Windows.Forms.NumericUpDown()
        Me.nrReloadLinkVATSIM = New System.Windows.Forms.NumericUpDown()
        Me.nrReloadVATSIM = New System.Windows.Forms.NumericUpDown()
        Me.nrReloadFileIVAO = New System.Windows.Forms.NumericUpDown()
        Me.nrReloadLinkIVAO = New System.Windows.Forms.NumericUpDown()
        Me.txtOTHER = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtVATSIMshared = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVATSIMdirect = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtVATSIM = New System.Windows.Forms.TextBox()
        Me.txtIVAOshared = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIVAOdirect = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNetworkError = New System.Windows.Forms.Label()
        Me.nrReloadIVAO = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIVAO = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.btnCtrlMinimize = New FlightStripManager.myControlButton()
        Me.btnCtrlMaximize = New FlightStripManager.myControlButton()
        Me.btnCtrlClose = New FlightStripManager.myControlButton()
        Me.pnlappbar.SuspendLayout()
        Me.pnlNetwork.SuspendLayout()
        CType(Me.nrMacroIvAcPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrIvAcDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadOTHER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadFileVATSIM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadLinkVATSIM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadVATSIM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadFileIVAO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadLinkIVAO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nrReloadIVAO, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.pnlappbar.Controls.Add(Me.btnSave)
        Me.pnlappbar.Location = New System.Drawing.Point(12, 524)
        Me.pnlappbar.Name = "pnlappbar"
        Me.pnlappbar.Size = New System.Drawing.Size(814, 75)
        Me.pnlappbar.TabIndex = 1
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(328, 19)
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
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.DarkBlue
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(648, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 45)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Tag = "Save Settings"
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(5, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(495, 37)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Flight Strip Manager - General Settings"
        '
        'pnlNetwork
        '
        Me.pnlNetwork.Controls.Add(Me.Label14)
        Me.pnlNetwork.Controls.Add(Me.Label13)
        Me.pnlNetwork.Controls.Add(Me.Label10)
        Me.pnlNetwork.Controls.Add(Me.nrMacroIvAcPort)
        Me.pnlNetwork.Controls.Add(Me.txtMacroIvAcAddress)
        Me.pnlNetwork.Controls.Add(Me.Label9)
        Me.pnlNetwork.Controls.Add(Me.txtMacroIvAcServerName)
        Me.pnlNetwork.Controls.Add(Me.Label8)
        Me.pnlNetwork.Controls.Add(Me.Label33)
        Me.pnlNetwork.Controls.Add(Me.nrIvAcDelay)
        Me.pnlNetwork.Controls.Add(Me.Label7)
        Me.pnlNetwork.Controls.Add(Me.nrReloadOTHER)
        Me.pnlNetwork.Controls.Add(Me.nrReloadFileVATSIM)
        Me.pnlNetwork.Controls.Add(Me.nrReloadLinkVATSIM)
        Me.pnlNetwork.Controls.Add(Me.nrReloadVATSIM)
        Me.pnlNetwork.Controls.Add(Me.nrReloadFileIVAO)
        Me.pnlNetwork.Controls.Add(Me.nrReloadLinkIVAO)
        Me.pnlNetwork.Controls.Add(Me.txtOTHER)
        Me.pnlNetwork.Controls.Add(Me.Label12)
        Me.pnlNetwork.Controls.Add(Me.Label11)
        Me.pnlNetwork.Controls.Add(Me.txtVATSIMshared)
        Me.pnlNetwork.Controls.Add(Me.Label3)
        Me.pnlNetwork.Controls.Add(Me.txtVATSIMdirect)
        Me.pnlNetwork.Controls.Add(Me.Label6)
        Me.pnlNetwork.Controls.Add(Me.txtVATSIM)
        Me.pnlNetwork.Controls.Add(Me.txtIVAOshared)
        Me.pnlNetwork.Controls.Add(Me.Label5)
        Me.pnlNetwork.Controls.Add(Me.txtIVAOdirect)
        Me.pnlNetwork.Controls.Add(Me.Label2)
        Me.pnlNetwork.Controls.Add(Me.lblNetworkError)
        Me.pnlNetwork.Controls.Add(Me.nrReloadIVAO)
        Me.pnlNetwork.Controls.Add(Me.Label4)
        Me.pnlNetwork.Controls.Add(Me.txtIVAO)
        Me.pnlNetwork.Controls.Add(Me.Label1)
        Me.pnlNetwork.Location = New System.Drawing.Point(6, 41)
        Me.pnlNetwork.Name = "pnlNetwork"
        Me.pnlNetwork.Size = New System.Drawing.Size(782, 477)
        Me.pnlNetwork.TabIndex = 13
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label14.Location = New System.Drawing.Point(6, 242)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 33)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "VATSIM"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label13.Location = New System.Drawing.Point(9, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 33)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "IVAO"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label10.Location = New System.Drawing.Point(621, 177)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 24)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Port:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrMacroIvAcPort
        '
        Me.nrMacroIvAcPort.BackColor = System.Drawing.Color.AliceBlue
        Me.nrMacroIvAcPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrMacroIvAcPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrMacroIvAcPort.ForeColor = System.Drawing.Color.Blue
        Me.nrMacroIvAcPort.Location = New System.Drawing.Point(672, 174)
        Me.nrMacroIvAcPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nrMacroIvAcPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nrMacroIvAcPort.Name = "nrMacroIvAcPort"
        Me.nrMacroIvAcPort.Size = New System.Drawing.Size(87, 29)
        Me.nrMacroIvAcPort.TabIndex = 9
        Me.nrMacroIvAcPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrMacroIvAcPort.Value = New Decimal(New Integer() {6811, 0, 0, 0})
        '
        'txtMacroIvAcAddress
        '
        Me.txtMacroIvAcAddress.BackColor = System.Drawing.Color.AliceBlue
        Me.txtMacroIvAcAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMacroIvAcAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacroIvAcAddress.ForeColor = System.Drawing.Color.Blue
        Me.txtMacroIvAcAddress.Location = New System.Drawing.Point(451, 179)
        Me.txtMacroIvAcAddress.MaxLength = 80
        Me.txtMacroIvAcAddress.Name = "txtMacroIvAcAddress"
        Me.txtMacroIvAcAddress.Size = New System.Drawing.Size(156, 22)
        Me.txtMacroIvAcAddress.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label9.Location = New System.Drawing.Point(369, 177)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 24)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Address:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMacroIvAcServerName
        '
        Me.txtMacroIvAcServerName.BackColor = System.Drawing.Color.AliceBlue
        Me.txtMacroIvAcServerName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMacroIvAcServerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacroIvAcServerName.ForeColor = System.Drawing.Color.Blue
        Me.txtMacroIvAcServerName.Location = New System.Drawing.Point(195, 179)
        Me.txtMacroIvAcServerName.MaxLength = 20
        Me.txtMacroIvAcServerName.Name = "txtMacroIvAcServerName"
        Me.txtMacroIvAcServerName.Size = New System.Drawing.Size(159, 22)
        Me.txtMacroIvAcServerName.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label8.Location = New System.Drawing.Point(24, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(164, 24)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "MacroIvAc Server:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label33.Location = New System.Drawing.Point(276, 147)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(95, 19)
        Me.Label33.TabIndex = 46
        Me.Label33.Text = "milliseconds"
        '
        'nrIvAcDelay
        '
        Me.nrIvAcDelay.BackColor = System.Drawing.Color.AliceBlue
        Me.nrIvAcDelay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrIvAcDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrIvAcDelay.ForeColor = System.Drawing.Color.Blue
        Me.nrIvAcDelay.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrIvAcDelay.Location = New System.Drawing.Point(195, 142)
        Me.nrIvAcDelay.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nrIvAcDelay.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nrIvAcDelay.Name = "nrIvAcDelay"
        Me.nrIvAcDelay.Size = New System.Drawing.Size(75, 29)
        Me.nrIvAcDelay.TabIndex = 6
        Me.nrIvAcDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrIvAcDelay.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label7.Location = New System.Drawing.Point(36, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 24)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "IvAc cmds delay:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nrReloadOTHER
        '
        Me.nrReloadOTHER.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadOTHER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadOTHER.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadOTHER.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadOTHER.Location = New System.Drawing.Point(684, 409)
        Me.nrReloadOTHER.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadOTHER.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrReloadOTHER.Name = "nrReloadOTHER"
        Me.nrReloadOTHER.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadOTHER.TabIndex = 14
        Me.nrReloadOTHER.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadOTHER.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'nrReloadFileVATSIM
        '
        Me.nrReloadFileVATSIM.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadFileVATSIM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadFileVATSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadFileVATSIM.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadFileVATSIM.Location = New System.Drawing.Point(684, 342)
        Me.nrReloadFileVATSIM.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadFileVATSIM.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrReloadFileVATSIM.Name = "nrReloadFileVATSIM"
        Me.nrReloadFileVATSIM.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadFileVATSIM.TabIndex = 12
        Me.nrReloadFileVATSIM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadFileVATSIM.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'nrReloadLinkVATSIM
        '
        Me.nrReloadLinkVATSIM.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadLinkVATSIM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadLinkVATSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadLinkVATSIM.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadLinkVATSIM.Location = New System.Drawing.Point(684, 311)
        Me.nrReloadLinkVATSIM.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadLinkVATSIM.Minimum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nrReloadLinkVATSIM.Name = "nrReloadLinkVATSIM"
        Me.nrReloadLinkVATSIM.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadLinkVATSIM.TabIndex = 10
        Me.nrReloadLinkVATSIM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadLinkVATSIM.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'nrReloadVATSIM
        '
        Me.nrReloadVATSIM.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadVATSIM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadVATSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadVATSIM.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadVATSIM.Location = New System.Drawing.Point(684, 280)
        Me.nrReloadVATSIM.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadVATSIM.Minimum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nrReloadVATSIM.Name = "nrReloadVATSIM"
        Me.nrReloadVATSIM.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadVATSIM.TabIndex = 8
        Me.nrReloadVATSIM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadVATSIM.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'nrReloadFileIVAO
        '
        Me.nrReloadFileIVAO.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadFileIVAO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadFileIVAO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadFileIVAO.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadFileIVAO.Location = New System.Drawing.Point(684, 112)
        Me.nrReloadFileIVAO.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadFileIVAO.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nrReloadFileIVAO.Name = "nrReloadFileIVAO"
        Me.nrReloadFileIVAO.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadFileIVAO.TabIndex = 5
        Me.nrReloadFileIVAO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadFileIVAO.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'nrReloadLinkIVAO
        '
        Me.nrReloadLinkIVAO.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadLinkIVAO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadLinkIVAO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadLinkIVAO.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadLinkIVAO.Location = New System.Drawing.Point(684, 81)
        Me.nrReloadLinkIVAO.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadLinkIVAO.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nrReloadLinkIVAO.Name = "nrReloadLinkIVAO"
        Me.nrReloadLinkIVAO.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadLinkIVAO.TabIndex = 3
        Me.nrReloadLinkIVAO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadLinkIVAO.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'txtOTHER
        '
        Me.txtOTHER.BackColor = System.Drawing.Color.AliceBlue
        Me.txtOTHER.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOTHER.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOTHER.ForeColor = System.Drawing.Color.Blue
        Me.txtOTHER.Location = New System.Drawing.Point(195, 411)
        Me.txtOTHER.MaxLength = 250
        Me.txtOTHER.Name = "txtOTHER"
        Me.txtOTHER.Size = New System.Drawing.Size(480, 22)
        Me.txtOTHER.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label12.Location = New System.Drawing.Point(29, 409)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 24)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "OTHER File Path:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label11.Location = New System.Drawing.Point(106, 341)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 24)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "File Path"
        '
        'txtVATSIMshared
        '
        Me.txtVATSIMshared.BackColor = System.Drawing.Color.AliceBlue
        Me.txtVATSIMshared.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVATSIMshared.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATSIMshared.ForeColor = System.Drawing.Color.Blue
        Me.txtVATSIMshared.Location = New System.Drawing.Point(195, 344)
        Me.txtVATSIMshared.MaxLength = 250
        Me.txtVATSIMshared.Name = "txtVATSIMshared"
        Me.txtVATSIMshared.Size = New System.Drawing.Size(480, 22)
        Me.txtVATSIMshared.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label3.Location = New System.Drawing.Point(85, 313)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Direct URL:"
        '
        'txtVATSIMdirect
        '
        Me.txtVATSIMdirect.BackColor = System.Drawing.Color.AliceBlue
        Me.txtVATSIMdirect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVATSIMdirect.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATSIMdirect.ForeColor = System.Drawing.Color.Blue
        Me.txtVATSIMdirect.Location = New System.Drawing.Point(195, 313)
        Me.txtVATSIMdirect.MaxLength = 250
        Me.txtVATSIMdirect.Name = "txtVATSIMdirect"
        Me.txtVATSIMdirect.Size = New System.Drawing.Size(480, 22)
        Me.txtVATSIMdirect.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label6.Location = New System.Drawing.Point(60, 285)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 24)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Status.txt URL:"
        '
        'txtVATSIM
        '
        Me.txtVATSIM.BackColor = System.Drawing.Color.AliceBlue
        Me.txtVATSIM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVATSIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVATSIM.ForeColor = System.Drawing.Color.Blue
        Me.txtVATSIM.Location = New System.Drawing.Point(195, 282)
        Me.txtVATSIM.MaxLength = 250
        Me.txtVATSIM.Name = "txtVATSIM"
        Me.txtVATSIM.Size = New System.Drawing.Size(480, 22)
        Me.txtVATSIM.TabIndex = 7
        '
        'txtIVAOshared
        '
        Me.txtIVAOshared.BackColor = System.Drawing.Color.AliceBlue
        Me.txtIVAOshared.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIVAOshared.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVAOshared.ForeColor = System.Drawing.Color.Blue
        Me.txtIVAOshared.Location = New System.Drawing.Point(195, 114)
        Me.txtIVAOshared.MaxLength = 250
        Me.txtIVAOshared.Name = "txtIVAOshared"
        Me.txtIVAOshared.Size = New System.Drawing.Size(480, 22)
        Me.txtIVAOshared.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(100, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 24)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "File Path:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIVAOdirect
        '
        Me.txtIVAOdirect.BackColor = System.Drawing.Color.AliceBlue
        Me.txtIVAOdirect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIVAOdirect.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVAOdirect.ForeColor = System.Drawing.Color.Blue
        Me.txtIVAOdirect.Location = New System.Drawing.Point(195, 83)
        Me.txtIVAOdirect.MaxLength = 250
        Me.txtIVAOdirect.Name = "txtIVAOdirect"
        Me.txtIVAOdirect.Size = New System.Drawing.Size(480, 22)
        Me.txtIVAOdirect.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label2.Location = New System.Drawing.Point(84, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 24)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Direct URL:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetworkError
        '
        Me.lblNetworkError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblNetworkError.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetworkError.ForeColor = System.Drawing.Color.Red
        Me.lblNetworkError.Location = New System.Drawing.Point(0, 446)
        Me.lblNetworkError.Name = "lblNetworkError"
        Me.lblNetworkError.Size = New System.Drawing.Size(782, 31)
        Me.lblNetworkError.TabIndex = 25
        Me.lblNetworkError.Text = "alert"
        Me.lblNetworkError.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'nrReloadIVAO
        '
        Me.nrReloadIVAO.BackColor = System.Drawing.Color.AliceBlue
        Me.nrReloadIVAO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrReloadIVAO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nrReloadIVAO.ForeColor = System.Drawing.Color.Blue
        Me.nrReloadIVAO.Location = New System.Drawing.Point(684, 50)
        Me.nrReloadIVAO.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nrReloadIVAO.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nrReloadIVAO.Name = "nrReloadIVAO"
        Me.nrReloadIVAO.Size = New System.Drawing.Size(75, 29)
        Me.nrReloadIVAO.TabIndex = 1
        Me.nrReloadIVAO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nrReloadIVAO.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(651, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 37)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Reload Interval (seconds)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIVAO
        '
        Me.txtIVAO.BackColor = System.Drawing.Color.AliceBlue
        Me.txtIVAO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIVAO.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVAO.ForeColor = System.Drawing.Color.Blue
        Me.txtIVAO.Location = New System.Drawing.Point(195, 52)
        Me.txtIVAO.MaxLength = 250
        Me.txtIVAO.Name = "txtIVAO"
        Me.txtIVAO.Size = New System.Drawing.Size(480, 22)
        Me.txtIVAO.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(59, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 24)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Status.txt URL:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCtrlMinimize
        '
        Me.btnCtrlMinimize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMinimize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMinimize.Image = My.Resources.Resources.blue_iconize
        Me.btnCtrlMinimize.Location = New System.Drawing.Point(678, 1)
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
        Me.btnCtrlMaximize.Location = New System.Drawing.Point(704, 1)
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
        Me.btnCtrlClose.Location = New System.Drawing.Point(729, 1)
        Me.btnCtrlClose.Name = "btnCtrlClose"
        Me.btnCtrlClose.Size = New System.Drawing.Size(42, 19)
        Me.btnCtrlClose.TabIndex = 19
        Me.btnCtrlClose.UseVisualStyleBackColor = True
        '
        'frmGeneralSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCtrlMinimize)
        Me.Controls.Add(Me.btnCtrlMaximize)
        Me.Controls.Add(Me.btnCtrlClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlappbar)
        Me.Controls.Add(Me.pnlNetwork)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGeneralSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Flight Strip Manager"
        Me.pnlappbar.ResumeLayout(False)
        Me.pnlNetwork.ResumeLayout(False)
        Me.pnlNetwork.PerformLayout()
        CType(Me.nrMacroIvAcPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrIvAcDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadOTHER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadFileVATSIM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadLinkVATSIM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadVATSIM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadFileIVAO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadLinkIVAO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nrReloadIVAO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlappbar As System.Windows.Forms.Panel
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents lblInfoHover As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents lblInfoOp As System.Windows.Forms.Label
    Friend WithEvents btnDeleteCancel As System.Windows.Forms.Button
    Friend WithEvents btnDeleteConfirm As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlNetwork As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIVAO As System.Windows.Forms.TextBox
    Friend WithEvents nrReloadIVAO As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblNetworkError As System.Windows.Forms.Label
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents txtIVAOshared As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIVAOdirect As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOTHER As System.Windows.Forms.TextBox
    Friend WithEvents txtVATSIMshared As System.Windows.Forms.TextBox
    Friend WithEvents txtVATSIMdirect As System.Windows.Forms.TextBox
    Friend WithEvents txtVATSIM As System.Windows.Forms.TextBox
    Friend WithEvents btnCtrlMinimize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlMaximize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlClose As FlightStripManager.myControlButton
    Friend WithEvents nrReloadOTHER As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrReloadFileVATSIM As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrReloadLinkVATSIM As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrReloadVATSIM As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrReloadFileIVAO As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrReloadLinkIVAO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nrIvAcDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nrMacroIvAcPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMacroIvAcAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMacroIvAcServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
