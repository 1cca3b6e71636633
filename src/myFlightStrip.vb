' Shows one flight strip as a picture box whose image is built from files on disk and then
' overlaid with state markings while painting. GenerateStripImageFromDatafile takes a skin image
' next to StripSourcefile, draws the text, image and border records of the DAT file over it, and
' saves the result as IMGfile. LoadImage then reads IMGfile into the control's Image, scaled to
' stripW by stripH. SetName derives the DAT, INI and image paths from one full name, and MoveStrip
' and RemoveFiles act on those paths, so SetName must run before any of the file methods. OnPaint
' and the mouse, focus and drag overrides use IsNewStrip, RemoveTime, the magnifier settings and
' the parent's Tag ("RACK") to choose highlight colours, overlays and drop effects.
Imports System.IO
Imports System.IO.Path

''' <summary>
''' The inherited Image property holds the rendered strip that LoadImage sets. OnPaint draws its
''' overlays on top of that image after the base class has painted it.
''' </summary>
Public Class myFlightStrip : Inherits PictureBox

#Region "Properties and Variables"
    Private _BackColorSave As New Color
    Private _CallSign As String
    Private _StripType As String

    Private _StripSourceFile As String
    Private _BaseFolder As String
    Private _StripINIfile As String
    Private _StripDATfile As String
    Private _StripIMGfile As String
    Private _StripHolder As Control
    ''' <summary>
    ''' A DateTime left at Nothing is DateTime.MinValue. OnPaint treats that value as "no remove
    ''' time set" and draws no removal hatch.
    ''' </summary>
    Private _RemoveTime As New DateTime
    Private _IsNewStrip As Boolean
    Private _AlreadyPrinted As Boolean = False
    Private _FPLrevision As String

    Private _MagnifyCallsign As Boolean
    Private _MagnifySize As Integer
    Private _MagnifyOpacity As Integer
    Private _MagnifyForecolor As Color
    Private _MagnifyBackcolor As Color

    ''' <summary>
    ''' Percentage of the client size used for the callsign rectangle in OnPaint. For example, 60 on
    ''' a 200x50 strip gives a 120x30 rectangle centred at (40,10).
    ''' </summary>
    Public Property MagnifySize() As Integer
        Get
            Return _MagnifySize
        End Get
        Set(ByVal value As Integer)
            _MagnifySize = value
        End Set
    End Property
    ''' <summary>
    ''' Percentage turned into the alpha of the magnifier fill as 255*value/100. For example, 50
    ''' gives 127.5, which converts to 128. Values above 100 give an alpha over 255, which
    ''' Color.FromArgb rejects with an exception.
    ''' </summary>
    Public Property MagnifyOpacity() As Integer
        Get
            Return _MagnifyOpacity
        End Get
        Set(ByVal value As Integer)
            _MagnifyOpacity = value
        End Set
    End Property
    Public Property MagnifyCallsign() As Boolean
        Get
            Return _MagnifyCallsign
        End Get
        Set(ByVal value As Boolean)
            _MagnifyCallsign = value
        End Set
    End Property
    Public Property MagnifyForecolor() As Color
        Get
            Return _MagnifyForecolor
        End Get
        Set(ByVal value As Color)
            _MagnifyForecolor = value
        End Set
    End Property
    Public Property MagnifyBackcolor() As Color
        Get
            Return _MagnifyBackcolor
        End Get
        Set(ByVal value As Color)
            _MagnifyBackcolor = value
        End Set
    End Property

    Public Property FPLRevision() As String
        Get
            Return _FPLrevision
        End Get
        Set(ByVal value As String)
            _FPLrevision = value
        End Set
    End Property

    Public Property AlreadyPrinted() As Boolean
        Get
            Return _AlreadyPrinted
        End Get
        Set(ByVal value As Boolean)
            _AlreadyPrinted = value
            ' Repaint so OnPaint runs again after the flag changes.
            Invalidate()
        End Set
    End Property
    Public Property IsNewStrip() As Boolean
        Get
            Return _IsNewStrip
        End Get
        Set(ByVal value As Boolean)
            _IsNewStrip = value
            ' Repaint at once so the checkerboard band for new strips appears or disappears
            ' without waiting for another paint. RemoveTime has no such call, so its hatch shows
            ' only on the next repaint.
            Invalidate()
        End Set
    End Property
    Public Property RemoveTime() As DateTime
        Get
            Return _RemoveTime
        End Get
        Set(ByVal value As DateTime)
            _RemoveTime = value
        End Set
    End Property
    Public Property CallSign() As String
        Get
            Return _CallSign
        End Get
        Set(ByVal value As String)
            _CallSign = value
        End Set
    End Property
    Public Property StripSourcefile() As String
        Get
            Return _StripSourceFile
        End Get
        Set(ByVal value As String)
            _StripSourceFile = value
        End Set
    End Property
    Public Property BaseFolder() As String
        Get
            Return _BaseFolder
        End Get
        Set(ByVal value As String)
            _BaseFolder = value
        End Set
    End Property
    Public Property INIfile() As String
        Get
            Return _StripINIfile
        End Get
        Set(ByVal value As String)
            _StripINIfile = value
        End Set
    End Property
    Public Property DATfile() As String
        Get
            Return _StripDATfile
        End Get
        Set(ByVal value As String)
            _StripDATfile = value
        End Set
    End Property
    Public Property IMGfile() As String
        Get
            Return _StripIMGfile
        End Get
        Set(ByVal value As String)
            _StripIMGfile = value
        End Set
    End Property
    Public Property StripType() As String
        Get
            Return _StripType
        End Get
        Set(ByVal value As String)
            _StripType = value
        End Set
    End Property
#End Region

#Region "Override Events"
    ''' <summary>
    ''' Highlights the strip while the pointer is over it. A loaded strip inside a container takes
    ''' the parent's BackColor, or the parent's ForeColor when the parent is tagged "RACK". Without
    ''' an image or a parent it turns red. OnMouseLeave resets the colour to Transparent.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        Invalidate()
        If Image IsNot Nothing Then
            If Parent IsNot Nothing Then
                ' Tag is an Object compared late-bound with a string. A parent with no Tag
                ' therefore counts as not "RACK" and gives the BackColor branch.
                If Parent.Tag <> "RACK" Then
                    BackColor = Parent.BackColor
                Else
                    BackColor = Parent.ForeColor
                End If
            Else
                BackColor = Color.Red
            End If
        Else
            BackColor = Color.Red
        End If
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Invalidate()
        BackColor = Color.Transparent
        MyBase.OnMouseLeave(e)
    End Sub
    ''' <summary>
    ''' The base call comes first, so any DragOver handlers run before this code, and the Effect
    ''' they set is then overwritten below.
    ''' </summary>
    Protected Overrides Sub OnDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragOver(e)

        ' Strips inside a parent tagged "RACK" refuse every drop, whatever is being dragged.
        If Parent IsNot Nothing Then
            If Parent.Tag = "RACK" Then
                e.Effect = DragDropEffects.None
                Debug.Print("DragDropEffects.None")
                Return
            End If
        End If

        ' Another strip dragged over this one allows every effect. A plain bitmap allows only
        ' Move, and anything else is refused.
        If e.Data.GetData(GetType(myFlightStrip)) IsNot Nothing Then
            e.Effect = DragDropEffects.All
            Debug.Print("DragDropEffects.All")
        ElseIf e.Data.GetData(DataFormats.Bitmap) IsNot Nothing Then
            e.Effect = DragDropEffects.Move
            Debug.Print("DragDropEffects.Move")
        Else
            e.Effect = DragDropEffects.None
            Debug.Print("DragDropEffects.None")
        End If
    End Sub
    ''' <summary>
    ''' Uses the same colour choice as OnMouseEnter but without the "RACK" case, so a focused strip
    ''' always takes its parent's BackColor when it has both an image and a parent.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        If Image IsNot Nothing Then
            If Parent IsNot Nothing Then
                BackColor = Parent.BackColor
            Else
                BackColor = Color.Red
            End If
        Else
            BackColor = Color.Red
        End If
        Invalidate()
    End Sub
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        BackColor = Color.Transparent
        MyBase.OnLostFocus(e)
    End Sub
    ''' <summary>
    ''' Draws overlays after the base class has painted the image. A new strip gets a checkerboard
    ''' band at its right edge. Otherwise a set RemoveTime covers the strip with a diagonal cross
    ''' hatch. The magnified callsign is drawn last, over both.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim tmpRect As Rectangle = ClientRectangle
        Dim NewStripColor As Color

        ' Shrinking by 4 on each side keeps the overlays inside the border. A 200x50 client
        ' becomes (4,4,192,42).
        tmpRect.Inflate(-4, -4)

        If _IsNewStrip Then
            If Image IsNot Nothing Then
                If Parent IsNot Nothing Then
                    NewStripColor = Parent.BackColor
                Else
                    NewStripColor = Color.Red
                End If
            Else
                NewStripColor = Color.Red
            End If
            ' The band starts at 96% of the inset width and is 5% wide, with each value converted
            ' to Integer. For the 192-wide inset that gives X=184 (from 184.32) and Width=10 (from
            ' 9.6).
            tmpRect.X = tmpRect.Width * 0.96
            tmpRect.Width = tmpRect.Width * 0.05
            Dim myHatchBrush As New Drawing2D.HatchBrush( _
                Drawing2D.HatchStyle.LargeCheckerBoard, _
                NewStripColor, _
                Color.Transparent)
            e.Graphics.FillRectangle(myHatchBrush, tmpRect)

            myHatchBrush.Dispose()
        Else
            ' This branch runs only when the strip is not new, so the new-strip band takes
            ' precedence over the removal hatch.
            If Not _RemoveTime = Nothing Then
                Dim myHatchBrush As New Drawing2D.HatchBrush( _
                    Drawing2D.HatchStyle.DiagonalCross, _
                    Color.DarkGray, _
                    Color.Transparent)
                e.Graphics.FillRectangle(myHatchBrush, tmpRect)
                myHatchBrush.Dispose()
            End If
        End If

        ' DrawMagnifyRectangle
        If _MagnifyCallsign Then

            ' Centres a rectangle of MagnifySize percent on the client area. Each offset is half
            ' of the remaining percentage. With 200x50 and 60, the rectangle is (40,10,120,30).
            Dim myRectangle As New Drawing.Rectangle( _
                ClientSize.Width * (100 - MagnifySize) / 100 / 2, _
                ClientSize.Height * (100 - MagnifySize) / 100 / 2, _
                ClientSize.Width * _MagnifySize / 100, _
                ClientSize.Height * _MagnifySize / 100)

            Dim myMagnifyRectangle As New Drawing.Rectangle
            ' At 100 the text rectangle is shrunk by twice the padding, and the fill is that
            ' rectangle grown back by one padding. With padding 3 on 200x50, the text rectangle is
            ' (6,6,188,38) and the fill is (3,3,194,44). Below 100 the fill is grown by a tenth of
            ' the client size, so (40,10,120,30) becomes (20,5,160,40).
            If MagnifySize = 100 Then
                myRectangle.Inflate((0 - Padding.Left) * 2, (0 - Padding.Top) * 2)
                myMagnifyRectangle = myRectangle
                myMagnifyRectangle.Inflate(Padding.Left, Padding.Top)
            Else
                myMagnifyRectangle = myRectangle
                myMagnifyRectangle.Inflate(ClientSize.Width \ 10, ClientSize.Height \ 10)
            End If

            ' The font created here is replaced by the parent's font when there is a parent. The
            ' original is kept in myOwnFont so it can still be disposed at the end. Only the
            ' FontFamily of whichever font is chosen is used below.
            Dim MagnifyFont As New Font("Tahoma", myRectangle.Height / 2, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim myOwnFont As Font = MagnifyFont
            If Parent IsNot Nothing Then MagnifyFont = Parent.Font

            ' The fill uses MagnifyBackcolor with MagnifyOpacity as its alpha. The text path uses
            ' MagnifyForecolor at full opacity.
            Dim tmpForeColor As Color = _MagnifyBackcolor
            Dim tmpBackColor As Color = _MagnifyForecolor
            Dim MagnifyBackcolor As Color = Color.FromArgb(255 * _MagnifyOpacity / 100, tmpForeColor.R, tmpForeColor.G, tmpForeColor.B)

            Dim myMagnifyBrush As New SolidBrush(MagnifyBackcolor)
            e.Graphics.FillRectangle(myMagnifyBrush, myMagnifyRectangle)
            myMagnifyBrush.Dispose()
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim gp As New Drawing2D.GraphicsPath

            ' The path is built at the origin with the rectangle height as em size. Its real
            ' bounds are then measured, so the text's own size and position do not matter once the
            ' transform is applied.
            gp.AddString(CallSign, _
                         MagnifyFont.FontFamily, _
                         CInt(FontStyle.Bold), _
                         myRectangle.Height, _
                         New PointF(0, 0), _
                         sf)

            Dim box As RectangleF
            box = gp.GetBounds()

            ' These three points are the upper-left, upper-right and lower-left of the target
            ' rectangle. The matrix maps the path's bounding box onto them, which stretches the
            ' callsign to fill myRectangle whatever its length or aspect ratio.
            Dim obliquePoints() As PointF = {
                New PointF(myRectangle.Left, myRectangle.Top),
                New PointF(myRectangle.Right, myRectangle.Top),
                New PointF(myRectangle.Left, myRectangle.Bottom)
            }

            Dim myMatrix As New Drawing2D.Matrix(box, obliquePoints)
            ' Assigning Transform replaces the Graphics transform. ResetTransform after drawing
            ' stops the stretch from affecting later drawing in the same paint.
            e.Graphics.Transform = myMatrix

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim myPathBrush As New SolidBrush(tmpBackColor)
            Dim myPathPen As New Pen(tmpBackColor)
            e.Graphics.FillPath(myPathBrush, gp)
            e.Graphics.DrawPath(myPathPen, gp)
            e.Graphics.ResetTransform()

            gp.Dispose()
            sf.Dispose()
            myPathBrush.Dispose()
            myPathPen.Dispose()
            myMatrix.Dispose()
            myOwnFont.Dispose()
        End If

    End Sub
#End Region

#Region "Strip DAT/INI/IMG files"
    ''' <summary>
    ''' Renders the strip image in steps. It needs StripSourcefile to exist and returns silently if
    ''' it does not. It backs up the INI file, copies the skin image into a 24-bit bitmap, draws
    ''' each DAT record over it, and saves the bitmap as PNG to IMGfile. LoadImage must be called
    ''' afterwards for the control to show the new image.
    ''' </summary>
    Public Sub GenerateStripImageFromDatafile()
        Dim myGraphics As Graphics
        Dim myImageFile As Image
        Dim myGraphicsBitmap As Bitmap
        Dim sIniFilename As String
        Dim sDatafilename As String
        Dim sDatafileContents As String
        Dim sDatafileLines() As String
        Dim sImageFileFullName As String
        Dim sStripType As String = StripType
        Dim myKey() As String
        Dim myDatafileLine As String
        Dim iLine As Integer
        Dim sRecordValues() As String
        Dim sBordercolors() As String
        Dim i() As String

        Dim mySourcefileRectangle As Rectangle
        Dim myDatafileRectangle As Rectangle
        Dim myDatafileString As String

        Dim tmpString As String
        Dim tmpStringArray() As String
        Dim tmpFont As Font

        Dim tmpRectangle As Rectangle

        Dim tmpImageFilename As String
        Dim tmpImageDestinationPoint As Point
        Dim tmpwidth As Integer
        Dim tmpHeight As Integer
        Dim tmpImageFilePath As String
        Dim tmpBorderRectangle As Rectangle


        sDatafilename = Me.DATfile
        sIniFilename = Me.StripSourcefile
        With Me

            'STEP1: SAVE = BACKUP CURRENT INI FILE
            If Not FileExists(sIniFilename) Then ' IGNORE THIS ERROR
                Exit Sub
            End If

            ' The INI copy is made only once, so an existing INIfile is never overwritten by the
            ' source.
            If Not FileExists(.INIfile) Then
                FileCopy(sIniFilename, .INIfile)
            End If

            'STEP2: LOAD INI file = COPY INI FILE RESULT TO WORK FILE & SKIN BITMAP FROM WORKING BITMAP
            sImageFileFullName = GetDirectoryName(.StripSourcefile) & DirectorySeparatorChar & GetFileNameWithoutExtension(.StripSourcefile) & "." & sImageFormat

            myImageFile = Image.FromFile(sImageFileFullName)

            ' Drawing into a new 24bpp bitmap drops any alpha channel of the skin. The output is
            ' always fully opaque.
            myGraphicsBitmap = New Bitmap(myImageFile.Width, myImageFile.Height, Imaging.PixelFormat.Format24bppRgb)
            myGraphics = Graphics.FromImage(myGraphicsBitmap)

            With myGraphics
                .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                .DrawImage(myImageFile, _
                           New Rectangle(New Point(0, 0), New Size(myImageFile.Width, myImageFile.Height)), _
                           0, 0, myImageFile.Width, myImageFile.Height, GraphicsUnit.Pixel)

            End With

            'STEP3: IF DATA FILE EXISTS THEN LOAD DATAFILE TO WORK FILE
            If Not FileExists(sDatafilename) Then
                ' With no DAT file, the plain skin is saved as the strip image.
                myGraphicsBitmap.Save(IMGfile, Imaging.ImageFormat.Png)
                myImageFile.Dispose()
                myGraphicsBitmap.Dispose()
                myGraphics.Dispose()
                Exit Sub
            End If

            sDatafileContents = File.ReadAllText(sDatafilename)

            ' Splitting on the CR and LF characters separately leaves empty pieces between them.
            ' RemoveEmptyEntries drops those pieces together with blank lines, so either line
            ' ending works.
            sDatafileLines = sDatafileContents.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            For iLine = 0 To sDatafileLines.Count - 1
                myDatafileLine = sDatafileLines(iLine)
                ' Text layout:
                ' TYPE|(x,y,w,h)|font|(colour,oval,skew,horizontal,diagonalR,diagonalX)|text. Text
                ' is field 4 to the end of the line, so it may contain "|".
                myKey = myDatafileLine.Split("|")
                ' Record types are matched case-insensitively. Lines whose first field matches no
                ' Case, including lines without "|", are skipped.
                Select Case myKey(0).ToUpper
                    Case "TXT", "DATA"
                        ' Field 1 holds the target rectangle (x,y,w,h) despite the variable's
                        ' name. Parentheses are stripped before splitting on commas.
                        tmpString = myKey(1).Replace("(", "").Replace(")", "")
                        sBordercolors = tmpString.Split(",")
                        tmpString = myKey(2).Replace("(", "").Replace(")", "")
                        tmpFont = FontConverter.ConvertFromString(tmpString)
                        tmpString = myKey(3).Replace("(", "").Replace(")", "").Replace(" ", "")
                        tmpStringArray = tmpString.Split(",")

                        ' this little piece of black magic ensures that value is never null when looking up color values from array
                        Dim tmpValue() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                        tmpStringArray.CopyTo(tmpValue, 0)

                        myDatafileRectangle = New Rectangle( _
                            Val(sBordercolors(0)), Val(sBordercolors(1)), Val(sBordercolors(2)), Val(sBordercolors(3)))

                        ' Rejoins fields 4 onwards with "|". For example, "TXT|(10,5,80,20)|Arial,
                        ' 12pt|(0,1)|A|B" draws the text "A|B".
                        myDatafileString = String.Join("|", myKey, 4, myKey.Length - 4)

                        Dim tmpBrush As New SolidBrush(Color.FromArgb(Val(tmpValue(0))))
                        Dim tmpPen As New Pen(tmpBrush.Color, 2)
                        ' Border line width grows with the rectangle height as Height\35+2. A
                        ' height of 20 gives 2, and a height of 70 gives 4.
                        Dim tmpLinePen As New Pen(tmpBrush.Color, myDatafileRectangle.Height \ 35 + 2)
                        myGraphics.DrawString(myDatafileString, tmpFont, _
                                              tmpBrush, _
                                              myDatafileRectangle.X, myDatafileRectangle.Y)

                        mySourcefileRectangle = myDatafileRectangle
                        If Val(tmpValue(1)) <> 0 Then ' OvalBorder
                            tmpRectangle = mySourcefileRectangle
                            ' The ellipse is grown by an eighth of the width and a twelfth of the
                            ' height, so it surrounds the text. An 80x24 rectangle becomes a
                            ' 100x28 ellipse.
                            tmpRectangle.Inflate(myDatafileRectangle.Width \ 8, myDatafileRectangle.Height \ 12)
                            myGraphics.DrawEllipse(tmpPen, tmpRectangle)
                        End If
                        ' Two strokes meet at (Right - H\4, Top + H\2). One starts at the
                        ' top-right corner and the other at (Right - H\3, Top + H\6). With H=24,
                        ' they run from (Right,Top) and (Right-8,Top+4) to (Right-6,Top+12).
                        If Val(tmpValue(2)) <> 0 Then ' Skew
                            myGraphics.DrawLine(tmpLinePen, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width, myDatafileRectangle.Top, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width - myDatafileRectangle.Height \ 4, myDatafileRectangle.Height \ 2 + myDatafileRectangle.Top)

                            myGraphics.DrawLine(tmpLinePen, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width - myDatafileRectangle.Height \ 3, myDatafileRectangle.Top + myDatafileRectangle.Height \ 6, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width - myDatafileRectangle.Height \ 4, myDatafileRectangle.Height \ 2 + myDatafileRectangle.Top)
                        End If
                        If Val(tmpValue(3)) <> 0 Then ' HorizontalBorderSize
                            myGraphics.DrawLine(tmpLinePen, _
                                                myDatafileRectangle.Left, myDatafileRectangle.Top + myDatafileRectangle.Height \ 2, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width, myDatafileRectangle.Top + myDatafileRectangle.Height \ 2)
                        End If
                        ' Diagonal from the bottom-left to the top-right corner.
                        If Val(tmpValue(4)) <> 0 Then ' DiagonalRBorderSize
                            myGraphics.DrawLine(tmpLinePen, _
                                                myDatafileRectangle.Left, myDatafileRectangle.Top + myDatafileRectangle.Height, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width, myDatafileRectangle.Top)
                        End If
                        ' Draws the same diagonal as the previous flag plus the bottom-right to
                        ' top-left one, forming an X.
                        If Val(tmpValue(5)) <> 0 Then ' DiagonalXBorderSize
                            myGraphics.DrawLine(tmpLinePen, _
                                                myDatafileRectangle.Left, myDatafileRectangle.Top + myDatafileRectangle.Height, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width, myDatafileRectangle.Top)
                            myGraphics.DrawLine(tmpLinePen, _
                                                myDatafileRectangle.Left + myDatafileRectangle.Width, myDatafileRectangle.Top + myDatafileRectangle.Height, _
                                                myDatafileRectangle.Left, myDatafileRectangle.Top)
                        End If
                        tmpBrush.Dispose()
                        tmpPen.Dispose()
                        tmpLinePen.Dispose()
                        ' The font converted from field 2 is disposed along with the pens and
                        ' brush at the end of each record.
                        tmpFont.Dispose()
                    ' Field 1 is the destination rectangle, and field 2 is a file name looked up
                    ' in sImgFolder. The image is scaled into the given width and height. A
                    ' missing file draws nothing, but its borders are still drawn.
                    Case "IMG", "IMGDATA"
                        tmpImageFilename = myKey(1).Replace("(", "").Replace(")", "")
                        i = tmpImageFilename.Split(",")
                        tmpImageFilename = myKey(2)
                        tmpImageDestinationPoint = New Point(Val(i(0)), Val(i(1)))
                        tmpwidth = Val(i(2))
                        tmpHeight = Val(i(3))
                        tmpImageFilePath = sImgFolder & DirectorySeparatorChar & tmpImageFilename

                        If FileExists(tmpImageFilePath) Then
                            Dim tmpImage As Image = Image.FromFile(tmpImageFilePath)
                            myGraphics.DrawImage(tmpImage, tmpImageDestinationPoint.X, tmpImageDestinationPoint.Y, tmpwidth, tmpHeight)
                            tmpImage.Dispose()
                        End If

                        ' The optional field 3 uses the same colour-and-flags layout and border
                        ' geometry as the text records, applied to the image's rectangle.
                        If myKey.Count > 3 Then
                            ' Padded array also
                            tmpString = myKey(3).Replace("(", "").Replace(")", "").Replace(" ", "")
                            sRecordValues = tmpString.Split(",")
                            ' this little piece of black magic ensures that value is never null when looking up color values from array
                            Dim tmpValue() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            sRecordValues.CopyTo(tmpValue, 0)

                            tmpBorderRectangle = New Rectangle(Val(i(0)), Val(i(1)), Val(i(2)), Val(i(3)))
                            tmpRectangle = tmpBorderRectangle
                            Dim tmpPen As New Pen(Color.FromArgb(Val(tmpValue(0))), 2)
                            Dim tmpLinePen As New Pen(tmpPen.Color, tmpBorderRectangle.Height \ 35 + 2)
                            If Val(tmpValue(1)) <> 0 Then ' OvalBorder 
                                tmpRectangle.Inflate(tmpBorderRectangle.Width \ 8, tmpBorderRectangle.Height \ 12)
                                myGraphics.DrawEllipse(tmpPen, tmpRectangle)
                            End If
                            If Val(tmpValue(2)) <> 0 Then ' Skew 
                                myGraphics.DrawLine(tmpLinePen, _
                                                   tmpBorderRectangle.Left + tmpBorderRectangle.Width, tmpBorderRectangle.Top, _
                                                   tmpBorderRectangle.Left + tmpBorderRectangle.Width - tmpBorderRectangle.Height \ 4, tmpBorderRectangle.Height \ 2 + tmpBorderRectangle.Top)

                                myGraphics.DrawLine(tmpLinePen, _
                                                    tmpBorderRectangle.Left + tmpBorderRectangle.Width - tmpBorderRectangle.Height \ 3, tmpBorderRectangle.Top + tmpBorderRectangle.Height \ 6, _
                                                    tmpBorderRectangle.Left + tmpBorderRectangle.Width - tmpBorderRectangle.Height \ 4, tmpBorderRectangle.Height \ 2 + tmpBorderRectangle.Top)
                            End If
                            If Val(tmpValue(3)) <> 0 Then ' HorizontalBorderSize 
                                myGraphics.DrawLine(tmpLinePen, _
                                                    tmpBorderRectangle.Left, tmpBorderRectangle.Top + tmpBorderRectangle.Height \ 2, _
                                                    tmpBorderRectangle.Left + tmpBorderRectangle.Width, tmpBorderRectangle.Top + tmpBorderRectangle.Height \ 2)
                            End If
                            If Val(tmpValue(4)) <> 0 Then ' DiagonalRBorderSize 
                                myGraphics.DrawLine(tmpLinePen, _
                                                    tmpBorderRectangle.Left, tmpBorderRectangle.Top + tmpBorderRectangle.Height, _
                                                    tmpBorderRectangle.Left + tmpBorderRectangle.Width, tmpBorderRectangle.Top)
                            End If
                            If Val(tmpValue(5)) <> 0 Then ' DiagonalXBorderSize 
                                myGraphics.DrawLine(tmpLinePen, _
                                                    tmpBorderRectangle.Left, tmpBorderRectangle.Top + tmpBorderRectangle.Height, _
                                                    tmpBorderRectangle.Left + tmpBorderRectangle.Width, tmpBorderRectangle.Top)
                                myGraphics.DrawLine(tmpLinePen, _
                                                    tmpBorderRectangle.Left + tmpBorderRectangle.Width, tmpBorderRectangle.Top + tmpBorderRectangle.Height, _
                                                    tmpBorderRectangle.Left, tmpBorderRectangle.Top)
                            End If
                            tmpPen.Dispose()
                            tmpLinePen.Dispose()
                        End If
                    ' The string range matches any key that sorts between the bare prefix and the
                    ' prefix followed by "ZZZZZZ", such as "@MAGNIFIER_BACKCOLOR=-16777216". Val
                    ' then reads the number after "=" as a packed ARGB value.
                    Case "@MAGNIFIER_BACKCOLOR=" To "@MAGNIFIER_BACKCOLOR=ZZZZZZ"
                        MagnifyBackcolor = Color.FromArgb(Val(myKey(0).ToUpper.Trim.Replace("@MAGNIFIER_BACKCOLOR=", "")))
                    Case "@MAGNIFIER_FORECOLOR=" To "@MAGNIFIER_FORECOLOR=ZZZZZZ"
                        MagnifyForecolor = Color.FromArgb(Val(myKey(0).ToUpper.Trim.Replace("@MAGNIFIER_FORECOLOR=", "")))
                End Select
            Next iLine

            ' Saved as PNG data whatever extension IMGfile has. The skin image is disposed only
            ' after this, because it was opened with Image.FromFile.
            myGraphicsBitmap.Save(IMGfile, Imaging.ImageFormat.Png)
            myGraphicsBitmap.Dispose()
            myImageFile.Dispose()
            myGraphics.Dispose()

        End With
    End Sub
    ''' <summary>
    ''' Loads IMGfile into Image, resized to stripW by stripH. A missing file or any exception
    ''' leaves the current Image unchanged, because the Catch is empty.
    ''' </summary>
    Public Sub LoadImage()
        Dim tmpFilename As String

        Try
            tmpFilename = IMGfile

            If FileExists(tmpFilename) Then ' IGNORE THIS ERROR
                Dim myImageStream As FileStream
                Dim myImage As Image
                myImageStream = New FileStream(tmpFilename, FileMode.Open, FileAccess.Read)
                myImage = Image.FromStream(myImageStream)
                Image = ResizeImage(myImage, New Size(stripW, stripH), True)
                ' The source image is disposed before its stream is closed, because an image
                ' created by Image.FromStream needs its stream while it is in use.
                myImage.Dispose()
                myImageStream.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Derives every file path from one full name. For example, "strips\ABC123.x" gives
    ''' "strips\ABC123.DAT", "strips\ABC123.INI" and "strips\ABC123." &amp; sImageFormat, and the
    ''' control's Name becomes the full name given.
    ''' </summary>
    Public Sub SetName(ByVal sFullName As String)
        Dim n As String = GetFileNameWithoutExtension(sFullName)
        _BaseFolder = GetDirectoryName(sFullName)
        _StripDATfile = _BaseFolder & System.IO.Path.DirectorySeparatorChar & GetFileNameWithoutExtension(sFullName) & ".DAT"
        _StripINIfile = _BaseFolder & System.IO.Path.DirectorySeparatorChar & GetFileNameWithoutExtension(sFullName) & ".INI"
        _StripIMGfile = _BaseFolder & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileNameWithoutExtension(sFullName) & "." & sImageFormat
        Name = sFullName
    End Sub
    Public Sub RemoveFiles()
        ' Each delete is attempted even if an earlier one fails or its file is missing.
        On Error Resume Next
        My.Computer.FileSystem.DeleteFile(_StripDATfile)
        My.Computer.FileSystem.DeleteFile(_StripINIfile)
        My.Computer.FileSystem.DeleteFile(_StripIMGfile)
    End Sub
    ''' <summary>
    ''' Moves the three files into the destination folder, in DAT, INI, image order. File.Move
    ''' throws if a source is missing or a target already exists. The files already moved then stay
    ''' moved, and SetName is not reached.
    ''' </summary>
    Public Sub MoveStrip(ByVal sDestination As Object)
        Dim tmpName As String

        tmpName = sDestination & DirectorySeparatorChar & GetFileName(_StripIMGfile)
        File.Move(_StripDATfile, sDestination & DirectorySeparatorChar & GetFileName(_StripDATfile))
        File.Move(_StripINIfile, sDestination & DirectorySeparatorChar & GetFileName(_StripINIfile))
        File.Move(_StripIMGfile, sDestination & DirectorySeparatorChar & GetFileName(_StripIMGfile))

        ' Passing the new image path through SetName re-derives all three paths and the Name in
        ' the destination folder.
        SetName(tmpName)

    End Sub
#End Region

#Region "New()"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class
