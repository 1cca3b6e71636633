' This form code edits a layout template whose per-bay settings live in flat arrays keyed by
' holder * 10 + bay. Picking a bay loads its label, strip count, colours and font into the editor
' controls, and the editor handlers write changes back for whichever radio button in pnlHolder is
' checked. SetupPreview rebuilds a scaled drawing of every holder and bay in pnlPreview, and
' NewPreviewBay builds each bay button while storing default labels and strip counts into the
' arrays. SetupInOut fills the bay and strip-format combo boxes and restores the saved selections,
' which the SelectedValueChanged handlers then keep current.
Imports System.Windows.Forms

Partial Public Class frmLayoutTemplate
    Inherits System.Windows.Forms.Form

    'holders

    Private Sub BaySelected(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The bay key packs holder and bay into one number, for example holder 2 and bay 3 give
        ' 23, so keys stay distinct only while bay indexes stay between 0 and 9.
        Dim thisHolder As Integer = cboHolderId.SelectedIndex
        ' The Tag holds the bay index within its holder as text; Val parses it and yields 0 for a
        ' tag that is not numeric.
        Dim thisBay As RadioButton = sender
        Dim nbay As Integer = (thisHolder * 10) + Val(thisBay.Tag)

        txtLabel.Text = BayLabels(nbay)
        ' A stored count of 0 is shown as 1 here without being written back, whereas NewPreviewBay
        ' stores a default of 8.
        nrVisibleStrips.Value = IIf(BayMaxStrips(nbay) = 0, 1, BayMaxStrips(nbay))

        ' Colours are stored as ARGB integers, so a stored 0 comes back as fully transparent
        ' black.
        lblBay.BackColor = Color.FromArgb(BayLabelsBackColor(nbay))
        ' thisFont is a form-level field that btnFont_Click also writes, so it always reflects the
        ' last font loaded or chosen.
        thisFont = StringToFont(BayLabelsFont(nbay))
        lblBay.Font = thisFont
        lblBay.ForeColor = Color.FromArgb(BayLabelsForeColor(nbay))
        lblBay.Text = txtLabel.Text


    End Sub

    ''' <summary>
    ''' Writes the new strip count into the array slot of the checked bay only; if no bay button is
    ''' checked nothing is stored, but PreviewBays still runs.
    ''' </summary>
    Private Sub nrVisibleStrips_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nrVisibleStrips.ValueChanged

        Dim thisHolder As Integer = cboHolderId.SelectedIndex

        For Each c As RadioButton In pnlHolder.Controls
            If c.Checked Then

                Dim iBay As Integer = Val(c.Tag)
                Dim iBayNumber As Integer = (thisHolder * 10) + iBay

                BayMaxStrips(iBayNumber) = Convert.ToInt32(nrVisibleStrips.Value)
                ' The caption format of label, line feed and count in brackets, for example "Bay
                ' #0" over "(8)", matches the one NewPreviewBay builds.
                c.Text = BayLabels(iBayNumber) & ControlChars.Lf & "(" & BayMaxStrips(iBayNumber) & ")"
                Exit For

            End If
        Next

        PreviewBays()

    End Sub

    Private Sub nrLblHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nrLblHeight.ValueChanged

        ' Only the sample label resizes here; the same value also enters every bay height that
        ' SetupPreview computes.
        Me.lblBay.Height = Convert.ToInt32(nrLblHeight.Value)

    End Sub

    Private Sub SetupPreview()

        ' The scale z is the larger of the two ratios; on a 1920 x 1080 screen hX = 450/1080 ≈
        ' 0.417 and wY = 700/1920 ≈ 0.365, so z ≈ 0.417.
        Dim hX As Single = 450 / Screen.PrimaryScreen.Bounds.Height
        Dim wY As Single = 700 / Screen.PrimaryScreen.Bounds.Width
        Dim z As Single = Math.Max(wY, hX)
        Dim i As Integer

        ' The loop walks backwards so that RemoveAt does not shift controls not yet visited;
        ' labels such as lblLayoutNamePreview are kept because only panels, radio buttons and
        ' picture boxes are removed.
        For i = pnlPreview.Controls.Count - 1 To 0 Step -1

            Dim c As Control = pnlPreview.Controls(i)

            If TypeOf (c) Is Panel Then
                pnlPreview.Controls.RemoveAt(i)
                c.Dispose()
            ElseIf TypeOf (c) Is RadioButton Then
                pnlPreview.Controls.RemoveAt(i)
                c.Dispose()
            ElseIf TypeOf (c) Is PictureBox Then
                pnlPreview.Controls.RemoveAt(i)
                c.Dispose()
            End If

        Next


        ' A fixed 700 x 450 backdrop is sent to the back so that the holder panels added later
        ' draw over it.
        Dim pbrack As New PictureBox

        With pbrack
            .BackColor = Color.CornflowerBlue
            .Location = New Point(10, lblLayoutNamePreview.Top + lblLayoutNamePreview.Height + 10)
            .Size = New Size(700, 450)
            .BorderStyle = BorderStyle.Fixed3D
            pnlPreview.Controls.Add(pbrack)
            .SendToBack()
        End With

        Dim nBayHolderId As Integer

        ' The loop variable is Decimal because NumericUpDown.Value is Decimal; the key arithmetic
        ' below converts back to Integer.
        For currentHolder As Decimal = 0 To nrHolders.Value - 1

            Dim holdertop As Integer = 0

            ' This first height estimate uses nrBays.Value for every holder; it is replaced at the
            ' end of the holder loop by the bayTop measured from BaysPerHolders.
            For a As Integer = 0 To nrBays.Value - 1

                nBayHolderId = (currentHolder * 10) + a
                ' Each bay adds ((strips + spacing) * stripH + label height) * z + 2 pixels,
                ' rounded to Integer; with 8 strips, spacing 1, stripH 20, label 20 and z 0.5 that
                ' is (9 * 20 + 20) * 0.5 + 2 = 102.
                holdertop += ((BayMaxStrips(nBayHolderId) + nrStripSpacing.Value) * stripH + nrLblHeight.Value) * z + 2
            Next

            Dim pnlholders As New Panel

            With pnlholders
                .AutoSize = False
                .Tag = CStr(currentHolder)
                .Name = "btnBay" & currentHolder
                .BorderStyle = BorderStyle.FixedSingle
                .Top = lblLayoutNamePreview.Top + lblLayoutNamePreview.Height + 12
                ' The holder width scales the strip width plus holder spacing by z; for example
                ' (200 + 10) * 0.5 gives 105.
                .Width = CType(stripW + nrHoldersSpacing.Value, Single) * z
                .Height = holdertop
                pnlPreview.Controls.Add(pnlholders)
                ' Left is set after the panel is added and uses its width, so holders sit side by
                ' side with no gap: with width 105, holder 0 starts at 20 and holder 1 at 125.
                pnlholders.Left = (currentHolder * pnlholders.Width) + 20
                pnlholders.BringToFront()
            End With

            ' Bays stack from 2 pixels down, with a 2-pixel gap after each one.
            Dim bayTop As Integer = 2
            Dim currentbay As Integer

            For currentbay = 0 To BaysPerHolders(currentHolder) - 1

                ' NewPreviewBay gives the button a provisional size and position, and the lines
                ' below overwrite them with the scaled values.
                Dim pnlBay As RadioButton = NewPreviewBay(currentbay, currentHolder)

                ' The button is added before its width is set, because the width is read from
                ' Parent.
                pnlholders.Controls.Add(pnlBay)
                nBayHolderId = (currentHolder * 10) + currentbay

                pnlBay.Height = ((BayMaxStrips(nBayHolderId) + nrStripSpacing.Value) * stripH + nrLblHeight.Value) * z
                pnlBay.Top = bayTop
                pnlBay.Width = pnlBay.Parent.Width
                bayTop += pnlBay.Height + 2

            Next

            ' The holder height becomes the real stacked height, including the trailing 2-pixel
            ' gap.
            pnlholders.Height = bayTop
            nBayHolderId += 1

        Next

    End Sub

    ''' <summary>
    ''' Builds one bay as a button-style radio button; radio buttons that share a container exclude
    ''' each other, so only one bay per holder panel can be checked. As a side effect, the bay's
    ''' default label and strip count are stored in the arrays.
    ''' </summary>
    Private Function NewPreviewBay(ByVal i As Integer, ByVal iHolder As Integer) As RadioButton

        Dim newBay As New RadioButton

        Dim cLabel As String = ""
        Dim nBay As Integer = (iHolder * 10) + i

        With newBay
            .AutoSize = False
            .Appearance = Appearance.Button
            .Tag = CStr(i)

            ' In VB, Nothing compares equal to "", so an unset label or an empty one both get the
            ' default; the default uses the bay index within its holder, so "Bay #0" repeats
            ' across holders.
            If BayLabels(nBay) Is Nothing Or BayLabels(nBay) = "" Then BayLabels(nBay) = "Bay #" & i

            ' Unlike BaySelected, this writes the default of 8 strips into the array, so it
            ' persists.
            BayMaxStrips(nBay) = IIf(BayMaxStrips(nBay) = 0, 8, BayMaxStrips(nBay))
            cLabel = BayLabels(nBay) & ControlChars.Lf & "(" & BayMaxStrips(nBay) & ")"

            .Text = cLabel
            .Name = "btnBay" & i

            .Left = 1
            .Width = 80

            .BackColor = Color.FromArgb(BayLabelsBackColor(nBay))
            .ForeColor = Color.FromArgb(BayLabelsForeColor(nBay))
            .TextAlign = ContentAlignment.MiddleCenter
            .Font = New Font("Tahoma", 8, FontStyle.Bold)
            ' Integer division splits 450 pixels among the holder's bays, for example 4 bays give
            ' 112 each and bay 2 sits at 224; SetupPreview calls this only while
            ' BaysPerHolders(iHolder) is at least 1.
            .Height = 450 \ BaysPerHolders(iHolder)
            .Top = i * .Height

        End With

        Return newBay

    End Function

    ''' <summary>
    ''' Rebuilds one numbered button per holder; the old buttons are disposed in reverse order
    ''' before the panel is cleared and its height reset to 40.
    ''' </summary>
    Private Sub nrHolders_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nrHolders.ValueChanged

        For i As Integer = pnlHoldersButton.Controls.Count - 1 To 0 Step -1
            pnlHoldersButton.Controls(i).Dispose()
        Next
        pnlHoldersButton.Controls.Clear()
        pnlHoldersButton.Height = 40

        Dim numHolders As Integer = Convert.ToInt32(nrHolders.Value)

        For currentHolder As Integer = 1 To numHolders
            Dim BaseHolder As New Button

            With BaseHolder
                .FlatStyle = FlatStyle.Flat
                .FlatAppearance.BorderSize = 1
                .FlatAppearance.BorderColor = Color.DarkBlue
                .Height = pnlHoldersButton.Height
                .Font = New Font("Tahoma", 12, FontStyle.Bold)
                .Width = 30
                .ForeColor = Color.DarkBlue
                .Top = 0
                ' Each button takes a 33-pixel slot starting at its number, so holder 1 sits at 33
                ' and holder 2 at 66, leaving the first slot empty.
                .Left = currentHolder * (.Width + 3)
                .Text = currentHolder
                .Tag = CStr(currentHolder)
                .Visible = True
            End With

            AddHandler BaseHolder.Click, AddressOf btn_SelectHolder
            pnlHoldersButton.Controls.Add(BaseHolder)
            ' After the loop, the info label sits 10 pixels right of the last button; with zero
            ' holders the loop never runs and the label keeps its place.
            lblInfoButtonsHolder.Left = pnlHoldersButton.Left + BaseHolder.Left _
            + BaseHolder.Width + 10

        Next

    End Sub

    ''' <summary>
    ''' Setting the combo's Text to the button's Tag ("1", "2", …) selects the matching item if
    ''' there is one; On Error Resume Next discards any error raised here.
    ''' </summary>
    Private Sub btn_SelectHolder(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim xbtn As Button = sender
        Me.cboHolderId.Text = xbtn.Tag

    End Sub

    ''' <summary>
    ''' Changes only lblFont's font, caption (name and size, for example "Tahoma 8.25") and colour;
    ''' no bay array is touched.
    ''' </summary>
    Private Sub btnChangeStripDefaultFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeStripDefaultFont.Click
        With Me.dlgFont
            .Font = Me.lblFont.Font
            .Color = Me.lblFont.ForeColor
            .ShowColor = True
            .ShowApply = True
            If .ShowDialog() = DialogResult.OK Then
                Me.lblFont.Font = .Font
                Me.lblFont.Text = .Font.Name & " " & .Font.Size.ToString
                Me.lblFont.ForeColor = .Color
            End If
        End With

    End Sub
    ''' <summary>
    ''' The chosen font and colour go to the sample label first, then into the font and fore-colour
    ''' arrays of the checked bay; with no bay checked, only the sample label changes.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        With dlgFont
            .Font = lblBay.Font
            .Color = lblBay.ForeColor
            .ShowColor = True
            .ShowApply = True
            If .ShowDialog() = DialogResult.OK Then
                lblBay.Font = .Font
                thisFont = .Font
                lblBay.ForeColor = .Color

                Dim thisHolder As Integer = cboHolderId.SelectedIndex
                For Each c As RadioButton In pnlHolder.Controls
                    If c.Checked Then

                        Dim iBay As Integer = Val(c.Tag)
                        Dim iBayNumber As Integer = (thisHolder * 10) + iBay
                        Dim thisConverter As New FontConverter

                        ' The font is stored in its string form so that BaySelected can restore it
                        ' through StringToFont.
                        BayLabelsFont(iBayNumber) = FontToString(thisFont)
                        BayLabelsForeColor(iBayNumber) = lblBay.ForeColor.ToArgb
                        c.ForeColor = lblBay.ForeColor
                        Exit For

                    End If
                Next

            End If
        End With
    End Sub

    ''' <summary>
    ''' The same flow as btnFont_Click, for the background colour, which is stored as ARGB for the
    ''' checked bay and shown on its button.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        With dlgColor
            .Color = lblBay.BackColor
            If .ShowDialog() = DialogResult.OK Then
                lblBay.BackColor = .Color

                Dim thisHolder As Integer = cboHolderId.SelectedIndex
                For Each c As RadioButton In pnlHolder.Controls
                    If c.Checked Then

                        Dim iBay As Integer = Val(c.Tag)
                        Dim iBayNumber As Integer = (thisHolder * 10) + iBay
                        BayLabelsBackColor(iBayNumber) = lblBay.BackColor.ToArgb
                        c.BackColor = lblBay.BackColor
                        Exit For

                    End If
                Next

            End If
        End With
    End Sub

    ''' <summary>
    ''' The rack example colours change only the sample label and are kept in no array here.
    ''' </summary>
    Private Sub btnChgBg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChgBg.Click

        With dlgColor
            .Color = lblRackExample.BackColor
            If .ShowDialog() = DialogResult.OK Then
                lblRackExample.BackColor = .Color
            End If
        End With

    End Sub

    Private Sub btnChgFg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChgFg.Click

        With dlgColor
            .Color = lblRackExample.ForeColor
            If .ShowDialog() = DialogResult.OK Then
                lblRackExample.ForeColor = .Color
            End If
        End With

    End Sub

    ''' <summary>
    ''' Data-source indexes 2 to 4 show the IvAc interface option and 5 to 7 the EuroScope one; any
    ''' other index hides the interface and auto-remove controls and unchecks the interface box.
    ''' </summary>
    Private Sub cboDataSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDataSource.SelectedIndexChanged
        Select Case cboDataSource.SelectedIndex
            Case 2 To 4
                chkIvAcES.Text = "IvAc Interface"
                chkIvAcES.Visible = True
                pnlIvAcES.Visible = chkIvAcES.Checked

                chkAutoRemove.Visible = True
                lblAutoRemove.Visible = True
                nrAutoRemove.Visible = True

            Case 5 To 7
                chkIvAcES.Text = "EuroScope Interface"
                chkIvAcES.Visible = True
                pnlIvAcES.Visible = chkIvAcES.Checked

                chkAutoRemove.Visible = True
                lblAutoRemove.Visible = True
                nrAutoRemove.Visible = True

            Case Else
                chkAutoRemove.Visible = False
                lblAutoRemove.Visible = False
                nrAutoRemove.Visible = False

                chkIvAcES.Visible = False
                chkIvAcES.Checked = False


                ' The interface box has just been unchecked, so this always hides the interface
                ' panel.
                pnlIvAcES.Visible = chkIvAcES.Checked
        End Select
    End Sub

    ''' <summary>
    ''' Shared CheckedChanged handler; ImageKey "1" or "0" picks the checked or unchecked image, and
    ''' the sender's name selects which panel to toggle.
    ''' </summary>
    Private Sub chkIvAcEsToggleImage(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs)

        Dim chk As CheckBox = sender
        chk.ImageKey = IIf(chk.Checked, "1", "0")
        chk.Refresh()

        If sender.name = chkIvAcES.Name Then
            If chk.Checked Then
                ' The remote and auto-add in/out options are shown only for the IvAc range 2 to 4;
                ' unchecking leaves their visibility as it was but hides the whole panel.
                Select Case cboDataSource.SelectedIndex
                    Case 2 To 4
                        chkIvAcRemote.Visible = True
                        chkIvACAutoAddInOut.Visible = True
                        nrIVAOautoaddInOut.Visible = True
                        lblAutoAddInOut.Visible = True
                    Case Else
                        chkIvAcRemote.Visible = False
                        chkIvACAutoAddInOut.Visible = False
                        nrIVAOautoaddInOut.Visible = False
                        lblAutoAddInOut.Visible = False
                End Select
            End If

            pnlIvAcES.Visible = chk.Checked
        ElseIf sender.name = chkMagnify.Name Then
            pnlMagnifier.Visible = chk.Checked
        End If
    End Sub
#Region " DataGrid Setup "

    Private Sub SetupInOut()
        Dim nList As New ArrayList

        ' "-1" is the sentinel value for no selection, and the fallback below uses it.
        nList.Add(New cboItems("<select bay>", "-1"))

        For currentHolder As Decimal = 0 To nrHolders.Value - 1
            For a As Integer = 0 To BaysPerHolders(Convert.ToInt32(currentHolder)) - 1
                ' The value is the same holder * 10 + bay key that the bay arrays use, stored as a
                ' string.
                Dim nBayholderNumber As Integer = (currentHolder * 10) + a
                Dim bay As String = BayLabels(nBayholderNumber)

                ' A blank or unset label falls back to, for example, "BAY 1 / 2" for holder 1, bay
                ' 2.
                If bay = "" Then bay = "BAY " & currentHolder.ToString & " / " & a.ToString
                nList.Add(New cboItems(bay, nBayholderNumber.ToString))

            Next
        Next

        Dim nListO As New ArrayList
        ' Each combo box gets its own shallow copy, because combo boxes bound to the same list
        ' under one BindingContext share a position and would select in lock-step.
        nListO = nList.Clone

        Dim nListX As New ArrayList
        nListX = nList.Clone

        ' Lists the image files of the selected strip template folder; each upper-cased name
        ' without its extension serves as both description and value.
        Dim fmt() As String = IO.Directory.GetFiles(NameOnDisk(sStripTemplateFolder & IO.Path.DirectorySeparatorChar & cboStrips.Text), "*." & sImageFormat)

        Dim nListSTRIPS As New ArrayList
        nListSTRIPS.Add(New cboItems("<select Strips Format>", "-1"))

        For Each F As String In fmt

            Dim fQuick As String = IO.Path.GetFileNameWithoutExtension(F).ToUpper
            nListSTRIPS.Add(New cboItems(fQuick, fQuick))

        Next

        Dim nListSTRIPSOUT As New ArrayList
        nListSTRIPSOUT = nListSTRIPS.Clone

        Dim nListSTRIPSOTH As New ArrayList
        nListSTRIPSOTH = nListSTRIPS.Clone

        Dim oBayInbound As String
        Dim oBayOutbound As String
        Dim oBayOther As String

        Dim oStripInbound As String
        Dim oStripOutbound As String
        Dim oStripOther As String

        ' The saved values are copied before rebinding, because changing DataSource raises
        ' SelectedValueChanged, and the handlers below would overwrite nBayInbound and the others.
        oBayInbound = nBayInbound
        oBayOutbound = nBayOutbound
        oBayOther = nBayOther

        oStripInbound = nStripsIn
        oStripOutbound = nStripsOut
        oStripOther = nStripsOther

        Dim thisBayInboundValue As ComboBox = Me.cboInbound
        With thisBayInboundValue
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = nList
            .DisplayMember = "Description"
            .ValueMember = "Value"
            ' If the saved value is not in the list, SelectedValue comes back as Nothing and the
            ' sentinel is selected instead.
            .SelectedValue = oBayInbound
            If .SelectedValue Is Nothing Then .SelectedValue = "-1"

        End With
        thisBayInboundValue = Nothing

        Dim thisBayOutboundValue As ComboBox = Me.cboOutbound
        With thisBayOutboundValue
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = nListO
            .DisplayMember = "Description"
            .ValueMember = "Value"
            .SelectedValue = oBayOutbound
            If .SelectedValue Is Nothing Then .SelectedValue = "-1"

        End With
        thisBayOutboundValue = Nothing

        Dim thisBayOtherValue As ComboBox = Me.cboOtherIO
        With thisBayOtherValue
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = nListX
            .DisplayMember = "Description"
            .ValueMember = "Value"
            .SelectedValue = oBayOther
            If .SelectedValue Is Nothing Then .SelectedValue = "-1"

        End With
        thisBayOtherValue = Nothing

        Dim thisBayInStripsValue As ComboBox = Me.cboStripsIn
        With thisBayInStripsValue
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = nListSTRIPS
            .DisplayMember = "Description"
            .ValueMember = "Value"
            .SelectedValue = oStripInbound
            If .SelectedValue Is Nothing Then .SelectedValue = "-1"

        End With
        thisBayInStripsValue = Nothing

        Dim thisBayOutStripsValue As ComboBox = Me.cboStripsOut
        With thisBayOutStripsValue
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = nListSTRIPSOUT
            .DisplayMember = "Description"
            .ValueMember = "Value"
            .SelectedValue = oStripOutbound
            If .SelectedValue Is Nothing Then .SelectedValue = "-1"

        End With
        thisBayOutStripsValue = Nothing

        Dim thisBayOtherStripsValue As ComboBox = Me.cboStripsOther
        With thisBayOtherStripsValue
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = nListSTRIPSOTH
            .DisplayMember = "Description"
            .ValueMember = "Value"
            .SelectedValue = oStripOther
            If .SelectedValue Is Nothing Then .SelectedValue = "-1"

        End With
        thisBayOtherStripsValue = Nothing

    End Sub

    ''' <summary>
    ''' These handlers keep the saved selection strings current; the Nothing values seen while
    ''' DataSource is cleared are ignored.
    ''' </summary>
    Private Sub cboInbound_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInbound.SelectedValueChanged
        If Not cboInbound.SelectedValue Is Nothing Then
            nBayInbound = cboInbound.SelectedValue.ToString
        End If
    End Sub

    Private Sub cboOutbound_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOutbound.SelectedValueChanged
        If Not cboOutbound.SelectedValue Is Nothing Then
            nBayOutbound = cboOutbound.SelectedValue.ToString
        End If
    End Sub

    Private Sub cboOtherIO_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOtherIO.SelectedValueChanged
        If Not cboOtherIO.SelectedValue Is Nothing Then
            nBayOther = cboOtherIO.SelectedValue.ToString
        End If
    End Sub

    Private Sub cboStripsIn_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStripsIn.SelectedValueChanged
        If Not cboStripsIn.SelectedValue Is Nothing Then
            nStripsIn = cboStripsIn.SelectedValue.ToString
        End If
    End Sub

    Private Sub cboStripsOut_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStripsOut.SelectedValueChanged
        If Not cboStripsOut.SelectedValue Is Nothing Then
            nStripsOut = cboStripsOut.SelectedValue.ToString
        End If
    End Sub

    Private Sub cboStripsOther_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStripsOther.SelectedValueChanged
        If Not cboStripsOther.SelectedValue Is Nothing Then
            nStripsOther = cboStripsOther.SelectedValue.ToString
        End If
    End Sub

#End Region

End Class
