<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStart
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStart))
        Me.pnlappbar = New System.Windows.Forms.Panel()
        Me.btnDeleteCancel = New System.Windows.Forms.Button()
        Me.btnDeleteConfirm = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.lblInfoHover = New System.Windows.Forms.Label()
        Me.lblInfoOp = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.pnlOpen = New System.Windows.Forms.Panel()
        Me.btnSwitchNew = New System.Windows.Forms.Button()
        Me.btnRenameSession = New System.Windows.Forms.Button()
        Me.btnCloneSession = New System.Windows.Forms.Button()
        Me.lblSessionInfo = New System.Windows.Forms.Label()
        Me.btnDeleteSession = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnOpenSession = New System.Windows.Forms.Button()
        Me.lstSessions = New System.Windows.Forms.ListBox()
        Me.pnlNew = New System.Windows.Forms.Panel()
        Me.btnSwitchOpen = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnStartNew = New System.Windows.Forms.Button()
        Me.lstManagers = New System.Windows.Forms.ListBox()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.btnCredits = New System.Windows.Forms.Button()
        Me.pnlExit = New System.Windows.Forms.Panel()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.pnlCredits = New System.Windows.Forms.Panel()
        Me.lblCredits = New System.Windows.Forms.Label()
        Me.btnUpdates = New System.Windows.Forms.Button()
        Me.btnThankYou = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.btnManageSymbols = New System.Windows.Forms.Button()
        Me.btnAppData = New System.Windows.Forms.Button()
        Me.btnGeneralSettings = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnStripTemplates = New System.Windows.Forms.Button()
        Me.btnManagerTemplates = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnCtrlMinimize = New FlightStripManager.myControlButton()
        Me.btnCtrlMaximize = New FlightStripManager.myControlButton()
        Me.btnCtrlClose = New FlightStripManager.myControlButton()
        Me.pnlappbar.SuspendLayout()
        Me.pnlOpen.SuspendLayout()
        Me.pnlNew.SuspendLayout()
        Me.pnlExit.SuspendLayout()
        Me.pnlCredits.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSettings.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlappbar
        '
        Me.pnlappbar.BackColor = System.Drawing.Color.Black
        Me.pnlappbar.Controls.Add(Me.btnDeleteCancel)
        Me.pnlappbar.Controls.Add(Me.btnDeleteConfirm)
        Me.pnlappbar.Controls.Add(Me.btnBack)
        Me.pnlappbar.Controls.Add(Me.btnNo)
        Me.pnlappbar.Controls.Add(Me.btnYes)
        Me.pnlappbar.Controls.Add(Me.lblInfoHover)
        Me.pnlappbar.Controls.Add(Me.lblInfoOp)
        Me.pnlappbar.Location = New System.Drawing.Point(7, 391)
        Me.pnlappbar.Name = "pnlappbar"
        Me.pnlappbar.Size = New System.Drawing.Size(631, 75)
        Me.pnlappbar.TabIndex = 1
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
        Me.btnYes.Tag = "Close Application"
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
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.DarkBlue
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(425, 229)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(183, 148)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Tag = "Exit Application"
        Me.btnClose.Text = "Exit Application"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.DarkBlue
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(41, 66)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(183, 148)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Tag = "Start a new Session"
        Me.btnNew.Text = "Start New Session"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(66, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(355, 37)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Flight Strip Manager"
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.DarkBlue
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.ForeColor = System.Drawing.Color.White
        Me.btnOpen.Location = New System.Drawing.Point(233, 66)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(183, 148)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Tag = "Open an existing session"
        Me.btnOpen.Text = "Open Existing Session"
        Me.btnOpen.UseVisualStyleBackColor = False
        '
        'pnlOpen
        '
        Me.pnlOpen.Controls.Add(Me.btnSwitchNew)
        Me.pnlOpen.Controls.Add(Me.btnRenameSession)
        Me.pnlOpen.Controls.Add(Me.btnCloneSession)
        Me.pnlOpen.Controls.Add(Me.lblSessionInfo)
        Me.pnlOpen.Controls.Add(Me.btnDeleteSession)
        Me.pnlOpen.Controls.Add(Me.Label2)
        Me.pnlOpen.Controls.Add(Me.btnOpenSession)
        Me.pnlOpen.Controls.Add(Me.lstSessions)
        Me.pnlOpen.Location = New System.Drawing.Point(28, 153)
        Me.pnlOpen.Name = "pnlOpen"
        Me.pnlOpen.Size = New System.Drawing.Size(641, 328)
        Me.pnlOpen.TabIndex = 4
        '
        'btnSwitchNew
        '
        Me.btnSwitchNew.BackColor = System.Drawing.Color.DarkBlue
        Me.btnSwitchNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSwitchNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwitchNew.ForeColor = System.Drawing.Color.White
        Me.btnSwitchNew.Location = New System.Drawing.Point(490, 283)
        Me.btnSwitchNew.Name = "btnSwitchNew"
        Me.btnSwitchNew.Size = New System.Drawing.Size(139, 54)
        Me.btnSwitchNew.TabIndex = 10
        Me.btnSwitchNew.Tag = "Switch to New Session"
        Me.btnSwitchNew.Text = "Switch to New Session"
        Me.btnSwitchNew.UseVisualStyleBackColor = False
        '
        'btnRenameSession
        '
        Me.btnRenameSession.BackColor = System.Drawing.Color.DarkBlue
        Me.btnRenameSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRenameSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRenameSession.ForeColor = System.Drawing.Color.White
        Me.btnRenameSession.Location = New System.Drawing.Point(490, 157)
        Me.btnRenameSession.Name = "btnRenameSession"
        Me.btnRenameSession.Size = New System.Drawing.Size(139, 54)
        Me.btnRenameSession.TabIndex = 9
        Me.btnRenameSession.Tag = "Rename selected Session"
        Me.btnRenameSession.Text = "Rename"
        Me.btnRenameSession.UseVisualStyleBackColor = False
        '
        'btnCloneSession
        '
        Me.btnCloneSession.BackColor = System.Drawing.Color.DarkBlue
        Me.btnCloneSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloneSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloneSession.ForeColor = System.Drawing.Color.White
        Me.btnCloneSession.Location = New System.Drawing.Point(490, 97)
        Me.btnCloneSession.Name = "btnCloneSession"
        Me.btnCloneSession.Size = New System.Drawing.Size(139, 54)
        Me.btnCloneSession.TabIndex = 8
        Me.btnCloneSession.Tag = "Start a New Session using selected"
        Me.btnCloneSession.Text = "Start Clone"
        Me.btnCloneSession.UseVisualStyleBackColor = False
        '
        'lblSessionInfo
        '
        Me.lblSessionInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionInfo.ForeColor = System.Drawing.Color.Black
        Me.lblSessionInfo.Location = New System.Drawing.Point(31, 301)
        Me.lblSessionInfo.Name = "lblSessionInfo"
        Me.lblSessionInfo.Size = New System.Drawing.Size(455, 20)
        Me.lblSessionInfo.TabIndex = 7
        Me.lblSessionInfo.Text = "Sessions List"
        Me.lblSessionInfo.Visible = False
        '
        'btnDeleteSession
        '
        Me.btnDeleteSession.BackColor = System.Drawing.Color.DarkBlue
        Me.btnDeleteSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteSession.ForeColor = System.Drawing.Color.White
        Me.btnDeleteSession.Location = New System.Drawing.Point(490, 217)
        Me.btnDeleteSession.Name = "btnDeleteSession"
        Me.btnDeleteSession.Size = New System.Drawing.Size(139, 54)
        Me.btnDeleteSession.TabIndex = 6
        Me.btnDeleteSession.Tag = "Delete selected Session"
        Me.btnDeleteSession.Text = "Delete"
        Me.btnDeleteSession.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(25, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sessions List"
        '
        'btnOpenSession
        '
        Me.btnOpenSession.BackColor = System.Drawing.Color.DarkBlue
        Me.btnOpenSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenSession.ForeColor = System.Drawing.Color.White
        Me.btnOpenSession.Location = New System.Drawing.Point(490, 38)
        Me.btnOpenSession.Name = "btnOpenSession"
        Me.btnOpenSession.Size = New System.Drawing.Size(139, 56)
        Me.btnOpenSession.TabIndex = 4
        Me.btnOpenSession.Tag = "Open the selected Session"
        Me.btnOpenSession.Text = "OPEN"
        Me.btnOpenSession.UseVisualStyleBackColor = False
        '
        'lstSessions
        '
        Me.lstSessions.BackColor = System.Drawing.Color.White
        Me.lstSessions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstSessions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSessions.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lstSessions.FormattingEnabled = True
        Me.lstSessions.ItemHeight = 20
        Me.lstSessions.Location = New System.Drawing.Point(29, 38)
        Me.lstSessions.Name = "lstSessions"
        Me.lstSessions.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSessions.Size = New System.Drawing.Size(455, 262)
        Me.lstSessions.Sorted = True
        Me.lstSessions.TabIndex = 0
        '
        'pnlNew
        '
        Me.pnlNew.Controls.Add(Me.btnSwitchOpen)
        Me.pnlNew.Controls.Add(Me.Label3)
        Me.pnlNew.Controls.Add(Me.btnStartNew)
        Me.pnlNew.Controls.Add(Me.lstManagers)
        Me.pnlNew.Location = New System.Drawing.Point(41, 57)
        Me.pnlNew.Name = "pnlNew"
        Me.pnlNew.Size = New System.Drawing.Size(641, 328)
        Me.pnlNew.TabIndex = 6
        '
        'btnSwitchOpen
        '
        Me.btnSwitchOpen.BackColor = System.Drawing.Color.DarkBlue
        Me.btnSwitchOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSwitchOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwitchOpen.ForeColor = System.Drawing.Color.White
        Me.btnSwitchOpen.Location = New System.Drawing.Point(490, 97)
        Me.btnSwitchOpen.Name = "btnSwitchOpen"
        Me.btnSwitchOpen.Size = New System.Drawing.Size(139, 54)
        Me.btnSwitchOpen.TabIndex = 11
        Me.btnSwitchOpen.Tag = "Switch to Existing Session"
        Me.btnSwitchOpen.Text = "Open Existing Session"
        Me.btnSwitchOpen.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(25, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Layout Templates"
        '
        'btnStartNew
        '
        Me.btnStartNew.BackColor = System.Drawing.Color.DarkGreen
        Me.btnStartNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStartNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartNew.ForeColor = System.Drawing.Color.White
        Me.btnStartNew.Location = New System.Drawing.Point(490, 38)
        Me.btnStartNew.Name = "btnStartNew"
        Me.btnStartNew.Size = New System.Drawing.Size(139, 54)
        Me.btnStartNew.TabIndex = 4
        Me.btnStartNew.Tag = "Start a new Session"
        Me.btnStartNew.Text = "Start New"
        Me.btnStartNew.UseVisualStyleBackColor = False
        '
        'lstManagers
        '
        Me.lstManagers.BackColor = System.Drawing.Color.White
        Me.lstManagers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstManagers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstManagers.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lstManagers.FormattingEnabled = True
        Me.lstManagers.ItemHeight = 20
        Me.lstManagers.Location = New System.Drawing.Point(29, 38)
        Me.lstManagers.Name = "lstManagers"
        Me.lstManagers.Size = New System.Drawing.Size(455, 262)
        Me.lstManagers.Sorted = True
        Me.lstManagers.TabIndex = 0
        '
        'btnSetup
        '
        Me.btnSetup.BackColor = System.Drawing.Color.DarkBlue
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetup.ForeColor = System.Drawing.Color.White
        Me.btnSetup.Location = New System.Drawing.Point(41, 229)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(183, 148)
        Me.btnSetup.TabIndex = 2
        Me.btnSetup.Tag = "Setup Application"
        Me.btnSetup.Text = "Settings"
        Me.btnSetup.UseVisualStyleBackColor = False
        '
        'btnCredits
        '
        Me.btnCredits.BackColor = System.Drawing.Color.DarkBlue
        Me.btnCredits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCredits.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCredits.ForeColor = System.Drawing.Color.White
        Me.btnCredits.Location = New System.Drawing.Point(234, 229)
        Me.btnCredits.Name = "btnCredits"
        Me.btnCredits.Size = New System.Drawing.Size(183, 148)
        Me.btnCredits.TabIndex = 3
        Me.btnCredits.Tag = "Credits and Author"
        Me.btnCredits.Text = "Credits"
        Me.btnCredits.UseVisualStyleBackColor = False
        '
        'pnlExit
        '
        Me.pnlExit.Controls.Add(Me.lblClose)
        Me.pnlExit.Location = New System.Drawing.Point(486, 12)
        Me.pnlExit.Name = "pnlExit"
        Me.pnlExit.Size = New System.Drawing.Size(641, 328)
        Me.pnlExit.TabIndex = 10
        '
        'lblClose
        '
        Me.lblClose.AutoSize = True
        Me.lblClose.BackColor = System.Drawing.Color.Transparent
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.Blue
        Me.lblClose.Location = New System.Drawing.Point(100, 127)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(384, 33)
        Me.lblClose.TabIndex = 3
        Me.lblClose.Text = "Close Flight Strip Manager ?"
        '
        'pnlCredits
        '
        Me.pnlCredits.Controls.Add(Me.lblCredits)
        Me.pnlCredits.Controls.Add(Me.btnUpdates)
        Me.pnlCredits.Controls.Add(Me.btnThankYou)
        Me.pnlCredits.Controls.Add(Me.PictureBox1)
        Me.pnlCredits.Location = New System.Drawing.Point(436, 31)
        Me.pnlCredits.Name = "pnlCredits"
        Me.pnlCredits.Size = New System.Drawing.Size(641, 328)
        Me.pnlCredits.TabIndex = 11
        '
        'lblCredits
        '
        Me.lblCredits.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredits.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCredits.Location = New System.Drawing.Point(44, 67)
        Me.lblCredits.Name = "lblCredits"
        Me.lblCredits.Size = New System.Drawing.Size(129, 37)
        Me.lblCredits.TabIndex = 13
        Me.lblCredits.Text = "Credits"
        '
        'btnUpdates
        '
        Me.btnUpdates.BackColor = System.Drawing.Color.DarkBlue
        Me.btnUpdates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdates.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdates.ForeColor = System.Drawing.Color.White
        Me.btnUpdates.Location = New System.Drawing.Point(330, 194)
        Me.btnUpdates.Name = "btnUpdates"
        Me.btnUpdates.Size = New System.Drawing.Size(183, 45)
        Me.btnUpdates.TabIndex = 12
        Me.btnUpdates.Tag = "Check Website for updates"
        Me.btnUpdates.Text = "Check For Updates"
        Me.btnUpdates.UseVisualStyleBackColor = False
        '
        'btnThankYou
        '
        Me.btnThankYou.BackColor = System.Drawing.Color.DarkBlue
        Me.btnThankYou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThankYou.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThankYou.ForeColor = System.Drawing.Color.White
        Me.btnThankYou.Location = New System.Drawing.Point(138, 194)
        Me.btnThankYou.Name = "btnThankYou"
        Me.btnThankYou.Size = New System.Drawing.Size(183, 45)
        Me.btnThankYou.TabIndex = 11
        Me.btnThankYou.Tag = "Close Credits Window"
        Me.btnThankYou.Text = "Thank You"
        Me.btnThankYou.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(236, 42)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(157, 134)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.btnManageSymbols)
        Me.pnlSettings.Controls.Add(Me.btnAppData)
        Me.pnlSettings.Controls.Add(Me.btnGeneralSettings)
        Me.pnlSettings.Controls.Add(Me.Label1)
        Me.pnlSettings.Controls.Add(Me.btnStripTemplates)
        Me.pnlSettings.Controls.Add(Me.btnManagerTemplates)
        Me.pnlSettings.Location = New System.Drawing.Point(361, 49)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(641, 364)
        Me.pnlSettings.TabIndex = 12
        '
        'btnManageSymbols
        '
        Me.btnManageSymbols.BackColor = System.Drawing.Color.DarkBlue
        Me.btnManageSymbols.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnManageSymbols.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnManageSymbols.ForeColor = System.Drawing.Color.White
        Me.btnManageSymbols.Location = New System.Drawing.Point(232, 184)
        Me.btnManageSymbols.Name = "btnManageSymbols"
        Me.btnManageSymbols.Size = New System.Drawing.Size(187, 121)
        Me.btnManageSymbols.TabIndex = 14
        Me.btnManageSymbols.Tag = "Create/Edit/Delete Symbols for Strips"
        Me.btnManageSymbols.Text = "Manage Symbols "
        Me.btnManageSymbols.UseVisualStyleBackColor = False
        '
        'btnAppData
        '
        Me.btnAppData.BackColor = System.Drawing.Color.DarkBlue
        Me.btnAppData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAppData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAppData.ForeColor = System.Drawing.Color.White
        Me.btnAppData.Location = New System.Drawing.Point(425, 56)
        Me.btnAppData.Name = "btnAppData"
        Me.btnAppData.Size = New System.Drawing.Size(140, 250)
        Me.btnAppData.TabIndex = 15
        Me.btnAppData.Tag = "Open Application Data Folder"
        Me.btnAppData.Text = "Open Application Data Folder"
        Me.btnAppData.UseVisualStyleBackColor = False
        '
        'btnGeneralSettings
        '
        Me.btnGeneralSettings.BackColor = System.Drawing.Color.DarkBlue
        Me.btnGeneralSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGeneralSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeneralSettings.ForeColor = System.Drawing.Color.White
        Me.btnGeneralSettings.Location = New System.Drawing.Point(37, 185)
        Me.btnGeneralSettings.Name = "btnGeneralSettings"
        Me.btnGeneralSettings.Size = New System.Drawing.Size(187, 121)
        Me.btnGeneralSettings.TabIndex = 13
        Me.btnGeneralSettings.Tag = "Change General Settings"
        Me.btnGeneralSettings.Text = "General Settings"
        Me.btnGeneralSettings.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(201, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 36)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Settings"
        '
        'btnStripTemplates
        '
        Me.btnStripTemplates.BackColor = System.Drawing.Color.DarkBlue
        Me.btnStripTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStripTemplates.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStripTemplates.ForeColor = System.Drawing.Color.White
        Me.btnStripTemplates.Location = New System.Drawing.Point(231, 57)
        Me.btnStripTemplates.Name = "btnStripTemplates"
        Me.btnStripTemplates.Size = New System.Drawing.Size(187, 121)
        Me.btnStripTemplates.TabIndex = 12
        Me.btnStripTemplates.Tag = "Create/Edit/Delete Strips templates"
        Me.btnStripTemplates.Text = "Edit Strip Templates"
        Me.btnStripTemplates.UseVisualStyleBackColor = False
        '
        'btnManagerTemplates
        '
        Me.btnManagerTemplates.BackColor = System.Drawing.Color.DarkBlue
        Me.btnManagerTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnManagerTemplates.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnManagerTemplates.ForeColor = System.Drawing.Color.White
        Me.btnManagerTemplates.Location = New System.Drawing.Point(37, 56)
        Me.btnManagerTemplates.Name = "btnManagerTemplates"
        Me.btnManagerTemplates.Size = New System.Drawing.Size(187, 121)
        Me.btnManagerTemplates.TabIndex = 11
        Me.btnManagerTemplates.Tag = "Create/Edit/Delete Manager templates"
        Me.btnManagerTemplates.Text = "Edit Layout Template"
        Me.btnManagerTemplates.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(17, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 19
        Me.PictureBox2.TabStop = False
        '
        'btnCtrlMinimize
        '
        Me.btnCtrlMinimize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMinimize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMinimize.Image = My.Resources.Resources.blue_iconize
        Me.btnCtrlMinimize.Location = New System.Drawing.Point(533, 1)
        Me.btnCtrlMinimize.Name = "btnCtrlMinimize"
        Me.btnCtrlMinimize.Size = New System.Drawing.Size(26, 19)
        Me.btnCtrlMinimize.TabIndex = 18
        Me.btnCtrlMinimize.Text = "btnCtrlClose"
        Me.btnCtrlMinimize.UseVisualStyleBackColor = True
        '
        'btnCtrlMaximize
        '
        Me.btnCtrlMaximize.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlMaximize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlMaximize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlMaximize.Image = My.Resources.Resources.blue_maximize
        Me.btnCtrlMaximize.Location = New System.Drawing.Point(559, 1)
        Me.btnCtrlMaximize.Name = "btnCtrlMaximize"
        Me.btnCtrlMaximize.Size = New System.Drawing.Size(25, 19)
        Me.btnCtrlMaximize.TabIndex = 17
        Me.btnCtrlMaximize.Text = "btnCtrlClose"
        Me.btnCtrlMaximize.UseVisualStyleBackColor = True
        '
        'btnCtrlClose
        '
        Me.btnCtrlClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnCtrlClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCtrlClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCtrlClose.Image = My.Resources.Resources.blue_close
        Me.btnCtrlClose.Location = New System.Drawing.Point(584, 1)
        Me.btnCtrlClose.Name = "btnCtrlClose"
        Me.btnCtrlClose.Size = New System.Drawing.Size(42, 19)
        Me.btnCtrlClose.TabIndex = 16
        Me.btnCtrlClose.UseVisualStyleBackColor = True
        '
        'frmStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlNew)
        Me.Controls.Add(Me.pnlOpen)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.pnlExit)
        Me.Controls.Add(Me.btnCtrlMinimize)
        Me.Controls.Add(Me.btnCtrlMaximize)
        Me.Controls.Add(Me.btnCtrlClose)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlappbar)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnCredits)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlCredits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlappbar.ResumeLayout(False)
        Me.pnlOpen.ResumeLayout(False)
        Me.pnlOpen.PerformLayout()
        Me.pnlNew.ResumeLayout(False)
        Me.pnlNew.PerformLayout()
        Me.pnlExit.ResumeLayout(False)
        Me.pnlExit.PerformLayout()
        Me.pnlCredits.ResumeLayout(False)
        Me.pnlCredits.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSettings.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlappbar As System.Windows.Forms.Panel
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents lblInfoHover As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents pnlOpen As System.Windows.Forms.Panel
    Friend WithEvents btnOpenSession As System.Windows.Forms.Button
    Friend WithEvents lstSessions As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlNew As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnStartNew As System.Windows.Forms.Button
    Friend WithEvents lstManagers As System.Windows.Forms.ListBox
    Friend WithEvents lblInfoOp As System.Windows.Forms.Label
    Friend WithEvents btnDeleteSession As System.Windows.Forms.Button
    Friend WithEvents btnDeleteCancel As System.Windows.Forms.Button
    Friend WithEvents btnDeleteConfirm As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnCredits As System.Windows.Forms.Button
    Friend WithEvents pnlExit As System.Windows.Forms.Panel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents pnlCredits As System.Windows.Forms.Panel
    Friend WithEvents btnThankYou As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnUpdates As System.Windows.Forms.Button
    Friend WithEvents lblCredits As System.Windows.Forms.Label
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnStripTemplates As System.Windows.Forms.Button
    Friend WithEvents btnManagerTemplates As System.Windows.Forms.Button
    Friend WithEvents lblSessionInfo As System.Windows.Forms.Label
    Friend WithEvents btnGeneralSettings As System.Windows.Forms.Button
    Friend WithEvents btnRenameSession As System.Windows.Forms.Button
    Friend WithEvents btnCloneSession As System.Windows.Forms.Button
    Friend WithEvents btnCtrlClose As myControlButton
    Friend WithEvents btnCtrlMaximize As myControlButton
    Friend WithEvents btnCtrlMinimize As myControlButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnAppData As System.Windows.Forms.Button
    Friend WithEvents btnManageSymbols As System.Windows.Forms.Button
    Friend WithEvents btnSwitchNew As System.Windows.Forms.Button
    Friend WithEvents btnSwitchOpen As System.Windows.Forms.Button
End Class
