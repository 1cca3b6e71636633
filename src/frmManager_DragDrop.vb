' Lets the form be moved by dragging it with the mouse, paints a rounded black border and clips
' the window to that shape, and handles drops of flight strips onto bays, other strips or the bare
' form. A drag is accepted when its data carries a myFlightStrip, or a bitmap while dragInitiator
' holds the strip being dragged. A bay's bottom label appends the strip to the matching holder. A
' drop on a strip inserts it at that strip's index. A drop on the form puts it in the floating
' hiddenFlp holder at the cursor. Every drop ends with MoveStrip (when holder Tags differ) or a
' reorder in the same holder, then SaveStripsOrder, while custom drag cursors come from
' DrawPictureCursor.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.IO.Path
Imports System.Drawing.Printing
Imports Ionic.Zip

Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the cursor-to-form offset stored by Sub_MouseDown constant while the left button is
    ''' held. For example, a press at screen (500,300) on a form at (400,250) gives U=100, N=50, and
    ''' moving to (520,310) places the form at (420,260).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = MousePosition
            Point.X = Point.X - U
            Point.Y = Point.Y - N
            Location = Point
        End If
    End Sub

    ''' <summary>
    ''' Stores the pointer's offset from the form's top-left corner in screen coordinates, which
    ''' Sub_MouseMove needs before any move.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        U = MousePosition.X - Me.Location.X
        N = MousePosition.Y - Me.Location.Y

    End Sub

    ''' <summary>
    ''' Writes the pointer position in client coordinates to the debug output.
    ''' </summary>
    Private Sub frmManager_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        Debug.Print("X=" & PointToClient(MousePosition).X & _
                    ", Y=" & PointToClient(MousePosition).Y)
    End Sub

    Private Sub thisForm_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        'Create a GraphicsPath object and define the rounding rate.
        Dim graphPath As New GraphicsPath
        ' Diameter in pixels of each corner arc; the straight edges start and end this far from
        ' the corners.
        Dim curve As Int32 = 4

        'Add four arcs, and lines between them, to form a rounded rectangle.
        graphPath.StartFigure()
        graphPath.AddArc(New Rectangle(0, 0, curve, curve), 180, 90)
        graphPath.AddLine(curve, 0, Me.Width - curve, 0) ' Top edge
        graphPath.AddArc(New Rectangle(Me.Width - curve, 0, curve, curve), -90, 90) ' Top-right corner
        graphPath.AddLine(Me.Width, curve, Me.Width, Me.Height - curve) ' Right edge
        graphPath.AddArc(New Rectangle(Me.Width - curve - 1, Me.Height - curve - 1, curve, curve), 0, 90) ' Bottom-right corner
        graphPath.AddLine(Me.Width - curve, Me.Height, curve, Me.Height) ' Bottom edge
        graphPath.AddArc(New Rectangle(0, Me.Height - curve, curve, curve), 90, 90) ' Bottom-left corner
        graphPath.CloseFigure() ' Left edge 

        'Draw the rounded rectangle.
        Using borderPen As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(borderPen, graphPath)
        End Using

        'Set the form's Region to the rounded rectangle.
        Dim oldRegion As Region = Me.Region
        ' The window is clipped to the same path that was just drawn, so the area outside the
        ' rounded corners is not part of the form. The previous region is disposed only after the
        ' new one is assigned, because the form no longer uses it.
        Me.Region = New Region(graphPath)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        graphPath.Dispose()

    End Sub

