' Creates, selects, drags and redraws the flight strips shown in the manager form's strip holders,
' and builds the custom cursors shown during a drag. NewStrip sizes each strip, registers its
' callsign in ayAllStrips and attaches the pbox_* handlers. A left press on a strip sets
' MouseIsDown, and the next left-button move stores the strip in dragInitiator and starts a drag
' carrying its bitmap. flp_DragDrop then reads dragInitiator and the pointer position to move or
' reorder the strip and saves the order. RequestCallsign checks new callsigns against the same
' ayAllStrips list that NewStrip fills.
Imports System.Drawing.Drawing2D

Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    Private Sub flp_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs)
        ' Only drags that carry a bitmap are handled, which is the format StripDragData puts on
        ' the data object; the strip itself comes from dragInitiator, not from the drag data.
        If e.Data.GetData(DataFormats.Bitmap) Is Nothing Then Exit Sub
        Dim flpNew As myStripHolder = CType(sender, myStripHolder)
        Dim pbStrip As myFlightStrip = dragInitiator

        Dim nNewY, nNewIndex As Integer
        Dim flpOld As myStripHolder

        nNewY = flpNew.PointToClient(MousePosition).Y
        ' AutoScrollPosition.Y is negative once the holder is scrolled, so adding its magnitude
        ' turns the client Y into a position within the full strip list.
        If flpNew.AutoScrollPosition.Y < 0 Then nNewY = nNewY + Math.Abs(flpNew.AutoScrollPosition.Y)
        ' Each strip takes stripH pixels of height here, e.g. stripH 40 and Y 130 give 130
        ' \ 40 = index 3. This pitch must stay in step with the Height and Margin set in
        ' NewStrip.
        nNewIndex = nNewY \ StripManager.stripH
        ' An index past the last strip is clamped to Count, so a drop below the last strip puts
        ' the strip at the end.
        If nNewIndex > flpNew.Controls.Count Then nNewIndex = flpNew.Controls.Count

        flpOld = pbStrip.Parent

        ' Holders are told apart by their Tag; a different holder goes through MoveStrip, while
        ' the same holder only has its child order changed, with the holder hidden during the
        ' change.
        If pbStrip.Parent.Tag <> flpNew.Tag Then
            MoveStrip(pbStrip, flpOld, flpNew, nNewIndex)
        Else
            flpNew.Visible = False
            flpNew.Controls.SetChildIndex(pbStrip, nNewIndex)
            flpNew.Visible = True
        End If

        '...save the new order
        SaveStripsOrder()
    End Sub

    ''' <summary>
    ''' Scrolls the strip's holder by one strip height per wheel event, in the direction of the
    ''' wheel delta.
    ''' </summary>
    Private Sub pbox_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim ScrollValue As Integer
        If Not TypeOf sender Is myFlightStrip Then Exit Sub
        With CType(sender, myFlightStrip)
            Dim holder As myStripHolder = CType(CType(sender, myFlightStrip).Parent, myStripHolder)
            ScrollValue = .Height * Math.Sign(e.Delta)
            ' And binds tighter than Or here, so the test is (scrolling back and the step is
            ' smaller than the current value) or (scrolling forward and more than one step
            ' remains); e.g. Height 40, Delta 120, Maximum 400, Value 380 gives 20 > 40 false, so
            ' nothing moves.
            If e.Delta < 0 And (Math.Abs(ScrollValue) < holder.VerticalScroll.Value) Or (e.Delta > 0 And holder.VerticalScroll.Maximum - holder.VerticalScroll.Value > ScrollValue) Then
                Debug.Print("Scrolling " & ScrollValue)
                holder.VerticalScroll.Value += ScrollValue
            End If
        End With
    End Sub

    ''' <summary>
    ''' The Static locals persist across calls and are shared by every strip, since all strips use
    ''' this handler.
    ''' </summary>
    Private Sub pbox_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Static selectedStrip As Object
        Static bIsAutoSelecting As Boolean

        If Not e.Button = MouseButtons.Left Then Exit Sub

        Me.MouseIsDown = True

        ' Re-entry guard: a press that arrives while an earlier press is still running the
        ' auto-selection is ignored, though MouseIsDown has already been set for it.
        If bIsAutoSelecting Then Exit Sub

        Dim bCondition As Boolean = False

        ' The selection work runs for the first press, for a press on a strip with a different
        ' Name, or, when only one form is open, for every press.
        If IsNothing(selectedStrip) Then
            bCondition = True
        ElseIf selectedStrip.Name <> sender.Name Or Application.OpenForms.Count = 1 Then
            bCondition = True
        End If

        If bCondition Then
            selectedStrip = sender

            ' The timer is held off while the selection is sent to the external client and the
            ' strip is shown, and is resumed before the handler leaves the block.
            SuspendTimer()

            bIsAutoSelecting = True

            With CType(sender, myFlightStrip)

                ' The press point is stored in screen coordinates.
                Me.StartPoint = .PointToScreen(New Point(e.X, e.Y))
                .Focus()

                ' The IvAc choice is tested first, so when both options are set only IvAc is told
                ' which callsign to select.
                If chkIvAc = True And chkAutoSelect = True Then
                    Me.LastAutoSelectedStrip = .CallSign
                    Me.IvAc.SetIvAcSelected(.CallSign)

                ElseIf chkEuroScope = True And chkAutoSelect = True Then
                    Me.LastAutoSelectedStrip = .CallSign
                    Me.ES.SetEuroScopeSelected(.CallSign)
                End If

                'Reset the auto-selection lock
                bIsAutoSelecting = False

                ShowStrip(CType(sender, myFlightStrip))

                .Parent.Focus()

            End With

            ResumeTimer()
        End If

        ' The last pressed strip is recorded even when the selection work was skipped, so the next
        ' press compares against it.
        selectedStrip = sender
        bIsAutoSelecting = False

    End Sub

    ''' <summary>
    ''' Starts a drag only when the left button is held and a press has set MouseIsDown.
    ''' </summary>
    Private Sub pbox_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        If e.Button <> MouseButtons.Left Then Exit Sub

        If Me.MouseIsDown Then
            Dim pbar As Control = CType(sender, Control)
            If TypeOf sender Is myFlightStrip Then
                Dim pstrip As myFlightStrip = CType(pbar, myFlightStrip)
                ' dragInitiator is set before the image check, so it names this strip even when no
                ' drag starts.
                Me.dragInitiator = pstrip
                If sender.Image Is Nothing Then Exit Sub
                DrawPictureCursor(sender)

                ' DoDragDrop blocks until the drop finishes, so MouseIsDown is cleared below only
                ' after the drag ends.
                Dim stripEffect As DragDropEffects = sender.DoDragDrop(StripDragData(sender), DragDropEffects.Move)
            Else
                Dim pLogSquawk As myFlightStrip = CType(pbar, myFlightStrip)
                Me.dragInitiator = pLogSquawk
                If sender.Image Is Nothing Then Exit Sub
                DrawPictureCursor(sender)

                Dim logEffect As DragDropEffects = sender.DoDragDrop(StripDragData(sender), DragDropEffects.Move)
            End If
        End If

        ' Clearing the flag means one press starts at most one drag; further moves do nothing
        ' until the next MouseDown.
        MouseIsDown = False
    End Sub
    ''' <summary>
    ''' A strip drag carries the strip image under DataFormats.Bitmap, the format the drop targets
    ''' read.
    ''' </summary>
    Friend Function StripDragData(ByVal strip As myFlightStrip) As DataObject
        Return New DataObject(DataFormats.Bitmap, strip.Image)
    End Function
    ''' <summary>
    ''' Builds a strip control whose image file is sBaseDir\text.sImageFormat, registers its
    ''' callsign and attaches the mouse, drag and wheel handlers used above.
    ''' </summary>
    Private Function NewStrip(ByVal sBaseDir As String, ByVal text As String, Optional ByVal sSourceTemplate As String = "", Optional bCreateFromScratch As Boolean = False) As myFlightStrip
        Dim fname As String = sBaseDir & System.IO.Path.DirectorySeparatorChar & text & "." & sImageFormat
        Dim myStrip As New myFlightStrip
        With myStrip
            .SetName(sBaseDir & System.IO.Path.DirectorySeparatorChar & text & "." & sImageFormat)

            .AutoSize = False
            .BorderStyle = BorderStyle.None
            .Tag = text
            .CallSign = text.ToUpper
            .Name = "mySTRIP_" & .CallSign
            .Padding = New Padding(2)
            ' Zero margin and a height of stripH give each strip a vertical pitch of stripH, which
            ' the drop index in flp_DragDrop relies on.
            .Margin = New Padding(0)
            .BackColor = Color.Transparent
            .IsNewStrip = bCreateFromScratch
            .MagnifyCallsign = chkMagnify
            .MagnifyOpacity = MagnifyOpacity
            .MagnifySize = MagnifySize

            .Width = stripW
            .Height = stripH
            .SizeMode = PictureBoxSizeMode.StretchImage
            .ContextMenuStrip = mnuPopup
            .AllowDrop = True
            .Enabled = True
            ' The upper-case callsign is added here; RequestCallsign rejects any callsign already
            ' in this list.
            ayAllStrips.Add(.CallSign)
        End With
        AddHandler myStrip.MouseMove, AddressOf pbox_MouseMove
        AddHandler myStrip.MouseDown, AddressOf pbox_MouseDown
        AddHandler myStrip.DragDrop, AddressOf pbox_DragDrop
        AddHandler myStrip.GiveFeedback, AddressOf SetCursorFeedback
        AddHandler myStrip.MouseWheel, AddressOf pbox_MouseWheel

        Dim stmp As String
        ' With a template given, its name sets the strip type; otherwise the type is read from the
        ' strip's INI file. Either way the source file is sStripsSourcePath\type.ini.
        If sSourceTemplate <> "" Then
            stmp = sSourceTemplate
            myStrip.StripType = stmp.ToUpper
            myStrip.StripSourcefile = NameOnDisk(sStripsSourcePath & System.IO.Path.DirectorySeparatorChar & stmp & ".ini")
        Else
            stmp = GetStripType(myStrip.INIfile)
            myStrip.StripType = stmp.ToUpper
            myStrip.StripSourcefile = NameOnDisk(sStripsSourcePath & System.IO.Path.DirectorySeparatorChar & stmp & ".ini")
        End If

        ToolTipStrips.SetToolTip(myStrip, myStrip.CallSign & "  (" & stmp & ")")

        ' A new strip gets a generated first image; an existing one reads its magnifier colours
        ' from the source file, defaulting to the ARGB values of black and white.
        If bCreateFromScratch = True Then
            GenerateInitialImage(myStrip, False)
        Else
            Dim sStripSettings As String = IO.File.ReadAllText(myStrip.StripSourcefile)
            myStrip.MagnifyBackcolor = Color.FromArgb(Val(GetStripSetting(sStripSettings, "@MAGNIFIER_BACKCOLOR", Color.Black.ToArgb.ToString)))
            myStrip.MagnifyForecolor = Color.FromArgb(Val(GetStripSetting(sStripSettings, "@MAGNIFIER_FORECOLOR", Color.White.ToArgb.ToString)))
            sStripSettings = Nothing
        End If

        ' From here on errors are skipped, so a failure in LoadImage or the log line still returns
        ' the strip.
        On Error Resume Next
        myStrip.LoadImage()
        Me.UpdateLogLines("New " & myStrip.StripType & " Strip: " & myStrip.CallSign)
        Return myStrip

    End Function

    ''' <summary>
    ''' Shows the callsign dialog until a usable callsign is entered or the dialog is cancelled, and
    ''' returns the callsign and chosen strip type.
    ''' </summary>
    Private Function RequestCallsign(Optional ByRef sPreCallSign As String = "", Optional ByRef sPreStripType As String = "") As StripToAdd

        SuspendTimer()

        Dim frmRequest As New frmRequestCallsign
        frmRequest.Tag = sStripsSourcePath

        If CurrentOnlineNetwork.PilotsCount > 0 Then
            frmRequest.PrepareForm(CurrentOnlineNetwork, sPreStripType)
        Else
            frmRequest.PrepareForm(Nothing, sPreStripType)
        End If

        Dim newStrip As StripToAdd
        ' These preset values are what a cancelled dialog returns.
        newStrip.CallSign = sPreCallSign
        newStrip.StripType = sPreStripType

        Dim sCallSign As String = sPreCallSign
        Dim sTmp As String = "Please Choose "

        ' The prompt names only the items not supplied, e.g. a preset callsign with no type gives
        ' "Please Choose  Strip Type ".
        sTmp = sTmp & IIf(sPreCallSign = "", " CallSign ", "")
        sTmp = sTmp & IIf(sPreStripType = "", " Strip Type ", "")

        Do While True

            frmRequest.lblAdvise.Text = sTmp
            frmRequest.txtName.Text = sCallSign
            ' A supplied callsign cannot be edited, and pressing OK then leaves the loop without
            ' the checks below.
            If sPreCallSign <> "" Then
                frmRequest.txtName.ReadOnly = True
            End If
            If CurrentOnlineNetwork.PilotsCount > 0 Then
                frmRequest.PrepareForm(CurrentOnlineNetwork, sPreStripType)
            End If

            Dim x As System.Windows.Forms.DialogResult = frmRequest.ShowDialog()

            If x <> DialogResult.OK Then

                frmRequest.Dispose()
                ResumeTimer()
                Return newStrip
            End If

            If sPreCallSign <> "" Then
                Exit Do
            Else
                sCallSign = frmRequest.txtName.Text
                ' An empty entry ends the loop with the callsign left as it was preset, which here
                ' is empty.
                If sCallSign = "" Then Exit Do
            End If
            ' The text is cut to at most 10 characters, upper-cased and trimmed, e.g.
            ' "klm1234abcdef" becomes "KLM1234ABC".
            sCallSign = sCallSign.ToUpper.Substring(0, IIf(sCallSign.Length > 10, 10, sCallSign.Length)).Trim
            'Do a validation on callsign...
            '1) Validate invalid characters
            sTmp = ""
            Dim sFCallsign As String = sCallSign.Trim
            Dim si As Integer
            For si = 0 To sFCallsign.Length - 1
                Dim sLetter As String = sFCallsign.Substring(si, 1).ToUpper
                Dim numero As Integer = Asc(sLetter)
                ' Only A–Z (65–90) and 0–9 (48–57) pass; "AB-12" fails on "-" (45), and the
                ' message is shown as the prompt on the next pass.
                If numero >= 65 And numero <= 90 Then
                ElseIf numero >= 48 And numero <= 57 Then
                Else
                    sCallSign = ""
                    sTmp = "<" & sFCallsign & ">" & "  Invalid CallSign"
                    Exit For
                End If
            Next
            If sCallSign <> "" Then
                If Not ayAllStrips Is Nothing Then
                    ' A callsign already used by a strip is refused the same way, and the dialog
                    ' shows again.
                    If ayAllStrips.IndexOf(sCallSign) >= 0 Then
                        sTmp = "<" & sCallSign & ">" & " already exists"
                        sCallSign = ""
                    End If
                End If
            End If

            If sCallSign <> "" Then
                newStrip.CallSign = sCallSign
                Exit Do
            End If
        Loop

        ' The strip type always comes from the dialog's selection once OK was pressed, replacing
        ' any preset type.
        newStrip.StripType = frmRequest.SelectedImage

        frmRequest.Dispose()
        ResumeTimer()
        Return newStrip

    End Function

    ''' <summary>
    ''' Returns a copy of the strip image with a semi-transparent box and the callsign drawn large
    ''' in its centre.
    ''' </summary>
    Private Function RecreateBMP(sender As myFlightStrip) As Bitmap
        Dim baseImage As Image = New Bitmap(sender.Image.Width, sender.Image.Height)

        Using g As Graphics = Graphics.FromImage(baseImage)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(sender.Image, 0, 0, sender.Image.Width, sender.Image.Height)

            ' destRect is MagnifySize percent of the image, centred; e.g. width 200 and
            ' MagnifySize 60 give X = 200*40/100/2 = 40 and width 120.
            Dim destRect As New Rectangle((baseImage.Width * (100 - Me.MagnifySize) / 100) / 2, _
                                           (baseImage.Height * (100 - Me.MagnifySize) / 100) / 2, _
                                           (baseImage.Width * Me.MagnifySize / 100), (baseImage.Height * Me.MagnifySize / 100))

            Dim inflatedRect As New Rectangle
            inflatedRect = destRect
            ' The backing box extends a tenth of the image size past destRect on every side, e.g.
            ' 200 \ 10 = 20 pixels, giving X 20 and width 160.
            inflatedRect.Inflate(baseImage.Width \ 10, baseImage.Height \ 10)

            Dim myFont As Font = New Font("Tahoma",
                                           destRect.Height / 2,
                                           System.Drawing.FontStyle.Bold, GraphicsUnit.Pixel)
            If Not sender.Parent Is Nothing Then
                myFont.Dispose()
                ' When the strip has a parent, that parent's font is used instead, and only its
                ' family matters because AddString is given its own size.
                myFont = sender.Parent.Font
            End If
            Dim originalBc As Color = sender.MagnifyBackcolor
            Dim originalFc As Color = sender.MagnifyForecolor
            ' Opacity is a percentage mapped to alpha, e.g. MagnifyOpacity 50 gives 127.5,
            ' converted to 128.
            Dim magnifierBackColor As Color = Color.FromArgb(255 * Me.MagnifyOpacity / 100, originalBc.R, originalBc.G, originalBc.B)
            Dim redBrush As New SolidBrush(magnifierBackColor)

            g.FillRectangle(redBrush, inflatedRect)

            Dim format As New StringFormat
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center

            Dim path As New System.Drawing.Drawing2D.GraphicsPath
            ' Style 1 is bold; the path is laid out at the origin and positioned later by the
            ' transform.
            path.AddString(CType(sender, myFlightStrip).CallSign, myFont.FontFamily, 1, destRect.Height, New PointF(0, 0), format)

            Dim rect As RectangleF = path.GetBounds()

            ' Define a parallelogram whose shape we like to shear image to.
            Dim dest_points() As PointF = {New PointF(destRect.Left, destRect.Top),
                                           New PointF(destRect.Right, destRect.Top),
                                           New PointF(destRect.Left, destRect.Bottom)}

            ' The matrix maps the text's bounding box onto destRect, so the callsign is stretched
            ' to fill the box whatever its length.
            g.Transform = New Matrix(rect, dest_points)

            g.SmoothingMode = SmoothingMode.AntiAlias
            Using foreBrush As New SolidBrush(originalFc), forePen As New Pen(originalFc)
                g.FillPath(foreBrush, path)
                g.DrawPath(forePen, path)
            End Using


            ' Clean up.
            g.ResetTransform()

            path.Dispose()
            format.Dispose()
            redBrush.Dispose()
            ' The font is disposed only when this method created it, never the parent's font.
            If sender.Parent Is Nothing Then myFont.Dispose()
            g.Dispose()
        End Using

        Return baseImage
    End Function

    ''' <summary>
    ''' Turns the given image into the move cursor, with the system arrow drawn from its centre; the
    ''' bitmap is disposed here, so the caller must not use it afterwards.
    ''' </summary>
    Private Sub MakeMoveCursor(ByVal baseImage As Bitmap)

        baseImage.SetResolution(96, 96)
        Dim halfWidth As Integer = baseImage.Width / 2
        Dim halfHeight As Integer = baseImage.Height / 2
        Dim sysCur As Bitmap = GetCursorImage(Cursors.Arrow)
        Dim gr As Graphics = Graphics.FromImage(baseImage)
        gr.DrawImageUnscaled(sysCur, halfWidth, halfHeight)
        ' A cursor made from an icon handle does not own it, so the last drag's handle is freed here.
        If Not Me.moveCursor Is Nothing Then DestroyIcon(Me.moveCursor.Handle)
        Me.moveCursor = New Cursor(baseImage.GetHicon())
        gr.Dispose()
        sysCur.Dispose()
        baseImage.Dispose()

    End Sub
    ''' <summary>
    ''' Same as MakeMoveCursor but with the system no-drop cursor, stored in nodropCursor, again
    ''' disposing the given bitmap.
    ''' </summary>
    Private Sub MakeNoDropCursor(ByVal baseImage As Bitmap)

        baseImage.SetResolution(96, 96)
        Dim halfWidth As Integer = baseImage.Width / 2
        Dim halfHeight As Integer = baseImage.Height / 2
        Dim sysCur As Bitmap = GetCursorImage(Cursors.No)
        Dim gr As Graphics = Graphics.FromImage(baseImage)
        gr.DrawImageUnscaled(sysCur, halfWidth, halfHeight)
        If Not Me.nodropCursor Is Nothing Then DestroyIcon(Me.nodropCursor.Handle)
        Me.nodropCursor = New Cursor(baseImage.GetHicon())
        gr.Dispose()
        sysCur.Dispose()
        baseImage.Dispose()

    End Sub

    ''' <summary>
    ''' Same construction with the arrow plus a small plus-sign box, stored in copyCursor.
    ''' </summary>
    Private Sub MakeCopyCursor(ByVal baseImage As Bitmap)

        baseImage.SetResolution(96, 96)
        Dim halfWidth As Integer = baseImage.Width / 2
        Dim halfHeight As Integer = baseImage.Height / 2
        ' Get the system arrow cursor and draw it
        ' on the lower right part of the bitmap.
        Dim sysCur As Bitmap = GetCursorImage(Cursors.Arrow)
        Dim gr As Graphics = Graphics.FromImage(baseImage)
        gr.DrawImageUnscaled(sysCur, halfWidth, halfHeight)
        ' Draw a plus sign as the mark.
        Dim plusSign As Bitmap = New Bitmap(9, 9)
        Dim gplus As Graphics = Graphics.FromImage(plusSign)
        Dim thick_pen As New Pen(Color.Black, -1)
        Dim cursor_rect As New Rectangle(0, 0, 8, 8)
        gplus.Clear(Color.White)
        gplus.DrawRectangle(thick_pen, cursor_rect)
        gplus.DrawLine(thick_pen, 4, 2, 4, 6)
        gplus.DrawLine(thick_pen, 2, 4, 6, 4)
        ' The plus box sits one pixel below and right of the cropped arrow's lower-right corner.
        gr.DrawImageUnscaled(plusSign, New Point(halfWidth + sysCur.Width + 1, halfHeight + sysCur.Height + 1))
        ' Convert the bitmap into a cursor.
        If Not Me.copyCursor Is Nothing Then DestroyIcon(Me.copyCursor.Handle)
        Me.copyCursor = New Cursor(baseImage.GetHicon())
        thick_pen.Dispose()
        gplus.Dispose()
        plusSign.Dispose()
        gr.Dispose()
        sysCur.Dispose()
        baseImage.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the cursor on a bitmap of its own size and returns a copy cropped to the pixels that
    ''' differ from the top-left pixel.
    ''' </summary>
    Private Function GetCursorImage(baseCursor As Cursor) As Bitmap
        ' Get the cursor image as a bitmap.
        Dim cur_size As Size = baseCursor.Size
        Dim cur_image As New Bitmap(cur_size.Width, cur_size.Height)
        Dim g As Graphics = Graphics.FromImage(cur_image)
        baseCursor.Draw(g, New Rectangle(0, 0, cur_size.Width, cur_size.Height))
        ' The top-left pixel is taken as background, so the cursor must not cover that corner.
        Dim bg As Color = cur_image.GetPixel(0, 0)

        Dim topEdge As Integer = cur_image.Height
        Dim leftEdge As Integer = 0
        Dim rightEdge As Integer = cur_image.Width
        Dim bottomEdge As Integer = 0

        For y As Integer = 0 To cur_size.Height - 1
            For x As Integer = 0 To cur_size.Width - 1
                If Not cur_image.GetPixel(x, y).Equals(bg) Then
                    ' rightEdge ends as the smallest differing x and leftEdge as the largest, so
                    ' their difference below is the width.
                    If x < rightEdge Then
                        rightEdge = x
                    End If
                    If x > leftEdge Then
                        leftEdge = x
                    End If
                    If y < topEdge Then
                        topEdge = y
                    End If
                    If y > bottomEdge Then
                        bottomEdge = y
                    End If
                End If
            Next
        Next

        ' Copy out the portion of the image containing the cursor.
        Dim cropWidth As Integer = leftEdge - rightEdge + 1
        ' E.g. differing pixels spanning x 0–11 and y 0–18 give a 12×19 crop; if no pixel differs,
        ' both sizes come out non-positive and the Bitmap constructor throws.
        Dim cropHeight As Integer = bottomEdge - topEdge + 1
        Dim cursor_rect As New Rectangle(0, 0, cropWidth, cropHeight)
        Dim curs_image As New Bitmap(cropWidth, cropHeight)
        Dim gr As Graphics = Graphics.FromImage(curs_image)
        gr.DrawImage(cur_image, cursor_rect, rightEdge, topEdge, cropWidth, cropHeight, GraphicsUnit.Pixel)
        gr.Dispose()
        g.Dispose()
        cur_image.Dispose()


        ' Return the cursor we made.
        Return curs_image
    End Function
End Class
