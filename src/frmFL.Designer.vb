<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFL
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
        Me.chkRVSM = New System.Windows.Forms.CheckBox
        Me.chkVFR = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkRVSM
        '
        Me.chkRVSM.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRVSM.AutoSize = True
        Me.chkRVSM.BackColor = System.Drawing.Color.DarkBlue
        Me.chkRVSM.Checked = True
        Me.chkRVSM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRVSM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRVSM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRVSM.ForeColor = System.Drawing.Color.White
        Me.chkRVSM.Location = New System.Drawing.Point(24, 8)
        Me.chkRVSM.Name = "chkRVSM"
        Me.chkRVSM.Size = New System.Drawing.Size(132, 26)
        Me.chkRVSM.TabIndex = 0
        Me.chkRVSM.Text = "RVSM approved"
        Me.chkRVSM.UseVisualStyleBackColor = False
        '
        'chkVFR
        '
        Me.chkVFR.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkVFR.AutoSize = True
        Me.chkVFR.BackColor = System.Drawing.Color.DarkBlue
        Me.chkVFR.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVFR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkVFR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVFR.ForeColor = System.Drawing.Color.White
        Me.chkVFR.Location = New System.Drawing.Point(213, 8)
        Me.chkVFR.Name = "chkVFR"
        Me.chkVFR.Size = New System.Drawing.Size(48, 26)
        Me.chkVFR.TabIndex = 1
        Me.chkVFR.Text = "VFR"
        Me.chkVFR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVFR.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.Color.DarkBlue
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(95, 336)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 45)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmFL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(292, 393)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkVFR)
        Me.Controls.Add(Me.chkRVSM)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkRVSM As System.Windows.Forms.CheckBox
    Friend WithEvents chkVFR As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
