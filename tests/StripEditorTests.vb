Public Class StripEditorTests

    <Fact>
    Public Sub EditingAStripSavesItsDataFileAndRedrawsItsImage()
        StartInTempAppData()
        StripManager.sSessionPath = NewTempFolder()
        StripManager.sManagerConfigIni = Path.Combine(StripManager.sSessionPath, "Manager.ini")
        File.WriteAllText(StripManager.sManagerConfigIni, "[Settings]" & vbCrLf & "DefaultFontColor=" & Color.Blue.ToArgb & vbCrLf)
        Dim strips As String = Path.Combine(StripManager.sSessionPath, "Strips")
        Directory.CreateDirectory(strips)
        File.WriteAllText(Path.Combine(strips, "ARR.ini"), "#ARR" & vbCrLf)
        NewImage(strips, "ARR.png", 500, 90, Color.White)
        Dim bay As String = Path.Combine(StripManager.sSessionPath, "TEMP_00.00")
        Directory.CreateDirectory(bay)
        StripManager.stripW = 250 : StripManager.stripH = 45

        ' The strip as the board makes it and hands it to the editor when it is clicked.
        Dim strip As New myFlightStrip
        strip.SetName(Path.Combine(bay, "AZA123.png"))
        strip.CallSign = "AZA123"
        strip.StripType = "ARR"
        strip.StripSourcefile = Path.Combine(strips, "ARR.ini")

        Dim editor As New frmEditStrip
        editor.ShowStrip(strip)
        Assert.True(editor.Visible)
        Assert.Equal("AZA123", editor.CurrentStrip)
        editor.mnuAddTime.PerformClick()
        Dim time As myDragLabel = editor.Controls.OfType(Of myDragLabel)().Single()
        time.Location = New Point(20, 40)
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

End Class
