''' <summary>
''' Manages strip sets through frmStripsSetsManager and sets up single strips through frmStripSetup,
''' over a temporary template folder. Each set is a sub-folder of sStripTemplateFolder shown as a
''' radio button in flpButtons, and each strip is a PNG and INI pair listed in ListView1. Actions
''' come from raised mouse events and PerformClick on menu items, with dialog answers queued
''' beforehand through AnswerDialogs. The checks then read back the folders, images and INI lines
''' that were written.
''' </summary>
Public Class StripSetsTests

    Private Shared Sub RightClickItem(f As frmStripsSetsManager, name As String)
        ' FindItemWithText matches on the start of an item's text, and with no match it returns
        ' Nothing, so Bounds throws before any click is raised.
        Dim r As Rectangle = f.ListView1.FindItemWithText(name).Bounds
        ' Integer division aims at the item's centre: bounds at X 10 and width 81 give x = 10 + 40
        ' = 50.
        Raise(f.ListView1, "MouseDown", RightClick(r.X + r.Width \ 2, r.Y + r.Height \ 2))
    End Sub

    ''' <summary>
    ''' A set SETA holding one 400 x 60 yellow strip STRIPA, with the manager's default .ini.
    ''' </summary>
    Private Shared Function SetWithOneStrip() As String
        Dim folder As String = Path.Combine(StripManager.sStripTemplateFolder, "SETA")
        Directory.CreateDirectory(folder)
        NewImage(folder, "STRIPA.png", 400, 60, Color.Yellow)
        ' The INI starts with "#" and the strip name, then the "@" settings, then field lines such
        ' as CALLSIGN; the clone test expects all of them copied.
        File.WriteAllText(Path.Combine(folder, "STRIPA.ini"), "#STRIPA" & vbCrLf & "@ROUTE_BREAK=30" & vbCrLf & "@RMK_BREAK=30" & vbCrLf & "CALLSIGN" & vbCrLf)
        Return folder
    End Function

    <Fact>
    Public Sub AddsClonesAndRemovesStripSets()
        StartInTempAppData()
        Dim sets As String = StripManager.sStripTemplateFolder
        Using f As New frmStripsSetsManager
            f.Show()
            ' The right click on the empty panel comes first, then the menu item that adds a set.
            Raise(f.flpButtons, "MouseUp", RightClick(5, 5))
            AnswerDialogs("SETA")
            f.mnuAddGroup.PerformClick()
            ' A used name, in any case, is refused and asked again.
            Raise(f.flpButtons, "MouseUp", RightClick(5, 5))
            ' "seta" is refused although the existing set is SETA, so the name check ignores case.
            AnswerDialogs("seta", "!OK", "SETB")
            f.mnuAddGroup.PerformClick()
            Assert.True(Directory.Exists(Path.Combine(sets, "SETB")))

            ' Once SETA holds a strip, the clone can be checked for that image, and the removal
            ' below refuses SETA as not empty.
            NewImage(Path.Combine(sets, "SETA"), "STRIPA.png", 40, 10, Color.Red)
            Raise(RadioNamed(f.flpButtons, "SETA"), "MouseDown", RightClick(2, 2))
            AnswerDialogs("setb", "!OK", "SETC")
            f.mnuCloneGroup.PerformClick()
            Assert.True(File.Exists(Path.Combine(sets, "SETC", "STRIPA.png")))

            ' Only an empty set is removed.
            Raise(RadioNamed(f.flpButtons, "SETA"), "MouseDown", RightClick(2, 2))
            AnswerDialogs("!OK")
            f.mnuRemoveGroup.PerformClick()
            Raise(RadioNamed(f.flpButtons, "SETB"), "MouseDown", RightClick(2, 2))
            f.mnuRemoveGroup.PerformClick()
            ' The names are sorted, so only which buttons remain is checked, not their order.
            Assert.Equal({"SETA", "SETC"}, f.flpButtons.Controls.Cast(Of RadioButton)().Select(Function(b) b.Text).OrderBy(Function(t) t))
        End Using
        ' The SETB folder itself is gone, not only its button.
        Assert.False(Directory.Exists(Path.Combine(sets, "SETB")))
    End Sub

    <Fact>
    Public Sub NewStripsFromImageFilesDroppedIn()
        StartInTempAppData()
        Dim folder As String = Path.Combine(StripManager.sStripTemplateFolder, "SETA")
        Directory.CreateDirectory(folder)
        Dim source As String = NewTempFolder()
        Dim notImage As String = Path.Combine(source, "NOTE.png")
        ' The file has a .png name but text content, so it cannot be read as an image.
        File.WriteAllText(notImage, "not an image")

        Using f As New frmStripsSetsManager
            f.Show()
            AnswerDialogs("STRIPA")
            ' Into the still empty set, only a name is asked for.
            DropFile(f.pb, NewImage(source, "STRIPA.png", 400, 60, Color.Yellow))
            ' The set's strips are 400 x 60 now, so the next image is resized; its name is taken.
            AnswerDialogs("!Yes", "stripa", "!OK", "STRIPB")
            DropFile(f.pb, NewImage(source, "B.png", 300, 40, Color.SkyBlue))
            AnswerDialogs("!OK")
            DropFile(f.pb, notImage)
            ' The same file browsed for is refused too.
            AnswerDialogs(Function() FileName(notImage), "!OK")
            f.btnBrowse.PerformClick()
            ' Only STRIPA and STRIPB are listed, so neither the dropped nor the browsed text file
            ' was added.
            Assert.Equal(2, f.ListView1.Items.Count)
        End Using

        Using strip As New Bitmap(Path.Combine(folder, "STRIPB.png"))
            Assert.Equal(New Size(400, 60), strip.Size)
        End Using
        ' The dropped strip's INI gets the breaks of 30, a foreground of the image's SkyBlue and a
        ' black background.
        Assert.Equal({"#STRIPB", "@ROUTE_BREAK=30", "@RMK_BREAK=30", "@MAGNIFIER_FORECOLOR=" & Color.SkyBlue.ToArgb, "@MAGNIFIER_BACKCOLOR=" & Color.Black.ToArgb},
                     File.ReadAllLines(Path.Combine(folder, "STRIPB.ini")))
    End Sub

    <Fact>
    Public Sub NewStripFromAPlainColour()
        StartInTempAppData()
        Dim folder As String = Path.Combine(StripManager.sStripTemplateFolder, "SETA")
        Directory.CreateDirectory(folder)
        Using f As New frmStripsSetsManager
            f.Show()
            ' An empty set has no strip size yet.
            AnswerDialogs("!OK")
            f.btnNew.PerformClick()
            f.nrWidth.Value = 200
            f.nrHeight.Value = 30
            ' The Sub sets the colour dialog's value while it is open, and STRIPC then answers the
            ' name prompt.
            AnswerDialogs(Sub() f.dlgColor.Color = Color.Navy, "STRIPC")
            f.btnNew.PerformClick()
        End Using

        Using strip As New Bitmap(Path.Combine(folder, "STRIPC.png"))
            Assert.Equal(New Size(200, 30), strip.Size)
            Assert.Equal(Color.Navy.ToArgb, strip.GetPixel(100, 15).ToArgb)
        End Using
        Assert.Contains("@MAGNIFIER_BACKCOLOR=" & Color.White.ToArgb, File.ReadAllLines(Path.Combine(folder, "STRIPC.ini")))
    End Sub

    <Fact>
    Public Sub ClonesAndRemovesAStrip()
        StartInTempAppData()
        Dim folder As String = SetWithOneStrip()
        Using f As New frmStripsSetsManager
            f.Show()
            RightClickItem(f, "STRIPA")
            AnswerDialogs("stripa", "!OK", "STRIPD")
            f.mnuCloneStrip.PerformClick()
            ' Only the first line changes to the clone's name; the settings and field lines are
            ' copied as they are.
            Assert.Equal({"#STRIPD", "@ROUTE_BREAK=30", "@RMK_BREAK=30", "CALLSIGN"}, File.ReadAllLines(Path.Combine(folder, "STRIPD.ini")))

            RightClickItem(f, "STRIPD")
            f.mnuRemoveSymbol.PerformClick()
            Assert.Equal(1, f.ListView1.Items.Count)
        End Using
        ' Removing STRIPD deleted both of its files and left the original pair.
        Assert.Equal({"STRIPA.ini", "STRIPA.png"}, Directory.GetFiles(folder).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub SetsUpAStripAndCancelKeepsTheSavedSetup()
        StartInTempAppData()
        Dim folder As String = SetWithOneStrip()
        Dim ini As String = Path.Combine(folder, "STRIPA.ini")
        ' Left half yellow, right half blue, for the colour picker.
        Using bmp As New Bitmap(Path.Combine(folder, "STRIPA.png"))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.FillRectangle(Brushes.Blue, 200, 0, 200, 60)
            End Using
            bmp.Save(Path.Combine(folder, "B.png"), Imaging.ImageFormat.Png)
        End Using
        ' A Bitmap loaded from a file keeps that file locked, so the image is saved to B.png and
        ' copied over STRIPA.png only after the Bitmap is disposed.
        File.Copy(Path.Combine(folder, "B.png"), Path.Combine(folder, "STRIPA.png"), True)

        Using s As New frmStripSetup
            ' The manager hands on the tile's Tag, the upper-cased file name.
            s.EditStrip(folder, "STRIPA.PNG")
            s.Show()
            s.nrRTE.Value = 45
            s.nrRMK.Value = 60
            s.chkColorPicker.Checked = True
            ' The left click lands on the yellow half and the right click gives the blue
            ' background shown in the rack example; btnChgBg then replaces that with navy.
            Raise(s.pb, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 50, 5, 0))
            Raise(s.pb, "MouseDown", New MouseEventArgs(MouseButtons.Right, 1, 500, 5, 0))
            Assert.Equal(Color.Blue.ToArgb, s.lblRackExample.BackColor.ToArgb)
            AnswerDialogs(Sub() s.dlgColor.Color = Color.Navy)
            s.btnChgBg.PerformClick()
            s.btnOK.PerformClick()
        End Using
        ' Lines are written in this order: the name, the two breaks, foreground, background, then
        ' the field lines kept from the file.
        Dim saved As String() = {"#STRIPA", "@ROUTE_BREAK=45", "@RMK_BREAK=60", "@MAGNIFIER_FORECOLOR=" & Color.Yellow.ToArgb, "@MAGNIFIER_BACKCOLOR=" & Color.Navy.ToArgb, "CALLSIGN"}
        Assert.Equal(saved, File.ReadAllLines(ini))

        Using s As New frmStripSetup
            s.EditStrip(folder, "STRIPA.PNG")
            s.Show()
            Assert.Equal(45, s.nrRTE.Value)
            s.nrRTE.Value = 99
            AnswerDialogs("!Cancel")
            ' Escape, which is the Cancel button.
            GetType(Form).GetMethod("ProcessDialogKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(s, {Keys.Escape})
        End Using
        ' The INI is unchanged, so the 99 was never written.
        Assert.Equal(saved, File.ReadAllLines(ini))
    End Sub

End Class
