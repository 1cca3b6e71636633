''' <summary>
''' Lists the running instances of the ATC client named by Tag ("IvAc" or "EuroScope"). OK
''' leaves the process id of the chosen one in lblPID; Cancel returns Cancel.
''' </summary>
Public Class frmSelectOnlineInstance

    Private Sub frmSelectOnlineInstance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Select " & Me.Tag & " Instance"
        lblAdvise.Text = "Choose the " & Me.Tag & " instance to follow:"
        For Each p As Process In OnlineClientLink.Instances(Me.Tag)
            Dim sStarted As String = ""
            Try
                sStarted = "   started " & p.StartTime.ToString("HH:mm:ss")
            Catch ex As Exception
            End Try
            lstInstances.Items.Add(p.Id.ToString & sStarted)
        Next
        If lstInstances.Items.Count > 0 Then lstInstances.SelectedIndex = 0
    End Sub

    Private Sub lstInstances_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstInstances.SelectedIndexChanged
        ' The list line starts with the process id.
        lblPID.Text = lstInstances.SelectedItem.ToString.Split(" "c)(0)
    End Sub

    Private Sub lstInstances_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstInstances.DoubleClick
        btnOK.PerformClick()
    End Sub

End Class
