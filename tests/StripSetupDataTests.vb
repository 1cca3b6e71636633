Public Class StripSetupDataTests

    Private Sub Mouse(target As Control, what As String, button As MouseButtons, x As Integer, y As Integer)
        Raise(target, "Mouse" & what, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    <Fact>
    Public Sub AddsMovesAndEditsFieldsAndSavesThemAsPlacedOnTheStrip()
        StartInTempAppData()
        Dim folder As String = NewTempFolder()
        Using bmp As New Bitmap(400, 60)
            bmp.Save(Path.Combine(folder, "DEP.png"), Imaging.ImageFormat.Png)
        End Using
        Dim data As String = Path.Combine(folder, "DEP.tmp")
        File.WriteAllLines(data, {"@ROUTE_BREAK=30", "DATA|(10,5,44,17)|(Tahoma, 10pt)|(-16777216,0,0,0,0,0,,,,)|%CSIGN%",
                                  "TXT|(100,30,40,17)|(Tahoma, 10pt)|(-16777216,1,0,1,0,0,,,,)|RWY", "IMG|(300,5,20,20)|ARROW|(0,0,0,0,0,,,,)"})

        Using f As New frmStripSetupData
            f.ShowStrip(folder, "DEP.tmp")
            f.Show()
            ' The window follows the mouse for the whole drag of its tool strip.
            Dim before As Point = f.Location
            DragBy(f.ToolStrip1, 60, 10)
            Assert.Equal(before + New Size(60, 10), f.Location)
            Dim strip As Control = f.Controls("pbStrip")
            ' A right click on the strip, then "Departure Aerodrome" from the menu.
            Mouse(strip, "Click", MouseButtons.Right, 200, 30)
            f.mnuStrip.Close()
            f.mnuTextAdd.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Tag = "%DEP%").PerformClick()
            ' A click on the drawn callsign brings its label up; it is then dragged 30 right, 10 down.
            Mouse(strip, "Click", MouseButtons.Left, 15, 10)
            Dim csign As myDragLabel = f.Controls.OfType(Of myDragLabel)().First(Function(l) l.Content = "%CSIGN%")
            Cursor.Position = New Point(500, 500)
            Mouse(csign, "Down", MouseButtons.Left, 5, 5)
            Cursor.Position = New Point(530, 510)
            Mouse(csign, "Move", MouseButtons.Left, 35, 15)
            Mouse(csign, "Up", MouseButtons.Left, 35, 15)
            ' A double-click on a text opens it in the edit box; Enter keeps the edit.
            Raise(f.Controls.OfType(Of myDragLabel)().First(Function(l) l.Text = "RWY"), "DoubleClick", EventArgs.Empty)
            Raise(f.txtEdit, "KeyPress", New KeyPressEventArgs(ChrW(13)))
            f.Close()
        End Using

        Dim lines() As String = File.ReadAllLines(data)
        Assert.Equal("@ROUTE_BREAK=30", lines(0))
        Assert.StartsWith("DATA|(40,15,", lines.Single(Function(l) l.EndsWith("|%CSIGN%")))
        ' The text keeps its circle and strikeout, and the symbol, which this editor does not edit, stays.
        Assert.Matches("^TXT\|\(100,30,.+\|\(-16777216,1,0,1,0,0,,,,\)\|RWY$", lines.Single(Function(l) l.EndsWith("|RWY")))
        Assert.Contains("IMG|(300,5,20,20)|ARROW|(0,0,0,0,0,,,,)", lines)
        Assert.Matches("^DATA\|\(200,\d+,\d+,\d+\)\|\(.+\)\|\(-16777216,0,0,0,0,0,,,,\)\|%DEP%$", lines.Single(Function(l) l.EndsWith("|%DEP%")))
    End Sub

End Class
