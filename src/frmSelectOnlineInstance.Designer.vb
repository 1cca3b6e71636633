<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectOnlineInstance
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
        Me.lblAdvise = New System.Windows.Forms.Label()
        Me.lstInstances = New System.Windows.Forms.ListBox()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lblPID = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAdvise
        '
        Me.lblAdvise.Location = New System.Drawing.Point(12, 9)
        Me.lblAdvise.Name = "lblAdvise"
        Me.lblAdvise.Size = New System.Drawing.Size(276, 20)
        Me.lblAdvise.TabIndex = 0
        Me.lblAdvise.Text = "Choose the instance to follow:"
        '
        'lstInstances
        '
        Me.lstInstances.Location = New System.Drawing.Point(12, 32)
        Me.lstInstances.Name = "lstInstances"
        Me.lstInstances.Size = New System.Drawing.Size(276, 95)
        Me.lstInstances.TabIndex = 1
        '
        'lblCaption
        '
        Me.lblCaption.Location = New System.Drawing.Point(12, 137)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(70, 20)
        Me.lblCaption.TabIndex = 2
        Me.lblCaption.Text = "Process id:"
        '
        'lblPID
        '
        Me.lblPID.Location = New System.Drawing.Point(85, 137)
        Me.lblPID.Name = "lblPID"
        Me.lblPID.Size = New System.Drawing.Size(100, 20)
        Me.lblPID.TabIndex = 3
        Me.lblPID.Text = "0"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(132, 165)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(213, 165)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmSelectOnlineInstance
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(300, 200)
        Me.Controls.Add(Me.lblAdvise)
        Me.Controls.Add(Me.lstInstances)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.lblPID)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectOnlineInstance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Instance"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAdvise As System.Windows.Forms.Label
    Friend WithEvents lstInstances As System.Windows.Forms.ListBox
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents lblPID As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
