' A borderless editor window that loads a strip image as the bottom layer of a DrawablePicture,
' lets the user draw lines and rectangles over it, and writes the result back to the same file as
' PNG. EditStrip must be called before the user edits, because it builds the picture and the
' background layer that the back-colour and save code rely on. Mouse-down on the canvas either
' selects an object or starts a new one. While a shape is being drawn, temporary MouseMove/MouseUp
' handlers are attached, and they are removed when the shape is finished or cancelled. Every edit
' sets bImageToSave, which FormClosing checks and FileSaveImage clears.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Drawing

Public Class frmStripPainter

    ''' <summary>
    ''' Full path of the image loaded by EditStrip. FileSaveImage also writes to this path, so
    ''' saving overwrites the source file.
    ''' </summary>
    Dim sSourceStripFilename As String
    ''' <summary>
    ''' Set by every edit and cleared by a save. While it is True, closing the form asks whether to
    ''' save first.
    ''' </summary>
    Dim bImageToSave As Boolean = False
    Dim sStripPath As String
    Dim sStripName As String
    ''' <summary>
    ''' Placeholder until EditStrip replaces it with a fresh picture for the loaded image.
    ''' </summary>
    Dim m_Picture As New DrawablePicture(Me.BackColor)
    Dim sStripFilename As String
    ' New line stuff.
    Private m_CurrentLineWidth As Integer = 1
    Private m_CurrentForeColor As Color = Color.Black
    Private m_CurrentFillColor As Color = Color.White
    ''' <summary>
    ''' Not Nothing only while a shape is being dragged out, from canvas mouse-down until mouse-up
    ''' or a right-click cancel.
    ''' </summary>
    Private m_NewDrawable As Drawable
    ''' <summary>
    ''' The layer EditStrip adds first. It is kept here so the back-colour command can reach it
    ''' after reordering.
    ''' </summary>
    Private m_BackgroundImage As DrawableImage
    ''' <summary>
    ''' The active tool button. It is set on load and then reassigned, but never set back to
    ''' Nothing.
    ''' </summary>
    Private m_SelectedToolButton As ToolStripButton
    Private m_FirstLineThicknessImage As Integer
    Private m_FirstLineColorImage As Integer
    Private m_FirstFillColorImage As Integer

    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured on mouse-down and used to drag the
    ''' captionless form.
    ''' </summary>
    Dim U As Integer
    Dim N As Integer
    Dim Point As New Point
    ''' <summary>
    ''' Keeps the grab offset constant while dragging. With the cursor at (500,300) and the form at
    ''' (450,280), U=50 and N=20; moving the cursor to (510,305) puts the form at (460,285).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = Windows.Forms.Control.MousePosition
            Point.X -= U
            Point.Y -= N
            Me.Location = Point
        End If
    End Sub

    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        U = Windows.Forms.Control.MousePosition.X - Location.X
        N = Windows.Forms.Control.MousePosition.Y - Location.Y
    End Sub

    Private Sub frmStripPainter_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub
    ''' <summary>
    ''' Yes saves and then closes, No closes without saving, and Cancel keeps the form open.
    ''' </summary>
    Private Sub frmStripPainter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bImageToSave = True Then
            Select Case MsgBox("Save Strip Background Image ?", vbYesNoCancel + vbQuestion)
                Case vbCancel
                    e.Cancel = True
                Case vbYes
                    FileSaveImage()
            End Select
        End If
        Return
    End Sub

    ''' <summary>
    ''' Stacks the caption, tool strip and canvas top to bottom. The form is then sized to the
    ''' canvas, or to the tool strip plus 50 pixels when the canvas is not more than 50 pixels wider
    ''' than the strip.
    ''' </summary>
    Private Sub frmStripPainter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = lblCaption.Text
        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown
        btnCtrlMaximize.Visible = False
        btnCtrlClose.Location = New Point(Me.Width - btnCtrlClose.Width - 3, 1)
        btnCtrlMinimize.Location = New Point(btnCtrlClose.Left - btnCtrlMinimize.Width, 1)

        lblCaption.Location = New Point(4, 2)
        lblCaption.Refresh()
        ToolStrip1.Location = New Point(4, lblCaption.Top + lblCaption.Height + 4)
        ToolStrip1.Refresh()
        picCanvas.Location = New Point(4, ToolStrip1.Top + ToolStrip1.Height + 2)
        picCanvas.Refresh()
        lblColor.Enabled = False

        btnImage.Visible = False
        m_SelectedToolButton = btnPointer
        m_SelectedToolButton.Checked = True
        Dim y As Integer
        y = picCanvas.Top + picCanvas.Height + 4
        ' For example, with a 300-wide tool strip and a 320-wide canvas, 320 is not greater than
        ' 350, so the client width becomes 4 + 300 + 50 = 354.
        If picCanvas.Width > ToolStrip1.Width + 50 Then
            Me.ClientSize = New System.Drawing.Size(picCanvas.Left + picCanvas.Width + 4, y)
        Else
            Me.ClientSize = New System.Drawing.Size(ToolStrip1.Left + ToolStrip1.Width + 50, y)
        End If


        Me.Invalidate()
        bImageToSave = False
        btnCtrlMaximize.Visible = False
        ' The buttons are placed again because the ClientSize change above altered Width; the
        ' first placement used the old width.
        btnCtrlClose.Location = New Point(Me.Width - btnCtrlClose.Width - 3, 1)
        btnCtrlMinimize.Location = New Point(btnCtrlClose.Left - btnCtrlMinimize.Width, 1)
        With lblMousePos
            .Font = New Font("Tahoma", 8, FontStyle.Regular)
            .AutoSize = False
            .Width = 80
            .BackColor = Color.Transparent
            .Text = "Mouse"
        End With
    End Sub

    ''' <summary>
    ''' Traces a rectangle with 4-pixel rounded corners, outlines it in black, and makes it the
    ''' window region, which clips the borderless form to that shape.
    ''' </summary>
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint


        Dim myPath As New GraphicsPath
        Dim iWidth As Integer = 4
        myPath.StartFigure()
        myPath.AddArc(New Rectangle(0, 0, iWidth, iWidth), 180, 90)
        myPath.AddLine(iWidth, 0, Me.Width - iWidth, 0)
        myPath.AddArc(New Rectangle(Me.Width - iWidth, 0, iWidth, iWidth), -90, 90)
        myPath.AddLine(Me.Width, iWidth, Me.Width, Me.Height - iWidth)
        myPath.AddArc(New Rectangle(Me.Width - iWidth - 1, Me.Height - iWidth - 1, iWidth, iWidth), 0, 90)
        myPath.AddLine(Me.Width - iWidth, Me.Height, iWidth, Me.Height)
        myPath.AddArc(New Rectangle(0, Me.Height - iWidth, iWidth, iWidth), 90, 90)
        myPath.CloseFigure()
        Using myPen As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(myPen, myPath)
        End Using

        ' The old region is disposed only after the new one is assigned, so the form never refers
        ' to a disposed region.
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(myPath)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        myPath.Dispose()

    End Sub
    Private Sub btnCtrlMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnCtrlMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlMaximize.Click
        If Me.Enabled = True Then Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub btnCtrlClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtrlClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Replaces any existing drawing with a new picture whose first layer is the image file, and
    ''' sizes the canvas to the bitmap. StripPath is stored but not used here.
    ''' </summary>
    Public Sub EditStrip(ByVal StripPath As String, ByVal StripName As String)
        sStripPath = StripPath
        sSourceStripFilename = StripName

        Dim bmp As New Bitmap(sSourceStripFilename)
        picCanvas.Size = bmp.Size
        m_Picture = New DrawablePicture(Me.BackColor)
        Using canvasGr As Graphics = picCanvas.CreateGraphics
            m_Picture.Draw(canvasGr)
        End Using
        ' Add the background image.
        m_NewDrawable = New DrawableImage(0, 0, bmp.Width, bmp.Height)
        m_Picture.Add(m_NewDrawable)
        Dim img As DrawableImage = DirectCast(m_NewDrawable, DrawableImage)
        img.Picture = StripManager.ResizeImage(bmp, bmp.Size, True)
        ' A Bitmap built from a file keeps that file locked until it is disposed. Disposing it
        ' here lets FileSaveImage later write to the same path.
        bmp.Dispose()
        m_BackgroundImage = img
        m_NewDrawable = Nothing

        picCanvas.Invalidate()
    End Sub
    Private Sub picCanvas_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCanvas.MouseLeave
        Cursor = Cursors.Default
    End Sub
    Private Sub picCanvas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCanvas.Paint
        m_Picture.Draw(e.Graphics)
    End Sub

    Private Sub mnuFormatOrderBringToFront_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBringToFront.Click
        m_Picture.BringToFront(m_Picture.SelectedDrawable)
        picCanvas.Invalidate()
        bImageToSave = True
    End Sub

    Private Sub mnuOptSetBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        ' Depends on EditStrip having set m_BackgroundImage. The chosen colour overwrites every
        ' pixel of the background bitmap, so the original strip image is lost from that layer.
        If dlgBackColor.ShowDialog() = DialogResult.OK Then
            ' This uses the background image kept by EditStrip, wherever it sits in the drawing
            ' order.
            Dim drawer As Drawable = m_BackgroundImage
            Dim img As DrawableImage = DirectCast(drawer, DrawableImage)
            Using gr As Graphics = Graphics.FromImage(img.Picture)
                gr.Clear(dlgBackColor.Color)
                img.Draw(gr)
            End Using

            ' Deselecting the drawer
            m_Picture.SelectedDrawable = Nothing
            picCanvas.Invalidate()
            bImageToSave = True
        End If
    End Sub

    Private Sub mnuFormatOrderSendToBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendToBack.Click
        m_Picture.SendToBack(m_Picture.SelectedDrawable)
        picCanvas.Invalidate()
        bImageToSave = True
    End Sub

    Private Sub mnuEditDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        m_Picture.Delete(m_Picture.SelectedDrawable)
        picCanvas.Invalidate()
        bImageToSave = True
    End Sub
    ''' <summary>
    ''' Clicking Line or Rectangle makes it the tool only if that button ends up checked. Clicking
    ''' an already-checked one therefore falls back to the pointer. Any selection is cleared first.
    ''' </summary>
    Private Sub mnuCheckButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPointer.Click, btnLine.Click, btnRectangle.Click
        Dim tool_button As ToolStripButton = DirectCast(sender, ToolStripButton)

        If m_Picture.SelectedDrawable IsNot Nothing Then
            m_Picture.SelectedDrawable = Nothing
            picCanvas.Invalidate()
        End If

        m_SelectedToolButton = btnPointer
        If tool_button.Name = btnPointer.Name Then
            Me.Cursor = Cursors.Arrow
            btnLine.Checked = False
            btnRectangle.Checked = False
        ElseIf tool_button.Name = btnLine.Name Then
            btnPointer.Checked = False
            btnRectangle.Checked = False
            If btnLine.Checked Then m_SelectedToolButton = btnLine

        ElseIf tool_button.Name = btnRectangle.Name Then
            btnPointer.Checked = False
            btnLine.Checked = False
            If btnRectangle.Checked Then m_SelectedToolButton = btnRectangle

        End If

        ' Re-checks whichever tool won, including the pointer after a Line or Rectangle
        ' toggle-off.
        m_SelectedToolButton.Checked = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        FileSaveImage()
    End Sub
    ''' <summary>
    ''' The width is parsed from the button's caption, so each thickness button's Text must be a
    ''' plain integer. The buttons then act as a radio group.
    ''' </summary>
    Private Sub btnThick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineThick1.Click, btnLineThick2.Click, btnLineThick3.Click, btnLineThick4.Click, btnLineThick5.Click
        Dim thick_button As ToolStripButton = DirectCast(sender, ToolStripButton)
        m_CurrentLineWidth = Integer.Parse(thick_button.Text)

        ' If a drawable is selected, change its line thickness.
        If m_Picture.SelectedDrawable IsNot Nothing Then
            m_Picture.SelectedDrawable.LineWidth = m_CurrentLineWidth
            picCanvas.Invalidate()
            bImageToSave = True
        End If

        btnLineThick1.Checked = (btnLineThick1.Name = thick_button.Name)
        btnLineThick2.Checked = (btnLineThick2.Name = thick_button.Name)
        btnLineThick3.Checked = (btnLineThick3.Name = thick_button.Name)
        btnLineThick4.Checked = (btnLineThick4.Name = thick_button.Name)
        btnLineThick5.Checked = (btnLineThick5.Name = thick_button.Name)

        ' Restores the active tool's check mark.
        m_SelectedToolButton.Checked = True
    End Sub

    ''' <summary>
    ''' Reuses the back-colour dialog, preloaded with the current line colour. The new colour
    ''' applies to later shapes and to any selected one.
    ''' </summary>
    Private Sub btnLineColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLineColor.Click
        dlgBackColor.Color = m_CurrentForeColor
        If dlgBackColor.ShowDialog() = DialogResult.OK Then
            m_CurrentForeColor = dlgBackColor.Color
            lblColor.BackColor = m_CurrentForeColor

            If m_Picture.SelectedDrawable IsNot Nothing Then
                m_Picture.SelectedDrawable.ForeColor = m_CurrentForeColor
                picCanvas.Invalidate()
            End If

            m_SelectedToolButton.Checked = True
            bImageToSave = True
        End If
    End Sub
    Private Sub picCanvas_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseDown
        ' See what is selected. A right click during a left drag comes as Left Or Right on Mono.
        If (e.Button And Windows.Forms.MouseButtons.Right) = Windows.Forms.MouseButtons.Right Then
            If m_NewDrawable Is Nothing Then
                Exit Sub
            End If
            ' Undo the pending drawing operation.
            m_Picture.Remove(m_NewDrawable)
            m_NewDrawable = Nothing

            ' Stop responding to mouse moves and ups.
            RemoveHandler picCanvas.MouseMove, AddressOf NewDrawable_MouseMove
            RemoveHandler picCanvas.MouseUp, AddressOf NewDrawable_MouseUp

            ' Redisplay.
            picCanvas.Invalidate()
            Exit Sub
        End If
        ' New shapes start as zero-size at the click point. NewDrawable_MouseMove then stretches
        ' them, and they run alongside picCanvas_MouseMove, which also handles canvas moves.
        Dim tool_name As String = m_SelectedToolButton.Name
        If tool_name = btnPointer.Name Then
            ' See what we selected.
            m_Picture.SelectObjectAt(e.X, e.Y)

        ' Figure out what we're supposed to create.
        ElseIf tool_name = btnLine.Name Then
            ' Create a line.
            m_NewDrawable = New DrawableLine(m_CurrentForeColor, m_CurrentLineWidth, e.X, e.Y, e.X, e.Y)

            ' Add it to the DrawablePicture.
            m_Picture.Add(m_NewDrawable)

            ' Start responding to mouse moves and ups.
            AddHandler picCanvas.MouseMove, AddressOf NewDrawable_MouseMove
            AddHandler picCanvas.MouseUp, AddressOf NewDrawable_MouseUp
        ElseIf tool_name = btnRectangle.Name Then
            ' Create a rectangle.
            m_NewDrawable = New DrawableRectangle(m_CurrentForeColor, m_CurrentFillColor, m_CurrentLineWidth, e.X, e.Y, e.X, e.Y)

            ' Add it to the DrawablePicture.
            m_Picture.Add(m_NewDrawable)

            ' Start responding to mouse moves and ups.
            AddHandler picCanvas.MouseMove, AddressOf NewDrawable_MouseMove
            AddHandler picCanvas.MouseUp, AddressOf NewDrawable_MouseUp
        ElseIf tool_name = btnImage.Name Then
            ' Create an image.
            m_NewDrawable = New DrawableImage(e.X, e.Y, e.X, e.Y)

            ' Add it to the DrawablePicture.
            m_Picture.Add(m_NewDrawable)

            ' Start responding to mouse moves and ups.
            AddHandler picCanvas.MouseMove, AddressOf NewDrawable_MouseMove
            AddHandler picCanvas.MouseUp, AddressOf NewDrawable_MouseUp
        End If

        ' Redisplay.
        picCanvas.Invalidate()
    End Sub

    ''' <summary>
    ''' Always updates the coordinate readout. A left drag asks the picture to move the selected
    ''' object to the cursor and marks the image changed. Without a button held, the cursor becomes
    ''' a cross for drawing tools and an arrow for the pointer.
    ''' </summary>
    Private Sub picCanvas_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseMove
        lblMousePos.Text = "X=" & picCanvas.PointToClient(Control.MousePosition).X & ", Y=" & picCanvas.PointToClient(Control.MousePosition).Y
        ' If we are holdind the mouse down, the user is dragging.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_Picture.MoveSelectedDrawableToMouse(e.X, e.Y)
            picCanvas.Invalidate()
            bImageToSave = True
        Else
            If m_SelectedToolButton.Name <> btnPointer.Name Then
                Cursor = Cursors.Cross
            Else
                Cursor = Cursors.Arrow
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the free end of the new shape. The modifier tests use equality, so Ctrl+Shift together
    ''' counts as neither and gives a free point. For example, starting at (10,20) with Shift held
    ''' and the mouse at (50,80) gives NewPoint(50,20).
    ''' </summary>
    Private Sub NewDrawable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        lblMousePos.Text = "X=" & picCanvas.PointToClient(Control.MousePosition).X & ", Y=" & picCanvas.PointToClient(Control.MousePosition).Y

        If Control.ModifierKeys = Keys.Control Then
            ' We are holding down the control key. Draw a vertical line.
            m_NewDrawable.NewPoint(m_NewDrawable.X1, e.Y)
        ElseIf Control.ModifierKeys = Keys.Shift Then
            ' We are holding down the Shift key. Draw a horizontal line.
            m_NewDrawable.NewPoint(e.X, m_NewDrawable.Y1)
        Else
            ' We are not holding down the control key.
            ' Draw the line to an arbitrary point.
            m_NewDrawable.NewPoint(e.X, e.Y)
        End If
        ' Redraw.
        picCanvas.Invalidate()
    End Sub

    ''' <summary>
    ''' Ends the drag. A shape the picture reports as empty, such as a click without movement, is
    ''' discarded. Otherwise the pointer tool is reselected and the new shape is selected, so it can
    ''' be moved or restyled at once.
    ''' </summary>
    Private Sub NewDrawable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Stop tracking the mouse.
        RemoveHandler picCanvas.MouseMove, AddressOf NewDrawable_MouseMove
        RemoveHandler picCanvas.MouseUp, AddressOf NewDrawable_MouseUp

        ' See if this rectangle is empty.
        If m_NewDrawable.IsEmpty Then
            ' Remove this one from the picture.
            m_Picture.Remove(m_NewDrawable)
        Else
            ' Deselect the current tool.
            m_SelectedToolButton.Checked = False

            btnPointer.Checked = True
            m_SelectedToolButton = btnPointer

            ' Select the new object.
            m_Picture.SelectedDrawable = m_NewDrawable
            bImageToSave = True
        End If
        ' We are finished drawing this object.
        m_NewDrawable = Nothing

        picCanvas.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears the selection, renders the picture into a fresh bitmap the size of the canvas, and
    ''' overwrites the source file as PNG. Rendering goes straight to the bitmap, so the canvas
    ''' invalidation above does not affect the output.
    ''' </summary>
    Private Sub FileSaveImage()
        m_Picture.SelectedDrawable = Nothing
        picCanvas.Invalidate()

        ' Get the Drawable's bounds.
        Dim rect As New Rectangle(0, 0, picCanvas.Width, picCanvas.Height)

        ' Make a bitmap to display the region.
        Dim bm As New Bitmap(rect.Width, rect.Height)
        Using gr As Graphics = Graphics.FromImage(bm)
            ' Let the DrawablePicture draw itself.
            m_Picture.Draw(gr)
        End Using

        ' Save the bitmap.
        Dim sOutputFilename As String = sSourceStripFilename
        bm.Save(sOutputFilename, Imaging.ImageFormat.Png)
        bm.Dispose()
        bImageToSave = False
    End Sub
   
End Class
