''' <summary>
''' Drives the layout template window through creating, editing, copying and deleting a template,
''' each on fresh app data built by ShowLayouts. A template is an ini file plus a folder of the same
''' name in sLayoutTemplateFolder. The wizard moves through its steps with btnNext and finishes with
''' btnYes, after which Saved reads single keys back from the ini on disk. Error labels are checked
''' before the steps that clear them.
''' </summary>
Public Class LayoutTemplateTests

    ''' <summary>
    ''' One holder of two labelled bays on strip set TWR, with data source 4, interface and
    ''' magnifier on, and In=1. ShowLayouts replaces TOWER with each template's name, so Name
    ''' matches the file it is written to.
    ''' </summary>
    Private Const Tower As String = "[Settings]" & vbCrLf & "Name=TOWER" & vbCrLf & "Holders=1" & vbCrLf & "Strips=TWR" & vbCrLf &
        "OnlineDataSource=4" & vbCrLf & "EnableInterface=1" & vbCrLf & "MagnifyCallsign=1" & vbCrLf & "In=1" & vbCrLf &
        "[Holder.0]" & vbCrLf & "BAYxHolder=2" & vbCrLf & "BayLabel.0=DEPARTURES" & vbCrLf & "BayLabel.1=ARRIVALS" & vbCrLf

    ''' <summary>
    ''' The strip set TWR with two strip images, the given templates, and the layout templates window.
    ''' </summary>
    Private Shared Function ShowLayouts(ParamArray templates() As String) As frmLayoutTemplate
        StartInTempAppData()
        Dim strips As String = Path.Combine(StripManager.sStripTemplateFolder, "TWR")
        Directory.CreateDirectory(strips)
        NewImage(strips, "ARR.png", 400, 60, Color.Khaki)
        ' ARR is the strip the new-template test later saves as InStrip.
        NewImage(strips, "DEP.png", 400, 60, Color.LightBlue)
        For Each name As String In templates
            File.WriteAllText(Path.Combine(StripManager.sLayoutTemplateFolder, name & ".ini"), Tower.Replace("TOWER", name))
            Directory.CreateDirectory(Path.Combine(StripManager.sLayoutTemplateFolder, name))
        Next
        Dim f As New frmLayoutTemplate
        f.Show()
        Return f
    End Function

    Private Shared Function Saved(name As String, section As String, key As String) As String
        ' A new reader per call sees only what is on disk, and a missing key gives an empty
        ' string.
        Return New Org.Mentalis.Files.IniReader(Path.Combine(StripManager.sLayoutTemplateFolder, name & ".ini")).ReadString(section, key, "")
    End Function

    Private Shared Sub LabelBay(f As frmLayoutTemplate, label As String)
        f.txtLabel.Text = label
        ' Raising LostFocus is how the test commits the label, as a user leaving the box would.
        Raise(f.txtLabel, "LostFocus", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub NewTemplateGoesThroughTheFourStepsAndIsSaved()
        Dim f As frmLayoutTemplate = ShowLayouts()
        Click(f, "btnNew_Click")
        Click(f, "btnNext_Click")
        ' Next on an empty first step keeps pnlLayout showing and lists every missing item in one
        ' label, each message led by a space.
        Assert.Equal(" Name missing Not a valid name Strips Format missing", f.lblLayoutError.Text)
        Assert.True(f.pnlLayout.Visible)

        f.txtName.Text = "TOWER"
        f.cboStrips.SelectedItem = "TWR"
        f.nrHolders.Value = 2
        f.lblRackExample.BackColor = Color.Yellow
        Click(f, "btnNext_Click")
        ' Bays belong to the holder picked in cboHolderId. Holder 0 gets 2 bays, the first
        ' labelled DEPARTURES with 9 visible strips, then holder 1 keeps one bay labelled
        ' APPROACH.
        f.nrBays.Value = 2
        LabelBay(f, "DEPARTURES")
        f.nrVisibleStrips.Value = 9
        f.cboHolderId.SelectedIndex = 1
        LabelBay(f, "APPROACH")
        Click(f, "btnNext_Click")
        ' Panels are ordered by Left so their index matches the holder, and each panel's child
        ' count is its number of bays, giving {2, 1}.
        Dim holders = f.pnlPreview.Controls.OfType(Of Panel)().OrderBy(Function(p) p.Left).ToArray()
        Assert.Equal({2, 1}, holders.Select(Function(p) p.Controls.Count).ToArray())

        Click(f, "btnNext_Click")
        Click(f, "btnYes_Click")
        ' The last step refuses to save while no data source is chosen.
        Assert.Equal(" Strips data source missing", f.lblNetworkError.Text)
        f.cboDataSource.SelectedIndex = 4
        f.chkIvAcES.Checked = True
        Assert.True(f.pnlIvAcES.Visible)
        ' The value of cboInbound is a bay index saved as In. The edit test shows In=1 as
        ' ARRIVALS, the label of bay 1.
        f.cboInbound.SelectedValue = "1"
        f.cboStripsIn.SelectedValue = "ARR"
        Click(f, "btnYes_Click")

        Assert.Equal({"TOWER"}, f.lstLayouts.Items.Cast(Of String)().ToArray())
        Assert.Equal("TWR", Saved("TOWER", "Settings", "Strips"))
        Assert.Equal("2", Saved("TOWER", "Holder.0", "BAYxHolder"))
        Assert.Equal("DEPARTURES", Saved("TOWER", "Holder.0", "BayLabel.0"))
        Assert.Equal("9", Saved("TOWER", "Holder.0", "BayMaxStrips.0"))
        Assert.Equal("APPROACH", Saved("TOWER", "Holder.1", "BayLabel.0"))
        Assert.Equal(Color.Yellow.ToArgb.ToString, Saved("TOWER", "Settings", "RackBackColor"))
        Assert.Equal("4", Saved("TOWER", "Settings", "OnlineDataSource"))
        Assert.Equal("1", Saved("TOWER", "Settings", "EnableInterface"))
        Assert.Equal("1", Saved("TOWER", "Settings", "In"))
        Assert.Equal("ARR", Saved("TOWER", "Settings", "InStrip"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditShowsTheStoredChoicesAndSavesUnderTheSameName()
        Dim f As frmLayoutTemplate = ShowLayouts("TOWER")
        Click(f, "btnEditTemplate_Click")
        ' Editing keeps the name fixed, and MagnifyCallsign=1 from the file shows the magnifier
        ' panel.
        Assert.False(f.txtName.Enabled)
        Assert.True(f.pnlMagnifier.Visible)
        f.nrPercent.Value = 60
        For i As Integer = 1 To 3
            Click(f, "btnNext_Click")
        Next
        Assert.True(f.pnlIvAcES.Visible)
        Assert.Equal("ARRIVALS", f.cboInbound.Text)
        Click(f, "btnYes_Click")

        Assert.Equal("60", Saved("TOWER", "Settings", "StripsPercent"))
        Assert.Equal("1", Saved("TOWER", "Settings", "In"))
        ' Saving an edit rewrites TOWER.ini in place; no second file appears.
        Assert.Equal({"TOWER.ini"}, Directory.GetFiles(StripManager.sLayoutTemplateFolder).Select(AddressOf Path.GetFileName).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CopyAsksForANameNotInUse()
        Dim f As frmLayoutTemplate = ShowLayouts("TOWER")
        Click(f, "btnCopy_Click")
        ' A copy starts with no usable name, and the existing name TOWER is refused before a new
        ' name goes through.
        Assert.Equal("<undefined>", f.txtName.Text)
        f.txtName.Text = "TOWER"
        Click(f, "btnNext_Click")
        Assert.Equal(" TOWER already exists", f.lblLayoutError.Text)

        f.txtName.Text = "APPROACH"
        For i As Integer = 1 To 3
            Click(f, "btnNext_Click")
        Next
        Click(f, "btnYes_Click")
        Assert.Equal({"APPROACH", "TOWER"}, f.lstLayouts.Items.Cast(Of String)().ToArray())
        ' The copy carries over TOWER's holders and settings, under its own Name.
        Assert.Equal("APPROACH", Saved("APPROACH", "Settings", "Name"))
        Assert.Equal("ARRIVALS", Saved("APPROACH", "Holder.0", "BayLabel.1"))
        Assert.Equal("1", Saved("APPROACH", "Settings", "In"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheTemplateAndItsFolder()
        Dim f As frmLayoutTemplate = ShowLayouts("APPROACH", "TOWER")
        f.lstLayouts.SelectedItem = "TOWER"
        Click(f, "btnDelete_Click")
        ' Deleting needs the confirm click. After it, both the ini and the template's folder are
        ' gone.
        Click(f, "btnDeleteConfirm_Click")

        Assert.Equal({"APPROACH"}, f.lstLayouts.Items.Cast(Of String)().ToArray())
        Assert.False(File.Exists(Path.Combine(StripManager.sLayoutTemplateFolder, "TOWER.ini")))
        Assert.False(Directory.Exists(Path.Combine(StripManager.sLayoutTemplateFolder, "TOWER")))
        f.Dispose()
    End Sub

End Class
