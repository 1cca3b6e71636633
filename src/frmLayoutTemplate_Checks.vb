Imports System.IO

Partial Public Class frmLayoutTemplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Offset of the cursor from the form's top-left corner, taken at mouse down.
    ''' </summary>
    Private lClickX As Integer, lClickY As Integer
    Private ptLocation As Point

    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Move the form when the mouse moves on the form
            ptLocation = MousePosition
            ' If the form is at (100,100) and the click is at (130,110), the offset is (30,10).
            ' When the cursor then reaches (200,150), the form moves to (170,140), so the grabbed
            ' point stays under the cursor.
            ptLocation.X = ptLocation.X - lClickX
            ptLocation.Y = ptLocation.Y - lClickY
            MyBase.Location = ptLocation
        End If
    End Sub

    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Capture the mouse location
        lClickX = (MousePosition.X - MyBase.Location.X)
        lClickY = (MousePosition.Y - MyBase.Location.Y)
    End Sub

#Region "Load Layouts"

    Private Sub CheckLayouts()
        Dim i As String, sLayoutName As String
        aryManagers = Directory.GetFiles(sLayoutTemplateFolder, "*.ini")
        lstLayouts.Items.Clear()
        For Each strManager As String In aryManagers
            i = strManager
            sLayoutName = Path.GetFileNameWithoutExtension(i)
            lstLayouts.Items.Add(sLayoutName)
            ' lastTemplate is compared with the full file path, not the display name, so it must
            ' hold a path for the earlier layout to be reselected.
            If lastTemplate <> "" And strManager = lastTemplate Then
                lstLayouts.SelectedItems.Add(sLayoutName)
            End If
        Next
        If lstLayouts.Items.Count > 0 Then
            ' When nothing matched, the first layout is selected, so a non-empty list always has a
            ' selection.
            If lstLayouts.SelectedItems.Count < 1 Then
                lstLayouts.SelectedItems.Add(lstLayouts.Items(0))
            End If
        End If
        ' These buttons act on an existing template, so they are disabled when the folder holds no
        ' .ini files.
        btnDelete.Enabled = (aryManagers.Count > 0)
        btnEditTemplate.Enabled = (aryManagers.Count > 0)
        btnCopy.Enabled = (aryManagers.Count > 0)
    End Sub
#End Region


    Private Sub CheckStrips()
        Dim i As String, sStripsName As String
        aryStrips = Directory.GetDirectories(sStripTemplateFolder)
        cboStrips.Items.Clear()
        ' The placeholder sits at index 0, so folder names start at index 1.
        cboStrips.Items.Add("<select Strips Format>")
        For Each strTemplate As String In aryStrips
            i = strTemplate
            sStripsName = Path.GetFileName(i).ToUpper
            cboStrips.Items.Add(sStripsName)
        Next
        cboStrips.SelectedIndex = 0
    End Sub

    Private Sub NewLayout()
        Dim i As Integer
        ' Bay arrays get 101 slots and BaysPerHolders gets 11, which discards any earlier values.
        ReDim BayLabels(0 To 100)
        ReDim BayMaxStrips(0 To 100)
        ReDim BayLabelsFont(0 To 100)
        ReDim BayLabelsForeColor(0 To 100)
        ReDim BayLabelsBackColor(0 To 100)
        ReDim BaysPerHolders(0 To 10)
        'clear the form for new layout
        txtName.Text = ""
        cboStrips.SelectedIndex = 0
        cboDataSource.SelectedIndex = 0
        nrStripSpacing.Value = 2
        nrPercent.Value = 50
        nrHolders.Value = 1
        nrHoldersSpacing.Value = 4
        nrVisibleStrips.Value = 8
        lblLayout2Alert.Text = ""
        nrHolders.Maximum = 9
        nrHolderOpacity.Value = 100
        nrStripOpacity.Value = 100
        nrLblHeight.Value = 20
        lblBay.Font = New Font("Tahoma", 10)
        lblBay.BackColor = Color.Red
        lblBay.ForeColor = Color.White
        chkMagnify.Checked = False
        nrMagnifierOpacity.Value = 70
        nrMagnifierSize.Value = 50
        chkMagnify.Checked = False
        chkIvAcES.Checked = False
        chkIvAcES.Visible = False
        chkAutoRemove.Checked = False
        chkAutoRemove.Visible = False
        nrAutoRemove.Value = 600
        nrAutoRemove.Visible = False
        lblAutoRemove.Visible = False


        ' Both checkboxes were just cleared, so these panels end up hidden.
        pnlIvAcES.Visible = chkIvAcES.Checked
        pnlMagnifier.Visible = chkMagnify.Checked
        nrIVAOautoaddInOut.Value = 20
        nrAutoSelect.Value = 1000
        chkIvAcRemote.Checked = False
        chkIvACAutoAddInOut.Checked = False
        chkAutoAddOnSelect.Checked = False
        chkAutoSelect.Checked = False
        chkAutoShow.Checked = False
        lblRackExample.ForeColor = Color.DarkBlue
        lblRackExample.BackColor = Color.White
        lblFont.Font = New Font("Tahoma", 22)
        ' The caption shows the font name and size, for example "Tahoma 22".
        lblFont.Text = lblFont.Font.Name & " " & lblFont.Font.Size.ToString()
        ' Only indices 0 to 10 are filled, except BayLabels, which is written at 0, 10, 20 and so
        ' on up to 100.
        For i = 0 To 10
            BaysPerHolders(i) = 1
            BayLabels(i * 10) = "Bay #1"
            BayMaxStrips(i) = 8
            BayLabelsFont(i) = "Tahoma 10pt;"
            BayLabelsForeColor(i) = Color.White.ToArgb()
            BayLabelsBackColor(i) = Color.Red.ToArgb()
        Next
        nBayInbound = "-1"
        nBayOutbound = "-1"
        nBayOther = "-1"
        nStripsIn = "-1"
        nStripsOut = "-1"
        nStripsOther = "-1"
    End Sub
End Class
