' Drives a step-by-step editor for layout templates. ValidatePanel checks the current step's
' inputs and moves nStep forward, SetupPanels shows the panel and buttons for that step, and
' SaveLayout writes the finished template to an INI file. EditLayout reads a template chosen in
' lstLayouts back into the same controls and into the shared bay arrays (BaysPerHolders,
' BayLabels, BayMaxStrips and the label colour and font arrays). SaveLayout and EditLayout must
' therefore agree on section names, key names and the flat bay index holder*10+bay. CloseForm
' leaves the editor by opening a new frmStart.
Imports System.IO

Partial Public Class frmLayoutTemplate
    Inherits Form

#Region "Load Screen"

    ''' <summary>
    ''' Writes every setting from the form controls and bay arrays to "&lt;name&gt;.ini" in
    ''' sLayoutTemplateFolder, using the trimmed name, so " North " is saved as North.ini.
    ''' </summary>
    Private Sub SaveLayout()

        Dim INI As New Org.Mentalis.Files.IniReader("")
        INI.Filename = sLayoutTemplateFolder & Path.DirectorySeparatorChar & txtName.Text.Trim & ".ini"
        INI.Section = "Settings"

        INI.Write("Settings", "Name", txtName.Text.Trim)
        INI.Write("Settings", "Holders", nrHolders.Value.ToString)
        INI.Write("Settings", "HoldersSpacing", nrHoldersSpacing.Value.ToString)
        INI.Write("Settings", "Strips", cboStrips.Text)
        INI.Write("Settings", "StripsSpacing", nrStripSpacing.Value.ToString)
        INI.Write("Settings", "StripsPercent", nrPercent.Value.ToString)
        INI.Write("Settings", "StripOpacity", nrStripOpacity.Value.ToString)
        INI.Write("Settings", "HoldersOpacity", nrHolderOpacity.Value.ToString)
        INI.Write("Settings", "LabelHeight", nrLblHeight.Value.ToString)

        ' Each holder gets a section "Holder.<k>", with k counted from 0. The section holds the
        ' holder's bay count, then five keys per bay, each suffixed with the bay number.
        For kHolder As Decimal = 0 To nrHolders.Value - 1

            INI.Write("Holder." & kHolder.ToString, "BAYxHolder", BaysPerHolders(kHolder).ToString)
            For kBay As Integer = 0 To BaysPerHolders(kHolder) - 1
                ' The bay arrays are flat and indexed by holder*10+bay, so holder 2, bay 3 uses
                ' entry 23. Holders stay apart only while each has at most 10 bays.
                INI.Write("Holder." & kHolder.ToString, "BayLabel." & kBay.ToString, BayLabels((kHolder * 10) + kBay))
                INI.Write("Holder." & kHolder.ToString, "BayMaxStrips." & kBay.ToString, BayMaxStrips((kHolder * 10) + kBay))
                INI.Write("Holder." & kHolder.ToString, "LabelBackColor." & kBay.ToString, BayLabelsBackColor((kHolder * 10) + kBay))
                INI.Write("Holder." & kHolder.ToString, "LabelForeColor." & kBay.ToString, BayLabelsForeColor((kHolder * 10) + kBay))
                INI.Write("Holder." & kHolder.ToString, "LabelFont." & kBay.ToString, BayLabelsFont((kHolder * 10) + kBay))
            Next kBay

        Next kHolder

        ' Saves the SelectedIndex, not the item text, so reloading depends on cboDataSource
        ' keeping the same item order.
        INI.Write("Settings", "OnlineDataSource", cboDataSource.SelectedIndex)
        ' Check boxes are stored as 1 or 0, and EditLayout treats only 1 as checked.
        INI.Write("Settings", "EnableInterface", IIf(chkIvAcES.Checked, 1, 0))
        INI.Write("Settings", "AutoRemove", IIf(chkAutoRemove.Checked, 1, 0))
        INI.Write("Settings", "AutoRemoveRefresh", nrAutoRemove.Value.ToString)
        INI.Write("Settings", "MagnifyCallsign", IIf(chkMagnify.Checked, 1, 0))
        INI.Write("Settings", "MagnifyOpacity", nrMagnifierOpacity.Value.ToString)
        INI.Write("Settings", "MagnifySize", nrMagnifierSize.Value.ToString)

        INI.Write("Settings", "In", cboInbound.SelectedValue)
        INI.Write("Settings", "Out", cboOutbound.SelectedValue)
        INI.Write("Settings", "Other", cboOtherIO.SelectedValue)
        INI.Write("Settings", "InStrip", cboStripsIn.SelectedValue)
        INI.Write("Settings", "OutStrip", cboStripsOut.SelectedValue)
        INI.Write("Settings", "OtherStrip", cboStripsOther.SelectedValue)

        INI.Write("Settings", "IvACAutoAddInOut", IIf(chkIvACAutoAddInOut.Checked, 1, 0))
        INI.Write("Settings", "AutoAddOnSelect", IIf(chkAutoAddOnSelect.Checked, 1, 0))
        INI.Write("Settings", "AutoSelect", IIf(chkAutoSelect.Checked, 1, 0))
        INI.Write("Settings", "AutoShow", IIf(chkAutoShow.Checked, 1, 0))
        INI.Write("Settings", "MacroIvAc", IIf(chkIvAcRemote.Checked, 1, 0))
        INI.Write("Settings", "IVAOautoaddInOut", nrIVAOautoaddInOut.Value.ToString)
        INI.Write("Settings", "AutoSelectRefresh", nrAutoSelect.Value.ToString)

        ' defFont takes the label's font before it is written, so the form's default font follows
        ' the template just saved.
        defFont = lblFont.Font

        INI.Write("Settings", "DefaultFont", FontToString(defFont))
        ' Colours are stored as ARGB integers and restored with Color.FromArgb in EditLayout.
        INI.Write("Settings", "DefaultFontColor", lblFont.ForeColor.ToArgb)
        INI.Write("Settings", "RackForeColor", lblRackExample.ForeColor.ToArgb)
        INI.Write("Settings", "RackBackColor", lblRackExample.BackColor.ToArgb)

        INI = Nothing

        ' Creates a folder named after the layout next to its INI file, only if that folder does
        ' not exist yet.
        If Not My.Computer.FileSystem.DirectoryExists(sLayoutTemplateFolder & Path.DirectorySeparatorChar & txtName.Text.Trim) Then
            My.Computer.FileSystem.CreateDirectory(sLayoutTemplateFolder & _
                                                   Path.DirectorySeparatorChar & txtName.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Loads the first selected template into the editor. When bCopyFrom is True, all values are
    ''' kept but the name is cleared at the end.
    ''' </summary>
    Private Sub EditLayout(Optional bCopyFrom As Boolean = False)

        Dim INI As Org.Mentalis.Files.IniReader
        Dim sFilenameIni As String = ""

        ' Only the first selected item is used, because of the Exit For. lastTemplate is set
        ' before the file is checked, so it can point to a file that does not exist.
        If lstLayouts.SelectedItems.Count > 0 Then
            For kItem As Integer = 0 To lstLayouts.SelectedItems.Count - 1
                sFilenameIni = sLayoutTemplateFolder & Path.DirectorySeparatorChar & lstLayouts.SelectedItems.Item(kItem) & ".ini"
                lastTemplate = sFilenameIni
                Exit For
            Next
        End If

        If sFilenameIni = "" Then Exit Sub
        If Not File.Exists(sFilenameIni) Then Exit Sub

        Dim sStripFormat As String = ""
        Dim sFont As String
        Dim kHolder As Decimal
        Dim nBay As Integer
        Dim kBay As Integer

        ' From here on, any failing statement is skipped and the next one runs. For example, a
        ' stored number outside a NumericUpDown's Minimum/Maximum leaves that control unchanged
        ' instead of stopping the load.
        On Error Resume Next

        INI = New Org.Mentalis.Files.IniReader("")
        INI.Filename = sFilenameIni
        INI.Section = "Settings"

        txtName.Text = INI.ReadString("Settings", "Name", "<undefined>")
        ' nrHolders must be set before the holder loop, because the loop bound reads it.
        nrHolders.Value = INI.ReadInteger("Settings", "Holders", 1)
        nrHoldersSpacing.Value = INI.ReadInteger("Settings", "HoldersSpacing", 4)
        sStripFormat = INI.ReadString("Settings", "Strips", "")
        cboStrips.Text = sStripFormat
        nrStripSpacing.Value = INI.ReadInteger("Settings", "StripsSpacing", 2)
        nrPercent.Value = INI.ReadInteger("Settings", "StripsPercent", 50)
        nrStripOpacity.Value = INI.ReadInteger("Settings", "StripOpacity", 100)
        nrHolderOpacity.Value = INI.ReadInteger("Settings", "HoldersOpacity", 100)
        nrLblHeight.Value = INI.ReadInteger("Settings", "LabelHeight", 20)
        lblBay.Height = nrLblHeight.Value

        ' Builds the default bay label font string once from Tahoma 10, then disposes the Font,
        ' since only its string form is stored in the arrays.
        Dim fDefLabel As New Font("Tahoma", 10)
        Dim sDefLabelFont As String = FontToString(fDefLabel)
        fDefLabel.Dispose()

        For kHolder = 0 To nrHolders.Value - 1

            ' A holder with no BAYxHolder key gets 1 bay, labelled "BAY #0", red on white, with 8
            ' strips.
            BaysPerHolders(kHolder) = INI.ReadInteger("Holder." & kHolder.ToString, "BAYxHolder", 1)
            For kBay = 0 To BaysPerHolders(kHolder) - 1
                ' Same flat index as SaveLayout: holder*10+bay.
                nBay = (kHolder * 10) + kBay
                BayLabels(nBay) = INI.ReadString("Holder." & kHolder.ToString, "BayLabel." & kBay.ToString, "BAY #" & kBay.ToString)
                BayMaxStrips(nBay) = INI.ReadInteger("Holder." & kHolder.ToString, "BayMaxStrips." & kBay.ToString, "8")
                BayLabelsBackColor(nBay) = INI.ReadInteger("Holder." & kHolder.ToString, "LabelBackColor." & kBay.ToString, Color.Red.ToArgb)
                BayLabelsForeColor(nBay) = INI.ReadInteger("Holder." & kHolder.ToString, "LabelForeColor." & kBay.ToString, Color.White.ToArgb)
                BayLabelsFont(nBay) = INI.ReadString("Holder." & kHolder.ToString, "LabelFont." & kBay.ToString, sDefLabelFont)
            Next
        Next

        ' Restates the handler already active since the earlier On Error Resume Next; the
        ' behaviour does not change.
        On Error Resume Next

        cboDataSource.SelectedIndex = INI.ReadInteger("Settings", "OnlineDataSource", 0)
        chkIvAcES.Checked = IIf(INI.ReadInteger("Settings", "EnableInterface", 0) = 1, True, False)
        chkAutoRemove.Checked = IIf(INI.ReadInteger("Settings", "AutoRemove", 0) = 1, True, False)
        nrAutoRemove.Value = INI.ReadInteger("Settings", "AutoRemoveRefresh", 600)
        chkMagnify.Checked = IIf(INI.ReadInteger("Settings", "MagnifyCallsign", 0) = 1, True, False)
        nrMagnifierOpacity.Value = INI.ReadInteger("Settings", "MagnifyOpacity", 70)
        nrMagnifierSize.Value = INI.ReadInteger("Settings", "MagnifySize", 50)

        ' Values are read as strings into fields; a missing key gives "-1".
        nBayInbound = INI.ReadString("Settings", "In", "-1")
        nBayOutbound = INI.ReadString("Settings", "Out", "-1")
        nBayOther = INI.ReadString("Settings", "Other", "-1")
        nStripsIn = INI.ReadString("Settings", "InStrip", "-1")
        nStripsOut = INI.ReadString("Settings", "OutStrip", "-1")
        nStripsOther = INI.ReadString("Settings", "OtherStrip", "-1")

        chkIvACAutoAddInOut.Checked = IIf(INI.ReadInteger("Settings", "IvACAutoAddInOut", 0) = 1, True, False)
        chkAutoAddOnSelect.Checked = IIf(INI.ReadInteger("Settings", "AutoAddOnSelect", 0) = 1, True, False)
        chkAutoSelect.Checked = IIf(INI.ReadInteger("Settings", "AutoSelect", 0) = 1, True, False)
        chkAutoShow.Checked = IIf(INI.ReadInteger("Settings", "AutoShow", 0) = 1, True, False)
        chkIvAcRemote.Checked = IIf(INI.ReadInteger("Settings", "MacroIvAc", 0) = 1, True, False)
        nrIVAOautoaddInOut.Value = INI.ReadInteger("Settings", "IVAOautoaddInOut", 20)
        nrAutoSelect.Value = INI.ReadInteger("Settings", "AutoSelectRefresh", 1000)

        ' Falls back to Tahoma 22 when DefaultFont is missing. lblFont then shows the name and
        ' size, for example "Tahoma 22".
        sFont = INI.ReadString("Settings", "DefaultFont", FontToString(New Font("Tahoma", 22)))
        defFont = StringToFont(sFont)
        lblFont.Font = defFont
        lblFont.Text = defFont.Name & " " & lblFont.Font.Size.ToString
        lblFont.ForeColor = Color.FromArgb(INI.ReadInteger("Settings", "DefaultFontColor", Color.Black.ToArgb))
        lblRackExample.ForeColor = Color.FromArgb(INI.ReadInteger("Settings", "RackForeColor", Color.DarkBlue.ToArgb))
        lblRackExample.BackColor = Color.FromArgb(INI.ReadInteger("Settings", "RackBackColor", Color.White.ToArgb))

        INI = Nothing

        ' For a copy, the source's settings are kept but its name is replaced with a placeholder,
        ' so saving does not reuse the source template's name.
        If bCopyFrom Then
            txtName.Text = "<undefined>"
        End If

    End Sub

    ''' <summary>
    ''' Shows the panel, caption and navigation buttons that belong to the current nStep.
    ''' </summary>
    Private Sub SetupPanels()

        ' Me.Controls lists only the form's direct children. This hides every top-level panel
        ' except pnlappbar, and the four named panels are hidden explicitly below.
        For Each xPanel As Control In Me.Controls
            If TypeOf xPanel Is Panel Then
                If xPanel.Name <> pnlappbar.Name Then
                    xPanel.Visible = False
                End If
            End If
        Next

        pnlPreview.Visible = False
        pnlNetwork.Visible = False
        pnlLayout2.Visible = False
        pnlLayout.Visible = False

        ' All navigation buttons start hidden, and each step turns on only the ones it uses.
        btnNext.Visible = False
        btnBack.Visible = False
        btnYes.Visible = False
        btnDeleteConfirm.Visible = False

        Select Case nStep

            Case 0
                btnBack.Visible = True
                pnlOpen.Visible = True
                lblInfoOp.Text = "Select an option"
                lblInfoOp.Visible = True

            Case 1
                btnNext.Visible = True
                btnBack.Visible = True
                pnlLayout.Visible = True
                lblInfoOp.Text = "Setup Rack Layout"
                lblInfoOp.Visible = True

            Case 2
                btnNext.Visible = True
                btnBack.Visible = True
                pnlLayout2.Visible = True
                cboHolderId.Items.Clear()
                ' Holder IDs are listed from 1 to nrHolders, while the INI sections number holders
                ' from 0.
                For kItem As Integer = 1 To nrHolders.Value
                    cboHolderId.Items.Add(kItem.ToString)
                Next
                cboHolderId.SelectedIndex = 0
                lblInfoOp.Text = "Setup Boards Layout"
                lblInfoOp.Visible = True

            Case 3
                btnNext.Visible = True
                btnBack.Visible = True
                pnlPreview.Visible = True
                SetupPreview()
                lblInfoOp.Text = "Check Preview "
                lblInfoOp.Visible = True

            ' The last step runs SetupInOut before showing the network panel, and offers Yes in
            ' place of Next.
            Case 4
                SetupInOut()
                btnBack.Visible = True
                btnYes.Visible = True
                pnlNetwork.Visible = True
                lblInfoOp.Text = "Save Layout ?"
                lblInfoOp.Visible = True

            ' A step past 4 is clamped to 5, and no panel or button is shown.
            Case Is > 4

                nStep = 5

        End Select

    End Sub

    ''' <summary>
    ''' Checks the inputs of the current step. nStep advances only if no error text was produced.
    ''' </summary>
    Private Sub ValidatePanel()
        Select Case nStep
            Case 1

                ' Errors are collected as space-prefixed fragments in lblLayoutError, and the
                ' label is shown only if any fragment was added.
                lblLayoutError.Text = ""
                txtName.Text = txtName.Text.Trim
                If txtName.Text = "" Then lblLayoutError.Text &= " Name missing"
                ' Slashes are removed after the empty check, so the name can be used as a file
                ' name inside sLayoutTemplateFolder.
                txtName.Text = txtName.Text.Replace("/", "").Replace("\", "")
                If Not FilenameIsOK(txtName.Text) Then lblLayoutError.Text &= " Not a valid name"
                ' The duplicate-name check runs only when txtName is enabled and no earlier error
                ' was found.
                If txtName.Enabled And lblLayoutError.Text = "" Then
                    If FileExists(sLayoutTemplateFolder & Path.DirectorySeparatorChar & txtName.Text & ".ini") Then
                        lblLayoutError.Text &= " " & UCase(txtName.Text) & " already exists"
                    End If
                End If
                ' SelectedIndex 0 counts as missing, the same as no selection.
                If cboStrips.SelectedIndex < 1 Then
                    lblLayoutError.Text &= " Strips Format missing"
                Else
                    ' Strip size is recalculated from the chosen strip template and the percent
                    ' value only when a format is selected.
                    SetStripSize(NameOnDisk(sStripTemplateFolder & Path.DirectorySeparatorChar & cboStrips.Text), nrPercent.Value)
                End If

                lblLayoutError.Visible = IIf(Not lblLayoutError.Text = "", True, False)
                ' Leaving here skips the nStep increment, so the user stays on step 1 until the
                ' errors are fixed.
                If lblLayoutError.Visible Then Exit Sub
                lblLayoutName.Text = txtName.Text
                lblLayoutNamePreview.Text = txtName.Text
                lblLayoutNameNetwork.Text = txtName.Text

            ' Steps 2 and 3 have no checks and go straight to the increment.
            Case 2
            Case 3


            Case 4

                lblNetworkError.Text = ""
                With lblNetworkError

                    ' The data source has the same rule as the strip format: index 0 counts as
                    ' missing.
                    If cboDataSource.SelectedIndex < 1 Then .Text &= " Strips data source missing"
                    .Visible = IIf(Not .Text = "", True, False)
                    If .Visible Then Exit Sub

                End With

        End Select
        ' Reached after the checks pass, and also for any step without a Case.
        nStep = nStep + 1
    End Sub

    ''' <summary>
    ''' Opens a new frmStart, then disposes this form.
    ''' </summary>
    Private Sub CloseForm()

        Dim xNewStart As New frmStart
        xNewStart.Show()
        Me.Dispose()

    End Sub

#End Region

End Class
