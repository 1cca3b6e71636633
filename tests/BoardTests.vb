Imports System.Reflection

Public Class BoardTests

    ''' <summary>
    ''' A layout TOWER on the strip set TWR (DEP, whose data row shows the callsign beside the
    ''' fixed text DEP, and ARR, both written with Windows line ends):
    ''' holder 0 with the bays DELIVERY and CLEARED, holder 1 with RUNWAY; a board background and a
    ''' bay background in the template's folder. A new session is started on it from the start
    ''' window, which opens the board. The layout's data source and interface settings are given.
    ''' </summary>
    Friend Shared Function OpenBoard(Optional settings As String = "OnlineDataSource=1") As frmManager
        StartInTempAppData()
        Dim strips As String = Path.Combine(StripManager.sStripTemplateFolder, "TWR")
        Directory.CreateDirectory(strips)
        NewImage(strips, "DEP.png", 400, 60, Color.LightYellow)
        NewImage(strips, "ARR.png", 400, 60, Color.LightPink)
        File.WriteAllText(Path.Combine(strips, "DEP.ini"), "#DEP" & vbCrLf & "DATA|(10,5,80,20)|(Tahoma, 10pt)|(-16777216,0,0,0,0,0)|%CSIGN%" & vbCrLf &
                          "TXT|(300,5,60,20)|(Tahoma, 10pt)|(-16777216,0,0,0,0,0)|DEP" & vbCrLf)
        File.WriteAllText(Path.Combine(strips, "ARR.ini"), "#ARR" & vbCrLf)
        File.WriteAllText(Path.Combine(StripManager.sLayoutTemplateFolder, "TOWER.ini"), String.Join(vbLf,
            "[Settings]", "Name=TOWER", "Holders=2", "Strips=TWR", settings,
            "[Holder.0]", "BAYxHolder=2", "BayLabel.0=DELIVERY", "BayLabel.1=CLEARED", "[Holder.1]", "BayLabel.0=RUNWAY"))
        Dim pictures As String = Directory.CreateDirectory(Path.Combine(StripManager.sLayoutTemplateFolder, "TOWER")).FullName
        NewImage(pictures, "background.png", 50, 50, Color.SkyBlue)
        NewImage(pictures, "bay.png", 50, 50, Color.LightGreen)
        StripManager.sMainFunction = "Settings"
        Dim start As New frmStart
        start.Show()
        Click(start, "btnNew_Click")
        Click(start, "btnStartNew_Click")
        Return Application.OpenForms.OfType(Of frmManager)().Single()
    End Function

    Private Shared Function Strip(board As frmManager, callsign As String) As myFlightStrip
        Return board.Controls.OfType(Of myStripHolder)().SelectMany(Function(b) b.Controls.OfType(Of myFlightStrip)()).Single(Function(s) s.CallSign = callsign)
    End Function

    ''' <summary>
    ''' A right click on a bay or a strip (WM_CONTEXTMENU) opens the board's popup menu; the item
    ''' is then chosen.
    ''' </summary>
    Friend Shared Sub Choose(board As frmManager, target As Control, item As ToolStripMenuItem)
        Dim p As Point = target.PointToScreen(New Point(5, 5))
        Dim m As Message = Message.Create(target.Handle, &H7B, target.Handle, New IntPtr(p.Y << 16 Or p.X))
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {m})
        board.mnuPopup.Close()
        item.PerformClick()
    End Sub

    ''' <summary>
    ''' The strips of a bay in the order the board saved in the session's Sequence.ini.
    ''' </summary>
    Private Shared Function SavedOrder(tag As String) As String()
        Dim ini As New Org.Mentalis.Files.IniReader(Path.Combine(StripManager.sSessionPath, "Sequence.ini"))
        Return Enumerable.Range(0, 100).Select(Function(i) ini.ReadString("Order." & tag, i.ToString(), "")).TakeWhile(Function(c) c <> "").ToArray()
    End Function

    Private Shared Function LastLogLine(board As frmManager) As String
        Return board.lvwLines.Items(board.lvwLines.Items.Count - 1).Text.Substring(10).Trim()
    End Function

    ''' <summary>
    ''' Answers, in turn, each showing of the callsign dialog (frmRequestCallsign): "CALLSIGN|TYPE"
    ''' types the callsign (none when empty), picks the strip type when given and clicks OK.
    ''' </summary>
    Private Shared advice As String

    Friend Shared Sub AnswerCallsigns(ParamArray answers() As String)
        Dim pending As New Queue(Of String)(answers)
        Dim watched As New HashSet(Of Form)
        Dim answered As Boolean
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                Dim dialog As frmRequestCallsign = Application.OpenForms.OfType(Of frmRequestCallsign)().FirstOrDefault(Function(f) f.Visible)
                If dialog Is Nothing OrElse answered Then Exit Sub
                ' The same dialog is shown again after a refused callsign.
                If watched.Add(dialog) Then AddHandler dialog.VisibleChanged, Sub() If Not dialog.Visible Then answered = False
                answered = True
                Dim answer() As String = pending.Dequeue().Split("|"c)
                If pending.Count = 0 Then ticker.Dispose()
                If answer(0) <> "" Then dialog.txtName.Text = answer(0)
                If answer.Length > 1 Then dialog.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = answer(1)).Selected = True
                dialog.btnOK.PerformClick()
                ' A refused answer keeps the dialog open with its advice; the next answer goes to it.
                If dialog.DialogResult = DialogResult.None Then answered = False : advice = dialog.lblAdvise.Text
            End Sub
        ticker.Start()
    End Sub

    <Fact>
    Public Sub OpensWithTheLayoutsBaysLabelsBackgroundsAndTrayIcon()
        Dim board As frmManager = OpenBoard()

        Assert.Equal({"00.00", "00.01", "01.00", "RACK"}, board.Controls.OfType(Of myStripHolder)().Select(Function(b) CStr(b.Tag)).OrderBy(Function(t) t).ToArray())
        Assert.Equal({"DELIVERY", "CLEARED", "RUNWAY"}, {"00.00", "00.01", "01.00"}.Select(Function(t) Bay(board, t).HolderLabel.Text.Trim()).ToArray())
        ' The two bays of holder 0 stand in one column, holder 1 beside them.
        Assert.True(Bay(board, "00.01").Top > Bay(board, "00.00").Bottom And Bay(board, "01.00").Left > Bay(board, "00.00").Right)
        Assert.Equal(Color.SkyBlue.ToArgb(), CType(board.BackgroundImage, Bitmap).GetPixel(5, 5).ToArgb())
        Assert.Equal(Color.LightGreen.ToArgb(), CType(Bay(board, "01.00").BackgroundImage, Bitmap).GetPixel(5, 5).ToArgb())
        Dim tray As NotifyIcon = GetType(frmManager).GetField("infoIcon", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(board)
        Assert.True(tray.Visible)
        Assert.Equal("Start up Complete !", LastLogLine(board))

        CloseBoard(board)
        Assert.False(tray.Visible)
    End Sub

    <Fact>
    Public Sub AddsATypedAndAGenericStripRefusingAnEmptyAndAUsedCallsign()
        Dim board As frmManager = OpenBoard()
        Dim delivery As myStripHolder = Bay(board, "00.00")
        AnswerCallsigns("dlh4")
        Choose(board, delivery, board.mnuADDSTRIP_Typed.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Tag = "DEP"))
        Assert.Equal("New DEP Strip: DLH4", LastLogLine(board))
        ' An empty callsign is refused in the open dialog; the used one is refused and asked again.
        AnswerCallsigns("|ARR", "DLH4|ARR", "BAW12|ARR")
        Choose(board, delivery, board.mnuADDSTRIP_Generic)
        Assert.Equal("Please Enter CallsignStrip Type", advice)

        Assert.Equal({"DLH4", "BAW12"}, CallSigns(delivery))
        Assert.Equal({"DEP", "ARR"}, delivery.Controls.OfType(Of myFlightStrip)().Select(Function(s) s.StripType).ToArray())
        Assert.Equal("DELIVERY (2)", delivery.HolderLabel.Text)
        Assert.Equal({"DLH4", "BAW12"}, SavedOrder("00.00"))
        Assert.Contains("|DLH4", File.ReadAllText(Strip(board, "DLH4").DATfile))
        CloseBoard(board)
    End Sub

    ''' <summary>
    ''' A board whose DELIVERY bay holds the DEP strips of the given callsigns, added from its menu.
    ''' </summary>
    Private Shared Function BoardWithStrips(ParamArray callsigns() As String) As frmManager
        Dim board As frmManager = OpenBoard()
        For Each callsign As String In callsigns
            AnswerCallsigns(callsign)
            Choose(board, Bay(board, "00.00"), board.mnuADDSTRIP_Typed.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Tag = "DEP"))
        Next
        Return board
    End Function

    <Fact>
    Public Sub RemovesAStripAndEmptiesABay()
        Dim board As frmManager = BoardWithStrips("DLH4", "BAW12", "AFR1")
        Dim delivery As myStripHolder = Bay(board, "00.00")
        Dim removed As myFlightStrip = Strip(board, "BAW12")
        Choose(board, removed, board.mnuRemoveStrip)
        Assert.Equal({"DLH4", "AFR1"}, CallSigns(delivery))
        Assert.Equal({"DLH4", "AFR1"}, SavedOrder("00.00"))
        Assert.False(File.Exists(removed.IMGfile))
        Assert.Equal("Removed Strip BAW12 from DELIVERY", LastLogLine(board))

        ' The bay is emptied only once the warning is confirmed.
        AnswerDialogs("!No")
        Choose(board, delivery, board.mnuEmptyBay)
        Assert.Equal(2, CallSigns(delivery).Length)
        AnswerDialogs("!Yes")
        Choose(board, delivery, board.mnuEmptyBay)
        Assert.Empty(CallSigns(delivery))
        Assert.Empty(SavedOrder("00.00"))
        Assert.Empty(Directory.GetFiles(delivery.BaseDir))
        CloseBoard(board)
    End Sub

    <Fact>
    Public Sub MarksAStripPrintedAndToBeRemovedAndBack()
        Dim board As frmManager = BoardWithStrips("DLH4")
        Dim dlh4 As myFlightStrip = Strip(board, "DLH4")
        Choose(board, dlh4, board.mnuPrinted)
        Choose(board, dlh4, board.mnuToBeRemoved)
        Assert.True(dlh4.AlreadyPrinted)
        Assert.InRange(dlh4.RemoveTime, Now.AddSeconds(590), Now.AddSeconds(600))
        ' The menu shows both marks; choosing them again takes them off.
        Choose(board, dlh4, board.mnuPrinted)
        Assert.True(board.mnuToBeRemoved.Checked)
        Choose(board, dlh4, board.mnuToBeRemoved)
        Assert.False(dlh4.AlreadyPrinted)
        Assert.Equal(Nothing, dlh4.RemoveTime)
        CloseBoard(board)
    End Sub

    <Fact>
    Public Sub RefreshingKeepsTheStripsNotesAndResettingRebuildsItFromItsType()
        Dim board As frmManager = BoardWithStrips("DLH4")
        Dim dlh4 As myFlightStrip = Strip(board, "DLH4")
        ' A note written on the strip, as the strip editor keeps it.
        Dim note As String = "TXT|(100,5,80,20)|(Tahoma, 10pt)|(-16777216,0,0,0,0,0)|CLEARED FL100"
        File.AppendAllText(dlh4.DATfile, note & Environment.NewLine)

        ' Refreshed again, the fixed text of the type is still there once.
        Choose(board, dlh4, board.mnuRefreshData)
        Choose(board, dlh4, board.mnuRefreshData)
        Dim rows() As String = File.ReadAllLines(dlh4.DATfile)
        Assert.Equal(3, rows.Length)
        Assert.EndsWith("|DLH4", rows(0))
        Assert.EndsWith("|DEP", rows(1))
        Assert.Equal(note, rows(2))

        Choose(board, dlh4, board.mnuRefreshStrip)
        Assert.Equal({rows(0), rows(1)}, File.ReadAllLines(dlh4.DATfile))
        Assert.Equal("Strip DLH4 reset", LastLogLine(board))
        CloseBoard(board)
    End Sub

    ''' <summary>
    ''' A key typed while the board's log list has the focus (WM_CHAR to that control).
    ''' </summary>
    Private Shared Sub Type(board As frmManager, key As Char)
        Dim m As Message = Message.Create(board.lvwLines.Handle, &H102, New IntPtr(AscW(key)), IntPtr.Zero)
        GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(board.lvwLines, {m})
    End Sub

    <Fact>
    Public Sub TypingTheStartOfACallsignPointsAtItsStripAndTheClientPollGoesOn()
        Dim board As frmManager = BoardWithStrips("DLH4", "AFR1")
        Dim poll As Timer = GetType(frmManager).GetField("myTimer", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(board)
        poll.Start()
        Type(board, "a"c)
        Assert.True(Strip(board, "AFR1").RectangleToScreen(Strip(board, "AFR1").ClientRectangle).Contains(Cursor.Position))
        Assert.Equal("Searching a... strip", LastLogLine(board))
        Assert.True(poll.Enabled)
        ' Escape starts a new search.
        Type(board, ChrW(Keys.Escape))
        Type(board, "D"c)
        Assert.True(Strip(board, "DLH4").RectangleToScreen(Strip(board, "DLH4").ClientRectangle).Contains(Cursor.Position))
        CloseBoard(board)
    End Sub

    <Fact>
    Public Sub ClosingKeepsASessionWithStripsInOrderAndRemovesAnEmptyOne()
        Dim board As frmManager = BoardWithStrips("DLH4", "AFR1")
        Dim session As String = StripManager.sSessionPath
        board.Close()
        Assert.Equal({"DLH4", "AFR1"}, SavedOrder("00.00"))

        ' The session opened again from the start window, emptied and closed.
        Dim start As frmStart = Application.OpenForms.OfType(Of frmStart)().Single()
        start.lstSessions.SelectedItems.Add(Path.GetFileName(session))
        Click(start, "btnOpenSession_Click")
        board = Application.OpenForms.OfType(Of frmManager)().Single()
        Assert.Equal({"DLH4", "AFR1"}, CallSigns(Bay(board, "00.00")))
        AnswerDialogs("!Yes")
        Choose(board, Bay(board, "00.00"), board.mnuEmptyBay)
        CloseBoard(board)
        Assert.False(Directory.Exists(session))

        ' An empty session whose folder is gone by then closes too; the folder comes back after
        ' 10 s, to end a close that waits for it.
        board = OpenBoard()
        session = StripManager.sSessionPath
        Directory.Delete(session, True)
        Dim closing As Stopwatch = Stopwatch.StartNew()
        Using New Threading.Timer(Sub() Directory.CreateDirectory(session), Nothing, 10000, Threading.Timeout.Infinite)
            CloseBoard(board)
        End Using
        Assert.InRange(closing.ElapsedMilliseconds, 0, 9000)
    End Sub

    <Fact>
    Public Sub ClonesAStripAndTransformsItToAnotherType()
        Dim board As frmManager = BoardWithStrips("DLH4")
        ' An empty callsign adds nothing.
        AnswerCallsigns("")
        Choose(board, Strip(board, "DLH4"), board.mnuCloneStrip)
        AnswerCallsigns("DLH5")
        Choose(board, Strip(board, "DLH4"), board.mnuCloneStrip)
        Assert.Equal({"DLH4", "DLH5"}, CallSigns(Bay(board, "00.00")))
        Assert.Equal("DEP", Strip(board, "DLH5").StripType)

        AnswerCallsigns("|ARR")
        Choose(board, Strip(board, "DLH5"), board.mnuTransformStrip)
        Dim dlh5 As myFlightStrip = Strip(board, "DLH5")
        Assert.Equal("ARR", dlh5.StripType)
        Assert.StartsWith("#ARR", File.ReadAllText(dlh5.INIfile))
        Using picture As New Bitmap(dlh5.IMGfile)
            Assert.Equal(Color.LightPink.ToArgb(), picture.GetPixel(390, 55).ToArgb())
        End Using
        CloseBoard(board)
    End Sub

    ''' <summary>
    ''' The DELIVERY bay's print window (its menu's Print Strips) with its strip DLH4 ticked, on
    ''' the given board or a new one.
    ''' </summary>
    Private Shared Function PrintWindow(Optional board As frmManager = Nothing) As frmPrintSelect
        board = If(board, BoardWithStrips("DLH4"))
        Choose(board, Bay(board, "00.00"), board.mnuPrint)
        Return Application.OpenForms.OfType(Of frmPrintSelect)().Single()
    End Function

    Private Shared Sub ClosePrintWindowAndBoard(f As frmPrintSelect)
        f.Close()
        CloseBoard(Application.OpenForms.OfType(Of frmManager)().Single())
    End Sub

    <PrinterFact>
    Public Sub FitsAStripBetweenTheMargins()
        Dim f As frmPrintSelect = PrintWindow()
        ' The print dialog is answered with a controller that keeps the pages, 1 pixel a 1/100 in.
        Dim pages As New Printing.PreviewPrintController
        AnswerDialogs(Sub() f.PrintDialog1.Document.PrintController = pages)
        f.btnPrint.PerformClick()
        ' A4 with 1 in margins: the strip is 6.27 in wide, as wide as the space between them.
        Dim page As Bitmap = pages.GetPreviewPageInfo()(0).Image
        Assert.InRange(Enumerable.Range(0, page.Width).Count(Function(x) page.GetPixel(x, 150).ToArgb() = Color.LightYellow.ToArgb()), 612, 642)
        ClosePrintWindowAndBoard(f)
    End Sub

    <PrinterFact>
    Public Sub APreviewAfterAPrintPrintsNothingAndAPrintAfterAPreviewPrints()
        Dim f As frmPrintSelect = PrintWindow()
        Dim previews As New List(Of Boolean)
        Dim noted As Printing.PrintEventHandler =
            Sub(sender, e)
                previews.Add(sender.PrintController.IsPreview)
                ' A run to the printer stops before any paper; the preview closes once drawn.
                e.Cancel = Not sender.PrintController.IsPreview
                If f.PrintPreviewDialog1.Visible Then f.PrintPreviewDialog1.BeginInvoke(New MethodInvoker(AddressOf f.PrintPreviewDialog1.Close))
            End Sub
        AnswerDialogs(Sub() AddHandler f.PrintDialog1.Document.BeginPrint, noted)
        f.btnPrint.PerformClick()
        f.btnPreview.PerformClick()
        AnswerDialogs("!OK")
        f.btnPrint.PerformClick()
        Assert.Equal({False, True, False}, previews)

        ' The preview window's Print button (Mono's does nothing) puts the document's own controller
        ' back and runs it again once the preview has drawn it. That prints the strip; the job
        ' stops once it is drawn.
        RemoveHandler f.PrintDialog1.Document.BeginPrint, noted
        Dim dlh4 As myFlightStrip = Strip(Application.OpenForms.OfType(Of frmManager)().Single(), "DLH4")
        AddHandler f.PrintDialog1.Document.BeginPrint, Sub() If f.PrintPreviewDialog1.Visible Then f.PrintPreviewDialog1.BeginInvoke(New MethodInvoker(AddressOf f.PrintPreviewDialog1.Close))
        AddHandler f.PrintDialog1.Document.PrintPage, Sub(sender, e) e.Cancel = Not sender.PrintController.IsPreview
        f.btnPreview.PerformClick()
        f.PrintDialog1.Document.PrintController = New Printing.StandardPrintController
        f.PrintDialog1.Document.Print()
        Assert.True(dlh4.AlreadyPrinted)
        ClosePrintWindowAndBoard(f)
    End Sub

    <PrinterFact>
    Public Sub PaperDefaultsComeBackInTheNextPrintWindow()
        Dim f As frmPrintSelect = PrintWindow()
        AnswerDialogs(Sub()
                          Dim setup As Form = Application.OpenForms.Cast(Of Form)().Single(Function(w) w.Text = "Page Setup")
                          CType(setup.Controls.Find("radio_landscape", True)(0), RadioButton).Checked = True
                          setup.Controls.Find("textbox_left", True)(0).Text = "2"
                      End Sub)
        f.btnPrintDefaults.PerformClick()
        Dim saved As Printing.Margins = f.PageSetupDialog1.PageSettings.Margins
        f.Close()

        f = PrintWindow(Application.OpenForms.OfType(Of frmManager)().Single())
        ' The window hands its print document's page settings to the page setup.
        Assert.True(f.PageSetupDialog1.PageSettings.Landscape)
        Assert.Equal(saved, f.PageSetupDialog1.PageSettings.Margins)
        ClosePrintWindowAndBoard(f)
    End Sub

End Class
