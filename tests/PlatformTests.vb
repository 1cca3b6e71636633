Public Class PlatformTests

    ''' <summary>
    ''' Opens the board on a session of two bays whose strip set was made with a mixed-case name
    ''' (template Arrival.ini, magnifier blue), with the given strips saved in the first bay as the
    ''' board keeps them. Their own settings name the type upper-cased, as the program writes it.
    ''' </summary>
    Private Shared Function OpenBoard(ParamArray callsigns() As String) As frmManager
        StartInTempAppData()
        StripManager.sMainFunction = "Settings"
        StripManager.gsSessionName = "TOWER"
        Dim session As String = Path.Combine(StripManager.sSessionsFolder, "TOWER")
        Dim templates As String = Directory.CreateDirectory(Path.Combine(session, "Strips")).FullName
        File.WriteAllText(Path.Combine(templates, "Arrival.ini"), "#Arrival" & vbCrLf & "@MAGNIFIER_BACKCOLOR=" & Color.Blue.ToArgb & vbCrLf)
        NewImage(templates, "Arrival.png", 400, 60, Color.Yellow)
        File.WriteAllText(Path.Combine(session, "Manager.ini"), "[Settings]" & vbCrLf & "OnlineDataSource=1" & vbCrLf & "[Holder.0]" & vbCrLf & "BAYxHolder=2" & vbCrLf)
        Dim bay As String = Directory.CreateDirectory(Path.Combine(session, "TEMP_00.00")).FullName
        Dim order As String = "[Order.00.00]" & vbCrLf
        For i As Integer = 0 To callsigns.Length - 1
            Dim saved As New myFlightStrip
            saved.SetName(NewImage(bay, callsigns(i) & ".png", 400, 60, Color.Yellow))
            File.WriteAllText(saved.INIfile, "#ARRIVAL" & vbLf)
            File.WriteAllText(saved.DATfile, "")
            order &= i & "=" & callsigns(i) & vbCrLf
        Next
        File.WriteAllText(Path.Combine(session, "Sequence.ini"), order)
        Dim board As New frmManager
        board.Show()
        Return board
    End Function

    <Fact>
    Public Sub AStripReopensWithTheTemplateOfItsTypeWhateverTheCase()
        Dim board As frmManager = OpenBoard("AZA1")

        Dim strip As myFlightStrip = Bay(board, "00.00").Controls.OfType(Of myFlightStrip)().Single()
        Assert.Equal("ARRIVAL", strip.StripType)
        Assert.Equal(Color.Blue.ToArgb(), strip.MagnifyBackcolor.ToArgb())
        CloseBoard(board)
    End Sub

    <Fact>
    Public Sub AStripDraggedReachesTheBayStripLabelAndRackItIsDroppedOn()
        Dim board As frmManager = OpenBoard("AZA1", "BAW2")
        Dim strip As myFlightStrip = Bay(board, "00.00").Controls.OfType(Of myFlightStrip)().First()
        ' What the strip hands to DoDragDrop, with the strip noted as the one dragged.
        Dim drag As New DragEventArgs(board.StripDragData(strip), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)
        GetType(frmManager).GetField("dragInitiator", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(board, strip)

        DropOn(Bay(board, "00.01"), 5, drag)
        Assert.Equal({"AZA1"}, CallSigns(Bay(board, "00.01")))
        Assert.True(File.Exists(Path.Combine(StripManager.sSessionPath, "TEMP_00.01", "AZA1.png")))

        DropOn(board.Controls.OfType(Of myStripHolderLabel)().Single(Function(l) l.Name = "lblBayBottom.00.00"), 5, drag)
        Assert.Equal({"BAW2", "AZA1"}, CallSigns(Bay(board, "00.00")))

        DropOn(Bay(board, "00.00").Controls.OfType(Of myFlightStrip)().First(), 5, drag)
        Assert.Equal({"AZA1", "BAW2"}, CallSigns(Bay(board, "00.00")))

        DropOn(board, 100, drag)
        Assert.Equal({"AZA1"}, CallSigns(Bay(board, "RACK")))
        CloseBoard(board)
    End Sub

    ''' <summary>
    ''' The drop targets read where the pointer is, so it is put over the target first.
    ''' </summary>
    Private Shared Sub DropOn(ByVal target As Control, ByVal y As Integer, ByVal drag As DragEventArgs)
        Cursor.Position = target.PointToScreen(New Point(5, y))
        Raise(target, "DragDrop", drag)
    End Sub

    <Fact>
    Public Sub AMaximizedWindowComesBackMaximized()
        Dim ini As String = Path.Combine(NewTempFolder(), "Config.INI")
        Using picker As New frmSelectImage With {.WindowState = FormWindowState.Maximized}, editor As New frmEditStrip
            StripManager.SavePosition(picker, ini, "SelectImage")
            ' Another window saved afterwards keeps its own state.
            StripManager.SavePosition(editor, ini, "EditStrip")
        End Using

        Using again As New frmSelectImage
            StripManager.RestorePosition(again, ini, "SelectImage")
            Assert.Equal(FormWindowState.Maximized, again.WindowState)
        End Using
    End Sub

End Class
