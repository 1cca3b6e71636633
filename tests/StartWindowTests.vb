''' <summary>
''' Drives the start window through its click handlers, invoked by name, over a temporary app-data
''' tree. ShowStart writes a layout template TOWER on strip set TWR and copies it as Manager.ini
''' into each named session folder. The tests then check the folders on disk and StripManager's
''' shared fields, such as gsSessionName, gsCurrentSession and sSessionPath, which the handlers set.
''' Opening a session disposes the start window and opens a frmManager. CloseBoard closes that board
''' and returns the single new frmStart it brings up.
''' </summary>
Public Class StartWindowTests

    ''' <summary>
    ''' A layout template TOWER on the strip set TWR (one strip image, no online data), and the start
    ''' window shown over it. "Settings" as the last function skips the start pause.
    ''' </summary>
    Private Shared Function ShowStart(ParamArray sessions() As String) As frmStart
        StartInTempAppData()
        Dim strips As String = Path.Combine(StripManager.sStripTemplateFolder, "TWR")
        Directory.CreateDirectory(strips)
        NewImage(strips, "DEP.png", 400, 60, Color.LightBlue)
        Dim template As String = Path.Combine(StripManager.sLayoutTemplateFolder, "TOWER.ini")
        File.WriteAllText(template, "[Settings]" & vbCrLf & "Name=TOWER" & vbCrLf & "Strips=TWR" & vbCrLf & "OnlineDataSource=1" & vbCrLf)
        For Each name As String In sessions
            Directory.CreateDirectory(Path.Combine(StripManager.sSessionsFolder, name))
            ' Every session made here is a copy of the same template, so each one names TWR as its
            ' strip set.
            File.Copy(template, Path.Combine(StripManager.sSessionsFolder, name, "Manager.ini"))
        Next
        StripManager.sMainFunction = "Settings"
        Dim start As New frmStart
        start.Show()
        Return start
    End Function

    ''' <summary>
    ''' Closes the board the start window opened; the board then shows a new start window.
    ''' </summary>
    Private Shared Function CloseBoard() As frmStart
        ' Single throws unless exactly one board is open, and the next line likewise needs exactly
        ' one start window once the board has closed.
        Application.OpenForms.OfType(Of frmManager)().Single().Close()
        Return Application.OpenForms.OfType(Of frmStart)().Single()
    End Function

    Private Shared Sub Pick(start As frmStart, ParamArray sessions() As String)
        ' The selection is cleared first, so afterwards it holds exactly the names given; called
        ' with no names, it leaves nothing selected.
        start.lstSessions.SelectedItems.Clear()
        For Each name As String In sessions
            start.lstSessions.SelectedItems.Add(name)
        Next
    End Sub

    <Fact>
    Public Sub NewSessionCopiesTheTemplateAndItsStripSetOpensTheBoardAndComesBack()
        Dim start As frmStart = ShowStart()
        ' The template's folder holds a picture, and a session started on it in this minute has it
        ' already.
        NewImage(Directory.CreateDirectory(Path.Combine(StripManager.sLayoutTemplateFolder, "TOWER")).FullName, "board.png", 50, 50, Color.SkyBlue)
        ' The escaped underscores give folder names such as "TOWER - yyyy_MM_dd - HH_mm" for this
        ' minute and the next, so the name the new session would take is already in use even if
        ' the minute turns during the test.
        For Each minute As Date In {Now, Now.AddMinutes(1)}
            NewImage(Directory.CreateDirectory(Path.Combine(StripManager.sSessionsFolder, "TOWER - " & Format(minute, "yyyy\_MM\_dd - HH\_mm"))).FullName, "board.png", 50, 50, Color.SkyBlue)
        Next
        ' The tile opens the new-session panel, and the second handler then creates and opens the
        ' session.
        Click(start, "btnNew_Click")
        Click(start, "btnStartNew_Click")

        ' The path is built from gsSessionName, which the new-session handler set to the name it
        ' chose.
        Dim session As String = Path.Combine(StripManager.sSessionsFolder, StripManager.gsSessionName)
        Assert.StartsWith("TOWER - ", StripManager.gsSessionName)
        Assert.Contains("Strips=TWR", File.ReadAllText(Path.Combine(session, "Manager.ini")))
        Assert.True(File.Exists(Path.Combine(session, "Strips", "DEP.png")))
        Assert.True(start.IsDisposed)

        Dim back As frmStart = CloseBoard()
        Assert.True(back.pnlNew.Visible)
        back.Dispose()
    End Sub

    <Fact>
    Public Sub OpenOpensTheSelectedSessionWithItsStrips()
        Dim start As frmStart = ShowStart("GROUND", "TOWER EVENING")
        ' A strip of type DEP in the first bay, as the board keeps it.
        Dim session As String = Path.Combine(StripManager.sSessionsFolder, "TOWER EVENING")
        Dim bay As String = Directory.CreateDirectory(Path.Combine(session, "TEMP_00.00")).FullName
        NewImage(bay, "DLH4.png", 400, 60, Color.LightBlue)
        ' The strip's INI and the session's Strips\DEP.ini both carry "#DEP", so the strip is
        ' matched to that type when the board loads it.
        File.WriteAllText(Path.Combine(bay, "DLH4.INI"), "#DEP" & vbLf)
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(session, "Strips")).FullName, "DEP.ini"), "#DEP" & vbLf)
        ' Bay 00.00 holds one entry, index 0, with the callsign DLH4 that names the files written
        ' above.
        File.WriteAllText(Path.Combine(session, "Sequence.ini"), "[Order.00.00]" & vbLf & "0=DLH4" & vbLf)
        Pick(start, "TOWER EVENING")
        Click(start, "btnOpenSession_Click")

        Assert.Equal("TOWER EVENING", StripManager.gsCurrentSession)
        Dim board As frmManager = Application.OpenForms.OfType(Of frmManager)().Single()
        ' Callsigns are gathered from every holder on the board, so the assert also shows that no
        ' strip turned up in any other bay.
        Assert.Equal({"DLH4"}, board.Controls.OfType(Of myStripHolder)().SelectMany(Function(h) h.Controls.OfType(Of myFlightStrip)()).Select(Function(s) s.CallSign).ToArray())
        CloseBoard().Dispose()
        ' Closing the board leaves the session's folder on disk.
        Assert.True(Directory.Exists(session))
    End Sub

    <Fact>
    Public Sub CloneCopiesTheSessionAndOpensTheCopy()
        Dim start As frmStart = ShowStart("GROUND", "TOWER EVENING")
        ' With no session picked, Clone opens nothing.
        Pick(start)
        Click(start, "btnCloneSession_Click")
        Assert.False(start.IsDisposed)
        Assert.Empty(Application.OpenForms.OfType(Of frmManager)())
        Pick(start, "GROUND")
        Click(start, "btnCloneSession_Click")

        Assert.StartsWith("GROUND - ", StripManager.gsSessionName)
        ' sSessionPath points into the new copy, while the next asserts show the original GROUND
        ' folder is still there.
        Assert.Equal(Path.Combine(StripManager.sSessionsFolder, StripManager.gsSessionName), StripManager.sSessionPath)
        Assert.True(File.Exists(Path.Combine(StripManager.sSessionPath, "Manager.ini")))
        Assert.True(Directory.Exists(Path.Combine(StripManager.sSessionsFolder, "GROUND")))
        CloseBoard().Dispose()
    End Sub

    <Fact>
    Public Sub RenameAsksAgainForAUsedNameThenRenames()
        Dim start As frmStart = ShowStart("GROUND", "TOWER EVENING")
        Pick(start, "TOWER EVENING")
        ' The used name is refused with a message, then the free one is taken.
        AnswerDialogs("GROUND", "!OK", "TOWER LATE")
        Click(start, "btnRenameSession_Click")

        ' The renamed session keeps its place in the list, after GROUND.
        Assert.Equal(New String() {"GROUND", "TOWER LATE"}, start.lstSessions.Items.Cast(Of String)().ToArray())
        Assert.True(Directory.Exists(Path.Combine(StripManager.sSessionsFolder, "TOWER LATE")))
        Assert.False(Directory.Exists(Path.Combine(StripManager.sSessionsFolder, "TOWER EVENING")))
        start.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteRemovesEverySelectedSession()
        Dim start As frmStart = ShowStart("GROUND", "TOWER EVENING", "APPROACH")
        Pick(start, "GROUND", "TOWER EVENING")
        Click(start, "btnDeleteSession_Click")
        ' Delete on its own only asks; the confirm handler removes the folders.
        Click(start, "btnDeleteConfirm_Click")

        Assert.Equal(New String() {"APPROACH"}, start.lstSessions.Items.Cast(Of String)().ToArray())
        ' Only APPROACH is left on disk, so both selected folders were removed and the unselected
        ' one was kept.
        Assert.Equal({Path.Combine(StripManager.sSessionsFolder, "APPROACH")}, Directory.GetDirectories(StripManager.sSessionsFolder))
        start.Dispose()
    End Sub

    <Fact>
    Public Sub EachTileShowsItsPanelAndBackReturnsToTheTiles()
        Dim start As frmStart = ShowStart("GROUND")
        Click(start, "btnOpen_Click")
        Assert.True(start.pnlOpen.Visible)
        Click(start, "btnSwitchNew_Click")
        Assert.True(start.pnlNew.Visible)
        Assert.False(start.pnlOpen.Visible)
        Click(start, "btnBack_Click")
        Assert.False(start.pnlNew.Visible)
        ' Back also resets the info label to its starting text.
        Assert.Equal("Select an option", start.lblInfoOp.Text)

        Click(start, "btnSetup_Click")
        Assert.True(start.pnlSettings.Visible)
        Click(start, "btnCredits_Click")
        Assert.True(start.pnlCredits.Visible)
        Click(start, "btnThankYou_Click")
        Assert.False(start.pnlCredits.Visible)
        Click(start, "btnBack_Click")

        Click(start, "btnClose_Click")
        ' And and Or evaluate both sides, so each check covers the exit panel and its Yes button
        ' together.
        Assert.True(start.pnlExit.Visible And start.btnYes.Visible)
        Click(start, "btnNo_Click")
        Assert.False(start.pnlExit.Visible Or start.btnYes.Visible)
        start.Dispose()
    End Sub

End Class
