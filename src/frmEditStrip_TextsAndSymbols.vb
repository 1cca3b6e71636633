' Manages the free text labels and symbol pictures placed over the strip picture box pbStrip of
' the strip editor: creating them, selecting them by click or mouse wheel, editing text in place,
' and saving the strip. The methods share form state: SelectedLabel and SelectedImage hold the
' current item, bEditing is raised while controls are being filled, bStripToSave marks unsaved
' changes, and bInsertingNewText tells a brand-new label apart from an existing one. A label added
' without text goes AddText, then EditText, which lays txtEdit over it; Enter or Escape in txtEdit
' then reaches RemoveTextBox, which commits or discards the edit. On commit, SaveStrip writes the
' data and regenerates the strip image, but only when bStripToSave is set.
Partial Public Class frmEditStrip
    Inherits System.Windows.Forms.Form

#Region " mouse clicks, zooms and movements on labels and SymbolText "
    Private Sub Text_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lbl As myDragLabel

        lbl = CType(sender, myDragLabel)
        ' Every other label is deselected and sent back first, so only the clicked label stays
        ' selected.
        RemoveAllSelectedItems(lbl)
        SelectedLabel = lbl
        SelectedImage = Nothing

        ' A right click only syncs the context menu's check marks and scope-specific entries
        ' (ROUTE or FL) with the label before showing the menu at the click point.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnuTextAddCircle.Checked = lbl.WithCircle
            mnuTextAddCheckMark.Checked = lbl.WithCheckMark
            mnuTextAddDiagonalStrikeout.Checked = lbl.WithDiagonalStrikeout
            mnuTextAddCross.Checked = lbl.WithCross
            mnuTextAddStrikeout.Checked = lbl.WithStrikeout
            mnuEditRoute.Visible = (lbl.Scope = "ROUTE")
            mnuNextFL.Visible = (lbl.Scope = "FL")
            mnuNewIvAcFL.Visible = (lbl.Scope = "FL")
            mnuLabel.Show(lbl, e.Location)
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then

            lbl.Selected = True
            UpdateStripFont(SelectedLabel)
            SelectedLabel = lbl

            Dim Size As Integer
            Size = CType(SelectedLabel.Font.Size, Integer)
            cboFont.Text = SelectedLabel.Font.Name
            cboFontSize.Text = CStr(SelectedLabel.Font.Size)
            ' The font is rebuilt at the rounded whole size plus the sign of Delta. On a click
            ' Delta is normally 0, so a 10.5 pt font is rebuilt at 10 pt, since CType rounds half
            ' to even.
            SelectedLabel.Font = New Font(SelectedLabel.Font.FontFamily, Size + Math.Sign(e.Delta), SelectedLabel.Font.Style)

            Dim sColorName As String = ""
            ' When the label's colour has no friendly name, the colour box falls back to Black.
            GetColorFriendlyName(SelectedLabel.ForeColor.ToArgb, sColorName)
            If sColorName <> "" Then
                cboColor.Text = sColorName
            Else
                cboColor.Text = "Black"
            End If
            lbl.BringToFront()
            lbl.Focus()
            bEditing = False
        End If

    End Sub
    Private Sub Text_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        SelectedLabel = Nothing
        System.Diagnostics.Debug.Print("Wheel " & sender.name)
        Dim Pos As New Point
        Dim lbl As myDragLabel

        ' A wheel over the strip picture box is mapped to whichever label's bounds contain the
        ' cursor. The label list is searched in Controls order, and the first hit wins.
        If TypeOf sender Is PictureBox Then
            Pos = CType(sender.Parent.PointToClient(Control.MousePosition), Point)
            For Each CurrentLbl As myDragLabel In Me.Controls.OfType(Of myDragLabel)()
                Dim Rec As Rectangle = New Rectangle(CType(CurrentLbl.Location, Point), CurrentLbl.Size)
                With Rec
                    If .Contains(Pos) Then
                        SelectedLabel = CurrentLbl
                        Exit For
                    End If
                End With
            Next
        Else
            lbl = CType(sender, myDragLabel)
            SelectedLabel = lbl
        End If
        ' When no label is under the cursor, nothing changes.
        If SelectedLabel Is Nothing Then Exit Sub

        RemoveAllSelectedItems(SelectedLabel)
        SelectedLabel.Selected = True
        SelectedImage = Nothing
        bEditing = True
        bStripToSave = True

        UpdateStripFont(SelectedLabel)
        Dim Size As Integer
        Size = CType(SelectedLabel.Font.Size, Integer)
        cboFont.Text = SelectedLabel.Font.Name
        cboFontSize.Text = CStr(SelectedLabel.Font.Size)
        ' Each wheel notch moves the size by exactly one point, whatever Delta's magnitude. For
        ' example, a 10 pt font with Delta 120 becomes 11 pt, and with Delta -120 it becomes 9 pt.
        SelectedLabel.Font = New Font(SelectedLabel.Font.FontFamily, Size + Math.Sign(e.Delta), SelectedLabel.Font.Style)

        bEditing = False
        pbStrip.Invalidate()

    End Sub
    Private Sub Text_Moved(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender Is Nothing Then Exit Sub
        Dim lbl As myDragLabel

        lbl = CType(sender, myDragLabel)

        ' Dragging a label only marks the strip as changed. Saving happens later through
        ' SaveStrip.
        bStripToSave = True

    End Sub
    Private Sub EditText(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender Is Nothing Then Exit Sub

        Dim lbl As myDragLabel

        bEditing = True

        lbl = CType(sender, myDragLabel)
        lbl.Selected = True
        RemoveAllSelectedItems(lbl)
        SelectedLabel = lbl

        Dim g As Graphics = lbl.CreateGraphics

        With txtEdit
            ' The edit box is laid over the label, 2 px right and 1 px up; the label keeps its place.
            .Left = SelectedLabel.Left + 2
            .Top = SelectedLabel.Top - 1
            .Font = SelectedLabel.Font
            .Text = SelectedLabel.Text
            .Size = SelectedLabel.Size
            ' Typed text is limited to 200 characters.
            .MaxLength = 200
            .ForeColor = SelectedLabel.ForeColor
            .BackColor = Color.White

            Dim m As SizeF = g.MeasureString(SelectedLabel.Text, SelectedLabel.Font)
            ' The edit box is never narrower than five W's in the label's font, so short or empty
            ' texts still leave room to type.
            If m.Width < g.MeasureString("WWWWW", SelectedLabel.Font).Width Then
                .Width = CInt(g.MeasureString("WWWWW", SelectedLabel.Font).Width)
            End If
            .BringToFront()
            .Visible = True
        End With

        ' StripFont and the font, colour and style toolbar controls take on the edited text's
        ' settings while bEditing suppresses their change handlers.
        StripFont = txtEdit.Font
        cboFont.Text = StripFont.Name
        Dim sColorName As String = ""
        GetColorFriendlyName(txtEdit.ForeColor.ToArgb, sColorName)
        If sColorName <> "" Then
            cboColor.Text = sColorName
        Else
            cboColor.Text = "Black"
        End If

        tbrBold.Checked = txtEdit.Font.Bold
        tbrItalic.Checked = txtEdit.Font.Italic
        tbrUnderline.Checked = txtEdit.Font.Underline
        tbrStriked.Checked = txtEdit.Font.Strikeout

        ' From here on, errors in this method are ignored, so a failing font size assignment
        ' cannot stop the edit box from getting focus.
        On Error Resume Next
        cboFontSize.Text = StripFont.Size.ToString
        bEditing = False
        ' The label goes behind the other controls so that txtEdit, which overlaps it, stays on
        ' top.
        lbl.SendToBack()
        txtEdit.Focus()
    End Sub
    Private Sub txtEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEdit.KeyPress
        ' Enter (13) commits the edit, clears every selection and repaints; Escape (27) discards
        ' it. Both cases are marked handled so the key is not inserted into the text.
        If Asc(e.KeyChar) = 13 Then
            RemoveTextBox()
            e.Handled = True
            SelectedLabel = Nothing
            pbStrip.Invalidate()
            RemoveAllSelectedItems()
        ElseIf Asc(e.KeyChar) = 27 Then
            RemoveTextBox(False)
            e.Handled = True
        End If
    End Sub
    Private Sub txtEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdit.LostFocus
    End Sub
    Private Sub RemoveTextBox(Optional ByVal bSave As Boolean = True)

        If TypeOf SelectedLabel Is myDragLabel Then

            If bSave Then

                ' Committing blank or whitespace-only text deletes the label instead of keeping an
                ' empty one.
                If txtEdit.Text.Trim <> "" Then
                    With SelectedLabel
                        .Text = CStr(txtEdit.Text)
                        .Font = txtEdit.Font
                        .ForeColor = txtEdit.ForeColor
                    End With
                    txtEdit.Visible = False
                    SelectedLabel.SendToBack()
                    SelectedLabel = Nothing
                Else
                    Me.Controls.Remove(SelectedLabel)
                    txtEdit.Visible = False
                    SelectedLabel = Nothing
                End If

                ' The strip is marked changed and saved straight away, so every committed edit
                ' reaches the data file.
                bStripToSave = True
                SaveStrip()
                pbStrip.Invalidate()
                pbStrip.Focus()

            ElseIf bInsertingNewText Then 'we don't want to remove an existing label

                Me.Controls.Remove(SelectedLabel)
                txtEdit.Visible = False
                SelectedLabel.SendToBack()
                SelectedLabel = Nothing
                pbStrip.Invalidate()
                pbStrip.Focus()
            Else
                txtEdit.Visible = False
                SelectedLabel.SendToBack()
                SelectedLabel = Nothing
                pbStrip.Invalidate()
                pbStrip.Focus()
            End If
        End If
        ' The new-text flag is cleared on every path, including when no label was selected.
        bInsertingNewText = False
    End Sub
    Private Sub frmEditStrip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Delete Then

            ' While txtEdit is open, Delete belongs to the text box. Otherwise a selected symbol
            ' is removed in preference to a selected label.
            If txtEdit.Visible Then Exit Sub
            If Not SelectedImage Is Nothing Then
                mnuImgRemove.PerformClick()
            ElseIf Not SelectedLabel Is Nothing Then
                mnuTextRemove.PerformClick()
            End If
        End If

    End Sub
#End Region

#Region "Addition of Symbol and SymbolText"
    Private Sub AddSymbol(ByVal pnt As Point, Optional ByVal sObjectname As String = "",
                          Optional ByVal nWidth As Integer = -1, Optional ByVal nHeight As Integer = -1, Optional ByVal sAttributes As String = "", Optional ByVal bData As Boolean = False)

        ' The symbol file is looked up by name in the strip manager's image folder. When it is
        ' missing, the picture box is still added, just without an image.
        Dim SelectedImagePath As String = StripManager.sImgFolder & IO.Path.DirectorySeparatorChar & sObjectname
        Dim Pic As New myDragResizePictureBox
        Dim img As Image
        With Pic
            .Location = pnt
            .BackColor = Color.Transparent
            .Padding = New System.Windows.Forms.Padding(0)
            .Margin = New System.Windows.Forms.Padding(0)
            .SourceObj = sObjectname
            .BoundedControl = pbStrip
            If StripManager.FileExists(SelectedImagePath) Then
                img = Image.FromFile(SelectedImagePath)

                Dim sngWidth, sngHeight As Integer
                ' A width or height of -1 means the image's own size. For example, a 32x24 file
                ' added with no sizes gets a 32x24 box.
                sngWidth = CInt(IIf(nWidth = -1, img.Width, nWidth))
                sngHeight = CInt(IIf(nHeight = -1, img.Height, nHeight))
                ' The image is drawn into a new bitmap at the target size, so the file image can
                ' be disposed below while the box keeps its copy.
                Dim tmadd As New Bitmap(sngWidth, sngHeight)
                Dim tmg As Graphics = Graphics.FromImage(tmadd)
                tmg.DrawImage(img, New Rectangle(0, 0, sngWidth, sngHeight))

                Pic.Image = tmadd
                Pic.Width = sngWidth
                Pic.Height = sngHeight

                ' Only when both sizes default is the symbol centred on the click point. With a
                ' 32x24 image at (100,50), the box lands at (84,38).
                If nWidth = -1 And nHeight = -1 Then
                    Pic.Left -= sngWidth \ 2
                    Pic.Top -= sngHeight \ 2
                End If

                If sAttributes <> "" Then
                    Dim a() As String = sAttributes.Split(CChar(","))
                    ' The comma-separated attributes are copied into a 20-slot array, so missing
                    ' trailing fields read as empty and Val gives 0 (off). Field 0 is not used;
                    ' fields 1 to 5 set circle, check mark, strikeout, diagonal strikeout and
                    ' cross. For example, "s,1,0,1" turns on the circle and the strikeout.
                    Dim a1() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                    a.CopyTo(a1, 0)
                    With Pic
                        .WithCircle = Val(a1(1)) <> 0
                        .WithCheckMark = Val(a1(2)) <> 0
                        .WithStrikeout = Val(a1(3)) <> 0
                        .WithDiagonalStrikeout = Val(a1(4)) <> 0
                        .WithCross = Val(a1(5)) <> 0
                    End With
                End If
                ' Symbols loaded from stored data are tagged DATA; symbols placed by the user get
                ' an empty origin.
                .DataOrigin = If(bData, "DATA", "")
                Pic.Refresh()

                img.Dispose()
                img = Nothing
            End If
            .BoundedControl = pbStrip
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        Me.Controls.Add(Pic)
        Pic.BringToFront()

        AddHandler Pic.MouseClick, AddressOf Image_Selected
        AddHandler Pic.HasMoved, AddressOf Image_Moved

        pbStrip.Refresh()

        bStripToSave = True

    End Sub
    Private Function AddText(ByVal pnt As Point, Optional ByVal Labeltext As String = "",
                             Optional ByVal lblScope As String = "", Optional ByVal lblContent As String = "") As myDragLabel

        Dim NewLabel As New myDragLabel
        With NewLabel
            .Location = pnt
            ' New labels start with the strip's default colour and font on a white background.
            .ForeColor = StripDefaultColor
            .BackColor = Color.White

            .Padding = New System.Windows.Forms.Padding(0)    'Leave this if Automize
            .Margin = New System.Windows.Forms.Padding(0)

            If Labeltext = "" Then
                .Text = "<enter text>"
            Else
                .Text = CStr(Labeltext)
            End If
            .Scope = lblScope
            .Content = lblContent

            .Margin = New System.Windows.Forms.Padding(0)
            .Padding = New System.Windows.Forms.Padding(0)
            ' AutoSize plus Refresh gives the label its real height from the text and font, which
            ' the next step needs.
            .AutoSize = True
            .Font = StripDefaultFont
            .BoundedControl = pbStrip
            .Refresh()
            ' The label is centred vertically on the given point. A 16 px high label asked for at
            ' Y 40 ends up with its top at 32.
            .Top -= NewLabel.Height \ 2

        End With
        AddHandler NewLabel.MouseClick, AddressOf Text_Selected
        AddHandler NewLabel.DoubleClick, AddressOf EditText
        AddHandler NewLabel.MouseWheel, AddressOf Text_MouseWheel

        AddHandler NewLabel.HasMoved, AddressOf Text_Moved

        Me.Controls.Add(NewLabel)
        pbStrip.Refresh()


        SelectedLabel = NewLabel
        SelectedImage = Nothing
        ' A label created without text opens the in-place editor at once; one created with text is
        ' left unselected.
        If Labeltext = "" Then
            EditText(NewLabel, Nothing)
        Else
            SelectedLabel = Nothing
        End If
        bStripToSave = True

        Return NewLabel
    End Function

    Private Sub AddFlightLevel(ByVal mousePos As Point)

        Dim sFL As String = RequestFL()

        If sFL <> "" Then
            ' Every other flight level label with a different numeric value is struck out before
            ' the new one is added.
            StrikeOutScopeLabel(sFL, "FL")
            AddText(mousePos, sFL, "FL", sFL)
        End If

    End Sub

    Private Sub AddNewSymbol(ByVal mousePos As Point)

        ' This local variable hides the form's SelectedImage field. It only holds the file name
        ' chosen in the dialog.
        Dim SelectedImage As String = ""
        Dim frm As New frmSelectImage()
        frm.Text = "Select Symbol to include in strip"
        frm.Tag = StripManager.sImgFolder
        Dim result As Integer = frm.ShowDialog(Me)
        If result = Windows.Forms.DialogResult.OK Then
            SelectedImage = frm.SelectedImage
        End If
        frm.Dispose()
        ' When the dialog is cancelled or nothing is chosen, no symbol is added.
        If SelectedImage = "" Then Exit Sub

        AddSymbol(mousePos, SelectedImage)
        SaveStrip()
    End Sub
#End Region

#Region "strip repaint event"

    Private Sub Strip_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A click on the empty strip clears every selection and commits any open text edit.
        RemoveAllSelectedItems(Nothing)
        If txtEdit.Visible Then RemoveTextBox()

        Dim lbl As New myDragLabel
        ' A throwaway label carrying StripDefaultFont is passed to UpdateStripFont, so the call
        ' works from the default font rather than from any selected label.
        lbl.Font = StripDefaultFont
        UpdateStripFont(lbl)
        lbl = Nothing

        sender.Focus()
    End Sub

    Private Sub Strip_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Texts and symbols lie behind the strip, which draws them; the one under the cursor comes
        ' to the front, so that it can be clicked, double-clicked or right-clicked.
        Dim Pos As Point = PointToClient(Control.MousePosition)
        For Each ctrl As Control In Controls.OfType(Of myDragLabel)().Cast(Of Control)().Concat(Controls.OfType(Of myDragResizePictureBox)())
            If ctrl.Bounds.Contains(Pos) Then ctrl.BringToFront() : Exit For
        Next
    End Sub

#End Region

#Region "Functions, sub for text labels"

    Private Function RequestFL(Optional ByVal previousFL As String = "") As String
        Dim sFL As String = ""
        Dim frm As New frmFL
        ' The dialog exchanges the level through its Tag: the previous value goes in and the
        ' chosen value comes out.
        frm.Tag = previousFL
        Dim result As DialogResult
        result = frm.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            sFL = CStr(frm.Tag)
        End If
        frm = Nothing
        ' Cancelling or returning an empty value gives back previousFL, so callers see "" only
        ' when there was no previous level either.
        If sFL = "" Then sFL = previousFL
        Return sFL

    End Function

    Private Function NewFlightLevel(ByVal sFL As String) As myDragLabel
        If sFL = "" Then Return Nothing
        If Not SelectedLabel Is Nothing Then
            Dim sel As myDragLabel
            sel = SelectedLabel
            Dim location As New Point(sel.Location.X, sel.Location.Y)
            ' Levels are compared numerically with Val, and a level equal to the selected label's
            ' creates nothing.
            If Val(sFL) = Val(sel.Text) Then Return Nothing
            ' A higher level goes a third of the label's height above the selected label; a lower
            ' one goes a third of its height below its bottom edge. With a 15 px label, the
            ' offsets are -5 and +20.
            If Val(sFL) > Val(sel.Text) Then
                location.Offset(0, (0 - sel.Height) \ 3)
            Else
                location.Offset(0, sel.Height + (sel.Height \ 3))
            End If
            ' Near the top edge, the point is set half a label height below pbstripDelta. Because
            ' AddText then raises the label by half its own height, a label of the same height
            ' gets its top at pbstripDelta.
            If location.Y < pbstripDelta Then
                location.Y = pbstripDelta + (sel.Height \ 2)
            End If
            With SelectedLabel
                ' The replaced level is struck out and kept on the strip rather than removed.
                .WithStrikeout = True
                .SendToBack()
            End With

            Dim lbl As myDragLabel
            lbl = AddText(location, sFL, "FL", sFL)
            If lbl.Top > Me.pbStrip.Height Then
                lbl.Top = CInt(pbStrip.Height)
            End If
            Return lbl
        Else
            Return Nothing
        End If
    End Function
    Private Function NewWaypoint(ByVal sFix As String) As myDragLabel
        If sFix = "" Then Return Nothing
        If Not SelectedLabel Is Nothing Then
            Dim sel As myDragLabel
            sel = SelectedLabel
            Dim location As New Point(sel.Location.X, sel.Location.Y)
            ' Fix names are compared without regard to case, and an unchanged fix creates nothing.
            If sFix.ToUpper = sel.Text.ToUpper Then Return Nothing
            ' The new fix goes directly to the right of the selected one and, after AddText, is
            ' realigned to its top.
            location.Offset(CInt(sel.Width \ 1L), 0)
            With SelectedLabel
                .WithStrikeout = True
                .SendToBack()
            End With

            Dim lbl As myDragLabel
            lbl = AddText(location, sFix, "FIX", sFix)
            lbl.Top = sel.Top
            ' A fix that would start past the strip's right edge is pulled back so that its right
            ' side meets that edge.
            If lbl.Left > Me.pbStrip.Width Then
                lbl.Left = Me.pbStrip.Width - lbl.Width
            End If
            pbStrip.Invalidate()
            Return lbl

        Else
            Return Nothing
        End If
    End Function
    Private Sub StrikeOutScopeLabel(ByVal sFL As String, ByVal sScope As String)
        For Each nextLabel As myDragLabel In Me.Controls.OfType(Of myDragLabel)()
            With nextLabel
                ' For FL scope only labels whose numeric content differs from sFL are struck out,
                ' so a label with the same level stays plain. For any other scope, every label of
                ' that scope is struck out.
                If .Scope = sScope Then
                    If sScope = "FL" Then
                        If Val(.Content) <> Val(sFL) Then
                            .WithStrikeout = True
                        End If
                    Else
                        .WithStrikeout = True
                    End If

                End If
            End With
        Next
    End Sub

    Private Sub RemoveAllSelectedItems(Optional ByVal lblExcept As myDragLabel = Nothing, Optional ByVal bExceptSymbols As Boolean = False)

        For Each CurrentLbl As myDragLabel In Me.Controls.OfType(Of myDragLabel)()
            Dim bSkip As Boolean = False
            If Not lblExcept Is Nothing Then
                ' The excepted label itself keeps its selection and stacking order.
                If CurrentLbl Is lblExcept Then
                    bSkip = True
                End If
            End If
            If Not bSkip Then
                If CurrentLbl.Selected Then
                    CurrentLbl.Selected = False
                    CurrentLbl.Invalidate()
                End If
                ' Besides losing their selection, the other labels are sent to the back, behind
                ' the strip, where Strip_MouseMove can raise them again.
                CurrentLbl.SendToBack()
            End If

        Next

        ' Symbols are not deselected here; they are only repainted and sent back, unless
        ' bExceptSymbols is set.
        If Not bExceptSymbols Then
            For Each CurrentImage As myDragResizePictureBox In Me.Controls.OfType(Of myDragResizePictureBox)()
                CurrentImage.Invalidate()
                CurrentImage.SendToBack()
            Next
        End If
        pbStrip.Invalidate()

    End Sub

#End Region

#Region ""

    Private Sub SaveStrip()
        ' Nothing is written unless a change is pending. The steps run in order: save the data
        ' file, regenerate the strip image from it, then reload the manager's image.
        If bStripToSave Then
            SaveStripData(ManagerStrip)
            GenerateStripImageFromDatafile(ManagerStrip)
            RefreshManager()
        End If
        ' The pending flag is cleared even when nothing was written.
        bStripToSave = False
    End Sub

    Private Sub RefreshManager()

        ManagerStrip.LoadImage()
    End Sub

#End Region

End Class
