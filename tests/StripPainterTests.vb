''' <summary>
''' Paints on a 60 x 30 yellow strip in frmStripPainter by raising mouse events on picCanvas and
''' clicking toolbar buttons, then reads the saved PNG back pixel by pixel. Drag sends a down, a
''' single move and an up, so each shape runs straight from the first point to the second.
''' </summary>
Public Class StripPainterTests

    Private Sub Mouse(canvas As PictureBox, what As String, x As Integer, y As Integer)
        Raise(canvas, "Mouse" & what, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' No points are sent between the two ends, so the painter sees only the start and end of the
    ''' stroke.
    ''' </summary>
    Private Sub Drag(canvas As PictureBox, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Mouse(canvas, "Down", x1, y1)
        Mouse(canvas, "Move", x2, y2)
        Mouse(canvas, "Up", x2, y2)
    End Sub

    <Fact>
    Public Sub DrawsALineAndARectangleAndSavesThemIntoTheStripImage()
        Dim image As String = Path.Combine(NewTempFolder(), "DEP.png")
        Using bmp As New Bitmap(60, 30)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Yellow)
            End Using
            bmp.Save(image, Imaging.ImageFormat.Png)
        End Using

        Using f As New frmStripPainter
            f.EditStrip(Path.GetDirectoryName(image), image)
            f.Show()
            ' A right click with no shape being drawn leaves the strip as it is.
            Raise(f.picCanvas, "MouseDown", New MouseEventArgs(MouseButtons.Right, 1, 30, 15, 0))
            ' A line 3 wide, then a white rectangle over its right half.
            f.btnLine.PerformClick()
            Drag(f.picCanvas, 5, 10, 50, 10)
            ' The thickness is chosen after the line is drawn, and the pixels checked at y 9 and
            ' 11 show it still took effect on that line.
            f.btnLineThick3.PerformClick()
            f.btnRectangle.PerformClick()
            ' The drag runs from the bottom-right corner to the top-left, and the checks below
            ' still expect a filled inside at (40,20).
            Drag(f.picCanvas, 55, 25, 30, 5)
            ' The pointer picks the line again, which then goes in front of the rectangle.
            Mouse(f.picCanvas, "Down", 15, 11)
            f.btnBringToFront.PerformClick()
            f.btnSave.PerformClick()
        End Using

        Using saved As New Bitmap(image)
            Assert.Equal(New Size(60, 30), saved.Size)
            ' (15,9) and (40,11) are one pixel either side of the line at y 10, and (40,11) lies
            ' inside the rectangle, so black there means the line was drawn in front of it.
            Assert.Equal(Color.Black.ToArgb, saved.GetPixel(15, 9).ToArgb)
            Assert.Equal(Color.Black.ToArgb, saved.GetPixel(40, 11).ToArgb)
            Assert.Equal(Color.White.ToArgb, saved.GetPixel(40, 20).ToArgb)
            Assert.Equal(Color.Black.ToArgb, saved.GetPixel(55, 15).ToArgb)
            ' (15,20) lies under neither shape, so it keeps the strip's yellow.
            Assert.Equal(Color.Yellow.ToArgb, saved.GetPixel(15, 20).ToArgb)
        End Using
    End Sub

End Class
