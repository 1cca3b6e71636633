''' <summary>
''' Drives the symbol manager window through its own handlers, each test starting in a fresh config
''' folder with the program's start-up run in it. Groups show as radio buttons in flpButtons and as
''' folders under StripManager.sImgFolder, and a group's symbols fill ListView1. AnswerDialogs is
''' called before the click or drop that opens the dialogs, because that action blocks until they
''' close. Results are checked on the form, and in some tests on disk after the form is gone.
''' </summary>
Public Class SymbolsTests

    <Fact>
    Public Sub AddsGroupsAndRefusesAUsedName()
        StartInTempAppData()
        Using f As New frmManageSymbols
            f.Show()
            Raise(f.flpButtons, "MouseUp", RightClick(5, 5))
            AnswerDialogs("GRPA")
            f.mnuAddGroup.PerformClick()
            Raise(f.flpButtons, "MouseUp", RightClick(5, 5))
            ' "grpa" differs from GRPA only in case and is refused with a message; OK closes it,
            ' and GRPB goes into the name prompt asked again.
            AnswerDialogs("grpa", "!OK", "GRPB")
            f.mnuAddGroup.PerformClick()
            ' Sorting makes the check independent of the order the buttons are added in.
            Assert.Equal({"<ROOT>", "GRPA", "GRPB"}, f.flpButtons.Controls.Cast(Of RadioButton)().Select(Function(b) b.Text).OrderBy(Function(t) t))
        End Using
        Assert.True(Directory.Exists(Path.Combine(StripManager.sImgFolder, "GRPB")))
    End Sub

    <Fact>
    Public Sub AddsSymbolsDroppedIn()
        StartInTempAppData()
        Dim group As String = Path.Combine(StripManager.sImgFolder, "GRPA")
        Directory.CreateDirectory(group)
        Dim source As String = NewTempFolder()
        Using f As New frmManageSymbols
            f.Show()
            RadioNamed(f.flpButtons, "GRPA").PerformClick()
                ' SYMA is typed into the name prompt that the drop below opens.
                AnswerDialogs("SYMA")
            DropFile(f.pb, NewImage(source, "SYMA.png", 32, 32, Color.Red))
            ' The name is taken, in another case too, so it is asked again.
            AnswerDialogs("syma", "!OK", "SYMB")
            DropFile(f.pb, NewImage(source, "B.png", 24, 24, Color.Blue))
            Assert.Equal(2, f.ListView1.Items.Count)
            ' A file that is no image, browsed for under All Files, is refused.
            Dim notAnImage As String = Path.Combine(source, "notes.txt")
            File.WriteAllText(notAnImage, "DLH4")
            ' FileName answers the open dialog by typing the path and clicking Open; "!OK" then
            ' closes the refusal message.
            AnswerDialogs(Function() FileName(notAnImage), "!OK")
            f.btnBrowse.PerformClick()
            Assert.Equal(2, f.ListView1.Items.Count)
        End Using
        Using symbol As New Bitmap(Path.Combine(group, "SYMB.png"))
            ' Pixel (5, 5) lies inside the 24 x 24 image, so blue shows that SYMB.png holds the
            ' second drop, saved under the typed name rather than B.
            Assert.Equal(Color.Blue.ToArgb, symbol.GetPixel(5, 5).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ShowsASymbolsSize()
        StartInTempAppData()
        NewImage(StripManager.sImgFolder, "SYMA.png", 32, 20, Color.Red)
        Using f As New frmManageSymbols
            f.Show()
            f.ListView1.Items(0).Selected = True
            ' Width comes before height, so the 32 x 20 image reads "32 x 20".
            Assert.Equal("SYMA (32 x 20 pixels)", f.lblInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RemovesASymbolAndThenItsEmptyGroup()
        StartInTempAppData()
        Dim group As String = Path.Combine(StripManager.sImgFolder, "GRPA")
        Directory.CreateDirectory(group)
        NewImage(group, "SYMA.png", 32, 32, Color.Red)
        NewImage(StripManager.sImgFolder, "SYMR.png", 32, 20, Color.Red)
        Using f As New frmManageSymbols
            f.Show()
            ' A group that holds a symbol is kept.
            Raise(RadioNamed(f.flpButtons, "GRPA"), "MouseDown", RightClick(2, 2))
            ' "!OK" closes the message raised because GRPA still holds SYMA.
            AnswerDialogs("!OK")
            f.mnuRemoveGroup.PerformClick()
            Dim r As Rectangle = f.ListView1.Items(0).Bounds
            ' Clicking the centre of the item's bounds lands the click on it; with Bounds (0, 0,
            ' 64, 40) the point is (32, 20).
            Raise(f.ListView1, "MouseUp", RightClick(r.X + r.Width \ 2, r.Y + r.Height \ 2))
            f.mnuRemoveSymbol.PerformClick()
            Assert.Equal(0, f.ListView1.Items.Count)
            Raise(RadioNamed(f.flpButtons, "GRPA"), "MouseDown", RightClick(2, 2))
            ' No answer is queued, so GRPA must now be empty, which holds only if the symbol
            ' removed above was GRPA's SYMA.
            f.mnuRemoveGroup.PerformClick()
            Assert.Equal(1, f.flpButtons.Controls.Count)
            ' The base folder's symbols are shown then, and their info is found there.
            f.ListView1.Items(0).Selected = True
            Assert.Equal("SYMR (32 x 20 pixels)", f.lblInfo.Text)
        End Using
        Assert.False(Directory.Exists(group))
    End Sub

End Class