#Region "drop"
    ''' <summary>
    ''' Shows the drop hint and scrolls the target bay downward on each DragOver event while a strip
    ''' is dragged over a bay's bottom label.
    ''' </summary>
    Private Sub lblBottom_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs)
        Dim thislblBottom As Label = DirectCast(sender, Label)

        MyBase.OnDragOver(e)

        If e.Data.GetData(GetType(myFlightStrip)) IsNot Nothing Then
            e.Effect = DragDropEffects.All
            thislblBottom.Text = "Release here to drop at last position"
            thislblBottom.BorderStyle = BorderStyle.FixedSingle

            ' The holder is found by name: the label name minus "lblBayBottom" is appended to
            ' "flpBay", so a label named "lblBayBottom3" maps to "flpBay3".
            Dim cnt() As Control = Me.Controls.Find("flpBay" & thislblBottom.Name.Replace("lblBayBottom", ""), False)
            Dim thisHolder As myStripHolder = cnt(0)
            ' Each DragOver event scrolls by a quarter of a strip height, e.g. a stripH of 40
            ' scrolls 10 pixels per event.
            Dim scrollSpeed As Long = stripH / 4

            ' If setting the scroll value raises an error, the code goes on and the holder is
            ' refreshed instead. The resume-on-error mode stays in effect for the rest of this
            ' procedure.
            On Error Resume Next
            thisHolder.VerticalScroll.Value += scrollSpeed
            If Err.Number <> 0 Then
                thisHolder.Refresh()
            End If

        Else
            If e.Data.GetData(DataFormats.Bitmap) IsNot Nothing And Not dragInitiator Is Nothing Then
                e.Effect = DragDropEffects.All
                thislblBottom.Text = "Release here to drop at last position"
                thislblBottom.BorderStyle = BorderStyle.FixedSingle

                Dim cnt() As Control = Me.Controls.Find("flpBay" & thislblBottom.Name.Replace("lblBayBottom", ""), False)
                Dim thisHolder As myStripHolder = cnt(0)
                Dim scrollSpeed As Long = stripH / 4

                On Error Resume Next
                thisHolder.VerticalScroll.Value += scrollSpeed
                If Err.Number <> 0 Then
                    thisHolder.Refresh()
                End If
            Else
                e.Effect = DragDropEffects.None
                thislblBottom.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends the dragged strip to the end of the bay belonging to the label, then clears the
    ''' label's hint.
    ''' </summary>
    Private Sub lblBottom_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetData(DataFormats.Bitmap) IsNot Nothing And Not dragInitiator Is Nothing Then

            Dim thisBottomLabel As Label = sender

            Dim cnt() As Control = Me.Controls.Find("flpBay" & thisBottomLabel.Name.Replace("lblBayBottom", ""), False)
            Dim thisHolder As myStripHolder = cnt(0)

            Dim thisStrip As myFlightStrip = dragInitiator
            Dim thisSourceHolder As myStripHolder = thisStrip.Parent

            Dim position As Point = thisHolder.PointToClient(MousePosition)
            Dim thisY As Integer = position.Y

            'correct calc. position on autoscrolls
            If thisHolder.AutoScrollPosition.Y < 0 Then
                thisY += Math.Abs(thisHolder.AutoScrollPosition.Y)
            End If

            With thisHolder
                ' The target index is the holder's control count, which is the last position the
                ' label text promises.
                Dim thisIndex As Integer = .Controls.Count
                If thisIndex > .Controls.Count Then thisIndex = .Controls.Count
                ' Holders are told apart by their Tag values. A different Tag means the strip
                ' changes holder through MoveStrip, and an equal one means only its order within
                ' the holder changes.
                If thisSourceHolder.Tag <> thisHolder.Tag Then

                    MoveStrip(thisStrip, thisSourceHolder, thisHolder, thisIndex)
                Else
                    'same strip holder: just change index
                    thisStrip.Visible = False
                    thisHolder.Controls.SetChildIndex(thisStrip, thisIndex)
                    thisStrip.Visible = True
                End If
                ' The new order is saved after either branch, so the stored order follows every
                ' drop.
                SaveStripsOrder()
            End With
            With thisBottomLabel
                .Text = ""
                .BorderStyle = BorderStyle.None
            End With

        End If

    End Sub


    Private Sub lblBottom_DragLeave(sender As Object, e As System.EventArgs)
        Dim thismyLabel As Label = sender
        ' Under Mono a changed BorderStyle re-creates the label's window, which raises DragLeave
        ' while the pointer is still over the label; the drag has not left it then.
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso thismyLabel.ClientRectangle.Contains(thismyLabel.PointToClient(MousePosition)) Then Exit Sub

        ' Raises the form's own DragLeave handling before the label's hint is cleared.
        MyBase.OnDragLeave(e)


        thismyLabel.Text = ""
        thismyLabel.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Handles a drop onto another strip: the dragged strip takes the index the target strip holds
    ''' in the target's holder.
    ''' </summary>
    Private Sub pbox_DragDrop(sender As Object, e As DragEventArgs)
        If e.Data.GetData(DataFormats.Bitmap) IsNot Nothing And Not dragInitiator Is Nothing Then

            Dim thisStrip As Control = CType(sender, myFlightStrip)
            Dim cnt As myStripHolder = TryCast(sender, myFlightStrip).Parent


            ' Strips inside the visible floating holder are not drop targets.
            If cnt.Name = hiddenFlp.Name And hiddenFlp.Visible = True Then
                Exit Sub
            End If

            'here below must recalculate the index of the drop-on-strip inside the drop-target holder
            Dim thisIndex As Integer = cnt.Controls.GetChildIndex(TryCast(sender, myFlightStrip))

            Dim thisStripToMove As myFlightStrip = dragInitiator
            Dim thisDestinationHolder As myStripHolder = cnt
            Dim thisSourceHolder As myStripHolder = thisStripToMove.Parent


            If thisStripToMove.Parent.Tag <> cnt.Tag Then

                If (thisIndex = thisDestinationHolder.Controls.Count) Then thisIndex += 1

                MoveStrip(thisStripToMove, thisSourceHolder, thisDestinationHolder, thisIndex)
            Else
                'same strip holder: just change index
                If cnt.Controls(thisIndex).Name = thisStripToMove.Name Then
                    Exit Sub
                End If

                thisSourceHolder.Visible = False
                cnt.Controls.SetChildIndex(thisStripToMove, thisIndex)
                thisSourceHolder.Visible = True
            End If
            SaveStripsOrder()
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a strip may be dropped on the bare form. While the floating holder is shown,
    ''' only the strip it already holds (matched by Name through its first control) may be dragged
    ''' over the form again.
    ''' </summary>
    Private Sub Form_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        If e.Data.GetData(GetType(myFlightStrip)) IsNot Nothing Then


            If hiddenFlp.Visible = True Then
                'on hidden holder, disables drop of different strips
                If Not dragInitiator Is Nothing Then
                    If hiddenFlp.Controls.Item(0).Name <> dragInitiator.Name Then
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                End If
            End If

            e.Effect = DragDropEffects.All

        Else
            If e.Data.GetData(DataFormats.Bitmap) IsNot Nothing And Not dragInitiator Is Nothing Then


                If hiddenFlp.Visible = True Then
                    'on hidden holder, disables drop of different strips
                    If Not dragInitiator Is Nothing Then
                        If hiddenFlp.Controls.Item(0).Name <> dragInitiator.Name Then
                            e.Effect = DragDropEffects.None
                            Exit Sub
                        End If
                    End If
                End If
                e.Effect = DragDropEffects.All

            Else
                e.Effect = DragDropEffects.None
            End If
        End If


    End Sub

    ''' <summary>
    ''' Drops the strip onto the bare form by placing the floating holder, centred on the pointer,
    ''' and moving the strip into it.
    ''' </summary>
    Private Sub Form_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetData(DataFormats.Bitmap) IsNot Nothing And Not dragInitiator Is Nothing Then

            Dim thisDestinationHolder As myStripHolder = hiddenFlp
            Dim thisStripToMove As myFlightStrip = dragInitiator

            ' Centring example: a pointer at client (300,200) and a 200x40 strip give a holder
            ' location of (200,180).
            Dim thisY As Integer = PointToClient(MousePosition).Y - (thisStripToMove.Height / 2)
            Dim thisX As Integer = PointToClient(MousePosition).X - (thisStripToMove.Width / 2)

            If hiddenFlp.Visible = True Then
                If hiddenFlp.Controls.Item(0).Name <> dragInitiator.Name Then
                    Exit Sub
                End If
            End If

            Dim thisSourceHolder As myStripHolder = thisStripToMove.Parent
            ' The index is the row under the holder's top edge, with rows 2 + stripH pixels tall.
            ' For example, thisY 180 with stripH 38 gives 4, which the next line caps at the
            ' holder's control count.
            Dim thisIndex As Integer = thisY \ (2 + stripH)


            If thisIndex > hiddenFlp.Controls.Count Then thisIndex = hiddenFlp.Controls.Count

            ' The holder is positioned, brought in front of the other controls and shown before
            ' the strip is moved in.
            hiddenFlp.Location = New Point(thisX, thisY)
            hiddenFlp.BringToFront()
            hiddenFlp.Visible = True
            If thisStripToMove.Parent.Tag <> thisDestinationHolder.Tag Then
                MoveStrip(thisStripToMove, thisSourceHolder, thisDestinationHolder, thisIndex)
            Else
                'same strip holder: just change index
                thisDestinationHolder.Visible = False
                thisDestinationHolder.Controls.SetChildIndex(thisStripToMove, thisIndex)
                thisDestinationHolder.Visible = True
            End If
            SaveStripsOrder()

        End If
    End Sub
#End Region

#Region "custom cursor"

    ''' <summary>
    ''' GiveFeedback handler that replaces the system drag cursors with the strip pictures built by
    ''' DrawPictureCursor.
    ''' </summary>
    Private Sub SetCursorFeedback(
    ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        ' Without custom cursors (see DrawPictureCursor) the default ones stay.
        If moveCursor Is Nothing Then Exit Sub
        ' Use custom cursors for the drag effect.
        e.UseDefaultCursors = False

        ' Only Move, None and Copy have a cursor. Any other effect value matches no case and
        ' leaves Cursor.Current as it was, even though default cursors are turned off.
        Select Case e.Effect
            Case DragDropEffects.Move
                System.Windows.Forms.Cursor.Current = moveCursor
            Case DragDropEffects.None
                System.Windows.Forms.Cursor.Current = nodropCursor
            Case DragDropEffects.Copy
                System.Windows.Forms.Cursor.Current = copyCursor
        End Select


    End Sub


    ''' <summary>
    ''' Builds the move, no-drop and copy cursors from a rendered picture of the strip being
    ''' dragged. Until it runs, moveCursor stays Nothing and SetCursorFeedback keeps the default
    ''' cursors.
    ''' </summary>
    Private Sub DrawPictureCursor(sender As Object)
        ' A cursor is made from a Windows icon handle (GetHicon). Mono takes that handle for an X
        ' cursor, which the X server rejects during the drag, so there no cursor is made.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Exit Sub
        ' Scale factor for the cursor picture. At 1 the cursor matches the strip size, and at 1.5
        ' a 200x40 strip would give a 300x60 cursor.
        Dim contador As Double = 1
        ' sender is typed Object, so Size is resolved through late binding and must exist on the
        ' object passed in.
        Dim width As Integer = sender.Size.Width * contador
        Dim height As Integer = sender.Size.Height * contador

        Dim stripBitmap As Bitmap = RecreateBMP(CType(sender, myFlightStrip))

        Dim newPicture As Image = stripBitmap.GetThumbnailImage(width, height, Nothing, IntPtr.Zero)
        Dim bmpCopy As Bitmap

        ' Each cursor maker receives its own clone of the thumbnail, so none of them works on the
        ' bitmap another one uses.
        bmpCopy = newPicture.Clone()
        MakeMoveCursor(bmpCopy)

        bmpCopy = newPicture.Clone()
        MakeNoDropCursor(bmpCopy)

        bmpCopy = newPicture.Clone()
        MakeCopyCursor(bmpCopy)

        ' The thumbnail and the rendered strip bitmap are released once the three cursors have
        ' been made from them.
        newPicture.Dispose()
        bmpCopy.Dispose()
        stripBitmap.Dispose()
    End Sub

#End Region

End Class
