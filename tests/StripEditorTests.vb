Public Class StripEditorTests

    ''' <summary>
    ''' A strip of the type ARR (a white w x h template) in a new session's bay, as the board makes
    ''' it and hands it to the editor when it is clicked.
    ''' </summary>
    Private Shared Function NewStrip(w As Integer, h As Integer) As myFlightStrip
        StartInTempAppData()
        StripManager.sSessionPath = NewTempFolder()
        StripManager.sManagerConfigIni = Path.Combine(StripManager.sSessionPath, "Manager.ini")
        Dim strips As String = Path.Combine(StripManager.sSessionPath, "Strips")
        Directory.CreateDirectory(strips)
        File.WriteAllText(Path.Combine(strips, "ARR.ini"), "#ARR" & vbCrLf)
        NewImage(strips, "ARR.png", w, h, Color.White)
        Dim bay As String = Path.Combine(StripManager.sSessionPath, "TEMP_00.00")
        Directory.CreateDirectory(bay)
        Dim strip As New myFlightStrip
        strip.SetName(Path.Combine(bay, "AZA123.png"))
        strip.CallSign = "AZA123"
        strip.StripType = "ARR"
        strip.StripSourcefile = Path.Combine(strips, "ARR.ini")
        Return strip
    End Function

    <Fact>
    Public Sub EditingAStripSavesItsDataFileAndRedrawsItsImage()
        Dim strip As myFlightStrip = NewStrip(500, 90)
        File.WriteAllText(StripManager.sManagerConfigIni, "[Settings]" & vbCrLf & "DefaultFontColor=" & Color.Blue.ToArgb & vbCrLf)
        StripManager.stripW = 250 : StripManager.stripH = 45

        Dim editor As New frmEditStrip
        editor.ShowStrip(strip)
        Assert.True(editor.Visible)
        Assert.Equal("AZA123", editor.CurrentStrip)
        editor.mnuAddTime.PerformClick()
        Dim time As myDragLabel = editor.Controls.OfType(Of myDragLabel)().Single()
        time.Location = New Point(20, 40)
        ' A click on a second added text leaves the first one no longer selected.
        editor.mnuAddTime.PerformClick()
        For Each text As myDragLabel In editor.Controls.OfType(Of myDragLabel)().OrderBy(Function(l) l IsNot time)
            Raise(text, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Next
        Assert.False(time.Selected)
        ' The window follows the mouse for the whole drag of its tool strip.
        Dim before As Point = editor.Location
        DragBy(editor.ToolStrip1, 60, 10)
        Assert.Equal(before + New Size(60, 10), editor.Location)
        editor.Close()

        Assert.Contains("|" & time.Text, File.ReadAllText(strip.DATfile))
        Using saved As New Bitmap(strip.IMGfile)
            Assert.Equal(New Size(500, 90), saved.Size)
            Dim blue As Integer = 0
            For x As Integer = 0 To 200
                For y As Integer = 0 To 89
                    If saved.GetPixel(x, y).B > 200 And saved.GetPixel(x, y).R < 100 Then blue += 1
                Next
            Next
            Assert.True(blue > 20, "the time is drawn on the strip's image")
        End Using
        Assert.NotNull(strip.Image)
    End Sub

    <Fact>
    Public Sub AnEditedTextKeepsItsColourAndPlace()
        Dim strip As myFlightStrip = NewStrip(400, 60)
        StripManager.stripW = 400 : StripManager.stripH = 60
        File.WriteAllText(strip.DATfile, "TXT|(200,5,80,22)|(DejaVu Sans, 12pt)|(-16776961,0,0,0,0,0,,,,)|FL080" & vbLf &
                          "TXT|(10,30,80,22)|(DejaVu Sans, 12pt)|(-16777216,0,0,0,0,0,,,,)|REMARK" & vbLf &
                          "TXT|(250,30,80,22)|(DejaVu Sans, 12pt)|(-16777216,0,0,0,0,0,,,,)|RWY 27|09" & vbLf)

        Dim editor As New frmEditStrip
        editor.ShowStrip(strip)
        ' The wheel turned down and up again over a text gives it back its size, in its own colour.
        Dim fl080 As myDragLabel = editor.Controls.OfType(Of myDragLabel)().Single(Function(l) l.Text = "FL080")
        For Each delta As Integer In {-120, 120}
            Raise(fl080, "MouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, delta))
        Next
        For Each edit As String() In {({"FL080", "FL120"}), ({"REMARK", "NOTE"})}
            Dim text As myDragLabel = editor.Controls.OfType(Of myDragLabel)().Single(Function(l) l.Text = edit(0))
            ' A double-click, as a person gives it: a click, then the double-click.
            Raise(text, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Raise(text, "DoubleClick", EventArgs.Empty)
            editor.txtEdit.Text = edit(1)
            Raise(editor.txtEdit, "KeyPress", New KeyPressEventArgs(ChrW(13)))
        Next
        editor.Close()
        Dim rows() As String = File.ReadAllLines(strip.DATfile)
        Assert.Matches("^TXT\|\(200,5,\d+,22\)\|[^|]+\|\(-16776961,[^|]+\|FL120$", rows.Single(Function(r) r.EndsWith("FL120")))
        Assert.Matches("^TXT\|\(10,30,\d+,22\)\|[^|]+\|\(-16777216,[^|]+\|NOTE$", rows.Single(Function(r) r.EndsWith("NOTE")))
        ' A text that holds "|" is read and saved whole.
        Assert.Single(rows, Function(r) r.EndsWith(")|RWY 27|09"))
    End Sub

End Class
