Public Class frmStripSetup
    ''' <summary>
    ''' Folder of the strip being edited; the .ini, the image and the .tmp data file all live there.
    ''' </summary>
    Dim sCurrentFolder As String = ""


    Dim stripW, stripH As Integer
    Dim nRouteBreak, nRemarkBreak As Integer
    Dim nMagnifyForeColor, nMagnifyBackColor As Color
    Dim sStripPath, sStripName As String
    Dim sContent() As String
    Dim sDataStrip As String
    Dim bMouseOver As Boolean = False
    ''' <summary>
    ''' Dirty flag. The value boxes, the colour pickers and the data editor set it, and
    ''' btnCancel_Click reads it to decide whether to offer a save.
    ''' </summary>
    Dim bStripToBeSaved As Boolean = False
    ''' <summary>
    ''' Full path of the working copy of the strip image, "temp.&lt;format&gt;" in the template
    ''' folder. The painters edit this copy, and only SaveStrip copies it back over the real image.
    ''' </summary>
    Dim sTempFile As String

    ''' <summary>
    ''' Write time of the temp image just after it is copied. btnCancel_Click and btnImage_Click
    ''' compare it with the current write time to notice edits made by the painter or the external
    ''' program.
    ''' </summary>
    Dim dLastDate As DateTime

    ' Edit Strip Definitions
    Public Sub EditStrip(ByVal StripPath As String, ByVal StripName As String)
        Dim content As String
        Dim s As New System.Text.StringBuilder
        Dim b As Bitmap
        sStripPath = StripPath
        sStripName = IO.Path.GetFileNameWithoutExtension(StripName)
        ' A missing .ini is treated as a single empty line, so the form starts with computed
        ' colours, the value boxes' current values and an empty data body.
        If IO.File.Exists(sStripPath & IO.Path.DirectorySeparatorChar & sStripName & ".ini") Then
            sContent = IO.File.ReadAllLines(sStripPath & IO.Path.DirectorySeparatorChar & sStripName & ".ini")
        Else
            sContent = New String() {""}
        End If

        sTempFile = sStripTemplateFolder & IO.Path.DirectorySeparatorChar & "temp." & sImageFormat
        ' The original image is never edited in place. The copy is overwritten on each call, so
        ' two open setups would share one temp file.
        IO.File.Copy(sStripPath & IO.Path.DirectorySeparatorChar & sStripName & "." & sImageFormat, sTempFile, True)
        dLastDate = IO.Directory.GetLastWriteTime(sTempFile)

        b = New Bitmap(sTempFile)
        Try
            nMagnifyForeColor = getAverageColor(b)
            ' The default magnifier background contrasts with the average image colour. For
            ' example, an average brightness of 0.7 gives a black background and 0.3 gives a white
            ' one. Colours found in the .ini then override both defaults.
            nMagnifyBackColor = IIf(nMagnifyForeColor.GetBrightness > 0.5, Color.Black, Color.White)
            pb.Image = ResizeImage(b, pb.Size, True)
        Finally
            If b IsNot Nothing Then b.Dispose()
        End Try

        For Each content In sContent
            If content.Length > 0 Then
                ' Directive matching ignores case and position: the token may appear anywhere in
                ' the trimmed line. The value is whatever remains once the token is removed. For
                ' example, "@route_break=40" is upper-cased, stripped to "40", and Val turns it
                ' into 40.
                If content.Trim.ToUpper.IndexOf("@ROUTE_BREAK=") >= 0 Then
                    ' Get RTE chars per-line 
                    nrRTE.Value = Val(content.Trim.ToUpper.Replace("@ROUTE_BREAK=", ""))
                ElseIf content.Trim.ToUpper.IndexOf("@RMK_BREAK=") >= 0 Then
                    ' Get RMK chars per-line 
                    nrRMK.Value = Val(content.Trim.ToUpper.Replace("@RMK_BREAK=", ""))
                ElseIf content.Trim.ToUpper.IndexOf("@MAGNIFIER_FORECOLOR=") >= 0 Then
                    ' Get magnifier fore color
                    nMagnifyForeColor = Color.FromArgb(content.Trim.ToUpper.Replace("@MAGNIFIER_FORECOLOR=", ""))
                ElseIf content.Trim.ToUpper.IndexOf("@MAGNIFIER_BACKCOLOR=") >= 0 Then
                    ' Get magnifier back color
                    nMagnifyBackColor = Color.FromArgb(content.Trim.ToUpper.Replace("@MAGNIFIER_BACKCOLOR=", ""))
                ElseIf content.Trim.StartsWith("#") Then
                    ' skip Headers and comments 
                Else
                    ' Every other line, blank ones included, goes into sDataStrip unchanged.
                    ' SaveStrip writes that body back after the directives.
                    s.Append(content).AppendLine()
                End If
            Else
                s.Append(content).AppendLine()
            End If


        Next
        lblRackExample.ForeColor = nMagnifyForeColor
        lblRackExample.BackColor = nMagnifyBackColor
        pb.BorderStyle = BorderStyle.None
        pb.BackColor = Color.Transparent
        sDataStrip = s.ToString

        ' Cleared last, because setting nrRTE and nrRMK above raises their ValueChanged handlers,
        ' which mark the strip dirty.
        bStripToBeSaved = False
    End Sub

    ''' <summary>
    ''' Writes the .ini as a "#name" header, the four directives and then the data body, so
    ''' EditStrip can read it back. It then copies the temp image over the real one.
    ''' </summary>
    Public Sub SaveStrip()
        Dim strInfoFilename As String = sStripPath & IO.Path.DirectorySeparatorChar & sStripName & ".ini"
        Dim sdata As New System.Text.StringBuilder

        sdata.Append("#" & sStripName).AppendLine()
        sdata.Append("@ROUTE_BREAK=" & nrRTE.Value.ToString).AppendLine()
        sdata.Append("@RMK_BREAK=" & nrRMK.Value.ToString).AppendLine()
        ' The colours come from the example label rather than the fields, because the picker, the
        ' colour dialogs and the defaults all end up on that label.
        sdata.Append("@MAGNIFIER_FORECOLOR=" & lblRackExample.ForeColor.ToArgb.ToString).AppendLine()
        sdata.Append("@MAGNIFIER_BACKCOLOR=" & lblRackExample.BackColor.ToArgb.ToString).AppendLine()
        sdata.Append(sDataStrip)


        IO.File.WriteAllText(strInfoFilename, sdata.ToString)
        IO.File.Copy(sTempFile, sStripPath & IO.Path.DirectorySeparatorChar & sStripName & "." & sImageFormat, True)
        Try
            ' Failure to delete the temp file is ignored, since the save itself has already
            ' finished.
            IO.File.Delete(sTempFile)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drags the borderless form. The new location is the cursor minus the grab offset stored in
    ''' Sub_MouseDown. For example, with the form at (100,100) and a press at (130,110), the offsets
    ''' are U=30 and N=10. Moving the cursor to (200,150) then puts the form at (170,140).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Point = MousePosition
            Point.X -= U
            Point.Y -= N
            Me.Location = Point
        End If
    End Sub

    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        U = MousePosition.X - Me.Location.X
        N = MousePosition.Y - Me.Location.Y
    End Sub
    ''' <summary>
    ''' Draws the 2-pixel border and clips the window to the rounded outline on every paint. The
    ''' previous Region is disposed so that repeated paints do not leak GDI handles.
    ''' </summary>
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim shape As System.Drawing.Drawing2D.GraphicsPath = FormShape()
        Using p As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(p, shape)
        End Using
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(shape)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        shape.Dispose()
    End Sub
    Private Sub frmStripSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub


    ''' <summary>
    ''' Hover handlers show each button's Tag as a hint. Hovering over the label or the preview
    ''' turns the magnifier on. The form and the caption label both act as drag handles.
    ''' </summary>
    Private Sub frmStripSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Look for ToolTips

        AddHandler btnOK.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnOK.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnCancel.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnCancel.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnData.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnData.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnImage.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnImage.MouseLeave, AddressOf btn_MouseLeave
        AddHandler btnExternalPainter.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnExternalPainter.MouseLeave, AddressOf btn_MouseLeave

        AddHandler lblRackExample.MouseEnter, AddressOf lbl_MouseEnter
        AddHandler lblRackExample.MouseLeave, AddressOf lbl_MouseLeave
        AddHandler pb.MouseEnter, AddressOf lbl_MouseEnter
        AddHandler pb.MouseLeave, AddressOf lbl_MouseLeave

        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown

        lblInfo.Text = "STRIP: " & sStripName
        Me.Text = "Customize Strip: " & sStripName

        lblCaption.Text = Me.Text

    End Sub

    ''' <summary>
    ''' In picker mode, a left click takes the clicked pixel as the foreground colour and a right
    ''' click takes it as the background colour. Only the example label changes; SaveStrip reads the
    ''' colours from it.
    ''' </summary>
    Private Sub pb_MouseDown(sender As Object, e As MouseEventArgs) Handles pb.MouseDown
        If chkColorPicker.Checked Then
            Dim pb As Bitmap = Me.pb.Image
            ' The click point is shifted by the cursor hot spot and height so that the sample
            ' comes from the tip of the custom picker cursor, not from the raw mouse position.
            Dim x As Integer = e.X - Me.Cursor.HotSpot.X
            Dim y As Integer = e.Y - (Me.Cursor.Size.Height - Me.Cursor.HotSpot.Y)
            Dim c As Color
            ' Negative coordinates are clamped to zero. A point past the image's right or bottom
            ' edge makes GetPixel throw, and the empty Catch turns that into a click that does
            ' nothing.
            If y < 0 Then y = 0
            If x < 0 Then x = 0
            Try

                c = pb.GetPixel(x, y)
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    lblRackExample.ForeColor = c
                    bStripToBeSaved = True
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    lblRackExample.BackColor = c
                    bStripToBeSaved = True
                End If
                lblRackExample.Refresh()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' While the mouse is over the preview or the label, draws a magnified sample of the label text
    ''' over the strip image.
    ''' </summary>
    Private Sub Pb_Paint(sender As Object, e As PaintEventArgs) Handles pb.Paint
        If bMouseOver Then
            ' The rectangle is half the image's size and centred in the client area, because the
            ' quarter offsets add up to half the width. For example, with a client width of 400
            ' and an image width of 200: 100 + 50 = 150, so the rectangle spans 150 to 250 around
            ' the centre at 200.
            Dim r As New Rectangle(pb.ClientSize.Width \ 4 + (pb.ClientSize.Width - pb.Image.Width) \ 4, pb.ClientSize.Height \ 4 + (pb.ClientSize.Height - pb.Image.Height) \ 4, pb.Image.Width \ 2, pb.Image.Height \ 2)
            Dim r1 As Rectangle

            r1 = r
            ' The backdrop grows by a tenth of the image size on each side. In the example above
            ' that is 20 pixels, giving 130 to 270. The fill is the background colour at alpha
            ' 160, so the strip shows through.
            r1.Inflate(pb.Image.Width \ 10, pb.Image.Height \ 10)
            Dim fnt1 As Font
            fnt1 = New Font("Tahoma", r.Height / 2, FontStyle.Bold, GraphicsUnit.Pixel)

            Dim cFore, cBack As Color
            cFore = lblRackExample.ForeColor
            cBack = lblRackExample.BackColor

            Dim b0 As New SolidBrush(Color.FromArgb(160, cBack.R, cBack.G, cBack.B))
            e.Graphics.FillRectangle(b0, r1)

            ' Write STRING
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim g_oTextPath As New Drawing2D.GraphicsPath
            ' The path is built at the origin with an em size of r.Height, in bold (style 1). The
            ' font object is used only for its family.
            g_oTextPath.AddString(lblRackExample.Text, fnt1.FontFamily, 1, r.Height, New PointF(0.0, 0.0), sf)

            Dim bounds As RectangleF = g_oTextPath.GetBounds
            Dim pts() As PointF = {New PointF(r.Left, r.Top), New PointF(r.Right, r.Top), New PointF(r.Left, r.Bottom)}
            ' This matrix maps the text's actual bounds onto r, so the glyphs are stretched to
            ' fill the rectangle exactly, whatever the length of the text.
            e.Graphics.Transform = New System.Drawing.Drawing2D.Matrix(bounds, pts)

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using foreBrush As New SolidBrush(cFore), forePen As New Pen(cFore)
                e.Graphics.FillPath(foreBrush, g_oTextPath)
                e.Graphics.DrawPath(forePen, g_oTextPath)
            End Using
            ' The transform is reset so that later drawing on this Graphics is not stretched as
            ' well.
            e.Graphics.ResetTransform()
            g_oTextPath.Dispose()
            sf.Dispose()
            b0.Dispose()
            fnt1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Turning the picker on installs a cursor made from the checkbox image and swaps the preview
    ''' tooltip. Turning it off restores the default cursor and tooltip.
    ''' </summary>
    Private Sub chkColorPicker_CheckedChanged(sender As Object, e As EventArgs) Handles chkColorPicker.CheckedChanged
        If chkColorPicker.Checked Then
            Dim pb As Bitmap = chkColorPicker.Image
            Dim cr As Cursor
            ' Through an icon stream: under Mono a Cursor made straight from the GetHicon handle
            ' is no X cursor, and pointing at the preview then fails with BadCursor.
            Dim ms As New IO.MemoryStream
            Icon.FromHandle(pb.GetHicon).Save(ms)
            ms.Position = 0
            cr = New Cursor(ms)
            Me.pb.Cursor = cr
            ToolTip1.SetToolTip(Me.pb, "Left Mouse Button Click to Pick Foreground Color, Right Mouse Button Click to Pick Background Color")
        Else
            Me.pb.Cursor = Cursors.Default
            ToolTip1.SetToolTip(Me.pb, "Strip Preview")
        End If
    End Sub

    Private Sub DoubleClick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb.DoubleClick
        btnData.PerformClick()
    End Sub

    Private Sub nrRMK_ValueChanged(sender As Object, e As EventArgs) Handles nrRMK.ValueChanged
        bStripToBeSaved = True
    End Sub

    Private Sub nrRTE_ValueChanged(sender As Object, e As EventArgs) Handles nrRTE.ValueChanged
        bStripToBeSaved = True
    End Sub

    ''' <summary>
    ''' Cancel still saves if the user agrees. A change in the temp image's write time counts as an
    ''' edit even when no control was touched. Declining the prompt leaves DialogResult at Cancel,
    ''' so the form closes without saving.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        If DateTime.Compare(dLastDate, IO.Directory.GetLastWriteTime(sTempFile)) <> 0 Then
            bStripToBeSaved = True
        End If
        If Not bStripToBeSaved Then Exit Sub
        If MsgBox("Strip data changed; Save ?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = MsgBoxResult.Cancel Then Exit Sub
        SaveStrip()
        ' The result becomes OK only after a real save, so the caller can tell whether files
        ' changed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub btnImage_Click(sender As Object, e As EventArgs) Handles btnImage.Click
        Dim f As New frmStripPainter
        Dim s As DialogResult

        ' The painter works directly on the temp image. Its dialog result is not used; a change in
        ' write time is what marks the strip dirty.
        f.EditStrip(sStripPath, sTempFile)
        s = f.ShowDialog
        f.Dispose()

        If DateTime.Compare(dLastDate, IO.Directory.GetLastWriteTime(sTempFile)) <> 0 Then
            bStripToBeSaved = True
        End If

        Dim b As Bitmap
        ' The preview is rebuilt from the temp file whether or not it changed. The bitmap is
        ' disposed right after resizing so that this form does not hold the file open.
        b = New Bitmap(sTempFile)
        Try
            pb.Image = ResizeImage(b, pb.Size, True)
        Finally
            If b IsNot Nothing Then b.Dispose()
        End Try

    End Sub

    Private Sub btnExternalPainter_Click(sender As Object, e As EventArgs) Handles btnExternalPainter.Click
        RunImgProgram()
    End Sub

#Region "FORM SHAPE"
    ''' <summary>
    ''' Returns a new rounded-rectangle outline with 4-pixel corner arcs, matched to the form's
    ''' current size. The caller owns the path and disposes it.
    ''' </summary>
    Private ReadOnly Property FormShape() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Dim Path As New System.Drawing.Drawing2D.GraphicsPath()
            Dim Radius As Short = 4

            Path.StartFigure()
            Path.AddArc(New Rectangle(0, 0, Radius, Radius), 180, 90)
            Path.AddLine(40, 0, Me.Width - Radius, 0)
            Path.AddArc(New Rectangle(Me.Width - Radius, 0, Radius, Radius), -90, 90)
            Path.AddLine(Width, Radius, Width, Me.Height - Radius)
            Path.AddArc(New Rectangle(Me.Width - Radius - 1, Me.Height - Radius - 1, Radius, Radius), 0, 90)
            Path.AddLine(Me.Width - Radius, Me.Height, Radius, Me.Height)
            Path.AddArc(New Rectangle(0, Me.Height - Radius, Radius, Radius), 90, 90)
            Path.CloseFigure()


            Return Path
        End Get
    End Property
#End Region

#Region "SIZING"
    Dim Point As Point = New Point
    Private Sizing As Boolean = False
    Dim SizeOffset As Point = Point.Empty
    Dim U As Integer
    Dim N As Integer


    Private Sub LabelResize_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        If Sizing = True Then
            ' While sizing, the cursor is clipped to a screen rectangle the size of the form,
            ' offset from its client origin. The new size is the cursor position plus SizeOffset,
            ' minus the form location.
            Dim r As Rectangle = Me.RectangleToScreen(New Rectangle(250, 100, Me.Width, Me.Height))
            r.Offset(SizeOffset)
            Cursor.Clip = r
            Me.Size = New Size((Windows.Forms.Cursor.Position.X + SizeOffset.X) - Me.Location.X, (Cursor.Position.Y + SizeOffset.Y) - Me.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Ends sizing, releases the cursor clip and repaints so that the outline follows the new size.
    ''' </summary>
    Private Sub LabelResize_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        Sizing = False
        Cursor.Clip = Nothing
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Rebuilds the outline and the clipping region for the new size at once, instead of waiting
    ''' for the next Paint.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Using g As Graphics = Me.CreateGraphics, p As New Pen(Color.Black, 2), shape As System.Drawing.Drawing2D.GraphicsPath = FormShape()
            g.DrawPath(p, shape)
            Dim oldRegion As Region = Me.Region
            Me.Region = New Region(shape)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
    End Sub

    Private Sub btnChgBg_Click(sender As Object, e As EventArgs) Handles btnChgBg.Click
        ' The colour dialog opens on the current colour. The strip is marked dirty only when the
        ' user confirms.
        With dlgColor
            .Color = Me.lblRackExample.BackColor
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.lblRackExample.BackColor = .Color
                bStripToBeSaved = True
            End If
        End With
    End Sub

    Private Sub btnChgFg_Click(sender As Object, e As EventArgs) Handles btnChgFg.Click
        With dlgColor
            .Color = Me.lblRackExample.ForeColor
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.lblRackExample.ForeColor = .Color
                bStripToBeSaved = True
            End If
        End With
    End Sub

#End Region

    ''' <summary>
    ''' OK always saves, even when nothing changed, so the temp image is always copied back over the
    ''' real one.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        SaveStrip()
    End Sub


    ''' <summary>
    ''' Sends the data body to the line editor through a "&lt;name&gt;.tmp" file next to the strip.
    ''' The result is re-read only if the file's write time changed.
    ''' </summary>
    Private Sub btnEditData_Click(sender As Object, e As EventArgs) Handles btnData.Click
        Dim strInfoFilename As String = sStripPath & IO.Path.DirectorySeparatorChar & sStripName & ".tmp"
        Dim dlast As DateTime
        IO.File.WriteAllText(strInfoFilename, sDataStrip)
        dlast = IO.Directory.GetLastWriteTime(strInfoFilename)
        Dim f As New frmStripSetupData
        f.ShowStrip(sStripPath, sStripName & ".tmp")
        Dim s As DialogResult

        s = f.ShowDialog
        f.Dispose()

        If DateTime.Compare(dlast, IO.Directory.GetLastWriteTime(strInfoFilename)) <> 0 Then
            Dim sb As New Text.StringBuilder
            sContent = IO.File.ReadAllLines(strInfoFilename)
            Dim content As String
            For Each content In sContent
                ' On re-reading, directive, comment, ";" and blank lines are all dropped. This
                ' differs from EditStrip, which keeps blank lines, so one round through the editor
                ' removes blank lines from the body.
                If content.Trim().StartsWith("@") Then
                ElseIf content.Trim().StartsWith("#") Then
                ElseIf content.Trim = "" Then
                ElseIf content.Trim().StartsWith(";") Then
                Else
                    sb.Append(content).AppendLine()
                End If
            Next
            sDataStrip = sb.ToString
            bStripToBeSaved = True
        End If

        ' The exchange file is deleted whatever the editor did, so only the .ini keeps the data.
        IO.File.Delete(sStripPath & IO.Path.DirectorySeparatorChar & sStripName & ".tmp")
    End Sub

    ''' <summary>
    ''' The temp image opens, through Explorer, in the program registered for its file type, and
    ''' the call returns at once. Edits made there are seen only by the write-time check in
    ''' btnCancel_Click, and btnOK_Click copies the temp file back in any case.
    ''' </summary>
    Private Sub RunImgProgram()
        Dim nP As New Process
        ' The path is wrapped in quotes so that a template folder containing spaces still reaches
        ' Explorer as a single argument.
        Dim nP2 As New ProcessStartInfo("Explorer.exe", """" & sTempFile & """")
        nP2.UseShellExecute = True
        nP2.WindowStyle = ProcessWindowStyle.Normal
        nP.StartInfo = nP2
        nP.Start()
    End Sub

    ''' <summary>
    ''' The cast expects a Button, and the button's Tag text becomes the hint in lblInfo. Load
    ''' attaches this handler only to buttons.
    ''' </summary>
    Private Sub btn_MouseEnter(sender As System.Object, e As System.EventArgs)
        Dim B As Button
        B = sender
        B.BackColor = Color.DodgerBlue
        lblInfo.Text = B.Tag
    End Sub

    Private Sub btn_MouseLeave(sender As System.Object, e As System.EventArgs)
        Dim B As Button
        B = sender
        B.BackColor = Color.DarkBlue
        lblInfo.Text = ""
    End Sub

    ''' <summary>
    ''' The flag only switches the magnifier drawn in Pb_Paint; Invalidate makes the preview repaint
    ''' at once.
    ''' </summary>
    Private Sub lbl_MouseEnter(sender As System.Object, e As System.EventArgs)
        bMouseOver = True
        pb.Invalidate()
    End Sub

    Private Sub lbl_MouseLeave(sender As System.Object, e As System.EventArgs)
        bMouseOver = False
        pb.Invalidate()
    End Sub

End Class
