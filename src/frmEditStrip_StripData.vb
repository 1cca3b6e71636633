' Turns the strip editor's layout into a text data file and turns that file back into a PNG strip
' image. SaveStripData writes one pipe-delimited line per draggable picture box and then one per
' draggable label: a keyword, the bounds, an image name or font, then a bracketed group of colour
' and mark flags, and for labels the text. GenerateStripImageFromDatafile copies the strip-type
' skeleton image, replays each line from the data file onto it in file order, and saves the result
' to the strip's image file. Separate helpers map ARGB values to known colour names, read the
' waypoint or flight level from the manager form's IvAc link, and handle the toolbar buttons.
Partial Public Class frmEditStrip
    Inherits Form


    ''' <summary>
    ''' Overwrites CurrentStrip.DATfile with every picture-box line first and then every label line,
    ''' so when the file is replayed, labels are painted over images.
    ''' </summary>
    Public Sub SaveStripData(ByRef CurrentStrip As myFlightStrip)
        Dim StripType As String = CurrentStrip.StripType
        Dim DataFile As String = CurrentStrip.DATfile
        ' generate a datafile based on the graphical setup of pim's
        Dim openStrip As New Text.StringBuilder
        ' The prefix choice below is the only use of DataOrigin in the saved line; its value
        ' itself is not written.
        For Each pim As myDragResizePictureBox In Me.Controls.OfType (Of myDragResizePictureBox)()
            Dim gp As myDragResizePictureBox = pim
            Dim imgdat As New Text.StringBuilder
            With imgdat
                ' if the picturebox holds an image that depends on runtime data, 
                ' we put 'IMGDATA' as a keyword before the rectangle dimensions
                ' and include the DataOrigin variable, to allow runtime data
                ' to replace the standard 'sourceObj' values
                If gp.DataOrigin <> "" Then
                    .Append("IMGDATA|")
                Else
                    .Append("IMG|")
                End If
                ' Bounds are in form coordinates. For example, Top 80 with a pbstripDelta of 30 is
                ' stored as 50, the offset on the skeleton image.
                Dim gr As Rectangle = gp.Bounds
                ' subtract strip toolbar height to get 'strip' relative coordinates
                .Append("(" & gr.Left & "," & gr.Top - pbstripDelta & "," & gr.Width & "," & gr.Height & ")|")
                ' SourceObj is read back as field 2 and joined to sImgFolder to locate the image
                ' file to draw.
                .Append(gp.SourceObj & "|")
                .Append("(")
                ' The flag group is read positionally: 0 colour, 1 circle, 2 check mark, 3
                ' strikeout, 4 diagonal strikeout, 5 cross. For images the colour is always
                ' Color.Black, so image marks are drawn in black.
                .Append(Color.Black.ToArgb & ",")
                .Append(IIf(gp.WithCircle, "1", "0") & ",")
                .Append(IIf(gp.WithCheckMark, "1", "0") & ",")
                .Append(IIf(gp.WithStrikeout, "1", "0") & ",")
                .Append(IIf(gp.WithDiagonalStrikeout, "1", "0") & ",")
                .Append(IIf(gp.WithCross, "1", "0") & ",")
                ' Scope, Content and Attributes are quoted only when non-empty and follow the
                ' flags; the reader uses indexes 0 to 5 only, so these fields are saved but never
                ' drawn.
                .Append(IIf(gp.Scope = "", "", """" & gp.Scope & """") & ",")
                .Append(IIf(gp.Content = "", "", """" & gp.Content & """") & ",")
                .Append(IIf(gp.Attributes = "", "", """" & gp.Attributes & """") & ",")
                .Append(")|")
            End With
            ' AppendLine ends each record with Environment.NewLine, which the reader splits on.
            openStrip.Append(imgdat.ToString).AppendLine()
        Next
        For Each lbl As Object In Me.Controls.OfType (Of myDragLabel)()
            Dim lb As myDragLabel = lbl
            Dim txtdat As New Text.StringBuilder
            With txtdat
                If lb.DataOrigin <> "" Then
                    .Append("DATA|")
                Else
                    .Append("TXT|")
                End If
                Dim lr As Rectangle = lbl.Bounds
                ' subtract strip toolbar height to get 'strip' relative coordinates
                .Append("(" & lr.Left & "," & lr.Top - pbstripDelta & "," & lr.Width & "," & lr.Height & ")|")
                ' The converter's string, such as the sample shown in the reader, is wrapped in
                ' brackets; the reader strips every bracket from this field before converting it
                ' back.
                .Append("(" & FontConverter.ConvertToString(lb.Font) & ")|")
                .Append("(")
                .Append(lb.ForeColor.ToArgb & ",")
                .Append(IIf(lb.WithCircle, "1", "0") & ",")
                .Append(IIf(lb.WithCheckMark, "1", "0") & ",")
                .Append(IIf(lb.WithStrikeout, "1", "0") & ",")
                .Append(IIf(lb.WithDiagonalStrikeout, "1", "0") & ",")
                .Append(IIf(lb.WithCross, "1", "0") & ",")
                .Append(IIf(lb.Scope = "", "", """" & lb.Scope & """") & ",")
                .Append(IIf(lb.Content = "", "", """" & lb.Content & """") & ",")
                .Append(IIf(lb.Attributes = "", "", """" & lb.Attributes & """") & ",")
                .Append(")|")
                ' Text is written last and unquoted; the reader rejoins fields 4 and onward with
                ' "|", so text containing pipes survives the round trip.
                .Append(lb.Text)
            End With
            openStrip.Append(txtdat.ToString).AppendLine()
        Next
        IO.File.WriteAllText(DataFile, openStrip.ToString)
    End Sub

    ''' <summary>
    ''' Builds CurrentStrip.IMGfile from the skeleton image for the strip type, overlaid with every
    ''' TXT, DATA, IMG or IMGDATA line in the data file; other keywords are skipped.
    ''' </summary>
    Public Sub GenerateStripImageFromDatafile(ByRef CurrentStrip As myFlightStrip)
        Dim StripType As String = CurrentStrip.StripType
        Dim DatFile As String = CurrentStrip.DATfile
        ' Skeleton path is sSessionPath, then Strips, then the strip type with sImageFormat as its
        ' extension, passed through NameOnDisk.
        Dim SkeletonFile As String = NameOnDisk(sSessionPath & IO.Path.DirectorySeparatorChar & "Strips" & IO.Path.DirectorySeparatorChar & StripType & "." & sImageFormat)
        If FileExists(SkeletonFile) = False Then
            ' just in case when the form is loaded while the skeleton still was not completely read
            ' because this subroutine is called before the loadcompleted event is raised
            Exit Sub
        End If
        Dim skeletonStrip As Image = Image.FromFile(SkeletonFile)
        ' Drawing into a new bitmap lets the skeleton be disposed at once; Image.FromFile keeps
        ' the source file locked until disposal. The 24bpp format has no alpha channel, so
        ' skeleton transparency is not kept.
        Dim importedStrip As New Bitmap (skeletonStrip.Width, skeletonStrip.Height, Imaging.PixelFormat.Format24bppRgb)
        Dim stripGraphics As Graphics = Graphics.FromImage(importedStrip)
        With stripGraphics
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            ' Copies the skeleton 1:1 in pixels, so stored coordinates map directly onto it.
            .DrawImage(skeletonStrip, New Rectangle(New Point(0, 0), New Size(skeletonStrip.Width, skeletonStrip.Height)), 0, 0, skeletonStrip.Width, skeletonStrip.Height, GraphicsUnit.Pixel)
        End With
        skeletonStrip.Dispose()
        ' Without a data file, the saved image is just the copied skeleton.
        If FileExists(DatFile) = False Then
            importedStrip.Save(CurrentStrip.IMGfile, Drawing.Imaging.ImageFormat.Png)
            skeletonStrip.Dispose()
            importedStrip.Dispose()
            stripGraphics.Dispose()
            Exit Sub
        End If
        Dim MyData As String = IO.File.ReadAllText(DatFile)
        ' Splitting on CR and LF as separate characters with RemoveEmptyEntries drops the empty
        ' piece between CR and LF, and any blank lines.
        Dim myStripStrings() As String = MyData.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        For li As Integer = 0 To myStripStrings.Count - 1
            Dim argString As String = myStripStrings(li)
            ' Fields: 0 keyword, 1 bounds, 2 font or image name, 3 flag group, 4 onward text.
            Dim sStripComponents() As String = argString.Split("|"c)
            ' ToUpper makes the keyword match case-insensitive.
            Select Case sStripComponents(0).ToUpper
                Case "TXT", "DATA"
                    ' this part describes a text component and generates a GDI+ text
                    Dim StringLocation As String = sStripComponents(1).Replace("(", "").Replace(")", "")
                    ' (221.4197,60.22344,71.14016,18.8475)
                    Dim StringLocationCoordinates() As String = StringLocation.Split(","c)
                    Dim StringFont As String = sStripComponents(2).Replace("(", "").Replace(")", "")
                    ' [Font: Name=Eurostile LT Std, Size=11,Units=3, GdiCharSet=0, GdiVerticalFont=False]
                    Dim sMyFont As Font = CType(FontConverter.ConvertFromString(StringFont), Font)
                    ' Spaces are removed so that Val reads each flag cleanly; this also alters the
                    ' quoted fields, but only indexes 0 to 5 are used.
                    Dim StringStyle As String = sStripComponents(3).Replace("(", "").Replace(")", "").Replace(" ", "")
                    Dim StringAttributes() As String = StringStyle.Split(","c)
                    ' The 20 empty slots pad short groups; a missing flag stays "", and Val("") is
                    ' 0, so that mark is off.
                    Dim sAttributesArray() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                    StringAttributes.CopyTo(sAttributesArray, 0)
                    ' Val accepts decimal text like the sample above, and each Double is rounded
                    ' to an Integer for the rectangle.
                    Dim txtRec As New Rectangle (Val(StringLocationCoordinates(0)), Val(StringLocationCoordinates(1)), Val(StringLocationCoordinates(2)), Val(StringLocationCoordinates(3)))
                    Dim tRec = txtRec
                    ' draw components in correct sequence: 
                    ' from the botton up, from left to right
                    Using txtBrush As New SolidBrush(color.FromArgb(Val(sAttributesArray(0))))
                        ' Text is placed at the rectangle's top-left with no clipping, so its
                        ' stored width and height only size the marks below.
                        stripGraphics.DrawString(String.Join("|", sStripComponents, 4, sStripComponents.Length - 4), sMyFont, txtBrush, txtRec.X, txtRec.Y)
                    End Using
                    sMyFont.Dispose()
                    ' Any non-zero flag value, such as the saved "1", enables the mark.
                    If Val(sAttributesArray(1)) Then
                        Dim cRec As Rectangle = tRec
                        ' Inflate grows each side by a quarter-step. For example, an 80x24 box at
                        ' (100,40) inflates by (10,2) to (90,38,100,28), so the ellipse surrounds
                        ' the text.
                        cRec.Inflate(txtRec.Width \ 8, txtRec.Height \ 12)
                        Using circlePen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), 2.0F)
                            stripGraphics.DrawEllipse(circlePen, cRec)
                        End Using
                    End If
                    If Val(sAttributesArray(2)) Then
                        ' Pen width grows with height: 24 px gives 0+2=2, and 70 px gives 4.
                        Dim xs As Integer = tRec.Height \ 35 + 2
                        Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                            ' The check mark meets at (Right-H/4, Top+H/2): the long stroke comes
                            ' from the top-right corner, the short one from (Right-H/3, Top+H/6).
                            ' For a Right of 180, Top 40 and H 24, the strokes run from (180,40)
                            ' and (172,44) to (174,52).
                            stripGraphics.DrawLine(markPen, txtRec.Left + txtRec.Width, txtRec.Top, txtRec.Left + txtRec.Width - txtRec.Height \ 4, txtRec.Height \ 2 + txtRec.Top)
                            stripGraphics.DrawLine(markPen, txtRec.Left + txtRec.Width - txtRec.Height \ 3, txtRec.Top + txtRec.Height \ 6, txtRec.Left + txtRec.Width - txtRec.Height \ 4, txtRec.Height \ 2 + txtRec.Top)
                        End Using
                    End If
                    If Val(sAttributesArray(3)) Then
                        Dim xs As Integer = tRec.Height \ 35 + 2
                        Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                            ' Horizontal line through the vertical middle of the box.
                            stripGraphics.DrawLine(markPen, txtRec.Left, txtRec.Top + txtRec.Height \ 2, txtRec.Left + txtRec.Width, txtRec.Top + txtRec.Height \ 2)
                        End Using
                    End If
                    If Val(sAttributesArray(4)) Then
                        Dim xs As Integer = tRec.Height \ 35 + 2
                        Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                            ' Single diagonal from bottom-left to top-right.
                            stripGraphics.DrawLine(markPen, txtRec.Left, txtRec.Top + txtRec.Height, txtRec.Left + txtRec.Width, txtRec.Top)
                        End Using
                    End If
                    If Val(sAttributesArray(5)) Then
                        Dim xs As Integer = tRec.Height \ 35 + 2
                        Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                            ' The cross is the same diagonal plus the opposite one from
                            ' bottom-right to top-left.
                            stripGraphics.DrawLine(markPen, txtRec.Left, txtRec.Top + txtRec.Height, txtRec.Left + txtRec.Width, txtRec.Top)
                            stripGraphics.DrawLine(markPen, txtRec.Left + txtRec.Width, txtRec.Top + txtRec.Height, txtRec.Left, txtRec.Top)
                        End Using
                    End If
                Case Else ' no case.. do not know if it is worth periodically extend the strip vocabulary
                    ' Only IMG and IMGDATA are drawn here; any other keyword falls through without
                    ' effect.
                    If sStripComponents(0).ToUpper = "IMG" OrElse sStripComponents(0).ToUpper = "IMGDATA" Then
                        Dim Imagelocation As String = sStripComponents(1).Replace("(", "").Replace(")", "")
                        Dim ImageLocationCoordinates() As String = Imagelocation.Split(","c)
                        ' The variable is reused: it now holds the image file name from field 2.
                        Imagelocation = sStripComponents(2)
                        Dim TargetPoint As New Point(Val(ImageLocationCoordinates(0)), Val(ImageLocationCoordinates(1)))
                        Dim TargetWidth As Integer = Val(ImageLocationCoordinates(2))
                        Dim TargetHeight As Integer = Val(ImageLocationCoordinates(3))
                        Dim ImageToLoad As String = sImgFolder & IO.Path.DirectorySeparatorChar & Imagelocation
                        ' A missing image file is skipped silently; the marks below are still
                        ' drawn at its bounds.
                        If FileExists(ImageToLoad) = True Then
                            Dim myImage As Image = Image.FromFile(ImageToLoad)
                            ' Scales the image to the stored width and height.
                            stripGraphics.DrawImage(myImage, TargetPoint.X, TargetPoint.Y, TargetWidth, TargetHeight)
                            ' Disposing releases the file lock taken by Image.FromFile.
                            myImage.Dispose()
                            myImage = Nothing
                        End If
                        ' A line with only keyword, bounds and name draws the image without marks.
                        If sStripComponents.Count > 3 Then
                            Imagelocation = sStripComponents(3).Replace("(", "").Replace(")", "").Replace(" ", "")
                            Dim sStringAttributes() As String = Imagelocation.Split(","c)
                            Dim sAttributesArray() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            sStringAttributes.CopyTo(sAttributesArray, 0)
                            ' Uses the same mark geometry as the text branch, applied to the image
                            ' bounds.
                            Dim imgRec As New Rectangle (Val(ImageLocationCoordinates(0)), Val(ImageLocationCoordinates(1)), Val(ImageLocationCoordinates(2)), Val(ImageLocationCoordinates(3)))
                            Dim tRec = imgRec
                            If Val(sAttributesArray(1)) Then
                                Dim cRec As Rectangle = tRec
                                cRec.Inflate(imgRec.Width \ 8, imgRec.Height \ 12)
                                Using circlePen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), 2.0F)
                                    stripGraphics.DrawEllipse(circlePen, cRec)
                                End Using
                            End If
                            If Val(sAttributesArray(2)) Then
                                Dim xs As Integer = imgRec.Height \ 35 + 2
                                Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                                    stripGraphics.DrawLine(markPen, imgRec.Left + imgRec.Width, imgRec.Top, imgRec.Left + imgRec.Width - imgRec.Height \ 4, imgRec.Height \ 2 + imgRec.Top)
                                    stripGraphics.DrawLine(markPen, imgRec.Left + imgRec.Width - imgRec.Height \ 3, imgRec.Top + imgRec.Height \ 6, imgRec.Left + imgRec.Width - imgRec.Height \ 4, imgRec.Height \ 2 + imgRec.Top)
                                End Using
                            End If
                            If Val(sAttributesArray(3)) Then
                                Dim xs As Integer = imgRec.Height \ 35 + 2
                                Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                                    stripGraphics.DrawLine(markPen, imgRec.Left, imgRec.Top + imgRec.Height \ 2, imgRec.Left + imgRec.Width, imgRec.Top + imgRec.Height \ 2)
                                End Using
                            End If
                            If Val(sAttributesArray(4)) Then
                                Dim xs As Integer = imgRec.Height \ 35 + 2
                                Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                                    stripGraphics.DrawLine(markPen, imgRec.Left, imgRec.Top + imgRec.Height, imgRec.Left + imgRec.Width, imgRec.Top)
                                End Using
                            End If
                            If Val(sAttributesArray(5)) Then
                                Dim xs As Integer = imgRec.Height \ 35 + 2
                                Using markPen As New Pen(Color.FromArgb(Val(sAttributesArray(0))), xs)
                                    stripGraphics.DrawLine(markPen, imgRec.Left, imgRec.Top + imgRec.Height, imgRec.Left + imgRec.Width, imgRec.Top)
                                    stripGraphics.DrawLine(markPen, imgRec.Left + imgRec.Width, imgRec.Top + imgRec.Height, imgRec.Left, imgRec.Top)
                                End Using
                            End If
                        End If
                    End If
            End Select
        Next
        ' Always encoded as PNG, whatever extension IMGfile has.
        importedStrip.Save(CurrentStrip.IMGfile, Drawing.Imaging.ImageFormat.Png)
        importedStrip.Dispose()
        stripGraphics.Dispose()
    End Sub

    '////////////////////////////////////////////////////////////////////////
    ' Get the list of colors from the Color class as a Hashtable 
    '////////////////////////////////////////////////////////////////////////
    '''<summary>
    ''' Create a Hashtable containing the Colors from the Color 
    ''' class as Int32 ARGB values corresponding with the KnownColor.
    '''</summary>
    Private Function BuildKnownColorsHashtable() As Hashtable 
      
      ' Maps ARGB to the KnownColor name, skipping system colours. When two names share an ARGB,
      ' such as Aqua and Cyan, the first in enum order is kept and the duplicate Add is swallowed.
      Dim colorValues As Array = [Enum].GetValues(GetType(KnownColor))
      Dim knownColors As New Hashtable(colorValues.Length)
      
      For Each colorValue As Object In colorValues
         Try
             Dim enumColor As KnownColor = CType(colorValue, KnownColor)
             Dim dotNetColor As Color = Color.FromKnownColor(enumColor)
            
             Dim argb As Int32 = dotNetColor.ToArgb() 
             Dim sColor As String = enumColor.ToString()
            
             If Not dotNetColor.IsSystemColor Then
                 ' System Colors Key  white and black are duplicated
                 Try
                     knownColors.Add(argb, sColor)
                 Catch ex As ArgumentException
                 End Try
             End If
         Catch ex As InvalidCastException
         End Try
      Next colorValue
      
      return knownColors
      
    End Function 'BuildKnownColorsHashtable

    '''<summary>
    ''' Get the friendly name if any of a given ARGB
    ''' </summary>
    '''<param name="argb">ARGB value to evaluate</param>
    '''<param name="friendlyName">Return value containing  friendly name</param>
    '''<returns>True if known; False if not known</returns>
    Public Function GetColorFriendlyName( argb As Int32 , ByRef friendlyName As String ) As Boolean 
      Dim known As Boolean = True 
      ' On a miss the result is False and friendlyName is set to "", so callers always receive a
      ' string.
      If knownColorsHashtable.ContainsKey(argb) Then 
          Dim color_friendly_name As Object = knownColorsHashtable(argb)
          friendlyName = Convert.ToString(color_friendly_name)
        Else 
            known = False
            friendlyName = ""
        End If 
      Return known
    End Function 'GetColorFriendlyName(Int32, String&)

    ''' <summary>
    ''' Returns the next waypoint of the traffic selected in the manager's IvAc link, refreshing it
    ''' first. It returns "" when no manager form is open, IvAc is Nothing, or FlightLevel is
    ''' Nothing, even if a waypoint is present.
    ''' </summary>
    Private Function GetIvAcWaypoint() As String
        Dim frmM As frmManager
        Dim IvAcNextWaypoint As String = ""
        Dim ivData As New InterfaceIvAc.InOutData
        frmM = CType(thisManager, frmManager)
        If frmM Is Nothing Then Return ""
        If IsNothing(frmM.IvAc) Then Return ""
        frmM.IvAc.RefreshData()
        ivData = frmM.IvAc.SelectedTraffic("")
        If ivData.FlightLevel Is Nothing Then Return ""
        IvAcNextWaypoint = ivData.Waypoint
        frmM = Nothing
        Return IvAcNextWaypoint
    End Function

    Private Function GetIvAcFL() As String
        Dim frmM As frmManager
        Dim IvAcFL As String = ""
        Dim ivData As New InterfaceIvAc.InOutData
        frmM = CType(thisManager, frmManager)
        If frmM Is Nothing Then Return ""
        If IsNothing(frmM.IvAc) Then Return ""
        frmM.IvAc.RefreshData()
        ivData = frmM.IvAc.SelectedTraffic("")
        If ivData.FlightLevel Is Nothing Then Return ""
        ' Val stops at the first non-numeric character: "350" gives "350", "350abc" gives "350",
        ' and "FL350" gives "0".
        IvAcFL = Val(ivData.FlightLevel).ToString
        Return IvAcFL
    End Function

    ''' <summary>
    ''' Looks up the manager by its form Name among open forms and returns the first match, or
    ''' Nothing.
    ''' </summary>
    Private Function thisManager() As Form
        For Each frmm As Form In Application.OpenForms
            If frmm.Name.Equals ("frmManager") Then
                Return frmm
            End If
        Next
        Return Nothing
    End Function

    Private Sub tbrRemoveStrip_Click(sender As Object, e As System.EventArgs) Handles tbrRemoveStrip.Click
        Dim frmM As frmManager
        frmM = CType(thisManager, frmManager)
        If frmM Is Nothing Then Exit Sub
        ' Removal is delegated to the manager using this editor's ManagerStrip; nothing happens if
        ' no manager is open.
        frmM.RemoveStrip (ManagerStrip)
    End Sub

    Private Sub tbrClose_Click(sender As System.Object, e As System.EventArgs) Handles tbrClose.Click
        Me.Close()
    End Sub

    Private Sub tbrClose_MouseHover(sender As Object, e As System.EventArgs) Handles tbrClose.MouseHover
        ' Hovering over the close button gives this form focus.
        Me.Focus()
    End Sub

End Class
