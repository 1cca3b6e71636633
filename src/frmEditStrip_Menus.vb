' Handles the strip editor's context menus: toggling marks on the selected text label or symbol,
' inserting times, flight levels and waypoints at clickPos, sending clearances through the
' manager's IvAc object, and regenerating the strip. Labels and symbols sit behind pbStrip, so
' what shows is what RepaintStrip paints from each control's text, image and mark flags; every
' change therefore ends with pbStrip.Invalidate. LoadStripData builds those controls from the DAT
' records, adding pbstripDelta to each y, and RepaintStrip subtracts it again. UpdateIvAcFields
' matches DATA labels against IvAc traffic data. SelectedLabel, SelectedImage, clickPos and the
' bStripToSave flag are the state these handlers share.
Partial Public Class frmEditStrip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Discards edits by having the manager regenerate the strip image with False, then showing it
    ''' and reloading the image; if no manager form is found nothing else happens, though
    ''' bStripToSave is already cleared.
    ''' </summary>
    Private Sub mnuReset_Click(sender As Object, e As EventArgs) Handles mnuReset.Click
        bStripToSave = False

        Dim mgr As frmManager = CType(thisManager(), frmManager)
        If IsNothing(mgr) Then Return

        mgr.GenerateInitialImage(ManagerStrip, False)
        mgr = Nothing
        ShowStrip(ManagerStrip)

        ManagerStrip.LoadImage()
        ' Cleared again after the reload so the regenerated strip starts out unmodified, whatever
        ' the calls in between set.
        bStripToSave = False
    End Sub

    ''' <summary>
    ''' Same sequence as mnuReset, except that GenerateInitialImage receives True.
    ''' </summary>
    Private Sub mnuRefreshData_Click(sender As Object, e As EventArgs) Handles mnuRefreshData.Click
        bStripToSave = False

        Dim mgr As frmManager = CType(thisManager(), frmManager)
        If IsNothing(mgr) Then Return

        mgr.GenerateInitialImage(ManagerStrip, True)
        mgr = Nothing
        ShowStrip(ManagerStrip)

        ManagerStrip.LoadImage()
        bStripToSave = False
    End Sub

    ''' <summary>
    ''' Each toggle handler flips one flag on SelectedLabel and does nothing without a selection;
    ''' RepaintStrip draws the mark from the flag, so the invalidate is what makes it appear, and
    ''' bStripToSave records the change.
    ''' </summary>
    Private Sub mnuTextAddCircle_Click(sender As Object, e As EventArgs) Handles mnuTextAddCircle.Click
        If SelectedLabel IsNot Nothing Then
            With SelectedLabel
                .WithCircle = Not .WithCircle ' toggle the circle attribute
                ' Keeps the label behind pbStrip in z-order, where LoadStripData also places it,
                ' so only the painted copy with its mark is visible.
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the circle toggle, for the check mark drawn at the label's right edge.
    ''' </summary>
    Private Sub mnuTextAddCheckMark_Click(sender As Object, e As EventArgs) Handles mnuTextAddCheckMark.Click
        If SelectedLabel IsNot Nothing Then
            With SelectedLabel
                .WithCheckMark = Not .WithCheckMark
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the two diagonals RepaintStrip draws across the label.
    ''' </summary>
    Private Sub mnuTextAddCross_Click(sender As Object, e As EventArgs) Handles mnuTextAddCross.Click
        If SelectedLabel IsNot Nothing Then
            With SelectedLabel
                .WithCross = Not .WithCross
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the horizontal line through the label's middle.
    ''' </summary>
    Private Sub mnuTextAddStrikeout_Click(sender As Object, e As EventArgs) Handles mnuTextAddStrikeout.Click
        If SelectedLabel IsNot Nothing Then
            With SelectedLabel
                .WithStrikeout = Not .WithStrikeout
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the single line from bottom-left to top-right.
    ''' </summary>
    Private Sub mnuTextAddDiagonalStrikeout_Click(sender As Object, e As EventArgs) Handles mnuTextAddDiagonalStrikeout.Click
        If SelectedLabel IsNot Nothing Then
            With SelectedLabel
                .WithDiagonalStrikeout = Not .WithDiagonalStrikeout
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Clears all five mark flags at once instead of toggling; this still counts as a change to
    ''' save.
    ''' </summary>
    Private Sub mnuTextRemoveAttributes_Click(sender As Object, e As EventArgs) Handles mnuTextRemoveAttributes.Click
        If SelectedLabel IsNot Nothing Then
            With SelectedLabel
                .WithStrikeout = False
                .WithDiagonalStrikeout = False
                .WithCross = False
                .WithCheckMark = False
                .WithCircle = False
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' "HHmm" gives a 24-hour time without separator, so 14:05 UTC becomes "1405"; scope, content
    ''' and attributes are passed empty.
    ''' </summary>
    Private Sub mnuTextAddUTCTime_Click(sender As Object, e As EventArgs) Handles mnuAddUTCTime.Click
        ' add UTC Time
        AddText(clickPos, Format(Date.UtcNow, "HHmm"), "", "")
    End Sub

    Private Sub mnuTextAddTime_Click(sender As Object, e As EventArgs) Handles mnuAddTime.Click
        ' add local time
        AddText(clickPos, Format(Now, "HHmm"), "", "")
    End Sub

    ''' <summary>
    ''' "mm" keeps only the two minute digits, so 14:05 gives "05".
    ''' </summary>
    Private Sub mnuAddMinutes_Click(sender As Object, e As EventArgs) Handles mnuAddMinutes.Click
        ' add only the minutes spread onto a vertical field.  this allows for an easier way to display minutes when there are
        ' multiple ETA times on the strip (FIR ETA, Sector ETA) without displaying the entire time
        AddText(clickPos, Format(Now, "mm"), "", "")
    End Sub

    Private Sub mnuAddFL_Click(sender As Object, e As EventArgs) Handles mnuAddFL.Click
        ' add Current FL
        AddFlightLevel(clickPos)
    End Sub

    Private Sub mnuIvAcClearToFIX_Click(sender As Object, e As EventArgs) Handles mnuIvAcClearToFIX.Click
        ' InputBox returns an empty string on cancel, so the If below then does nothing; the box
        ' opens at clickPos, prefilled with WAYPOINT.
        Dim sFix As String = InputBox("Waypoint: ", "Clear to Waypoint" & StripManager.sApplicationName, "WAYPOINT", clickPos.X, clickPos.Y)
        sFix = sFix.ToUpper
        ' Names are uppercased and cut to five characters, so "abcdefg" becomes "ABCDE" and
        ' accepting the default gives "WAYPO".
        If sFix.Length > 5 Then sFix = sFix.Substring(0, 5)
        If sFix <> "" Then
            ' StrikeOutScopeLabel runs for scope FIX first, then the new label tagged with scope
            ' FIX and content sFix is added, and only then is the clearance sent to IvAc for this
            ' strip's call sign.
            StrikeOutScopeLabel(sFix, "FIX")
            AddText(clickPos, sFix, "FIX", sFix)
            IvAcFIX(ManagerStrip.CallSign, sFix)
        End If
    End Sub

    Private Sub mnuIvAcClearedFL_Click(sender As Object, e As EventArgs) Handles mnuIvAcClearToFL.Click
        ' RequestFL is asked with an empty default; an empty answer adds nothing and sends
        ' nothing.
        Dim sFl As String = RequestFL("")
        If sFl <> "" Then
            StrikeOutScopeLabel(sFl, "FL")
            AddText(clickPos, sFl, "FL", sFl)
            IvAcFL(ManagerStrip.CallSign, sFl)
        End If
    End Sub

    Private Sub mnuAddIvAcFL_Click(sender As Object, e As EventArgs) Handles mnuAddIvAcFL.Click
        ' Takes the level from IvAc data instead of asking; it is added with scope FL but, unlike
        ' the clearance item, not sent back to IvAc.
        Dim sFl As String = GetIvAcFL()
        If sFl <> "" Then
            StrikeOutScopeLabel(sFl, "FL")
            AddText(clickPos, sFl, "FL", sFl)
        End If
    End Sub

    Private Sub mnuNewIvAcFL_Click(sender As Object, e As EventArgs) Handles mnuNewIvAcFL.Click
        ' Hands the IvAc level straight to NewFlightLevel, which makes its own changes to the
        ' strip.
        Dim sFl As String = GetIvAcFL()
        NewFlightLevel(sFl)
    End Sub

    Private Sub mnuNewIvAcWaypoint_Click(sender As Object, e As EventArgs) Handles mnuNewIvAcWaypoint.Click
        ' Same input and truncation as the clearance item; NewWaypoint receives the result as is,
        ' which is empty after a cancel.
        Dim sFix As String = InputBox("Waypoint: ", "New IvAc Waypoint" & StripManager.sApplicationName, "WAYPOINT", clickPos.X, clickPos.Y)
        sFix = sFix.ToUpper
        If sFix.Length > 5 Then sFix = sFix.Substring(0, 5)
        'changes to the strip are done by calling this function. No need to update the strip here
        NewWaypoint(sFix)
    End Sub

    ''' <summary>
    ''' Sends a flight level clearance for the call sign through the manager's IvAc object and
    ''' writes the returned command log into the manager's log lines; RefreshData runs before
    ''' ClearFL, and without a manager form or IvAc object nothing is sent.
    ''' </summary>
    Private Sub IvAcFL(sCSign As String, sFL As String)
        Dim iad As New InterfaceIvAc.InOutData
        Dim mgr As frmManager = CType(thisManager(), frmManager)
        If mgr Is Nothing Then Return
        If IsNothing(mgr.IvAc) Then Return
        mgr.IvAc.RefreshData()
        Dim CmdLog As String = mgr.IvAc.ClearFL(sCSign, sFL)
        mgr.UpdateLogLines(CmdLog)
    End Sub

    ''' <summary>
    ''' Waypoint counterpart of IvAcFL; the parameter named sFL carries the waypoint name here and
    ''' goes to ClearFIX.
    ''' </summary>
    Private Sub IvAcFIX(sCSign As String, sFL As String)
        Dim iad As New InterfaceIvAc.InOutData
        Dim mgr As frmManager = CType(thisManager(), frmManager)
        If mgr Is Nothing Then Return
        If IsNothing(mgr.IvAc) Then Return
        mgr.IvAc.RefreshData()
        Dim CmdLog As String = mgr.IvAc.ClearFIX(sCSign, sFL)
        mgr.UpdateLogLines(CmdLog)
    End Sub

    Private Sub mnuEditRoute_Click(sender As Object, e As EventArgs) Handles mnuEditRoute.Click
        ' changes the text and calls the regular Edit/change the text in the label
        If SelectedLabel IsNot Nothing Then
            ' The filed route comes from the online network's pilot entry for this strip's call
            ' sign; when fproute is Nothing the label keeps its current text and the editor still
            ' opens.
            Dim pln As OnlineNetworkInterface.PilotType = CurrentOnlineNetwork.Pilot(ManagerStrip.CallSign)
            If Not IsNothing(pln.fproute) Then
                SelectedLabel.Text = pln.fproute
            End If
            EditText(SelectedLabel, e)
        End If
    End Sub

    Private Sub mnuNextFL_Click(sender As Object, e As EventArgs) Handles mnuNextFL.Click
        Dim sFl As String = RequestFL("")
        NewFlightLevel(sFl)
    End Sub

    Private Sub mnuTextAdd_Click(sender As Object, e As EventArgs) Handles mnuTextAdd.Click
        ' bInsertingNewText is raised before AddText creates an empty label at clickPos.
        bInsertingNewText = True
        AddText(clickPos, "", "", "")
    End Sub

    Private Sub mnuAddIvAcWaypoint_Click(sender As Object, e As EventArgs) Handles mnuAddIvAcWaypoint.Click
        Dim sFix As String = GetIvAcWaypoint()
        ' Nothing is added when IvAc gives no waypoint; otherwise the name serves as both text and
        ' content, with scope FIX.
        If sFix <> "" Then AddText(clickPos, sFix, "FIX", sFix)
    End Sub

    Private Sub mnuTextEdit_Click(sender As Object, e As EventArgs) Handles mnuTextEdit.Click
        If SelectedLabel IsNot Nothing Then EditText(SelectedLabel, e)
    End Sub

    Private Sub mnuTextRemove_Click(sender As Object, e As EventArgs) Handles mnuTextRemove.Click
        If SelectedLabel IsNot Nothing Then
            ' Removal goes through the edit path: the edit box is emptied first, then
            ' RemoveTextBox(True) runs.
            txtEdit.Text = ""
            RemoveTextBox(True)
        End If
    End Sub

    ''' <summary>
    ''' The label is opened in the editor first, so tbrFont is clicked while that label is being
    ''' edited.
    ''' </summary>
    Private Sub mnuChgFont_Click(sender As Object, e As EventArgs) Handles mnuChgFont.Click
        If SelectedLabel IsNot Nothing Then
            EditText(SelectedLabel, e)
            tbrFont.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Identical steps to mnuChgFont: both open the editor and click the same tbrFont button.
    ''' </summary>
    Private Sub mnuChgFontColor_Click(sender As Object, e As EventArgs) Handles mnuChgFontColor.Click
        If SelectedLabel IsNot Nothing Then
            EditText(SelectedLabel, e)
            tbrFont.PerformClick()
        End If
    End Sub

    Private Sub mnuImgAdd_Click(sender As Object, e As EventArgs) Handles mnuImgAdd.Click
        AddNewSymbol(clickPos)
    End Sub

    ''' <summary>
    ''' Rebuilds the selected symbol from its source at the same place: the old control is removed,
    ''' AddSymbol gets -1 and -1 where LoadStripData passes the two numbers stored after the
    ''' position, empty attributes, and False where LoadStripData passes whether the record was
    ''' IMGDATA, then the strip is saved.
    ''' </summary>
    Private Sub mnuImgReset_Click(sender As Object, e As EventArgs) Handles mnuImgReset.Click
        With SelectedImage
            Dim loc As Point = .Location
            Dim sSource As String = .SourceObj
            Controls.Remove(SelectedImage)
            AddSymbol(loc, sSource, -1, -1, "", False)
            SaveStrip()
        End With
    End Sub

    ''' <summary>
    ''' Takes the selected symbol off the form, marks the strip changed, repaints and saves at once.
    ''' </summary>
    Private Sub mnuImgRemove_Click(sender As Object, e As EventArgs) Handles mnuImgRemove.Click
        With SelectedImage
            Dim loc As Point = .Location
            Dim sSource As String = .SourceObj
            Controls.Remove(SelectedImage)
            bStripToSave = True
            pbStrip.Invalidate()
            SaveStrip()
        End With
    End Sub

    ''' <summary>
    ''' Same toggle pattern as the label items, applied to SelectedImage; RepaintStrip uses the same
    ''' mark geometry for symbols and labels.
    ''' </summary>
    Private Sub mnuImgAttrCircle_Click(sender As Object, e As EventArgs) Handles mnuImgAttrCircle.Click
        If SelectedImage IsNot Nothing Then
            With SelectedImage
                .WithCircle = Not .WithCircle ' toggle the circle attribute
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    Private Sub mnuImgAttrCheckMark_Click(sender As Object, e As EventArgs) Handles mnuImgAttrCheckmark.Click
        If SelectedImage IsNot Nothing Then
            With SelectedImage
                .WithCheckMark = Not .WithCheckMark
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    Private Sub mnuImgAttrCross_Click(sender As Object, e As EventArgs) Handles mnuImgAttrCross.Click
        If SelectedImage IsNot Nothing Then
            With SelectedImage
                .WithCross = Not .WithCross
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    Private Sub mnuImgAttrStrikeout_Click(sender As Object, e As EventArgs) Handles mnuImgAttrStrikeout.Click
        If SelectedImage IsNot Nothing Then
            With SelectedImage
                .WithStrikeout = Not .WithStrikeout
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    Private Sub mnuImgAttrDiagonalStrikeout_Click(sender As Object, e As EventArgs) Handles mnuImgAttrDiagonal.Click
        If SelectedImage IsNot Nothing Then
            With SelectedImage
                .WithDiagonalStrikeout = Not .WithDiagonalStrikeout
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Clears all five marks on the symbol at once.
    ''' </summary>
    Private Sub mnuImgAttrRemove_Click(sender As Object, e As EventArgs) Handles mnuImgAttrRemove.Click
        If SelectedImage IsNot Nothing Then
            With SelectedImage
                .WithStrikeout = False
                .WithDiagonalStrikeout = False
                .WithCross = False
                .WithCheckMark = False
                .WithCircle = False
                .SendToBack()
                pbStrip.Invalidate()
                bStripToSave = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Forwards the painting control as target and the event's Graphics to RepaintStrip, so all
    ''' strip drawing happens in that paint event.
    ''' </summary>
    Private Sub Strip_Paint(sender As Object, e As PaintEventArgs)
        RepaintStrip(sender, e.Graphics)
    End Sub

    ''' <summary>
    ''' Paints symbols first and labels second, so label text and marks land on top of symbol
    ''' images. Every control's y is shifted up by pbstripDelta to turn form coordinates into
    ''' coordinates inside the target, and each mark uses the control's ForeColor.
    ''' </summary>
    Public Sub RepaintStrip(target As PictureBox, grx As Graphics)

        ' note that the class picture resize box does not have a paint event handler assigned. If one is added
        ' the painting must be done in picturebox.paint.

        ' draw the symbol pictureboxes symbol attributes
        For Each symb As myDragResizePictureBox In Me.Controls.OfType(Of myDragResizePictureBox)()
            ' Hidden symbols and symbols without an image are skipped, their marks included.
            If Not IsNothing(symb.Image) And symb.Visible Then
                Dim pic As myDragResizePictureBox = symb
                Dim rec As Rectangle = symb.Bounds
                rec.X = pic.Left
                ' For example, a symbol with Top 130 and pbstripDelta 30 is drawn at y 100 inside
                ' the strip.
                rec.Y = pic.Top - pbstripDelta
                ' The image is copied into a temporary Bitmap, drawn scaled to the control's
                ' current width and height, and disposed.
                Using bmp As New Bitmap(symb.Image)
                    grx.DrawImage(bmp, symb.Left, symb.Top - pbstripDelta, symb.Width, symb.Height)
                End Using
                If pic.WithCircle Then
                    Dim rec2 = rec
                    ' The ellipse grows by a quarter of the width and a sixth of the height in
                    ' total: an 80 by 24 box inflates by 10 and 2 on each side to 100 by 28 around
                    ' the same center.
                    rec2.Inflate(rec.Width \ 8, rec.Height \ 12)
                    Using pn As New Pen(pic.ForeColor, 2)
                        grx.DrawEllipse(pn, rec2)
                    End Using
                End If
                If pic.WithCheckMark Then
                    ' Pen thickness is 2 plus one per full 35 pixels of height, so height 24 gives
                    ' 2 and height 70 gives 4.
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(pic.ForeColor, iThickness)
                        ' The tick's vertex lies h/4 left of the right edge and h/2 below the top;
                        ' the long stroke comes from the top-right corner, the short one from h/3
                        ' left and h/6 down, so for h 24 they run from (R,T) and (R-8,T+4) to
                        ' (R-6,T+12).
                        grx.DrawLine(pn, pic.Left + pic.Width, pic.Top - pbstripDelta, pic.Left + pic.Width - rec.Height \ 4, rec.Height \ 2 + pic.Top - pbstripDelta)
                        grx.DrawLine(pn, pic.Left + pic.Width - rec.Height \ 3, pic.Top - pbstripDelta + rec.Height \ 6, pic.Left + pic.Width - rec.Height \ 4, rec.Height \ 2 + pic.Top - pbstripDelta)
                    End Using
                End If
                If pic.WithStrikeout Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(pic.ForeColor, iThickness)
                        ' Horizontal line across the full width at half height.
                        grx.DrawLine(pn, pic.Left, pic.Top - pbstripDelta + pic.Height \ 2, pic.Left + pic.Width, pic.Top - pbstripDelta + pic.Height \ 2)
                    End Using
                End If
                If pic.WithDiagonalStrikeout Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(pic.ForeColor, iThickness)
                        ' Runs from the bottom-left to the top-right corner.
                        grx.DrawLine(pn, pic.Left, pic.Top - pbstripDelta + pic.Height, pic.Left + pic.Width, pic.Top - pbstripDelta)
                    End Using
                End If
                If pic.WithCross Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(pic.ForeColor, iThickness)
                        ' The cross is the diagonal above plus the opposite one from bottom-right
                        ' to top-left.
                        grx.DrawLine(pn, pic.Left, pic.Top - pbstripDelta + pic.Height, pic.Left + pic.Width, pic.Top - pbstripDelta)
                        grx.DrawLine(pn, pic.Left + pic.Width, pic.Top - pbstripDelta + pic.Height, pic.Left, pic.Top - pbstripDelta)
                    End Using
                End If
            End If
        Next
        ' draw symbol labels font and symbol attributes
        For Each objLbl In target.Parent.Controls
            ' Labels are looked up among the target's parent's controls; every other control type
            ' there is passed over.
            If TypeOf objLbl Is myDragLabel Then
                Dim lbl As myDragLabel = CType(objLbl, myDragLabel)
                Dim rec As Rectangle = objLbl.Bounds

                rec.X = lbl.Left
                rec.Y = lbl.Top - pbstripDelta
                ' These quality settings stay on grx, so they apply to this label's string and
                ' marks and to every later label.
                grx.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                grx.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                grx.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                Using br As New SolidBrush(lbl.ForeColor)
                    ' The text is drawn from the label's top-left corner in its Font and
                    ' ForeColor; the label control itself stays hidden behind the strip.
                    grx.DrawString(lbl.Text, lbl.Font, br, rec.X, rec.Y)
                End Using

                ' Label marks reuse the symbol geometry above, with rec taken from the label's
                ' bounds.
                If lbl.WithCircle Then
                    Dim rec2 = rec
                    rec2.Inflate(rec.Width \ 8, rec.Height \ 12)
                    Using pn As New Pen(lbl.ForeColor, 2)
                        grx.DrawEllipse(pn, rec2)
                    End Using
                End If
                If lbl.WithCheckMark Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(lbl.ForeColor, iThickness)
                        grx.DrawLine(pn, lbl.Left + lbl.Width, lbl.Top - pbstripDelta, lbl.Left + lbl.Width - rec.Height \ 4, rec.Height \ 2 + lbl.Top - pbstripDelta)
                        grx.DrawLine(pn, lbl.Left + lbl.Width - rec.Height \ 3, lbl.Top - pbstripDelta + rec.Height \ 6, lbl.Left + lbl.Width - rec.Height \ 4, rec.Height \ 2 + lbl.Top - pbstripDelta)
                    End Using
                End If
                If lbl.WithStrikeout Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(lbl.ForeColor, iThickness)
                        grx.DrawLine(pn, lbl.Left, lbl.Top - pbstripDelta + lbl.Height \ 2, lbl.Left + lbl.Width, lbl.Top - pbstripDelta + lbl.Height \ 2)
                    End Using
                End If
                If lbl.WithDiagonalStrikeout Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(lbl.ForeColor, iThickness)
                        grx.DrawLine(pn, lbl.Left, lbl.Top - pbstripDelta + lbl.Height, lbl.Left + lbl.Width, lbl.Top - pbstripDelta)
                    End Using
                End If
                If lbl.WithCross Then
                    Dim iThickness As Integer = rec.Height \ 35 + 2
                    Using pn As New Pen(lbl.ForeColor, iThickness)
                        grx.DrawLine(pn, lbl.Left, lbl.Top - pbstripDelta + lbl.Height, lbl.Left + lbl.Width, lbl.Top - pbstripDelta)
                        grx.DrawLine(pn, lbl.Left + lbl.Width, lbl.Top - pbstripDelta + lbl.Height, lbl.Left, lbl.Top - pbstripDelta)
                    End Using
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates the strip's labels and symbols from ManagerStrip.DATfile, one control per record; if
    ''' the file does not exist it returns right after bringing pbStrip forward.
    ''' </summary>
    Private Sub LoadStripData()
        Dim sStripType As String = ManagerStrip.StripType
        Dim sFilename As String = ManagerStrip.DATfile
        pbStrip.BringToFront()

        If Not FileExists(sFilename) Then Return
        Dim sText As String = System.IO.File.ReadAllText(sFilename)
        ' Splitting on each character of Environment.NewLine (CR and LF on Windows) with
        ' RemoveEmptyEntries drops blank lines, so i counts only non-empty records.
        Dim sLines() As String = sText.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

        ' The index becomes part of the label name, so the third record yields "Lbl_2".
        For i As Integer = 0 To sLines.Count - 1
            Dim sLine As String = sLines(i)
            ' Each record is "|"-separated:
            ' kind|(x,y)|(font)|(color,circle,check,strike,diagonal,cross,scope,content,attributes)|text.
            ' The text is the rest of the line, so it may hold "|" itself.
            Dim sItems As String() = sLine.Split("|"c)
            ' Kinds other than TXT, DATA, IMG and IMGDATA pass through the Select without effect;
            ' the kind is matched regardless of case.
            Select Case sItems(0).ToUpper   ' dispatch the line read according to the data in item(0)
                Case "TXT", "DATA"
                    ' The first field "(x,y)" loses its parentheses and is split on commas into
                    ' the two coordinates.
                    Dim sAttr As String = sItems(1).Replace("(", "").Replace(")", "")
                    Dim sAttributes As String() = sAttr.Split(","c) ' transform the items in attributes

                    sAttr = sItems(2).Replace("(", "").Replace(")", "")
                    ' The second field is a font description, converted by
                    ' StripManager.FontConverter once its parentheses are stripped.
                    Dim oNewFont As Font = CType(StripManager.FontConverter.ConvertFromString(sAttr), Font)

                    sAttr = sItems(3).Replace("(", "").Replace(")", "")
                    Dim sOtherAttribs As String() = sAttr.Split(","c)
                    ' With fewer than 20 items the remaining slots stay empty, Val reads them as 0
                    ' and the mark flags as False; CopyTo throws if the field holds more than 20
                    ' items.
                    Dim sOtherAttribs1 As String() = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                    sOtherAttribs.CopyTo(sOtherAttribs1, 0)
                    'ever since export to strip file is implemented, the code generates lines that have a variable number of attribute fields
                    'filling up the array with "" in the desired positions is the only simple way I can come up with to read files produced
                    'by old code and by versions of new code that generate different amounts of atributes
                    Dim NewLabel As New myDragLabel
                    With NewLabel
                        ' Stored y values are relative to the strip and gain pbstripDelta here, so
                        ' stored (40,10) with a delta of 30 lands at (40,40); RepaintStrip
                        ' subtracts it again.
                        .Location = New Point(Val(sAttributes(0)), Val(sAttributes(1)) + pbstripDelta)
                        .BackColor = Color.White
                        .Padding = New Padding(0)
                        .Margin = New Padding(0)
                        ' Everything after the fourth "|" is rejoined, so "TXT|(1,2)|(f)|(a)|A|B"
                        ' gets the text "A|B"; a record of exactly four fields gets empty text.
                        .Text = String.Join("|", sItems, 4, sItems.Length - 4)
                        ' Only DATA records get DataOrigin "DATA", which is what UpdateIvAcFields
                        ' looks for.
                        .DataOrigin = IIf(sItems(0).ToUpper = "DATA", "DATA", "")
                        .Name = "Lbl_" & CStr(i)
                        .AutoSize = True
                        .Font = oNewFont
                        .BoundedControl = pbStrip

                        ' The first item is a signed ARGB integer, so -16777216 gives opaque
                        ' black; an empty slot gives FromArgb(0), which is fully transparent.
                        .ForeColor = Color.FromArgb(CInt(Val(sOtherAttribs1(0))))
                        .WithCircle = (Val(sOtherAttribs1(1)) <> 0)
                        .WithCheckMark = (Val(sOtherAttribs1(2)) <> 0)
                        .WithStrikeout = (Val(sOtherAttribs1(3)) <> 0)
                        .WithDiagonalStrikeout = (Val(sOtherAttribs1(4)) <> 0)
                        .WithCross = (Val(sOtherAttribs1(5)) <> 0)
                        ' Quotes around scope, content and attributes are removed, so a stored
                        ' "FL" becomes FL, the form UpdateIvAcFields compares against.
                        .Scope = sOtherAttribs1(6).ToString.Replace("""", "")
                        .Content = sOtherAttribs1(7).ToString.Replace("""", "")
                        .Attributes = sOtherAttribs1(8).ToString.Replace("""", "")
                    End With
                    ' These handlers make loaded labels respond to clicks, double-click editing,
                    ' the mouse wheel and moves; without them a label would be drawn but inert.
                    AddHandler NewLabel.MouseClick, AddressOf Text_Selected
                    AddHandler NewLabel.DoubleClick, AddressOf EditText
                    AddHandler NewLabel.MouseWheel, AddressOf Text_MouseWheel
                    AddHandler NewLabel.HasMoved, AddressOf Text_Moved
                    Controls.Add(NewLabel)

                    ' Keeps the label behind pbStrip so only RepaintStrip's copy shows.
                    NewLabel.SendToBack()

                Case "IMG", "IMGDATA"
                    ' The first field carries four numbers, the position and two values passed on
                    ' to AddSymbol; the second field is the symbol source.
                    Dim sAttr As String = sItems(1).Replace("(", "").Replace(")", "")
                    Dim sAttributes As String() = sAttr.Split(","c) ' transform the items in attributes
                    Dim sSource As String = sItems(2)
                    Dim sOtherAttributes As String = ""
                    ' A record of only three fields gets empty attributes instead of failing on a
                    ' missing index.
                    If sItems.Count > 3 Then
                        sOtherAttributes = sItems(3).Replace("(", "").Replace(")", "")
                    End If
                    ' Same pbstripDelta shift as for labels; the last argument tells AddSymbol
                    ' whether the record was IMGDATA.
                    AddSymbol(New Point(Val(sAttributes(0)), Val(sAttributes(1)) + pbstripDelta), sSource, _
                                Val(sAttributes(2)), Val(sAttributes(3)), sOtherAttributes, sItems(0).ToUpper = "IMGDATA")

            End Select

        Next
        ' After loading, every symbol is pushed behind the other controls and pbStrip is brought
        ' to front, so the picture box covers all loaded controls and the invalidate shows them
        ' through RepaintStrip.
        For Each objImg As myDragResizePictureBox In Controls.OfType(Of myDragResizePictureBox)()
            objImg.SendToBack()
        Next
        pbStrip.BringToFront()
        pbStrip.Invalidate()
    End Sub

    ''' <summary>
    ''' Update and create data fields for IvAc functions
    ''' </summary>
    Private Sub UpdateIvAcFields()
        ' Adds a new FL or FIX label when IvAc reports a value the strip does not yet show, using
        ' an existing unstruck DATA label as template; returns without change if there is no
        ' manager or IvAc object.
        Dim bHasFl As Boolean
        Dim bHasFix As Boolean
        Dim FlightLevel As String
        Dim WayPoint As String
        Dim iad As New InterfaceIvAc.InOutData

        Dim mgr As frmManager = CType(thisManager(), frmManager)
        If mgr Is Nothing Then Return
        If IsNothing(mgr.IvAc) Then Return

        ' Only a running IvAc is refreshed and queried for this call sign; otherwise iad stays the
        ' freshly created InOutData.
        If mgr.IvAc.Running Then
            mgr.IvAc.RefreshData()
            iad = mgr.IvAc.SelectedTraffic(ManagerStrip.CallSign)
        End If

        ' check if there are any FL or any WP
        FlightLevel = ""
        WayPoint = ""
        ' If iad is Nothing both values stay empty, so no new label is created.
        If Not IsNothing(iad) Then
            FlightLevel = iad.FlightLevel
            WayPoint = iad.Waypoint
        End If

        bHasFl = FlightLevel <> ""
        bHasFix = WayPoint <> ""
        Dim DataLabelFL As myDragLabel = Nothing
        Dim DataLabelFIX As myDragLabel = Nothing
        Dim lblDt As myDragLabel
        For Each lblDt In Controls.OfType(Of myDragLabel)()
            ' Only labels with DataOrigin "DATA" are considered and struck-out ones are skipped,
            ' so a struck-out value counts as not shown.
            If lblDt.DataOrigin = "DATA" Then
                Debug.Print(lblDt.Name & " " & lblDt.Text & " " & lblDt.Scope)

                ' With several unstruck FL data labels the last one in Controls order becomes the
                ' template, while a match in any of them suppresses the new label.
                If lblDt.Scope = "FL" And Not lblDt.WithStrikeout Then
                    ' it is a Data Field FL
                    DataLabelFL = lblDt
                    ' The comparison is numeric through Val, so "0350" on the strip matches "350"
                    ' from IvAc; text starting with letters reads as 0.
                    If Val(lblDt.Text) = Val(FlightLevel) And bHasFl Then
                        ' the flight level is already in the strip
                        bHasFl = False ' no new FL label will be created

                    End If
                ElseIf lblDt.Scope = "FIX" And Not lblDt.WithStrikeout Then
                    ' it is a Data Field FIX
                    DataLabelFIX = lblDt
                    ' Waypoint names are matched regardless of case.
                    If lblDt.Text.ToUpper = WayPoint.ToUpper And bHasFix Then
                        ' the strip already shows a Fix with the same Name
                        bHasFix = False
                    End If
                End If
            End If
        Next

        ' Without a FIX data label nothing is created, even when IvAc reports a waypoint.
        If DataLabelFIX IsNot Nothing Then
            If Not bHasFix Then
                ' An unfilled "%FIX%" placeholder is blanked when IvAc has no waypoint; a label
                ' showing any other text is left as it is.
                If WayPoint = "" And DataLabelFIX.Text = "%FIX%" Then DataLabelFIX.Text = "" ' the field dissapears
            Else
                ' NewWaypoint runs with the data label as SelectedLabel and returns the new label,
                ' which then takes the template's font and DataOrigin so later scans treat it as a
                ' data field.
                SelectedLabel = DataLabelFIX
                Dim newlabel As myDragLabel = NewWaypoint(WayPoint)
                newlabel.Font = DataLabelFIX.Font
                newlabel.DataOrigin = DataLabelFIX.DataOrigin
            End If
        End If

        If DataLabelFL IsNot Nothing Then
            If Not bHasFl Then
                If FlightLevel = "" And DataLabelFL.Text = "%FL%" Then DataLabelFL.Text = "" ' the field dissapears
            Else
                ' FL counterpart of the FIX step above, through NewFlightLevel.
                SelectedLabel = DataLabelFL
                Dim newlabel As myDragLabel = NewFlightLevel(FlightLevel)
                newlabel.Font = DataLabelFL.Font
                newlabel.DataOrigin = DataLabelFL.DataOrigin
            End If
        End If
        iad = Nothing
        mgr = Nothing
    End Sub

    Private Sub Image_Selected(sender As Object, e As MouseEventArgs)
        ' select the image; right click shows the image menu
        Dim pb As myDragResizePictureBox = CType(sender, myDragResizePictureBox)
        ' Selecting a symbol clears SelectedLabel so the menus act on one kind of target at a
        ' time.
        SelectedImage = pb
        SelectedLabel = Nothing
        If e.Button = MouseButtons.Right Then
            ' The image menu opens at the click point, relative to the picture box.
            mnuImage.Show(pb, e.Location)
        End If
    End Sub

    Private Sub Image_Moved(sender As Object, e As EventArgs)
        If sender Is Nothing Then Return

        Dim pb As myDragResizePictureBox = CType(sender, myDragResizePictureBox)
        ' A move counts as a change even when the clamp below leaves the position unchanged.
        bStripToSave = True
        SelectedLabel = Nothing

        ' Keeps the symbol's bottom within the form height: with form height 200, symbol height 50
        ' and top 170 it moves to top 150; only the bottom edge is checked.
        If pb.Top + pb.Height > Height Then pb.Top = Height - pb.Height 'keep image within the form
        pbStrip.Invalidate()
    End Sub

End Class
